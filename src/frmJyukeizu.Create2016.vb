Option Explicit On
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win


Partial Public Class frmJyukeizu
    Inherits DPCSearchNet.BaseForm

    '2012年度DB切替
    '2012年度版表組みを作成する 20121112
    Private Function createJyukeizu_2016() As Boolean

        ' Builds the branching-tree grid for the code in txtShikkanCd. It works in three sheets.
        ' spdJyukeizuWork holds the raw query rows. spdJyukeizuWork2 holds the same rows with
        ' inapplicable branches masked as "x" or "xx". spdJyukeizu is the displayed tree. Returns
        ' False, after a message, only when the query finds no rows; any exception is rethrown
        ' unchanged after layout is resumed.
        Try

            'SPREADオフ
            Me.spdJyukeizu.SuspendLayout()

            '施設コードのセット
            Dim ShisetsuCode As String = Me.txtShikkanCd.Text

            'Daoクラスのインスタンス化
            Dim dao As New MST12_CHANGEDA
            '取得用データテーブルのインスタンス化
            Dim dt As DataTable = New DataTable

            Dim Param As New MST12_CHANGEModel

            Param.BUNKI_NYUINMOKUTEKI = String.Empty

            '施設コードのセット
            Param.MDCCD = Mid(ShisetsuCode, 1, 2)
            ' Mid is 1-based, so the first two characters become MDCCD and characters three to six
            ' become MDCBUNRUICD. For an input "ABCDEF" that gives "AB" and "CDEF". Mid returns
            ' only what exists past the end of a short input, so a four-character entry gives a
            ' two-character second key instead of an error.
            Param.MDCBUNRUICD = Mid(ShisetsuCode, 3, 4)

            ' The newly created DataTable is discarded and replaced by the query result. The next
            ' test reads Rows.Count without a null check, so the method relies on this call
            ' returning a table, possibly empty, and never Nothing.
            dt = dao.GetDpcHanteiShikkanData(Me.txtMDBVersion.Text, Param, Nothing)

            ' sheet1Row is the write position in spdJyukeizuWork_Sheet1. It rises by one per
            ' DataRow, so raw sheet row n always matches dt.Rows(n). The order in which the query
            ' returns rows therefore becomes the order that every later pass depends on.
            Dim sheet1Row As Integer = 0

            'データがない場合
            If dt.Rows.Count = 0 Then
                ' On an empty result the user sees a "no matching data" message and none of the
                ' three sheets is changed. The grid keeps whatever an earlier call drew, including
                ' its hidden columns and header labels.
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "表示結果")
                ' Returning from inside the Try still runs the Finally, so the SuspendLayout call
                ' at the start is paired with ResumeLayout on this path too.
                Return False
            End If

            '件数を表示
            Me.spdJyukeizuWork_Sheet1.RowCount = dt.Rows.Count

            '検索データを表示する
            For Each itemRow As DataRow In dt.Rows

                ' Concatenating with "" turns a database null into an empty string, so the later
                ' empty checks and comparisons never see DBNull. Columns 0–28 and 31–33 follow the
                ' query column order; 29 and 30 are working fields.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 0).Value = CType(itemRow("DENSANNO") & "", String)

                ' Column 1 holds the full DPC code string. The masking pass slices it by character
                ' position, the duplicate and run-count passes compare it, and it ends up in
                ' display column 37. The DataTable column is addressed with its table prefix, so
                ' the query result must expose it under exactly that name.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 1).Value = CType(itemRow("MST12_CHANGE.DPCCD") & "", String)

                ' Column 2 is carried to display column 38, where the value "0" makes the colour
                ' step grey the code cell and append "(出来高)" to it.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 2).Value = CType(itemRow("HOKATSUFLG") & "", String)      '包括

                ' Columns 3 and 4 are carried into the masked sheet but take part in no
                ' comparison, so they never decide whether two rows merge or which branches are
                ' drawn.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 3).Value = CType(itemRow("MDCCD") & "", String)       'MDCコード
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 4).Value = CType(itemRow("MDCBUNRUICD") & "", String)       'MDC分類コード

                ' Column 5 is the first branch column. The seventh character of the DPC code
                ' decides whether it is masked, and its masked value decides whether the age label
                ' reads "病態等分類/年齢" or just "年齢".
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 5).Value = CType(itemRow("BUNKI_NYUINMOKUTEKI") & "", String)       '分岐-入院目的

                ' Columns 6 to 11 form one age-type group that the eighth code character masks as
                ' a whole. In the display build, the first of them that is not "x", in the order
                ' shown here, supplies the label and the value kept in display column 39.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 6).Value = CType(itemRow("BUNKI_NENREITOU_NENREI") & "", String)       '分岐-年齢等-年齢
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 7).Value = CType(itemRow("BUNKI_NENREITOU_GETSUREI") & "", String)       '分岐-年齢等-月齢
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 8).Value = CType(itemRow("BUNKI_NENREITOU_WEIGHT") & "", String)       '分岐-年齢等-出生時体重
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 9).Value = CType(itemRow("BUNKI_NENREITOU_JCS") & "", String)       '分岐-年齢等-JCS
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 10).Value = CType(itemRow("BUNKI_NENREITOU_BURNIX") & "", String)       '分岐-年齢等-BURNiX
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 11).Value = CType(itemRow("BUNKI_NENREITOU_GAF") & "", String)       '分岐-年齢等-GAF

                ' Column 12 is the surgery branch. It is the only branch tested against two code
                ' characters (positions 9 and 10). Its raw value "99" is the one the display shows
                ' as "なし".
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 12).Value = CType(itemRow("BUNKI_OPE") & "", String)       '分岐-手術

                ' Columns 13, 14 and 15 are single-character branches gated by code positions 11,
                ' 12 and 13. For each of them a raw value of "0" is shown as "なし" in the display.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 13).Value = CType(itemRow("BUNKI_DISPOSE1") & "", String)       '分岐-処置１

                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 14).Value = CType(itemRow("BUNKI_DISPOSE2") & "", String)       '分岐-処置２

                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 15).Value = CType(itemRow("BUNKI_FUKUSYOBYO") & "", String)       '分岐-副傷病

                ' Columns 16 to 22, together with 31 to 33 loaded at the end of the row, make up
                ' the severity group gated by code position 14. The display uses only the first of
                ' these ten that is not "x".
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 16).Value = CType(itemRow("BUNKI_JYUSYOJCS") & "", String)       '分岐-重症度等-重症JCS
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 17).Value = CType(itemRow("BUNKI_ICHIRYOSOKU") & "", String)       '分岐-重症度等-一症連続
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 18).Value = CType(itemRow("BUNKI_OPEKAISU") & "", String)       '分岐-重症度等-OPE回数
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 19).Value = CType(itemRow("BUNKI_KATARYOGAN") & "", String)       '分岐-重症度等-カタ量-癌
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 20).Value = CType(itemRow("BUNKI_KATARYOGAWA") & "", String)       '分岐-重症度等-カタ量-皮
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 21).Value = CType(itemRow("BUNKI_RIHA") & "", String)       '分岐-重症度等-リハ
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 22).Value = CType(itemRow("BUNKI_SUIEN") & "", String)       '分岐-重症度等-推定

                ' Column 23 reaches display column 5 only for rows that have an age-type value.
                ' The formatting step later strips the disease name from it.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 23).Value = CType(itemRow("DPCSYOBYONAME") & "", String)       '診断群分類名

                ' Columns 24 to 28 feed the name cells of the surgery, treatment 1, treatment 2,
                ' secondary-disease and severity blocks, at display columns 11, 17, 23, 29 and 35.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 24).Value = CType(itemRow("DPCOPENAME") & "", String)       'OPE名

                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 25).Value = CType(itemRow("DPCDISPOSE1NAME") & "", String)       '処置１名

                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 26).Value = CType(itemRow("DPCDISPOSE2NAME") & "", String)       '処置２名

                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 27).Value = CType(itemRow("DPCFUKUSYOBYONAME") & "", String)       '副傷病名

                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 28).Value = CType(itemRow("DPCJYUSYONAME") & "", String)       '重症度名

                ' Column 29 is the hide flag. "0" means the row is shown, and the duplicate check
                ' sets "1".
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 29).Value = "0"       '診断群分類表示フラグ
                ' The raw sheet's column 30 is set to "0" here and is not copied into the masked
                ' sheet. The run-count pass writes its numbers into the masked sheet's column 30
                ' instead.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 30).Value = "0"       '比率

                ' These three severity columns come after the working fields at 29 and 30. For
                ' that reason the masking, comparison and display code jumps from column 22
                ' straight to 31.
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 31).Value = CType(itemRow("BUNKI_JYUSYONENREI") & "", String)    '重症年齢
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 32).Value = CType(itemRow("BUNKI_RANKINSCALE") & "", String)    'Rankinscale
                Me.spdJyukeizuWork_Sheet1.Cells(sheet1Row, 33).Value = CType(itemRow("BUNKI_ADROP") & "", String)           'ADROP

                sheet1Row += 1

            Next

            ' The masked sheet has exactly one row per raw row, with the same indices, so both
            ' sheets can be read with one index.
            Me.spdJyukeizuWork2_Sheet1.RowCount = Me.spdJyukeizuWork_Sheet1.RowCount

            ' "x" masks a single-character branch and "xx" masks the two-character surgery branch.
            ' After masking, every later "not used" test compares against these constants, so
            ' their values must stay in step with the code characters tested below.
            Const DATA_CONST1 As String = "x"
            Const DATA_CONST2 As String = "xx"

            ' One pass per raw row builds the masked row at the same index. Column 1 of the raw
            ' sheet must already be filled, because strBase is read from it.
            For lngi As Integer = 0 To Me.spdJyukeizuWork_Sheet1.RowCount - 1

                ' strBase is the DPC code. If it is shorter than a tested position, Mid returns a
                ' shorter or empty string, which never equals "x" or "xx", so that branch is
                ' copied unmasked.
                Dim strBase As String = CType(Me.spdJyukeizuWork_Sheet1.Cells(lngi, 1).Value, String)

                ' Columns 0 to 4 are copied without any check. Column 1 is the key of both later
                ' comparison passes.
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 0).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 0).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 1).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 1).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 2).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 2).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 3).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 3).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 4).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 4).Value
                '入院目的
                Dim strChk1 As String = Mid(strBase, 7, 1)
                ' For single-value branches only the code character decides. An empty value is
                ' copied as it is and not turned into "x".
                If strChk1 = DATA_CONST1 Then
                    ' Example: a code whose seventh character is "x" puts "x" in column 5 even
                    ' when the raw value has text. Any other character copies the raw value, which
                    ' may be an empty string.
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 5).Value = DATA_CONST1
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 5).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 5).Value
                End If

                '年齢等
                Dim strChk2 As String = Mid(strBase, 8, 1)
                ' The age-type group spans six columns. When the code marks it inapplicable, all
                ' six become "x". Otherwise each empty sub-value becomes "x" on its own, so later
                ' steps can treat "x" as "not used" for every column.
                If strChk2 = DATA_CONST1 Then
                    ' All six are set to "x" even when the raw values have text, so a masked group
                    ' compares equal between rows whatever its raw content.
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 6).Value = DATA_CONST1   '年齢
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 7).Value = DATA_CONST1   '月齢
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 8).Value = DATA_CONST1   '出生時体重
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 9).Value = DATA_CONST1    'JCS 
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 10).Value = DATA_CONST1  'BURNiX
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 11).Value = DATA_CONST1    'GAF
                Else
                    '年齢
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 6).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 6).Value = String.Empty Then
                        ' Filling an empty sub-value with "x" makes it equal to a masked one. In
                        ' the duplicate comparison and in the display build, an empty sub-value
                        ' and a masked one therefore behave the same.
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 6).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 6).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 6).Value
                    End If
                    '月齢
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 7).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 7).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 7).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 7).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 7).Value
                    End If
                    '出生時体重
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 8).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 8).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 8).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 8).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 8).Value
                    End If
                    'JCS 
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 9).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 9).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 9).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 9).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 9).Value
                    End If
                    'BURNiX
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 10).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 10).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 10).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 10).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 10).Value
                    End If
                    'GAF
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 11).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 11).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 11).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 11).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 11).Value
                    End If
                End If

                '手術
                Dim strChk3 As String = Mid(strBase, 9, 2)
                ' The surgery field spans code positions 9 and 10, so only "xx" there masks it. A
                ' mixed pair such as "x1" copies the raw value. An empty surgery value is copied
                ' as empty and not turned into "xx".
                If strChk3 = DATA_CONST2 Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 12).Value = DATA_CONST2
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 12).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 12).Value
                End If

                '処置１
                Dim strChk4 As String = Mid(strBase, 11, 1)
                ' Treatment 1 follows the single-value rule at code position 11. An empty raw
                ' value stays empty and is later treated as present, because the display only
                ' skips "x".
                If strChk4 = DATA_CONST1 Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 13).Value = DATA_CONST1
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 13).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 13).Value
                End If

                '処置２
                Dim strChk5 As String = Mid(strBase, 12, 1)
                ' Treatment 2 uses the same rule, gated by code position 12.
                If strChk5 = DATA_CONST1 Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 14).Value = DATA_CONST1
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 14).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 14).Value
                End If

                '副傷病
                Dim strChk6 As String = Mid(strBase, 13, 1)
                ' The secondary-disease branch uses the same rule, gated by code position 13.
                If strChk6 = DATA_CONST1 Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 15).Value = DATA_CONST1
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 15).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 15).Value
                End If

                '重症度等
                Dim strChk7 As String = Mid(strBase, 14, 1)
                ' The severity group includes columns 31–33 as well as 16–22, so all ten are
                ' masked together.
                If strChk7 = DATA_CONST1 Then
                    ' With the severity group masked, all ten columns become "x", so the display
                    ' build writes no severity block for this row.
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 16).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 17).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 18).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 19).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 20).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 21).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 22).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 31).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 32).Value = DATA_CONST1
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 33).Value = DATA_CONST1
                Else
                    '重症JCS
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 16).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 16).Value = String.Empty Then
                        ' Inside an applicable severity group, each empty sub-value becomes "x" on
                        ' its own. A row whose ten sub-values are all empty therefore gets no
                        ' severity block, just like a masked one.
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 16).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 16).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 16).Value
                    End If
                    '一症連続
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 17).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 17).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 17).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 17).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 17).Value
                    End If
                    'OPE回数
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 18).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 18).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 18).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 18).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 18).Value
                    End If
                    'カタ量-癌
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 19).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 19).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 19).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 19).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 19).Value
                    End If
                    'カタ量-皮
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 20).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 20).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 20).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 20).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 20).Value
                    End If
                    'リハ
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 21).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 21).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 21).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 21).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 21).Value
                    End If
                    '推定
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 22).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 22).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 22).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 22).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 22).Value
                    End If
                    '重症年齢
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 31).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 31).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 31).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 31).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 31).Value
                    End If
                    'Rankinscale
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 32).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 32).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 32).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 32).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 32).Value
                    End If
                    'ADROP
                    If Me.spdJyukeizuWork_Sheet1.Cells(lngi, 33).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(lngi, 33).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 33).Value = DATA_CONST1
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 33).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 33).Value
                    End If
                End If

                ' Columns 23 to 28 are copied unchanged. An empty name stays empty and later tests
                ' treat it as having no text.
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 23).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 23).Value    'DPC名称
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 24).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 24).Value    'OPE名称
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 25).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 25).Value    '処置名称１
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 26).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 26).Value    '処置名称２
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 27).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 27).Value    '副傷病名称
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 28).Value    '重症度
                ' Names and the hide flag are copied without masking; only branch columns are
                ' compared in the next step.
                Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 29).Value = Me.spdJyukeizuWork_Sheet1.Cells(lngi, 29).Value    '診断群コードセット

            Next

            '診断群分類比較
            Dim lngBefore As Integer = 0

            '比較
            For lngi As Integer = 1 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1

                ' Rows are compared only with the first row of the current run (lngBefore), not
                ' with every earlier row. Duplicates are therefore found only when the query
                ' returns them next to each other. The comparison covers the DPC code and the
                ' masked branch columns 5–22 and 31–33. Rows differing only in columns 0, 2–4 or
                ' the names in 23–28 collapse into one.
                If Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 1).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 1).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 5).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 6).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 6).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 7).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 7).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 8).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 8).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 9).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 9).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 10).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 10).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 11).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 11).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 12).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 12).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 13).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 13).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 14).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 14).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 15).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 16).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 16).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 17).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 17).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 18).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 18).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 19).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 19).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 20).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 20).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 21).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 22).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 22).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 31).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 31).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 32).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 32).Value AndAlso
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 33).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 33).Value Then
                    '全て同じ！
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 29).Value = "1"       '表示しないにする
                Else
                    'NGなら
                    lngBefore = lngi
                End If

            Next

            '診断群比較
            lngBefore = 0        '前
            ' lngCount counts the rows after a run's first row that share its DPC code. Hidden
            ' duplicate rows (flag "1") are counted too, because this pass does not read column
            ' 29. Example: codes A, A, B, B give row 0 the value 1, and row 2 gets nothing because
            ' its run reaches the end of the sheet.
            Dim lngCount As Integer = 0
            ' The loop starts at 1 because row 0 opens the first run. With a single row, no count
            ' is written at all.
            For lngi As Integer = 1 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1
                ' Column 30 of the first row of each run of equal DPC codes gets the number of
                ' rows that follow it with the same code. For example, codes A, A, A, B give row 0
                ' the value 2. A count is written only when a different code follows, so the last
                ' run keeps its "0".
                If Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 1).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 1).Value Then
                    ' While codes match, lngCount grows and lngBefore stays on the run's first
                    ' row.
                    lngCount += 1
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(lngBefore, 30).Value = lngCount
                    lngCount = 0
                    ' The next run starts at the first row with a different code, and its count
                    ' starts again from zero.
                    lngBefore = lngi
                End If
            Next


            '重複データの比較
            Dim jyukeizuCnt As Integer = 0
            ' These five glyphs make up the whole tree. The build step writes only "─". The label
            ' and value merges turn repeats into "│" and run ends into "└". The junction pass
            ' turns "─" into "┬" or "├", and the width pass stretches only single "─" cells. Each
            ' step that tests for one of these strings depends on the steps before it having left
            ' it unchanged.
            Dim add_Str As String = "┬"               '子データあり
            Dim add_Str2 As String = "─"               '子データなし
            Dim add_Str3 As String = "│"               '下に継続
            Dim add_Str4 As String = "├"               '右に継続
            Dim add_Str5 As String = "└"               '終了
            ' Each visible masked row becomes one display row at index jyukeizuCnt, so display
            ' rows keep the masked order minus hidden duplicates. Masked row 0 is never flagged,
            ' so the first pass sets RowCount to 1, which drops any rows left from an earlier
            ' call.
            For lngi As Integer = 0 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1
                '各数値をチェックし、一致していない場合は改めて基準データとする

                If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 29).Value <> "1" Then
                    '何もセットされていない場合は基準データをセット
                    Me.spdJyukeizu_Sheet1.RowCount = jyukeizuCnt + 1
                    ' Clears the values of columns 0–44 of the new row, so no earlier text remains
                    ' before the branch cells are filled.
                    Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 0, jyukeizuCnt, 44).Value = String.Empty

                    '症区判定--本来は入院目的だが、今回は表示しない
                    If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 6).Value <> DATA_CONST1 Then
                        '年齢等
                        If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 5).Value <> DATA_CONST1 Then
                            ' The unmasked column 5 selects the combined label. Because the outer
                            ' test is on column 6, the combined label appears only when an age
                            ' value exists. With only month age, weight, JCS, burn index or GAF
                            ' present, the label names that item alone.
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "病態等分類/年齢"
                        Else
                            '年齢
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "年齢"
                        End If
                        ' Display column 5 receives the group name only through this chain. Rows
                        ' with no age-type value leave it empty, and the later name-formatting,
                        ' border and fill steps then skip it.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 23).Value
                        ' Column 39 keeps the raw age-type value. The visibility scan reads it to
                        ' decide whether block 0, columns 0 to 5, stays shown.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 6).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 7).Value <> DATA_CONST1 Then
                        '月齢
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "年齢"
                        ' Month age is used only when age is "x". Its label is the same "年齢", so
                        ' the label merge treats age rows and month-age rows as one run.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 7).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 8).Value <> DATA_CONST1 Then
                        '出生時体重
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "出生時体重"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 8).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 9).Value <> DATA_CONST1 Then
                        'JCS
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "JCS"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 9).Value            'JCS 
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 10).Value <> DATA_CONST1 Then
                        'BURNiX
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "BurnIndex"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 10).Value           'BURNiX
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 11).Value <> DATA_CONST1 Then
                        'GAF
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "GAF"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 11).Value      'GAF
                    End If

                    '枠をセット
                    If Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value <> String.Empty Then
                        ' Frames of block 0 are drawn only when a label was written. A row without
                        ' an age-type value keeps an empty block 0, and the blank-filling step
                        ' never touches it because that step starts at column 6.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 0).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 2).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 4).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 3).Value = add_Str2
                    End If

                    '手術
                    If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 12).Value <> DATA_CONST2 Then
                        ' The surgery block occupies display columns 6 to 11: label at 7, value at
                        ' 9, name at 11, and frames at the even columns.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 7).Value = "手術"

                        ' A surgery value of "99" is shown as "なし" and any other value as "あり".
                        ' The raw value goes to column 40 for the later parent lookup.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 12).Value = "99" Then
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 9).Value = "なし"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 9).Value = "あり"
                        End If
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 11).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 24).Value

                        '枠
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 6).Value = add_Str2
                        ' The frame cells at 6, 8 and 10 start as "─". The merge, junction and
                        ' width passes later change them.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 8).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 10).Value = add_Str2

                        ' Column 40 is read twice later. The visibility scan sets boolNenrei from
                        ' it, and the parent lookup of the treatment-1 block treats a non-empty
                        ' value here as making the surgery name its parent.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 40).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 12).Value 'ソート順保持用
                    End If

                    '処置１
                    If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 13).Value <> DATA_CONST1 Then
                        ' Treatment 1 occupies columns 12 to 17, and its raw value is kept in
                        ' column 41.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 13).Value = "手術・処置１"

                        ' "0" shows as "なし" (none). When the previous display row has the same DPC
                        ' code (column 37, already written in the previous pass), both rows show
                        ' the treatment name instead of "あり" (present), so the two rows stay
                        ' distinguishable. The check needs jyukeizuCnt > 0 because row 0 has no
                        ' previous row.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 13).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 15).Value = "なし"
                        ElseIf jyukeizuCnt > 0 AndAlso Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 1).Value Then
                            ' Both this row and the previous row receive this row's name from
                            ' column 25. The previous row's value cell is overwritten whatever it
                            ' held.
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 25).Value
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 25).Value
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 15).Value = "あり"
                        End If

                        ' The name goes to column 17 in every case. The formatting step later
                        ' compares it with column 15 and may turn it into a line or move it into
                        ' the value cell.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 17).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 25).Value

                        '枠
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 41).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 13).Value 'ソート順保持用
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 12).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 14).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 16).Value = add_Str2
                    End If

                    '処置２
                    If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 14).Value <> DATA_CONST1 Then
                        ' Treatment 2 repeats the treatment 1 logic on columns 18 to 23, with its
                        ' raw value kept in column 42 and its name taken from masked column 26.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 19).Value = "手術・処置２"

                        If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 14).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 21).Value = "なし"
                        ElseIf jyukeizuCnt > 0 AndAlso Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 1).Value Then
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 26).Value
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 26).Value
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 21).Value = "あり"
                        End If

                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 23).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 26).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 42).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 14).Value 'ソート順保持用

                        '枠
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 18).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 20).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 22).Value = add_Str2
                    End If

                    '副傷病
                    If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 15).Value <> DATA_CONST1 Then
                        '2013年度から名称変更
                        If NENDO = "2012" Then
                            ' NENDO is read from the enclosing class. Only the exact string "2012"
                            ' selects the older label; every other value, including an empty one,
                            ' gives "定義副傷病".
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 25).Value = "副傷病"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 25).Value = "定義副傷病"
                        End If

                        ' The secondary-disease block, columns 24 to 29, has no row sharing. A raw
                        ' "0" shows "なし" and anything else "あり", even when the previous display
                        ' row has the same code.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 15).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 27).Value = "なし"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 27).Value = "あり"
                        End If

                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 29).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 27).Value
                        ' Column 43 sets boolDisp2 in the visibility scan. The parent lookup of
                        ' the severity block also reads it and then picks column 29, the
                        ' secondary-disease name, as the parent.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 43).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 15).Value 'ソート順保持用

                        '枠
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 24).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 26).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 28).Value = add_Str2
                    End If

                    '重症度等
                    If Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 16).Value <> DATA_CONST1 Then
                        ' The severity block, columns 30 to 35, gets a label and a name but no
                        ' value text; column 33 only ever receives a frame line here. The first
                        ' sub-value that is not "x", in the order 16 to 22 and then 31 to 33, is
                        ' kept in column 44.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 16).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 17).Value <> DATA_CONST1 Then
                        ' Each ElseIf repeats the same three writes; only the source column of the
                        ' value kept in column 44 differs.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 17).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 18).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 18).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 19).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 19).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 20).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 20).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 21).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 21).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 22).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 22).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 31).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 31).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 32).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 32).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 33).Value <> DATA_CONST1 Then
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 33).Value

                    End If

                    '枠
                    If Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value <> String.Empty Then
                        ' Frames are set only when one of the branches above wrote the label, so a
                        ' row without any severity value leaves columns 30 to 35 empty for the
                        ' filling steps.
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 30).Value = add_Str2

                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 32).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 34).Value = add_Str2
                        Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 33).Value = add_Str2

                    End If

                    '表示有無フラグをセット
                    '横計・縦計を表示する
                    Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 36).Value = add_Str2    '縦計は全てのデータで表示
                    ' Column 37 is read by the treatment row-sharing check, the vertical
                    ' connectors and the colour step, so it must hold the bare DPC code until the
                    ' colour step appends the suffix.
                    Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 1).Value     'ソート順保持用の診断群
                    ' The flag is copied raw. The colour step compares it with the string "0".
                    Me.spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 38).Value = Me.spdJyukeizuWork2_Sheet1.Cells(lngi, 2).Value     '出来高フラグ

                    jyukeizuCnt += 1
                End If
            Next

            '枝分かれ有無（検索条件、DPCコード）をチェックする
            'DPC無し項目を検索条件その他として設定する(DPCコードデータ無し項目、枝分かれ無し)
            Dim boolNyuin As Boolean = False            '入院目的
            ' Flag i is set from display column 39 + i and controls block i, columns 6i to 6i + 5.
            ' The names follow the branch order of the raw sheet and are one step off from the
            ' blocks they control. For example, boolNyuin governs the age-type block and boolFuku
            ' the severity block.
            Dim boolNenrei As Boolean = False           '年齢等
            Dim boolOpe As Boolean = False              '手術
            Dim boolDisp1 As Boolean = False            '処置１
            Dim boolDisp2 As Boolean = False            '処置２
            Dim boolFuku As Boolean = False             '副傷病

            '手術から復傷病まで
            For lngi As Integer = 0 To 5

                Const DATA_CONST_COL_NO As Integer = 39
                ' Flag lngi is set when column 39 + lngi has a value in any display row. Column 39
                ' holds the age-type value, 40 surgery, 41 treatment 1, 42 treatment 2, 43
                ' secondary disease and 44 severity. Each flag later decides whether the
                ' six-column block 6 × lngi to 6 × lngi + 5 stays visible.
                Dim intTarget As Integer = DATA_CONST_COL_NO + lngi

                ' Exit For below leaves only this row scan, and the outer loop goes on with the
                ' next flag. A flag is set as soon as any one row has a value.
                For intRow As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    ' CType of a cell that was never written gives Nothing, and VB string
                    ' comparison treats Nothing as equal to String.Empty. Unwritten and empty
                    ' cells therefore both count as having no value.
                    If CType(Me.spdJyukeizu_Sheet1.Cells(intRow, intTarget).Value, String) <> String.Empty Then
                        Select Case lngi
                            Case 0
                                boolNyuin = True
                            Case 1
                                boolNenrei = True
                            Case 2
                                boolOpe = True
                            Case 3
                                boolDisp1 = True
                            Case 4
                                boolDisp2 = True
                            Case 5
                                boolFuku = True
                        End Select

                        '該当データあり
                        Exit For
                    End If
                Next
            Next

            '表示列を初期化
            For col As colIndex_spdJyukeizu = colIndex_spdJyukeizu.BUNKI_NENREITOU_FUGO1 To 35
                ' Columns from BUNKI_NENREITOU_FUGO1 through 35 are made visible first, so blocks
                ' hidden by a previous call reappear before the hide step below decides again.
                Me.spdJyukeizu_Sheet1.SetColumnVisible(col, True)
            Next

            '分岐の罫線をセット
            For intKoumoku As Integer = 0 To 5
                ' blnParent and blnTarget start False on every pass, and the column numbers stay 0
                ' unless the block's flag is set, so a block whose flag is clear draws nothing.
                Dim blnParent As Boolean = False        '上位の分岐あり
                Dim blnTarget As Boolean = False        '対象の分岐あり
                Dim intLabelCol As Integer = 0          '項目名の列
                Dim intValueCol As Integer = 0          '有無の列
                Dim intNameCol As Integer = 0           '名称の列
                Dim intLabelWaku As Integer = 0         '項目名の枠の列
                Dim intValueWaku As Integer = 0         '有無の枠の列
                Dim intNameWaku As Integer = 0          '名称の枠の列

                ' Block k uses label column 6k + 1, value 6k + 3 and name 6k + 5, with each frame
                ' one column to the left. Example: block 2 uses 13, 15 and 17, with frames at 12,
                ' 14 and 16.
                Select Case intKoumoku
                    Case 0
                        ' A block is drawn only when its flag is set. blnParent is true whenever
                        ' any block to its left is shown, and that decides how repeated labels are
                        ' handled.
                        If boolNyuin Then
                            ' Block 0 never has a parent, so its labels always go through the
                            ' plain equality merge below.
                            blnTarget = True
                            intLabelCol = 1
                            intValueCol = 3
                            intNameCol = 5
                            intLabelWaku = 0
                            intValueWaku = 2
                            intNameWaku = 4
                        End If
                    Case 1
                        If boolNenrei Then
                            blnTarget = True
                            ' For block 1, only block 0 can be a shown block to its left.
                            If boolNyuin Then
                                blnParent = True
                            End If
                            intLabelCol = 7
                            intValueCol = 9
                            intNameCol = 11
                            intLabelWaku = 6
                            intValueWaku = 8
                            intNameWaku = 10
                        End If
                    Case 2
                        If boolOpe Then
                            blnTarget = True
                            If boolNyuin Or boolNenrei Then
                                blnParent = True
                            End If
                            intLabelCol = 13
                            intValueCol = 15
                            intNameCol = 17
                            intLabelWaku = 12
                            intValueWaku = 14
                            intNameWaku = 16
                        End If
                    Case 3
                        If boolDisp1 Then
                            blnTarget = True
                            If boolNyuin Or boolNenrei Or boolOpe Then
                                blnParent = True
                            End If
                            intLabelCol = 19
                            intValueCol = 21
                            intNameCol = 23
                            intLabelWaku = 18
                            intValueWaku = 20
                            intNameWaku = 22
                        End If
                    Case 4
                        If boolDisp2 Then
                            blnTarget = True
                            If boolNyuin Or boolNenrei Or boolOpe Or boolDisp1 Then
                                blnParent = True
                            End If
                            intLabelCol = 25
                            intValueCol = 27
                            intNameCol = 29
                            intLabelWaku = 24
                            intValueWaku = 26
                            intNameWaku = 28
                        End If
                    Case 5
                        ' The severity block counts as having a parent whenever any of the five
                        ' blocks to its left is shown.
                        If boolFuku Then
                            blnTarget = True
                            If boolNyuin Or boolNenrei Or boolOpe Or boolDisp1 Or boolDisp2 Then
                                blnParent = True
                            End If
                            intLabelCol = 31
                            intValueCol = 33
                            intNameCol = 35
                            intLabelWaku = 30
                            intValueWaku = 32
                            intNameWaku = 34
                        End If
                End Select

                ' The three loops below run in the order label, value, name, because each reads
                ' what the one before it cleared. Values merge only on rows whose label was
                ' removed, and names only on rows whose value was removed.
                If blnTarget Then
                    Dim strPrev As String = String.Empty
                    Dim intPrevRow As Integer = 0

                    '項目名
                    If blnParent Then
                        strPrev = String.Empty
                        intPrevRow = 0
                        For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            ' Runs only when an earlier block is shown. The parent is the nearest
                            ' block to the left that has a value on this row, read from the kept
                            ' values in columns 40–43, or the age-type name in column 5 if there
                            ' is none. If that parent's name was blanked as a repeat in an earlier
                            ' pass, this row is a continuation and its label is removed. Because
                            ' of this, blocks must keep being processed left to right.
                            If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value, String) <> String.Empty Then
                                Dim intParentCol As Integer = 0
                                Select Case intKoumoku
                                    Case 0
                                    Case 1
                                        ' The parent of block 1 is always the age-type name in
                                        ' column 5.
                                        intParentCol = 5
                                    Case 2
                                        ' For the treatment-1 block, the parent is the surgery
                                        ' name in column 11 when this row has a surgery value, and
                                        ' the age-type name otherwise.
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 40).Value, String) <> String.Empty Then
                                            intParentCol = 11
                                        Else
                                            intParentCol = 5
                                        End If
                                    Case 3
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 41).Value, String) <> String.Empty Then
                                            intParentCol = 17
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 40).Value, String) <> String.Empty Then
                                            intParentCol = 11
                                        Else
                                            intParentCol = 5
                                        End If
                                    Case 4
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 42).Value, String) <> String.Empty Then
                                            intParentCol = 23
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 41).Value, String) <> String.Empty Then
                                            intParentCol = 17
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 40).Value, String) <> String.Empty Then
                                            intParentCol = 11
                                        Else
                                            intParentCol = 5
                                        End If
                                    Case 5
                                        ' Example: a row with values in columns 40 and 42 but not
                                        ' in 41 or 43 takes column 23, the treatment-2 name, as
                                        ' the severity block's parent.
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 43).Value, String) <> String.Empty Then
                                            intParentCol = 29
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 42).Value, String) <> String.Empty Then
                                            intParentCol = 23
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 41).Value, String) <> String.Empty Then
                                            intParentCol = 17
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 40).Value, String) <> String.Empty Then
                                            intParentCol = 11
                                        Else
                                            intParentCol = 5
                                        End If
                                End Select

                                ' intParentCol stays 0 only for block 0, which never has a parent,
                                ' so column 0 is never tested here.
                                If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intParentCol).Value, String) = String.Empty Then
                                    ' Only the label and its frame are blanked; no "│" is drawn.
                                    ' The continuation row shows nothing in this block's label
                                    ' frame.
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelWaku).Value = String.Empty
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value = String.Empty
                                End If
                            End If
                        Next
                    Else
                        ' Without a parent, labels are merged by plain equality with the last
                        ' label kept above.
                        strPrev = String.Empty
                        intPrevRow = 0
                        For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            ' With no parent block, a label equal to the one above is a repeat.
                            ' Its frame becomes "│" and the label is cleared, so each label shows
                            ' once at the top of its run. strPrev starts empty, so an empty label
                            ' in row 0 also counts as a repeat.
                            If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value, String) = strPrev Then
                                Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelWaku).Value = add_Str3
                                Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value = String.Empty
                            Else
                                ' Only row 0 gets "└" at the start of a label run.
                                If lngi = 0 Then
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelWaku).Value = add_Str5
                                End If
                                strPrev = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value, String)
                                intPrevRow = lngi
                            End If
                        Next
                        ' After the last label start, the rows below carry no further labels, so
                        ' their "│" connectors are removed and the line ends there.
                        For lngi As Integer = intPrevRow + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            ' Example: the label "手術" in rows 0 to 2 keeps its text and "└" on row
                            ' 0. Rows 1 and 2 first get "│", then lose it here because intPrevRow
                            ' is 0.
                            If Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value = String.Empty Then
                                Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelWaku).Value = String.Empty
                            End If
                        Next
                    End If

                    '有無
                    strPrev = String.Empty
                    ' Value merging starts again with an empty strPrev for each block.
                    intPrevRow = 0
                    For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' Values are merged only inside one label's run: a row that still has its
                        ' label starts a new run. A repeated value on a continuation row is
                        ' blanked and its frame set to "│".
                        If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intValueCol).Value, String) <> String.Empty Then
                            ' Example with a label on row 0 only and values あり, あり, なし, なし in rows
                            ' 0 to 3. Row 0 opens the run. Row 1 repeats, so it gets "│" and its
                            ' value is cleared. Row 2 starts a new value and sets intPrevRow to 2,
                            ' and row 3 repeats. The closing step below then puts "└" on row 2 and
                            ' removes the "│" of row 3.
                            If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value, String) = String.Empty Then
                                If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intValueCol).Value, String) = strPrev Then
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, intValueWaku).Value = add_Str3
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, intValueCol).Value = String.Empty
                                Else
                                    strPrev = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intValueCol).Value, String)
                                    intPrevRow = lngi
                                End If
                            Else
                                ' When a new label run starts, the last value start of the
                                ' previous run is closed with "└". The empty-value rows below it
                                ' lose their connectors. Row 0 is never closed this way
                                ' (intPrevRow > 0), nor is a row that has its own label.
                                If intPrevRow > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intLabelCol).Value, String) = String.Empty Then
                                    Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intValueWaku).Value = add_Str5
                                End If
                                ' Rows between the closed run start and the new label whose value
                                ' was cleared lose their "│", so the vertical line stops at the
                                ' "└".
                                For intRow As Integer = intPrevRow + 1 To lngi - 1
                                    If Me.spdJyukeizu_Sheet1.Cells(intRow, intValueCol).Value = String.Empty Then
                                        Me.spdJyukeizu_Sheet1.Cells(intRow, intValueWaku).Value = String.Empty
                                    End If
                                Next
                                strPrev = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intValueCol).Value, String)
                                intPrevRow = lngi
                            End If
                        End If
                    Next
                    ' Closes the final value run, which the loop above only closes when another
                    ' label follows.
                    If intPrevRow > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intLabelCol).Value, String) = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intValueWaku).Value = add_Str5
                    End If
                    ' Only rows without their own label have their value frame cleared; a labelled
                    ' row below intPrevRow keeps its frame.
                    For lngi As Integer = intPrevRow + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        If Me.spdJyukeizu_Sheet1.Cells(lngi, intLabelCol).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(lngi, intValueWaku).Value = String.Empty
                        End If
                    Next

                    '名称
                    strPrev = String.Empty
                    ' Names are merged after values, so a row whose value was cleared as a repeat
                    ' counts as a continuation for its name.
                    intPrevRow = 0
                    For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' Names use the same merge-and-close rules as the values, but runs are
                        ' bounded by value starts instead of label starts. As a result, a name is
                        ' merged only under one shown value.
                        If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intNameCol).Value, String) <> String.Empty Then
                            ' Example under one value on row 0: names N1, N1, N2 in rows 0 to 2
                            ' leave N1 on row 0 and "│" on row 1. After closing, row 2 shows "└"
                            ' with N2.
                            If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intValueCol).Value, String) = String.Empty Then
                                If CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intNameCol).Value, String) = strPrev Then
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, intNameWaku).Value = add_Str3
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, intNameCol).Value = String.Empty
                                Else
                                    strPrev = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intNameCol).Value, String)
                                    intPrevRow = lngi
                                End If
                            Else
                                ' A run start that still shows its value is not closed with "└",
                                ' which mirrors how the value loop treats labelled rows.
                                If intPrevRow > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intValueCol).Value, String) = String.Empty Then
                                    Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intNameWaku).Value = add_Str5
                                End If
                                For intRow As Integer = intPrevRow + 1 To lngi - 1
                                    If Me.spdJyukeizu_Sheet1.Cells(intRow, intNameCol).Value = String.Empty Then
                                        Me.spdJyukeizu_Sheet1.Cells(intRow, intNameWaku).Value = String.Empty
                                    End If
                                Next
                                strPrev = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, intNameCol).Value, String)
                                intPrevRow = lngi
                            End If
                        End If
                    Next
                    If intPrevRow > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intValueCol).Value, String) = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(intPrevRow, intNameWaku).Value = add_Str5
                    End If
                    For lngi As Integer = intPrevRow + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        If Me.spdJyukeizu_Sheet1.Cells(lngi, intValueCol).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(lngi, intNameWaku).Value = String.Empty
                        End If
                    Next
                End If
            Next

            '名称の整形と色付け
            For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                '診断群分類名から疾患名を除く
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 5).Value <> String.Empty Then
                    ' Removes every occurrence of the trimmed disease name from the group name, so
                    ' only the distinguishing part remains next to the tree.
                    Dim strName As String = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 5).Value, String)
                    ' Trim removes leading and trailing spaces from the disease name. An empty
                    ' name leaves the group name unchanged, because String.Replace throws on an
                    ' empty search string.
                    Dim strShikkanName As String = Trim(Me.txtShikkanName.Text)
                    Dim strReplace As String = If(strShikkanName = String.Empty, strName, strName.Replace(strShikkanName, ""))
                    ' Example: a group name "XY-A" with disease name "XY" becomes "-A". A group
                    ' name made only of the disease name becomes empty, and the border step then
                    ' gives that cell no frame.
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 5).Value = strReplace
                End If

                '処置１
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value <> String.Empty Then
                    ' A treatment name equal to its value text is replaced by a line, so the text
                    ' is not shown twice.
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value = add_Str2
                    Else
                        Dim strDisp1Name As String = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value, String)
                        ' When the name contains the value text, the name moves into the value
                        ' cell and the name cell becomes a line. This is skipped when the next row
                        ' has a name connector but no value connector, because that name still
                        ' continues under this value. The last row has no next row, so it is
                        ' always moved.
                        If strDisp1Name.Contains(CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value, String)) Then
                            If lngi < Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                ' Column 16 is the next row's name frame and column 14 its value
                                ' frame, as the merge pass left them.
                                If Me.spdJyukeizu_Sheet1.Cells(lngi + 1, 16).Value <> String.Empty And Me.spdJyukeizu_Sheet1.Cells(lngi + 1, 14).Value = String.Empty Then
                                    '下の行に続く場合は置き換えない
                                Else
                                    ' The moved text now sits in column 15, so the double border
                                    ' set further down lands on it. Column 17, now "─", gets no
                                    ' rounded border.
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value = add_Str2
                                End If
                            Else
                                Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value
                                Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value = add_Str2
                            End If
                        End If
                    End If
                End If

                '処置２
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value <> String.Empty Then
                    ' Treatment 2 follows the same rules, with value column 21, name column 23 and
                    ' the next row's frames 22 and 20.
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value = add_Str2
                    Else
                        Dim strDisp2Name As String = CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value, String)
                        If strDisp2Name.Contains(CType(Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value, String)) Then
                            If lngi < Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                If Me.spdJyukeizu_Sheet1.Cells(lngi + 1, 22).Value <> String.Empty And Me.spdJyukeizu_Sheet1.Cells(lngi + 1, 20).Value = String.Empty Then
                                    '下の行に続く場合は置き換えない
                                Else
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value
                                    Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value = add_Str2
                                End If
                            Else
                                Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value
                                Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value = add_Str2
                            End If
                        End If
                    End If
                End If

                '副傷病
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 27).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 27).Value Then
                    ' Secondary-disease names are replaced by a line only when they equal the
                    ' value text; no text is moved into the value cell here.
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value = add_Str2
                End If

                '項目名の色
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 1).Value <> String.Empty Then
                    ' Colouring runs before blank filling, so only real label text is coloured.
                    ' The "─" fillers added later and the labels cleared as repeats get no colour.
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 1).BackColor = Color.LightCoral
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 7).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 7).BackColor = Color.LightSalmon
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 13).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 13).BackColor = Color.LightPink
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 19).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 19).BackColor = Color.PaleGreen
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 25).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 25).BackColor = Color.Plum
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 31).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 31).BackColor = Color.LightBlue
                End If

                '有無の枠線
                Dim dblBorder As DoubleLineBorder = New DoubleLineBorder(Color.DarkBlue)
                ' Value cells get a double border only when they hold text other than a single
                ' "─". Column 33 of the severity block holds at most a frame line at this point,
                ' so it never gets one.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 3).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 3).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 3).Border = dblBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 9).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 9).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 9).Border = dblBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Border = dblBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Border = dblBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 27).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 27).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 27).Border = dblBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 33).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 33).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 33).Border = dblBorder
                End If

                '名称の枠線
                Dim roundBorder As RoundedLineBorder = New RoundedLineBorder(Color.Black)
                ' Name cells get a rounded black border on the same rule. One border object is
                ' created per row and shared by all qualifying cells of that row.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 5).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 5).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 5).Border = roundBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 11).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 11).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 11).Border = roundBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Border = roundBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Border = roundBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Border = roundBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 35).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 35).Value <> add_Str2 Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 35).Border = roundBorder
                End If

                '診断群
                Dim lineBorder As LineBorder = New LineBorder(Color.Black)
                ' Flag "0" marks a row as fee-for-service: it is greyed and "(出来高)" is appended to
                ' the code. The border is set only when the cell has text.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 38).Value = "0" Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 37).BackColor = Color.LightGray
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 37).Value = Me.spdJyukeizu_Sheet1.Cells(lngi, 37).Value & "(出来高)"
                Else
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 37).BackColor = Color.LemonChiffon
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 37).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 37).Border = lineBorder
                End If
            Next

            '縦計の罫線
            For lngi As Integer = 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                ' Runs after the suffix was appended. Two rows with the same code and the same
                ' flag still compare equal, and the lower one gets "└" in column 36, where the
                ' build step left "─".
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 37).Value = Me.spdJyukeizu_Sheet1.Cells(lngi - 1, 37).Value Then
                    ' Example: codes A, A, A, B in rows 0 to 3 leave row 0 with "─", give rows 1
                    ' and 2 "└", and leave row 3 with "─".
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 36).Value = add_Str5
                End If
            Next

            '空白の枠を埋める
            For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                ' Blank filling runs strictly left to right. Each test reads the name column of
                ' the previous block, which may have just been filled with "─". For a row holding
                ' only an age-type name in column 5, columns 6–11 are filled first. Column 11 is
                ' then non-empty, so 12–17 are filled, and so on up to column 35.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 5).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 6).Value = String.Empty Then
                    ' Columns 0 to 4 are never filled here, so a row without an age-type name
                    ' keeps an empty start.
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 6).Value = add_Str2
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 7).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 7).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 8).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 8).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 9).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 9).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 10).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 10).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 11).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 11).Value = add_Str2
                    End If
                End If
                ' Rows that already have a surgery block carry a frame in column 12 from the build
                ' step, so they skip this fill. On other rows, column 11, whether a name or a "─"
                ' from the fill above, carries the line on.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 11).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 12).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 12).Value = add_Str2
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 13).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 13).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 14).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 14).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 15).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 16).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 16).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value = add_Str2
                    End If
                End If
                ' The treatment-2 block is bridged the same way, starting from column 17, which is
                ' the treatment-1 name or its line.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 17).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 18).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 18).Value = add_Str2
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 19).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 19).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 20).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 20).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 21).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 22).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 22).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value = add_Str2
                    End If
                End If
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 23).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 24).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 24).Value = add_Str2
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 25).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 25).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 26).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 26).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 27).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 27).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 28).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 28).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value = add_Str2
                    End If
                End If
                ' The severity block, columns 30 to 35, is the last one bridged. Column 36 already
                ' holds its own "─" or "└" from earlier steps.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 29).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(lngi, 30).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 30).Value = add_Str2
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 31).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 31).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 32).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 32).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 33).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 33).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 34).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 34).Value = add_Str2
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, 35).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(lngi, 35).Value = add_Str2
                    End If
                End If
                ' Rows whose column 36 still holds the plain "─" from the build step, with nothing
                ' in columns 30–35, get a full line through the last block. Without it the
                ' horizontal line would stop short of the code column for rows that ended before
                ' the severity block.
                If Me.spdJyukeizu_Sheet1.Cells(lngi, 36).Value = add_Str2 AndAlso
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 30).Value = String.Empty AndAlso
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 31).Value = String.Empty AndAlso
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 32).Value = String.Empty AndAlso
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 33).Value = String.Empty AndAlso
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 34).Value = String.Empty AndAlso
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 35).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 30).Value = add_Str2
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 31).Value = add_Str2
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 32).Value = add_Str2
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 33).Value = add_Str2
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 34).Value = add_Str2
                    Me.spdJyukeizu_Sheet1.Cells(lngi, 35).Value = add_Str2
                End If
            Next

            '分岐点の罫線
            For intCol As Integer = 2 To 34 Step 2
                ' Rows are visited top to bottom, and each decision reads the row below before
                ' that row is itself changed.
                For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, intCol - 1).Value <> String.Empty Then
                        ' Every even column from 2 to 34 is a frame column. When a line arrives
                        ' from the left (column intCol-1 is not empty) and the cell below
                        ' continues downward ("│", "└" or "├"), the "─" becomes "┬" to open a
                        ' branch. The last row is excluded because it has no row below it.
                        If Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value = add_Str2 AndAlso lngi < Me.spdJyukeizu_Sheet1.RowCount - 1 AndAlso
                            (Me.spdJyukeizu_Sheet1.Cells(lngi + 1, intCol).Value = add_Str3 Or Me.spdJyukeizu_Sheet1.Cells(lngi + 1, intCol).Value = add_Str5 Or Me.spdJyukeizu_Sheet1.Cells(lngi + 1, intCol).Value = add_Str4) Then
                            ' Example: in column 8, row 0 has a label in column 7 and "─", and row
                            ' 1 has "│", so row 0 becomes "┬". A plain "─" below does not open a
                            ' branch on this side.
                            Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value = add_Str
                        End If
                    Else
                        ' With nothing to the left, a "─" whose lower neighbour is "│", "─" or "└"
                        ' becomes "├". The vertical line passes through this row and also turns
                        ' right into it. Column 0 is never changed by this loop because intCol
                        ' starts at 2.
                        If Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value = add_Str2 AndAlso lngi < Me.spdJyukeizu_Sheet1.RowCount - 1 AndAlso
                            (Me.spdJyukeizu_Sheet1.Cells(lngi + 1, intCol).Value = add_Str3 Or Me.spdJyukeizu_Sheet1.Cells(lngi + 1, intCol).Value = add_Str2 Or Me.spdJyukeizu_Sheet1.Cells(lngi + 1, intCol).Value = add_Str5) Then
                            ' Example: a row with nothing in column 13, "─" in column 14 and "└"
                            ' below it in column 14 becomes "├".
                            Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value = add_Str4
                        End If
                    End If
                Next
            Next

            '項目名の罫線を最大文字数に合わせる
            For intCol As Integer = 1 To 35 Step 2
                ' Odd columns 1 to 35 hold labels, values and names, and each one is widened
                ' separately by its own longest text.
                Dim intMaxLen As Integer = 0
                For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    ' Len counts characters, so widths are in characters and not pixels. A column
                    ' whose longest text is a single character keeps its plain "─".
                    If Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value <> String.Empty AndAlso intMaxLen < Len(Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value) Then
                        ' Junction glyphs and single lines count as length 1, so they never raise
                        ' the width above 1 on their own.
                        intMaxLen = Len(Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value)
                    End If
                Next
                If intMaxLen > 1 Then
                    ' Only cells that are exactly one "─" are widened. Junction characters and
                    ' filled text are left alone. For example, if the longest text in a column has
                    ' 6 characters, each "─" there becomes six "─".
                    Dim strLine As String = New String(CChar(add_Str2), intMaxLen)
                    For lngi As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        If Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value = add_Str2 Then
                            ' Widening is the last text step. Earlier tests for a single "─" would
                            ' no longer match a stretched line.
                            Me.spdJyukeizu_Sheet1.Cells(lngi, intCol).Value = strLine
                        End If
                    Next
                End If
            Next

            ' A single row with none of these flags set gets "└" in column 36 as the only
            ' connector.
            If Me.spdJyukeizu_Sheet1.RowCount = 1 AndAlso Not boolNyuin AndAlso Not boolNenrei AndAlso Not boolOpe AndAlso Not boolDisp1 AndAlso Not boolDisp2 AndAlso Not boolFuku Then
                Me.spdJyukeizu_Sheet1.Cells(Me.spdJyukeizu_Sheet1.RowCount - 1, 36).Value = add_Str5
            End If

            '非表示セット
            If boolNyuin = False Then
                '入院目的
                For i As Integer = 0 To 5
                    ' Hiding happens after all drawing, so hidden blocks still took part in the
                    ' connector and width steps.
                    Me.spdJyukeizu_Sheet1.SetColumnVisible(i, False)
                Next
            End If

            ' boolNenrei comes from column 40, the surgery values, and hides the surgery block at
            ' columns 6 to 11 when no row has one.
            If boolNenrei = False Then
                '年齢等
                For i As Integer = 6 To 11
                    Me.spdJyukeizu_Sheet1.SetColumnVisible(i, False)
                Next

                ' The label of the surgery list is tied to boolNenrei, which is set from column 40
                ' (surgery values), not to boolOpe. Each label below follows the same one-step
                ' shift.
                Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE & "　※分岐項目なし"
            Else
                ' The plain label is restored when the block is shown, so a suffix from a previous
                ' call does not remain.
                Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE
            End If

            ' boolOpe comes from column 41, the treatment-1 values, and hides columns 12 to 17
            ' when no row has one.
            If boolOpe = False Then
                '手術
                For i As Integer = 12 To 17
                    Me.spdJyukeizu_Sheet1.SetColumnVisible(i, False)
                Next
                Me.spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE1 & "　※分岐項目なし"
            Else
                Me.spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE1
            End If

            ' boolDisp1 comes from column 42, the treatment-2 values, and governs columns 18 to
            ' 23.
            If boolDisp1 = False Then
                '処置１
                For i As Integer = 18 To 23
                    Me.spdJyukeizu_Sheet1.SetColumnVisible(i, False)
                Next
                Me.spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE2 & "　※分岐項目なし"
            Else
                Me.spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE2
            End If


            ' boolDisp2 comes from column 43, the secondary-disease values, and governs columns 24
            ' to 29.
            If boolDisp2 = False Then
                '処置２
                For i As Integer = 24 To 29
                    Me.spdJyukeizu_Sheet1.SetColumnVisible(i, False)
                Next
                Me.spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = _labelNameFUKUSYOBYO & "　※分岐項目なし"
            Else
                Me.spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = _labelNameFUKUSYOBYO
            End If

            ' boolFuku comes from column 44 and hides the severity block; no list header is tied
            ' to it.
            If boolFuku = False Then
                '副傷病
                For i As Integer = 30 To 35
                    Me.spdJyukeizu_Sheet1.SetColumnVisible(i, False)
                Next
            End If

            '最適化
            For j As Integer = 0 To Me.spdJyukeizu_Sheet1.ColumnCount - 1
                ' Sizing goes through ActiveSheet, while the rest of the method writes
                ' spdJyukeizu_Sheet1 directly and ColumnCount is read from spdJyukeizu_Sheet1.
                Dim colitem1 As Column = Me.spdJyukeizu.ActiveSheet.Columns(j)
                ' Widths are measured only after all text, including the widened lines, is final.
                ' Measuring earlier would size columns to the shorter content.
                Dim preferredWidth1 As Single = colitem1.GetPreferredWidth()
                ' Every column is sized, the hidden ones included.
                colitem1.Width = preferredWidth1
            Next

            ' True means at least one display row was built, since the empty-result case returned
            ' earlier.
            Return True

        Catch ex As Exception

            ' Throw, not Throw ex, keeps the original stack trace; the Finally still resumes
            ' layout.
            Throw

        Finally

            'SPREADオン
            Me.spdJyukeizu.ResumeLayout(True)

        End Try
    End Function


End Class
