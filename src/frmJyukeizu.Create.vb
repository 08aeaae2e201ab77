' Builds a branching tree diagram for the disease code entered on the form and draws it into the
' spdJyukeizu sheet using box-drawing characters, colors and borders. Years from 2016 on are
' handed to year-specific builders. Older years follow a fixed pipeline: rows are read from
' MST12_CHANGE through MST12_CHANGEDA and copied into spdJyukeizuWork_Sheet1. They are then
' normalized into spdJyukeizuWork2_Sheet1, and finally laid out as one display row per distinct
' branch. Each pass reads the results of the pass before it, so the order cannot change. Column
' blocks that no row uses are hidden, and the headers of the neighbouring side spreads are
' relabelled to match.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports Common.FileUtility

Partial Public Class frmJyukeizu
    Inherits BaseForm

#Region "作成"

    ''' <summary>
    ''' Returns True once the diagram is drawn and False when the lookup finds no rows. Any
    ''' exception is rethrown after layout has been resumed.
    ''' </summary>
    Private Function createJyukeizu() As Boolean

        Try

            ' Layout is suspended before the year dispatch. Because the year-specific builders
            ' return from inside this Try, the Finally block's ResumeLayout runs for them as well.
            spdJyukeizu.SuspendLayout()

            ' NENDO is compared as a string. For equal-length four-digit strings, lexical order
            ' matches numeric order, so "2021" picks the 2020 builder and "2019" the 2016 one. The
            ' checks run newest first, so the first match wins. Any year below "2016" falls
            ' through to the code that follows.
            If NENDO >= "2024" Then
                Return createJyukeizu_2024()

            ElseIf NENDO >= "2022" Then
                Return createJyukeizu_2022()

            ElseIf NENDO >= "2020" Then
                Return createJyukeizu_2020()

            ElseIf NENDO >= "2016" Then
                Return createJyukeizu_2016()

            End If

            ' Everything from here down handles only years before 2016.
            Dim sqlAda As New MST12_CHANGEDA
            Dim dt1 As New DataTable
            Dim pMdcCd As String

            pMdcCd = Me.txtShikkanCd.Text
            ' The query is filtered by the form's NYUINMOKUTEKI value and the two parts of the
            ' disease code. The database is chosen by the version text shown in txtMDBVersion.
            Dim param As New MST12_CHANGEModel
            param.BUNKI_NYUINMOKUTEKI = NYUINMOKUTEKI
            ' The disease code is split by position using 1-based Mid: characters 1–2 become the
            ' MDC code and characters 3–6 the classification code. For example, "040080" gives
            ' "04" and "0080". A shorter text yields shorter or empty parts rather than an error.
            param.MDCCD = Mid(pMdcCd, 1, 2)
            param.MDCBUNRUICD = Mid(pMdcCd, 3, 4)

            '「各区分" + "（MST12_CHANGE)」に存在する該当件数取得


            dt1 = sqlAda.GetDpcHanteiShikkanData(Me.txtMDBVersion.Text, param, Nothing)

            ' j is the next row to write in the first work sheet. It advances once per result row,
            ' so it always equals the position of the current DataRow.
            Dim j As Integer = 0


            ' An empty result stops the build before any sheet has been resized or written. The
            ' user sees an error message and the method returns False.
            If dt1.Rows.Count = 0 Then

                MsgUtility.ShowErrMessage(Me, "該当データがありません", "表示結果")
                Return False
            End If

            '-----------------------------------------------
            '結果ワークスプレッドに表示
            '-----------------------------------------------

            Me.spdJyukeizuWork_Sheet1.RowCount = dt1.Rows.Count

            ' Every field is stored as a string. Concatenating with "" turns a DBNull field into
            ' an empty string, and later passes rely on that when they test for String.Empty.
            ' Columns 0–22 hold the code, the HOKATSUFLG value, the MDC parts and the branch
            ' values.
            For Each dr As DataRow In dt1.Rows

                Me.spdJyukeizuWork_Sheet1.Cells(j, 0).Value = CStr(dr("DENSANNO") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 1).Value = CStr(dr("MST12_CHANGE.DPCCD") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 2).Value = CStr(dr("HOKATSUFLG") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 3).Value = CStr(dr("MDCCD") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 4).Value = CStr(dr("MDCBUNRUICD") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 5).Value = CStr(dr("BUNKI_NYUINMOKUTEKI") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 6).Value = CStr(dr("BUNKI_NENREITOU_NENREI") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 7).Value = CStr(dr("BUNKI_NENREITOU_GETSUREI") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 8).Value = CStr(dr("BUNKI_NENREITOU_WEIGHT") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 9).Value = CStr(dr("BUNKI_NENREITOU_JCS") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 10).Value = CStr(dr("BUNKI_NENREITOU_BURNIX") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 11).Value = CStr(dr("BUNKI_NENREITOU_GAF") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 12).Value = CStr(dr("BUNKI_OPE") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 13).Value = CStr(dr("BUNKI_DISPOSE1") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 14).Value = CStr(dr("BUNKI_DISPOSE2") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 15).Value = CStr(dr("BUNKI_FUKUSYOBYO") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 16).Value = CStr(dr("BUNKI_JYUSYOJCS") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 17).Value = CStr(dr("BUNKI_ICHIRYOSOKU") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 18).Value = CStr(dr("BUNKI_OPEKAISU") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 19).Value = CStr(dr("BUNKI_KATARYOGAN") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 20).Value = CStr(dr("BUNKI_KATARYOGAWA") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 21).Value = CStr(dr("BUNKI_RIHA") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 22).Value = CStr(dr("BUNKI_SUIEN") & "")

                ' Columns 23–28 carry the texts shown beside each branch: the disease, operation,
                ' first and second procedure, comorbidity and severity names. Later passes read
                ' them by column number only.
                Me.spdJyukeizuWork_Sheet1.Cells(j, 23).Value = CStr(dr("DPCSYOBYONAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 24).Value = CStr(dr("DPCOPENAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 25).Value = CStr(dr("DPCDISPOSE1NAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 26).Value = CStr(dr("DPCDISPOSE2NAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 27).Value = CStr(dr("DPCFUKUSYOBYONAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(j, 28).Value = CStr(dr("DPCJYUSYONAME") & "")

                ' Column 29 starts as "0". The duplicate pass sets it to "1" on rows that the
                ' display pass must skip.
                Me.spdJyukeizuWork_Sheet1.Cells(j, 29).Value = "0"


                ' Column 30 is filled by the count pass with the number of further rows sharing
                ' the same code.
                Me.spdJyukeizuWork_Sheet1.Cells(j, 30).Value = "0"

                j = j + 1

            Next

            ' The second work sheet mirrors the first row for row, so index i refers to the same
            ' source row in both sheets.
            spdJyukeizuWork2_Sheet1.RowCount = spdJyukeizuWork_Sheet1.RowCount

            '前行の年齢項目
            Dim backNen As String = "x"
            '前行の手術項目１
            Dim backOpe As String = "xx"
            ' backNen ("x") and backOpe ("xx") are never reassigned. They serve as fixed markers:
            ' a column holding one of them means that branch group is absent on that row, and
            ' every later test compares against these same values.
            Dim dpcCd1 As String
            Dim wkCd As String
            '同一項目斜線判定処理

            '作業スプレッドから、データ取得
            For i As Integer = 0 To spdJyukeizuWork_Sheet1.RowCount - 1
                ' dpcCd1 is the row's code from column 1. Fixed character positions within it
                ' decide, below, whether each branch group is copied from the data or replaced by
                ' the marker.
                dpcCd1 = Me.spdJyukeizuWork_Sheet1.Cells(i, 1).Value

                spdJyukeizuWork2_Sheet1.Cells(i, 0).Value = spdJyukeizuWork_Sheet1.Cells(i, 0).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 1).Value = spdJyukeizuWork_Sheet1.Cells(i, 1).Value       '２．DPC
                spdJyukeizuWork2_Sheet1.Cells(i, 2).Value = spdJyukeizuWork_Sheet1.Cells(i, 2).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 3).Value = spdJyukeizuWork_Sheet1.Cells(i, 3).Value       '６．MDC
                spdJyukeizuWork2_Sheet1.Cells(i, 4).Value = spdJyukeizuWork_Sheet1.Cells(i, 4).Value       '７．MDC分類


                ' Character 7 of the code controls column 5. If that character is "x" the column
                ' gets the marker; otherwise the source value is copied.
                wkCd = Mid(dpcCd1, 7, 1)

                If wkCd = backNen Then
                    spdJyukeizuWork2_Sheet1.Cells(i, 5).Value = backNen
                Else
                    spdJyukeizuWork2_Sheet1.Cells(i, 5).Value = spdJyukeizuWork_Sheet1.Cells(i, 5).Value
                End If

                '年齢の小計項目（小計項目も同じく色を付ける）

                wkCd = Mid(dpcCd1, 8, 1)

                ' Character 8 controls the whole age-type group, columns 6–11. If it is "x", all
                ' six columns become "x". Otherwise each column is copied, and any that is Nothing
                ' or empty becomes "x" as well. Either way, none of these columns is blank after
                ' this step.
                If wkCd = backNen Then
                    spdJyukeizuWork2_Sheet1.Cells(i, 6).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 7).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 8).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 9).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 10).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 11).Value = backNen
                Else

                    If spdJyukeizuWork_Sheet1.Cells(i, 6).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 6).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 6).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 6).Value = spdJyukeizuWork_Sheet1.Cells(i, 6).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 7).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 7).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 7).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 7).Value = spdJyukeizuWork_Sheet1.Cells(i, 7).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 8).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 8).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 8).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 8).Value = spdJyukeizuWork_Sheet1.Cells(i, 8).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 9).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 9).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 9).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 9).Value = spdJyukeizuWork_Sheet1.Cells(i, 9).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 10).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 10).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 10).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 10).Value = spdJyukeizuWork_Sheet1.Cells(i, 10).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 11).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 11).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 11).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 11).Value = spdJyukeizuWork_Sheet1.Cells(i, 11).Value
                    End If

                End If


                '手術項目１

                wkCd = Mid(dpcCd1, 9, 2)

                ' Characters 9–10 are compared with the two-character marker "xx". Column 12
                ' therefore holds either "xx" or the source operation value, and the display pass
                ' later tests it against backOpe rather than backNen.
                If wkCd = backOpe Then
                    spdJyukeizuWork2_Sheet1.Cells(i, 12).Value = backOpe
                Else
                    spdJyukeizuWork2_Sheet1.Cells(i, 12).Value = spdJyukeizuWork_Sheet1.Cells(i, 12).Value
                End If

                '手術処置１（大分類）
                '２０１６新設項目

                wkCd = Mid(dpcCd1, 11, 1)

                ' Characters 11, 12 and 13 each control one column (13, 14 and 15), using the same
                ' rule as character 7. There is no fallback for empty values, so an empty source
                ' value here stays empty instead of becoming the marker.
                If wkCd = backNen Then
                    spdJyukeizuWork2_Sheet1.Cells(i, 13).Value = backNen
                Else
                    spdJyukeizuWork2_Sheet1.Cells(i, 13).Value = spdJyukeizuWork_Sheet1.Cells(i, 13).Value
                End If

                '手術処置２（大分類）
                '２０１６新設項目

                wkCd = Mid(dpcCd1, 12, 1)

                If wkCd = backNen Then
                    spdJyukeizuWork2_Sheet1.Cells(i, 14).Value = backNen
                Else
                    spdJyukeizuWork2_Sheet1.Cells(i, 14).Value = spdJyukeizuWork_Sheet1.Cells(i, 14).Value
                End If

                '定義副傷病
                '２０１６新設項目

                wkCd = Mid(dpcCd1, 13, 1)

                If wkCd = backNen Then
                    spdJyukeizuWork2_Sheet1.Cells(i, 15).Value = backNen
                Else
                    spdJyukeizuWork2_Sheet1.Cells(i, 15).Value = spdJyukeizuWork_Sheet1.Cells(i, 15).Value
                End If

                '重症度等

                wkCd = Mid(dpcCd1, 14, 1)

                ' Character 14 controls the severity group, columns 16–22. It uses the same
                ' all-marker-or-copy-with-fallback rule as the age group.
                If wkCd = backNen Then
                    spdJyukeizuWork2_Sheet1.Cells(i, 16).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 17).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 18).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 19).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 20).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 21).Value = backNen
                    spdJyukeizuWork2_Sheet1.Cells(i, 22).Value = backNen
                Else

                    If spdJyukeizuWork_Sheet1.Cells(i, 16).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 16).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 16).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 16).Value = spdJyukeizuWork_Sheet1.Cells(i, 16).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 17).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 17).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 17).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 17).Value = spdJyukeizuWork_Sheet1.Cells(i, 17).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 18).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 18).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 18).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 18).Value = spdJyukeizuWork_Sheet1.Cells(i, 18).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 19).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 19).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 19).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 19).Value = spdJyukeizuWork_Sheet1.Cells(i, 19).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 20).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 20).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 20).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 20).Value = spdJyukeizuWork_Sheet1.Cells(i, 20).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 21).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 21).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 21).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 21).Value = spdJyukeizuWork_Sheet1.Cells(i, 21).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(i, 22).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(i, 22).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(i, 22).Value = backNen
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(i, 22).Value = spdJyukeizuWork_Sheet1.Cells(i, 22).Value
                    End If
                End If


                ' The name columns and the skip flag in column 29 are copied unchanged. Column 30
                ' is not copied; the count pass fills it.
                spdJyukeizuWork2_Sheet1.Cells(i, 23).Value = spdJyukeizuWork_Sheet1.Cells(i, 23).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 24).Value = spdJyukeizuWork_Sheet1.Cells(i, 24).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 25).Value = spdJyukeizuWork_Sheet1.Cells(i, 25).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 26).Value = spdJyukeizuWork_Sheet1.Cells(i, 26).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 27).Value = spdJyukeizuWork_Sheet1.Cells(i, 27).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 28).Value = spdJyukeizuWork_Sheet1.Cells(i, 28).Value
                spdJyukeizuWork2_Sheet1.Cells(i, 29).Value = spdJyukeizuWork_Sheet1.Cells(i, 29).Value

            Next i

            ' dupBase points at the first row of the current run of matching rows. A row that
            ' equals it in the code and in columns 5–22 is flagged in column 29; any difference
            ' starts a new run. Only adjacent rows are compared, so the result depends on the
            ' query returning matching rows next to each other. Row 0 is never flagged.
            Dim dupBase As Integer = 0

            '重複のバックナンバーのチェック

            For i As Integer = 1 To spdJyukeizuWork2_Sheet1.RowCount - 1

                ' Columns 2–4 and the name columns 23–28 are not part of this test. Rows that
                ' differ only in those columns therefore collapse into a single displayed row.
                If spdJyukeizuWork2_Sheet1.Cells(dupBase, 1).Value = spdJyukeizuWork2_Sheet1.Cells(i, 1).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 5).Value = spdJyukeizuWork2_Sheet1.Cells(i, 5).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 6).Value = spdJyukeizuWork2_Sheet1.Cells(i, 6).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 7).Value = spdJyukeizuWork2_Sheet1.Cells(i, 7).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 8).Value = spdJyukeizuWork2_Sheet1.Cells(i, 8).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 9).Value = spdJyukeizuWork2_Sheet1.Cells(i, 9).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 10).Value = spdJyukeizuWork2_Sheet1.Cells(i, 10).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 11).Value = spdJyukeizuWork2_Sheet1.Cells(i, 11).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 12).Value = spdJyukeizuWork2_Sheet1.Cells(i, 12).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 13).Value = spdJyukeizuWork2_Sheet1.Cells(i, 13).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 14).Value = spdJyukeizuWork2_Sheet1.Cells(i, 14).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 15).Value = spdJyukeizuWork2_Sheet1.Cells(i, 15).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 16).Value = spdJyukeizuWork2_Sheet1.Cells(i, 16).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 17).Value = spdJyukeizuWork2_Sheet1.Cells(i, 17).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 18).Value = spdJyukeizuWork2_Sheet1.Cells(i, 18).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 19).Value = spdJyukeizuWork2_Sheet1.Cells(i, 19).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 20).Value = spdJyukeizuWork2_Sheet1.Cells(i, 20).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 21).Value = spdJyukeizuWork2_Sheet1.Cells(i, 21).Value AndAlso
                    spdJyukeizuWork2_Sheet1.Cells(dupBase, 22).Value = spdJyukeizuWork2_Sheet1.Cells(i, 22).Value Then

                    ' Worked case: codes with branch values A, A, B, A in that order get flags 0,
                    ' 1, 0, 0. The last A is kept because the row before it is B, not A.
                    spdJyukeizuWork2_Sheet1.Cells(i, 29).Value = "1"

                Else
                    dupBase = i

                End If

            Next

            '副傷病数のカウント
            Dim fukuBase As Integer = 0
            ' fukuBase marks the first row of a run sharing one code, and fukuSyoCnt counts the
            ' rows after it. When the code changes, the count is stored in column 30 of that first
            ' row and counting restarts. For example, codes P, P, P, Q store 2 on the first P row.
            Dim fukuSyoCnt = 0

            For i As Integer = 1 To spdJyukeizuWork2_Sheet1.RowCount - 1
                ' Only the code column is compared here, not the branch columns, so rows already
                ' flagged as duplicates are counted too.
                If spdJyukeizuWork2_Sheet1.Cells(fukuBase, 1).Value = spdJyukeizuWork2_Sheet1.Cells(i, 1).Value Then
                    fukuSyoCnt = fukuSyoCnt + 1
                Else
                    spdJyukeizuWork2_Sheet1.Cells(fukuBase, 30).Value = fukuSyoCnt
                    fukuSyoCnt = 0
                    fukuBase = i
                End If
            Next


            'スプレッドに表示

            Dim kensu1 As Integer = 0

            ' These box-drawing characters form the tree lines. kugiriYoko is the horizontal line,
            ' kugiriTateYoko the vertical line, kugiriTate the down tee, kugiriTateMigi the right
            ' tee and kugiriShita the bottom-left corner. Later passes compare cell values against
            ' these exact strings, so changing one changes which cells are recognized as lines.
            Dim kugiriTate As String = "┬"
            Dim kugiriYoko As String = "─"
            Dim kugiriTateYoko As String = "│"
            Dim kugiriTateMigi As String = "├"
            Dim kugiriShita As String = "└"

            '作業スプレッドから、データ取得

            For i As Integer = 0 To spdJyukeizuWork2_Sheet1.RowCount - 1

                ' Rows flagged "1" in column 29 produce no display row. kensu1 counts the display
                ' rows written, so display row numbers can differ from work-sheet row numbers.
                If spdJyukeizuWork2_Sheet1.Cells(i, 29).Value <> "1" Then


                    ' The display sheet has six blocks of six columns (0–5, 6–11, up to 30–35).
                    ' Each block holds, in order, a line, label, line, value, line and name cell.
                    ' Column 36 is a line leading to the code in column 37, column 38 holds
                    ' HOKATSUFLG, and columns 39–44 keep each block's raw branch value.
                    spdJyukeizu_Sheet1.RowCount = kensu1 + 1
                    ' RowCount grows by one for each kept row, and columns 0–44 of the new row are
                    ' cleared to String.Empty. Every empty test below depends on this starting
                    ' value.
                    spdJyukeizu_Sheet1.Cells(kensu1, 0, kensu1, 44).Value = String.Empty

                    '大分類の編集をする
                    If spdJyukeizuWork2_Sheet1.Cells(i, 6).Value <> backNen Then
                        ' The first of columns 6–11 that is not the marker decides the label;
                        ' columns 6 and 7 both show the age label. Column 5 gets the disease name,
                        ' and column 39 keeps the chosen raw value. If column 39 holds a value on
                        ' any row, the age block stays visible.
                        spdJyukeizu_Sheet1.Cells(kensu1, 1).Value = "年齢"
                        spdJyukeizu_Sheet1.Cells(kensu1, 5).Value = spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 39).Value = spdJyukeizuWork2_Sheet1.Cells(i, 6).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 7).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 1).Value = "年齢"
                        spdJyukeizu_Sheet1.Cells(kensu1, 5).Value = spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 39).Value = spdJyukeizuWork2_Sheet1.Cells(i, 7).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 8).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 1).Value = "出生時体重"
                        spdJyukeizu_Sheet1.Cells(kensu1, 5).Value = spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 39).Value = spdJyukeizuWork2_Sheet1.Cells(i, 8).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 9).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 1).Value = "JCS"
                        spdJyukeizu_Sheet1.Cells(kensu1, 5).Value = spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 39).Value = spdJyukeizuWork2_Sheet1.Cells(i, 9).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 10).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 1).Value = "BurnIndex"
                        spdJyukeizu_Sheet1.Cells(kensu1, 5).Value = spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 39).Value = spdJyukeizuWork2_Sheet1.Cells(i, 10).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 11).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 1).Value = "GAF"
                        spdJyukeizu_Sheet1.Cells(kensu1, 5).Value = spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 39).Value = spdJyukeizuWork2_Sheet1.Cells(i, 11).Value

                    End If

                    ' Horizontal lines are drawn through the block only when a label was chosen.
                    ' The name cell in column 5 is left for text.
                    If spdJyukeizu_Sheet1.Cells(kensu1, 1).Value <> String.Empty Then

                        spdJyukeizu_Sheet1.Cells(kensu1, 0).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 2).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 4).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 3).Value = kugiriYoko


                    End If


                    '出来化データの編集

                    '手術

                    If spdJyukeizuWork2_Sheet1.Cells(i, 12).Value <> backOpe Then

                        spdJyukeizu_Sheet1.Cells(kensu1, 7).Value = "手術"

                        ' An operation value of "99" is shown as none (なし); any other value is
                        ' shown as present (あり). Column 40 keeps the raw value for the later
                        ' visibility and label-trimming passes.
                        If spdJyukeizuWork2_Sheet1.Cells(i, 12).Value = "99" Then
                            spdJyukeizu_Sheet1.Cells(kensu1, 9).Value = "なし"
                        Else
                            spdJyukeizu_Sheet1.Cells(kensu1, 9).Value = "あり"
                        End If

                        spdJyukeizu_Sheet1.Cells(kensu1, 11).Value = spdJyukeizuWork2_Sheet1.Cells(i, 24).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 6).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 8).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 10).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 40).Value = spdJyukeizuWork2_Sheet1.Cells(i, 12).Value
                    End If

                    '処置１（大分類）

                    If spdJyukeizuWork2_Sheet1.Cells(i, 13).Value <> backNen Then

                        spdJyukeizu_Sheet1.Cells(kensu1, 13).Value = "手術・処置１"

                        ' A value of "0" is shown as none. For any other value, if the previous
                        ' display row already holds the same code in column 37, the procedure name
                        ' replaces the present text on both rows. kensu1 > 0 keeps row 0 from
                        ' looking above itself. The current row's column 37 is not written until
                        ' the end of this iteration.
                        If spdJyukeizuWork2_Sheet1.Cells(i, 13).Value = "0" Then
                            spdJyukeizu_Sheet1.Cells(kensu1, 15).Value = "なし"
                        Else
                            If kensu1 > 0 AndAlso spdJyukeizu_Sheet1.Cells(kensu1 - 1, 37).Value = spdJyukeizuWork2_Sheet1.Cells(i, 1).Value Then
                                spdJyukeizu_Sheet1.Cells(kensu1 - 1, 15).Value = spdJyukeizuWork2_Sheet1.Cells(i, 25).Value
                                spdJyukeizu_Sheet1.Cells(kensu1, 15).Value = spdJyukeizuWork2_Sheet1.Cells(i, 25).Value
                            Else
                                spdJyukeizu_Sheet1.Cells(kensu1, 15).Value = "あり"
                            End If
                        End If

                        spdJyukeizu_Sheet1.Cells(kensu1, 17).Value = spdJyukeizuWork2_Sheet1.Cells(i, 25).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 41).Value = spdJyukeizuWork2_Sheet1.Cells(i, 13).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 12).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 14).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 16).Value = kugiriYoko

                    End If

                    '処置２（大分類）

                    If spdJyukeizuWork2_Sheet1.Cells(i, 14).Value <> backNen Then

                        ' Same rules as the first procedure block, using columns 18–23, the second
                        ' procedure name from column 26 and raw-value column 42.
                        spdJyukeizu_Sheet1.Cells(kensu1, 19).Value = "手術・処置２"


                        If spdJyukeizuWork2_Sheet1.Cells(i, 14).Value = "0" Then
                            spdJyukeizu_Sheet1.Cells(kensu1, 21).Value = "なし"
                        Else
                            If kensu1 > 0 AndAlso spdJyukeizu_Sheet1.Cells(kensu1 - 1, 37).Value = spdJyukeizuWork2_Sheet1.Cells(i, 1).Value Then
                                spdJyukeizu_Sheet1.Cells(kensu1 - 1, 21).Value = spdJyukeizuWork2_Sheet1.Cells(i, 26).Value
                                spdJyukeizu_Sheet1.Cells(kensu1, 21).Value = spdJyukeizuWork2_Sheet1.Cells(i, 26).Value
                            Else
                                spdJyukeizu_Sheet1.Cells(kensu1, 21).Value = "あり"
                            End If
                        End If

                        spdJyukeizu_Sheet1.Cells(kensu1, 23).Value = spdJyukeizuWork2_Sheet1.Cells(i, 26).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 42).Value = spdJyukeizuWork2_Sheet1.Cells(i, 14).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 18).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 20).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 22).Value = kugiriYoko

                    End If

                    '定義副傷病

                    If spdJyukeizuWork2_Sheet1.Cells(i, 15).Value <> backNen Then

                        ' Only the label text depends on the year. Exactly "2012" uses the shorter
                        ' comorbidity label; every other year before 2016 uses the
                        ' defined-comorbidity label.
                        If NENDO = "2012" Then


                            spdJyukeizu_Sheet1.Cells(kensu1, 25).Value = "副傷病"

                        Else


                            spdJyukeizu_Sheet1.Cells(kensu1, 25).Value = "定義副傷病"

                        End If


                        ' Unlike the procedure blocks, this block has no same-code rewrite. "0"
                        ' shows none and any other value shows present.
                        If spdJyukeizuWork2_Sheet1.Cells(i, 15).Value = "0" Then
                            spdJyukeizu_Sheet1.Cells(kensu1, 27).Value = "なし"
                        Else
                            spdJyukeizu_Sheet1.Cells(kensu1, 27).Value = "あり"
                        End If

                        spdJyukeizu_Sheet1.Cells(kensu1, 29).Value = spdJyukeizuWork2_Sheet1.Cells(i, 27).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 43).Value = spdJyukeizuWork2_Sheet1.Cells(i, 15).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 24).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 26).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 28).Value = kugiriYoko

                    End If


                    '重症度等

                    If spdJyukeizuWork2_Sheet1.Cells(i, 16).Value <> backNen Then
                        ' Severity takes the first non-marker value among columns 16–22, as the
                        ' age block does. It always shows the severity name from column 28, and
                        ' the raw value goes to column 44.
                        spdJyukeizu_Sheet1.Cells(kensu1, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(kensu1, 35).Value = spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 44).Value = spdJyukeizuWork2_Sheet1.Cells(i, 16).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 17).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(kensu1, 35).Value = spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 44).Value = spdJyukeizuWork2_Sheet1.Cells(i, 17).Value

                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 18).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(kensu1, 35).Value = spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 44).Value = spdJyukeizuWork2_Sheet1.Cells(i, 18).Value

                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 19).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(kensu1, 35).Value = spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 44).Value = spdJyukeizuWork2_Sheet1.Cells(i, 19).Value

                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 20).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(kensu1, 35).Value = spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 44).Value = spdJyukeizuWork2_Sheet1.Cells(i, 20).Value

                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 21).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(kensu1, 35).Value = spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 44).Value = spdJyukeizuWork2_Sheet1.Cells(i, 21).Value

                    ElseIf spdJyukeizuWork2_Sheet1.Cells(i, 22).Value <> backNen Then
                        spdJyukeizu_Sheet1.Cells(kensu1, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(kensu1, 35).Value = spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        spdJyukeizu_Sheet1.Cells(kensu1, 44).Value = spdJyukeizuWork2_Sheet1.Cells(i, 22).Value
                    End If

                    ' As in the age block, lines are drawn only when a label was set.
                    If spdJyukeizu_Sheet1.Cells(kensu1, 31).Value <> String.Empty Then

                        spdJyukeizu_Sheet1.Cells(kensu1, 30).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 32).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 34).Value = kugiriYoko
                        spdJyukeizu_Sheet1.Cells(kensu1, 33).Value = kugiriYoko

                    End If


                    ' Every kept row ends in a horizontal line leading to its code in column 37.
                    ' The HOKATSUFLG value in column 38 later decides how that code is shown.
                    spdJyukeizu_Sheet1.Cells(kensu1, 36).Value = kugiriYoko
                    spdJyukeizu_Sheet1.Cells(kensu1, 37).Value = spdJyukeizuWork2_Sheet1.Cells(i, 1).Value
                    spdJyukeizu_Sheet1.Cells(kensu1, 38).Value = spdJyukeizuWork2_Sheet1.Cells(i, 2).Value
                    kensu1 = kensu1 + 1

                End If


            Next

            '各項目区分がつかなら、区分を削除する

            Dim flgSJyukei As Boolean = False
            ' There is one flag per raw-value column, set when any display row has a value there:
            ' flgSJyukei for 39, flgBJyukei for 40, flgShujyutuJyukei1 for 41, flgShoChiJyukei1
            ' for 42, flgShoChiJyukei2 for 43 and flgFukuSyoByo for 44. These flags drive both the
            ' merge passes and the hiding at the end, so the mapping must stay aligned in both
            ' places.
            Dim flgBJyukei As Boolean = False

            Dim flgShujyutuJyukei1 As Boolean = False
            Dim flgShoChiJyukei1 As Boolean = False

            Dim flgShoChiJyukei2 As Boolean = False

            Dim flgFukuSyoByo As Boolean = False

            ' Each raw column is scanned only until its first non-empty cell. Exit For leaves just
            ' the inner row loop, so the next column is still scanned.
            For mm As Integer = 0 To 5

                Dim nn As Integer = mm + 39

                For nn2 As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1
                    ' CStr turns a Nothing cell into an empty string, so unset cells count as
                    ' empty.
                    If CStr(spdJyukeizu_Sheet1.Cells(nn2, nn).Value) <> String.Empty Then

                        Select Case mm
                            Case 0
                                flgSJyukei = True
                            Case 1
                                flgBJyukei = True
                            Case 2
                                flgShujyutuJyukei1 = True
                            Case 3
                                flgShoChiJyukei1 = True
                            Case 4
                                flgShoChiJyukei2 = True
                            Case 5
                                flgFukuSyoByo = True
                        End Select

                        Exit For

                    End If

                Next


            Next

            '各項目区分がない場合表示しない

            For c As Integer = colIndex_spdJyukeizu.BUNKI_NENREITOU_FUGO1 To 35

                ' Columns from the index named by colIndex_spdJyukeizu.BUNKI_NENREITOU_FUGO1 up to
                ' 35 are made visible first. This way, columns hidden by a previous build return
                ' before this build's hiding rules run.
                spdJyukeizu_Sheet1.SetColumnVisible(c, True)

            Next


            ' Blocks are processed left to right because each block's pass reads name cells that
            ' earlier blocks' passes have already blanked. usIdx, usIdx2 and usIdx3 are the
            ' block's label, value and name columns, and limIdx, limIdx2 and limIdx3 are the line
            ' cells to their left. flgBJyukei2 means this block is in use; flgSJyukei2 means some
            ' block to its left is in use.
            For mm As Integer = 0 To 5

                Dim flgSJyukei2 As Boolean = False
                Dim flgBJyukei2 As Boolean = False

                Dim usIdx As Integer = 0
                Dim usIdx2 As Integer = 0
                Dim usIdx3 As Integer = 0
                Dim limIdx As Integer = 0
                Dim limIdx2 As Integer = 0
                Dim limIdx3 As Integer = 0

                Select Case mm

                    Case 0
                        ' Block 0 (columns 0–5) has nothing to its left, so flgSJyukei2 always
                        ' stays False for it.
                        If flgSJyukei Then
                            flgBJyukei2 = True
                            usIdx = 1
                            usIdx2 = 3
                            usIdx3 = 5
                            limIdx = 0
                            limIdx2 = 2
                            limIdx3 = 4
                        End If

                    Case 1
                        If flgBJyukei Then
                            flgBJyukei2 = True

                            If flgSJyukei Then
                                flgSJyukei2 = True
                            End If

                            usIdx = 7
                            usIdx2 = 9
                            usIdx3 = 11
                            limIdx = 6
                            limIdx2 = 8
                            limIdx3 = 10
                        End If

                    Case 2
                        If flgShujyutuJyukei1 Then
                            flgBJyukei2 = True

                            If flgSJyukei Or flgBJyukei Then
                                flgSJyukei2 = True
                            End If

                            usIdx = 13
                            usIdx2 = 15
                            usIdx3 = 17
                            limIdx = 12
                            limIdx2 = 14
                            limIdx3 = 16

                        End If

                    Case 3
                        If flgShoChiJyukei1 Then
                            flgBJyukei2 = True

                            If flgSJyukei Or flgBJyukei Or flgShujyutuJyukei1 Then
                                flgSJyukei2 = True
                            End If

                            usIdx = 19
                            usIdx2 = 21
                            usIdx3 = 23
                            limIdx = 18
                            limIdx2 = 20
                            limIdx3 = 22

                        End If

                    Case 4

                        If flgShoChiJyukei2 Then
                            flgBJyukei2 = True

                            If flgSJyukei Or flgBJyukei Or flgShujyutuJyukei1 Or flgShoChiJyukei1 Then
                                flgSJyukei2 = True
                            End If

                            usIdx = 25
                            usIdx2 = 27
                            usIdx3 = 29
                            limIdx = 24
                            limIdx2 = 26
                            limIdx3 = 28

                        End If


                    Case 5

                        If flgFukuSyoByo Then

                            flgBJyukei2 = True

                            If flgSJyukei Or flgBJyukei Or _
                                flgShujyutuJyukei1 Or flgShoChiJyukei1 Or flgShoChiJyukei2 Then
                                flgSJyukei2 = True
                            End If

                            usIdx = 31
                            usIdx2 = 33
                            usIdx3 = 35
                            limIdx = 30
                            limIdx2 = 32
                            limIdx3 = 34
                        End If


                End Select

                ' For blocks whose flag is off, all indexes stay at 0 and the whole merge is
                ' skipped.
                If flgBJyukei2 = True Then

                    Dim wk1 As String = String.Empty
                    Dim keisu2 As Integer = 0
                    Dim BJyukeiH As Integer = 0

                    ' When a used block lies to the left, a label is kept only on rows where the
                    ' nearest earlier block with a raw value on that row still shows its name.
                    ' That block's own pass has already blanked repeated names, so the label
                    ' survives only on rows where the earlier branch begins.
                    If flgSJyukei2 = True Then

                        wk1 = String.Empty
                        keisu2 = 0

                        For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                            If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx).Value) <> String.Empty Then

                                BJyukeiH = 0

                                ' BJyukeiH picks that name column: 29, 23, 17 or 11 for the
                                ' nearest block whose raw column 43, 42, 41 or 40 is filled on the
                                ' row, and 5 otherwise. For example, in block 3 (columns 18–23), a
                                ' row with column 41 empty and column 40 filled is tested against
                                ' column 11.
                                Select Case mm
                                    Case 1
                                        BJyukeiH = 5
                                    Case 2
                                        If CStr(spdJyukeizu_Sheet1.Cells(ii, 40).Value) <> String.Empty Then
                                            BJyukeiH = 11
                                        Else
                                            BJyukeiH = 5
                                        End If
                                    Case 3
                                        If CStr(spdJyukeizu_Sheet1.Cells(ii, 41).Value) <> String.Empty Then
                                            BJyukeiH = 17
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(ii, 40).Value) <> String.Empty Then
                                            BJyukeiH = 11
                                        Else
                                            BJyukeiH = 5
                                        End If
                                    Case 4
                                        If CStr(spdJyukeizu_Sheet1.Cells(ii, 42).Value) <> String.Empty Then
                                            BJyukeiH = 23
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(ii, 41).Value) <> String.Empty Then
                                            BJyukeiH = 17
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(ii, 40).Value) <> String.Empty Then
                                            BJyukeiH = 11
                                        Else
                                            BJyukeiH = 5
                                        End If
                                    Case 5
                                        If CStr(spdJyukeizu_Sheet1.Cells(ii, 43).Value) <> String.Empty Then
                                            BJyukeiH = 29
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(ii, 42).Value) <> String.Empty Then
                                            BJyukeiH = 23
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(ii, 41).Value) <> String.Empty Then
                                            BJyukeiH = 17
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(ii, 40).Value) <> String.Empty Then
                                            BJyukeiH = 11
                                        Else
                                            BJyukeiH = 5
                                        End If

                                End Select

                                ' When the earlier name cell is empty, both the label and its line
                                ' cell are left empty.
                                If CStr(spdJyukeizu_Sheet1.Cells(ii, BJyukeiH).Value) = String.Empty Then
                                    spdJyukeizu_Sheet1.Cells(ii, limIdx).Value = String.Empty
                                    spdJyukeizu_Sheet1.Cells(ii, usIdx).Value = String.Empty
                                End If

                            End If
                        Next

                    Else

                        ' With no used block to the left, repeated labels are merged down the
                        ' column. The first occurrence of each distinct label keeps its text, each
                        ' repeat becomes a vertical line and loses its text, and row 0 gets the
                        ' corner when its label is non-empty.
                        wk1 = String.Empty
                        keisu2 = 0
                        For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                            ' Worked case: labels L, L, M in rows 0–2. Row 0 keeps L and gets the
                            ' corner; row 1 gets a vertical line and an empty label; row 2 keeps
                            ' M. keisu2 ends at 2.
                            If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx).Value) = wk1 Then
                                spdJyukeizu_Sheet1.Cells(ii, limIdx).Value = kugiriTateYoko
                                spdJyukeizu_Sheet1.Cells(ii, usIdx).Value = String.Empty
                            Else
                                If ii = 0 Then
                                    spdJyukeizu_Sheet1.Cells(ii, limIdx).Value = kugiriShita
                                End If
                                wk1 = spdJyukeizu_Sheet1.Cells(ii, usIdx).Value
                                keisu2 = ii
                            End If

                        Next

                        ' Line cells of empty labels below the last distinct label are cleared, so
                        ' the vertical line does not run past it.
                        For ii As Integer = keisu2 + 1 To spdJyukeizu_Sheet1.RowCount - 1

                            If spdJyukeizu_Sheet1.Cells(ii, usIdx).Value = String.Empty Then
                                spdJyukeizu_Sheet1.Cells(ii, limIdx).Value = String.Empty
                            End If
                        Next


                    End If

                    ' The second level repeats the merge for the value column, but within groups.
                    ' A row whose label cell is non-empty starts a new group and closes the
                    ' previous one.
                    wk1 = String.Empty
                    keisu2 = 0

                    For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                        If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx2).Value) <> String.Empty Then

                            If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx).Value) = String.Empty Then

                                If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx2).Value) = wk1 Then
                                    spdJyukeizu_Sheet1.Cells(ii, limIdx2).Value = kugiriTateYoko
                                    spdJyukeizu_Sheet1.Cells(ii, usIdx2).Value = String.Empty
                                Else
                                    wk1 = spdJyukeizu_Sheet1.Cells(ii, usIdx2).Value
                                    keisu2 = ii

                                End If
                            Else
                                ' When a group closes, the row of its last distinct value gets the
                                ' corner, but only if that row has no label of its own. keisu2 > 0
                                ' keeps row 0 from ever receiving this corner. And evaluates both
                                ' sides.
                                If keisu2 > 0 And CStr(spdJyukeizu_Sheet1.Cells(keisu2, usIdx).Value) = String.Empty Then
                                    spdJyukeizu_Sheet1.Cells(keisu2, limIdx2).Value = kugiriShita

                                End If

                                ' Line cells of rows between that corner and the new group are
                                ' cleared where the value cell is empty.
                                For ii1 As Integer = keisu2 + 1 To ii - 1
                                    If spdJyukeizu_Sheet1.Cells(ii1, usIdx2).Value = String.Empty Then
                                        spdJyukeizu_Sheet1.Cells(ii1, limIdx2).Value = String.Empty
                                    End If
                                Next

                                wk1 = spdJyukeizu_Sheet1.Cells(ii, usIdx2).Value
                                keisu2 = ii

                            End If
                        End If
                    Next
                    ' The same close-out runs once more after the loop for the final group.
                    If keisu2 > 0 And CStr(spdJyukeizu_Sheet1.Cells(keisu2, usIdx).Value) = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(keisu2, limIdx2).Value = kugiriShita
                    End If

                    ' Below the final group's last distinct value, second-level line cells are
                    ' cleared on rows whose label cell is empty.
                    For ii As Integer = keisu2 + 1 To spdJyukeizu_Sheet1.RowCount - 1

                        If spdJyukeizu_Sheet1.Cells(ii, usIdx).Value = String.Empty Then
                            spdJyukeizu_Sheet1.Cells(ii, limIdx2).Value = String.Empty

                        End If

                    Next

                    ' The third level repeats the same merge for the name column, grouped by
                    ' non-empty value cells instead of labels.
                    wk1 = String.Empty
                    keisu2 = 0
                    For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                        If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx3).Value) <> String.Empty Then

                            If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx2).Value) = String.Empty Then

                                If CStr(spdJyukeizu_Sheet1.Cells(ii, usIdx3).Value) = wk1 Then
                                    spdJyukeizu_Sheet1.Cells(ii, limIdx3).Value = kugiriTateYoko
                                    spdJyukeizu_Sheet1.Cells(ii, usIdx3).Value = String.Empty
                                Else
                                    wk1 = spdJyukeizu_Sheet1.Cells(ii, usIdx3).Value
                                    keisu2 = ii
                                End If
                            Else
                                If keisu2 > 0 And CStr(spdJyukeizu_Sheet1.Cells(keisu2, usIdx2).Value) = String.Empty Then
                                    spdJyukeizu_Sheet1.Cells(keisu2, limIdx3).Value = kugiriShita
                                End If
                                For ii2 As Integer = keisu2 + 1 To ii - 1

                                    If spdJyukeizu_Sheet1.Cells(ii2, usIdx3).Value = String.Empty Then
                                        spdJyukeizu_Sheet1.Cells(ii2, limIdx3).Value = String.Empty
                                    End If

                                Next


                                wk1 = spdJyukeizu_Sheet1.Cells(ii, usIdx3).Value
                                keisu2 = ii
                            End If

                        End If

                    Next
                    ' Close-out for the final third-level group, mirroring the second level. The
                    ' trailing clean-up is keyed on the value column usIdx2.
                    If keisu2 > 0 And CStr(spdJyukeizu_Sheet1.Cells(keisu2, usIdx2).Value) = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(keisu2, limIdx3).Value = kugiriShita
                    End If

                    For ii As Integer = keisu2 + 1 To spdJyukeizu_Sheet1.RowCount - 1

                        If spdJyukeizu_Sheet1.Cells(ii, usIdx2).Value = String.Empty Then
                            spdJyukeizu_Sheet1.Cells(ii, limIdx3).Value = String.Empty
                        End If

                    Next

                End If

            Next

            '同一項目の中にあるか判定する

            For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                ' The trimmed text of txtShikkanName is removed from the disease name in column 5,
                ' so the cell shows only the text that differs between branches.
                If spdJyukeizu_Sheet1.Cells(ii, 5).Value <> String.Empty Then

                    Dim orginal As String = spdJyukeizu_Sheet1.Cells(ii, 5).Value
                    Dim target As String = Trim(txtShikkanName.Text)
                    ' An empty text box leaves the name unchanged. String.Replace would throw on
                    ' an empty search string, which is why this check comes first.
                    Dim replaceresult As String = If(target = String.Empty, orginal, orginal.Replace(target, ""))

                    spdJyukeizu_Sheet1.Cells(ii, 5).Value = replaceresult

                End If

                ' If the procedure name equals the none/present or name text already shown in
                ' column 15, the name is replaced by a line. If the name merely contains that
                ' text, it moves into column 15 and column 17 becomes a line, except in the case
                ' tested below.
                If spdJyukeizu_Sheet1.Cells(ii, 17).Value <> String.Empty AndAlso
                    spdJyukeizu_Sheet1.Cells(ii, 15).Value <> String.Empty Then
                    If spdJyukeizu_Sheet1.Cells(ii, 17).Value = spdJyukeizu_Sheet1.Cells(ii, 15).Value Then
                        spdJyukeizu_Sheet1.Cells(ii, 17).Value = kugiriYoko
                    Else
                        Dim wk4 As String = spdJyukeizu_Sheet1.Cells(ii, 17).Value
                        If wk4.Contains(spdJyukeizu_Sheet1.Cells(ii, 15).Value) Then
                            If ii < spdJyukeizu_Sheet1.RowCount - 1 Then
                                ' The empty Then branch is the case where nothing moves: the next
                                ' row has a line in column 16 but none in column 14. The last row
                                ' has no next row, so it always moves.
                                If spdJyukeizu_Sheet1.Cells(ii + 1, 16).Value <> String.Empty And
                                    spdJyukeizu_Sheet1.Cells(ii + 1, 14).Value = String.Empty Then
                                Else
                                    spdJyukeizu_Sheet1.Cells(ii, 15).Value = spdJyukeizu_Sheet1.Cells(ii, 17).Value
                                    spdJyukeizu_Sheet1.Cells(ii, 17).Value = kugiriYoko
                                End If
                            Else
                                spdJyukeizu_Sheet1.Cells(ii, 15).Value = spdJyukeizu_Sheet1.Cells(ii, 17).Value
                                spdJyukeizu_Sheet1.Cells(ii, 17).Value = kugiriYoko
                            End If
                        End If
                    End If
                End If

                ' Same handling for the second procedure block, using value column 21, name column
                ' 23 and line cells 20 and 22.
                If spdJyukeizu_Sheet1.Cells(ii, 23).Value <> String.Empty AndAlso
                    spdJyukeizu_Sheet1.Cells(ii, 21).Value <> String.Empty Then
                    If spdJyukeizu_Sheet1.Cells(ii, 23).Value = spdJyukeizu_Sheet1.Cells(ii, 21).Value Then
                        spdJyukeizu_Sheet1.Cells(ii, 23).Value = kugiriYoko
                    Else
                        Dim wk4 As String = spdJyukeizu_Sheet1.Cells(ii, 23).Value
                        If wk4.Contains(spdJyukeizu_Sheet1.Cells(ii, 21).Value) Then
                            If ii < spdJyukeizu_Sheet1.RowCount - 1 Then
                                If spdJyukeizu_Sheet1.Cells(ii + 1, 22).Value <> String.Empty And
                                    spdJyukeizu_Sheet1.Cells(ii + 1, 20).Value = String.Empty Then
                                Else
                                    spdJyukeizu_Sheet1.Cells(ii, 21).Value = spdJyukeizu_Sheet1.Cells(ii, 23).Value
                                    spdJyukeizu_Sheet1.Cells(ii, 23).Value = kugiriYoko
                                End If
                            Else
                                spdJyukeizu_Sheet1.Cells(ii, 21).Value = spdJyukeizu_Sheet1.Cells(ii, 23).Value
                                spdJyukeizu_Sheet1.Cells(ii, 23).Value = kugiriYoko
                            End If
                        End If
                    End If
                End If

                ' The comorbidity block replaces only an exact repeat with a line; there is no
                ' containment move.
                If spdJyukeizu_Sheet1.Cells(ii, 29).Value <> String.Empty AndAlso
                    spdJyukeizu_Sheet1.Cells(ii, 27).Value <> String.Empty AndAlso
                    spdJyukeizu_Sheet1.Cells(ii, 29).Value = spdJyukeizu_Sheet1.Cells(ii, 27).Value Then
                    spdJyukeizu_Sheet1.Cells(ii, 29).Value = kugiriYoko
                End If


                '色付け
                '年齢
                If spdJyukeizu_Sheet1.Cells(ii, 1).Value <> String.Empty Then
                    ' Each block's label cell gets its own background color whenever it still has
                    ' text after merging.
                    spdJyukeizu_Sheet1.Cells(ii, 1).BackColor = Color.LightCoral
                End If
                '手術
                If spdJyukeizu_Sheet1.Cells(ii, 7).Value <> String.Empty Then
                    spdJyukeizu_Sheet1.Cells(ii, 7).BackColor = Color.LightSalmon
                End If
                '手術・処置１
                If spdJyukeizu_Sheet1.Cells(ii, 13).Value <> String.Empty Then
                    spdJyukeizu_Sheet1.Cells(ii, 13).BackColor = Color.LightPink
                End If
                '手術・処置２
                If spdJyukeizu_Sheet1.Cells(ii, 19).Value <> String.Empty Then
                    spdJyukeizu_Sheet1.Cells(ii, 19).BackColor = Color.PaleGreen
                End If
                '副傷病
                If spdJyukeizu_Sheet1.Cells(ii, 25).Value <> String.Empty Then
                    spdJyukeizu_Sheet1.Cells(ii, 25).BackColor = Color.Plum
                End If
                '重症度
                If spdJyukeizu_Sheet1.Cells(ii, 31).Value <> String.Empty Then
                    spdJyukeizu_Sheet1.Cells(ii, 31).BackColor = Color.LightBlue
                End If
                'DPCコード
                Dim ds105 As New DoubleLineBorder(Color.DarkBlue)

                ' Value cells 3, 9, 15, 21, 27 and 33 get a double border only when they hold real
                ' text rather than a plain line. Rows whose value was blanked by merging get no
                ' border.
                If Not spdJyukeizu_Sheet1.Cells(ii, 3).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 3).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 3).Border = ds105
                End If
                If Not spdJyukeizu_Sheet1.Cells(ii, 9).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 9).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 9).Border = ds105
                End If
                If Not spdJyukeizu_Sheet1.Cells(ii, 15).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 15).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 15).Border = ds105
                End If
                If Not spdJyukeizu_Sheet1.Cells(ii, 21).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 21).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 21).Border = ds105
                End If
                If Not spdJyukeizu_Sheet1.Cells(ii, 27).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 27).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 27).Border = ds105
                End If


                If Not spdJyukeizu_Sheet1.Cells(ii, 33).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 33).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 33).Border = ds105
                End If

                ' Name cells 5, 11, 17, 23, 29 and 35 get a rounded border under the same rule.
                Dim ds106 As New RoundedLineBorder(Color.Black)

                '分岐項目
                If Not spdJyukeizu_Sheet1.Cells(ii, 5).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 5).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 5).Border = ds106
                End If
                If Not spdJyukeizu_Sheet1.Cells(ii, 11).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 11).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 11).Border = ds106
                End If

                If Not spdJyukeizu_Sheet1.Cells(ii, 17).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 17).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 17).Border = ds106
                End If

                If Not spdJyukeizu_Sheet1.Cells(ii, 23).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 23).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 23).Border = ds106
                End If

                If Not spdJyukeizu_Sheet1.Cells(ii, 29).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 29).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 29).Border = ds106
                End If

                If Not spdJyukeizu_Sheet1.Cells(ii, 35).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(ii, 35).Value = kugiriYoko Then
                    spdJyukeizu_Sheet1.Cells(ii, 35).Border = ds106
                End If

                Dim b10 As New LineBorder(Color.Black)

                ' A HOKATSUFLG of "0" greys the code cell and appends the (出来高) suffix; any other
                ' flag value gets the yellow background. Any non-empty code cell is also boxed.
                If spdJyukeizu_Sheet1.Cells(ii, 38).Value = "0" Then
                    spdJyukeizu_Sheet1.Cells(ii, 37).BackColor = Color.LightGray
                    spdJyukeizu_Sheet1.Cells(ii, 37).Value = spdJyukeizu_Sheet1.Cells(ii, 37).Value & "(出来高)"

                Else
                    spdJyukeizu_Sheet1.Cells(ii, 37).BackColor = Color.LemonChiffon
                End If

                If spdJyukeizu_Sheet1.Cells(ii, 37).Value <> String.Empty Then
                    spdJyukeizu_Sheet1.Cells(ii, 37).Border = b10
                End If

            Next

            '点数を同じかチェック省略の数

            For ii As Integer = 1 To spdJyukeizu_Sheet1.RowCount - 1

                ' A code equal to the one above it gets the corner in column 36 instead of the
                ' straight line. The suffix was appended in the previous loop, so two rows match
                ' only when both the code and the suffix agree.
                If spdJyukeizu_Sheet1.Cells(ii, 37).Value = spdJyukeizu_Sheet1.Cells(ii - 1, 37).Value Then
                    spdJyukeizu_Sheet1.Cells(ii, 36).Value = kugiriShita
                End If

            Next

            '年齢の場合は必ず年齢区分が入る

            For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                ' This pass extends horizontal lines to the right. When a block's name cell has
                ' text and the next block's first cell is empty, every empty cell of that next
                ' block becomes a line. That block's last cell is then non-empty, so the test for
                ' the following block can fire too, carrying the line rightwards through blocks
                ' that have nothing on this row.
                If spdJyukeizu_Sheet1.Cells(ii, 5).Value <> String.Empty AndAlso spdJyukeizu_Sheet1.Cells(ii, 6).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(ii, 6).Value = kugiriYoko

                    If spdJyukeizu_Sheet1.Cells(ii, 7).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 7).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 8).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 8).Value = kugiriYoko
                    End If


                    If spdJyukeizu_Sheet1.Cells(ii, 9).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 9).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 10).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 10).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 11).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 11).Value = kugiriYoko
                    End If

                End If

                If spdJyukeizu_Sheet1.Cells(ii, 11).Value <> String.Empty AndAlso spdJyukeizu_Sheet1.Cells(ii, 12).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(ii, 12).Value = kugiriYoko

                    If spdJyukeizu_Sheet1.Cells(ii, 13).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 13).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 14).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 14).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 15).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 15).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 16).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 16).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 17).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 17).Value = kugiriYoko
                    End If

                End If

                If spdJyukeizu_Sheet1.Cells(ii, 17).Value <> String.Empty AndAlso spdJyukeizu_Sheet1.Cells(ii, 18).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(ii, 18).Value = kugiriYoko

                    If spdJyukeizu_Sheet1.Cells(ii, 19).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 19).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 20).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 20).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 21).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 21).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 22).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 22).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 23).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 23).Value = kugiriYoko
                    End If

                End If

                If spdJyukeizu_Sheet1.Cells(ii, 23).Value <> String.Empty AndAlso spdJyukeizu_Sheet1.Cells(ii, 24).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(ii, 24).Value = kugiriYoko

                    If spdJyukeizu_Sheet1.Cells(ii, 25).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 25).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 26).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 26).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 27).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 27).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 28).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 28).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 29).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 29).Value = kugiriYoko
                    End If

                End If

                If spdJyukeizu_Sheet1.Cells(ii, 29).Value <> String.Empty AndAlso spdJyukeizu_Sheet1.Cells(ii, 30).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(ii, 30).Value = kugiriYoko

                    If spdJyukeizu_Sheet1.Cells(ii, 31).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 31).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 32).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 32).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 33).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 33).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 34).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 34).Value = kugiriYoko
                    End If

                    If spdJyukeizu_Sheet1.Cells(ii, 35).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(ii, 35).Value = kugiriYoko
                    End If

                End If


                ' A row whose severity block is entirely empty but whose column 36 holds the
                ' straight line gets the whole block filled with lines, joining the line to the
                ' code.
                If spdJyukeizu_Sheet1.Cells(ii, 36).Value = kugiriYoko AndAlso
                        spdJyukeizu_Sheet1.Cells(ii, 30).Value = String.Empty AndAlso
                        spdJyukeizu_Sheet1.Cells(ii, 31).Value = String.Empty AndAlso
                        spdJyukeizu_Sheet1.Cells(ii, 32).Value = String.Empty AndAlso
                        spdJyukeizu_Sheet1.Cells(ii, 33).Value = String.Empty AndAlso
                        spdJyukeizu_Sheet1.Cells(ii, 34).Value = String.Empty AndAlso
                        spdJyukeizu_Sheet1.Cells(ii, 35).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(ii, 30).Value = kugiriYoko
                    spdJyukeizu_Sheet1.Cells(ii, 31).Value = kugiriYoko
                    spdJyukeizu_Sheet1.Cells(ii, 32).Value = kugiriYoko
                    spdJyukeizu_Sheet1.Cells(ii, 33).Value = kugiriYoko
                    spdJyukeizu_Sheet1.Cells(ii, 34).Value = kugiriYoko
                    spdJyukeizu_Sheet1.Cells(ii, 35).Value = kugiriYoko

                End If

            Next


            '（区／斜線記号で置き換える）

            For keisu2 As Integer = 2 To 34 Step 2

                ' Line cells become junctions based on the row below. In each even line column, a
                ' horizontal line becomes a down tee when the cell to its left has text and the
                ' cell below is a vertical line, corner or right tee. It becomes a right tee when
                ' the left cell is empty and the cell below is a vertical line, horizontal line or
                ' corner.
                For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                    If spdJyukeizu_Sheet1.Cells(ii, keisu2 - 1).Value <> String.Empty Then

                        Dim wk2 As Integer

                        ' The last row never changes here because it has no row below. wk2 is an
                        ' Integer used as a condition; nonzero means True.
                        If spdJyukeizu_Sheet1.Cells(ii, keisu2).Value = kugiriYoko AndAlso ii < spdJyukeizu_Sheet1.RowCount - 1 Then

                            wk2 = 1
                        Else
                            wk2 = 0
                        End If

                        If wk2 Then

                            If spdJyukeizu_Sheet1.Cells(ii + 1, keisu2).Value = kugiriTateYoko Or
                                spdJyukeizu_Sheet1.Cells(ii + 1, keisu2).Value = kugiriShita Or
                                spdJyukeizu_Sheet1.Cells(ii + 1, keisu2).Value = kugiriTateMigi Then

                                spdJyukeizu_Sheet1.Cells(ii, keisu2).Value = kugiriTate


                            End If
                        End If
                    Else

                        Dim wk2 As Integer
                        If spdJyukeizu_Sheet1.Cells(ii, keisu2).Value = kugiriYoko AndAlso ii < spdJyukeizu_Sheet1.RowCount - 1 Then
                            wk2 = 1
                        Else
                            wk2 = 0
                        End If

                        If wk2 Then

                            If spdJyukeizu_Sheet1.Cells(ii + 1, keisu2).Value = kugiriTateYoko Or
                                spdJyukeizu_Sheet1.Cells(ii + 1, keisu2).Value = kugiriYoko Or
                                spdJyukeizu_Sheet1.Cells(ii + 1, keisu2).Value = kugiriShita Then

                                spdJyukeizu_Sheet1.Cells(ii, keisu2).Value = kugiriTateMigi

                            End If
                        End If

                    End If

                Next

            Next

            'スペースチェック
            For keisu2 As Integer = 1 To 35 Step 2

                ' For each odd column, n is the length of the longest text in it. Cells holding
                ' exactly one horizontal line are then widened to n line characters, so lines span
                ' the column once widths are fitted. For example, if column 5's longest name has 6
                ' characters, single lines there become 6 characters long; a column whose longest
                ' text is 1 is left unchanged.
                Dim n As Integer = 0

                For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                    If spdJyukeizu_Sheet1.Cells(ii, keisu2).Value <> String.Empty Then
                        If n < Len(spdJyukeizu_Sheet1.Cells(ii, keisu2).Value) Then
                            n = Len(spdJyukeizu_Sheet1.Cells(ii, keisu2).Value)
                        End If
                    End If

                Next

                Dim space1 As String
                If n > 1 Then
                    ' kugiriYoko is converted to its single character and repeated n times.
                    space1 = New String(kugiriYoko, n)

                    For ii As Integer = 0 To spdJyukeizu_Sheet1.RowCount - 1

                        If spdJyukeizu_Sheet1.Cells(ii, keisu2).Value = kugiriYoko Then
                            spdJyukeizu_Sheet1.Cells(ii, keisu2).Value = space1
                        End If

                    Next
                End If

            Next

            '最終行をスレッシュにする

            If spdJyukeizu_Sheet1.RowCount = 1 Then

                ' A diagram with a single row and no branch values in any block gets the corner in
                ' column 36 instead of the straight line.
                If flgSJyukei = False AndAlso flgBJyukei = False AndAlso flgShujyutuJyukei1 = False AndAlso
                        flgShoChiJyukei1 = False AndAlso flgShoChiJyukei2 = False AndAlso flgFukuSyoByo = False Then
                    spdJyukeizu_Sheet1.Cells(spdJyukeizu_Sheet1.RowCount - 1, 36).Value = kugiriShita
                End If
            End If

            ' Blocks with no raw value on any row are hidden. The flags come from columns 39–44,
            ' so a block whose visible cells were all blanked by merging stays visible as long as
            ' raw values remain.
            If flgSJyukei = False Then
                spdJyukeizu_Sheet1.SetColumnVisible(0, False)
                spdJyukeizu_Sheet1.SetColumnVisible(1, False)
                spdJyukeizu_Sheet1.SetColumnVisible(2, False)
                spdJyukeizu_Sheet1.SetColumnVisible(3, False)
                spdJyukeizu_Sheet1.SetColumnVisible(4, False)
                spdJyukeizu_Sheet1.SetColumnVisible(5, False)
            End If
            If flgBJyukei = False Then
                spdJyukeizu_Sheet1.SetColumnVisible(6, False)
                spdJyukeizu_Sheet1.SetColumnVisible(7, False)
                spdJyukeizu_Sheet1.SetColumnVisible(8, False)
                spdJyukeizu_Sheet1.SetColumnVisible(9, False)
                spdJyukeizu_Sheet1.SetColumnVisible(10, False)
                spdJyukeizu_Sheet1.SetColumnVisible(11, False)
                ' While this block is hidden, the matching side spread's header gets the 分岐項目なし
                ' suffix; otherwise it is reset to _labelNameOPE, so every build leaves the header
                ' in step with the block. The three following blocks update their own side spread
                ' headers the same way.
                spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE & "　※分岐項目なし"
            Else
                spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE
            End If
            If flgShujyutuJyukei1 = False Then
                spdJyukeizu_Sheet1.SetColumnVisible(12, False)
                spdJyukeizu_Sheet1.SetColumnVisible(13, False)
                spdJyukeizu_Sheet1.SetColumnVisible(14, False)
                spdJyukeizu_Sheet1.SetColumnVisible(15, False)
                spdJyukeizu_Sheet1.SetColumnVisible(16, False)
                spdJyukeizu_Sheet1.SetColumnVisible(17, False)
                spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE1 & "　※分岐項目なし"
            Else
                spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE1
            End If
            If flgShoChiJyukei1 = False Then
                spdJyukeizu_Sheet1.SetColumnVisible(18, False)
                spdJyukeizu_Sheet1.SetColumnVisible(19, False)
                spdJyukeizu_Sheet1.SetColumnVisible(20, False)
                spdJyukeizu_Sheet1.SetColumnVisible(21, False)
                spdJyukeizu_Sheet1.SetColumnVisible(22, False)
                spdJyukeizu_Sheet1.SetColumnVisible(23, False)
                spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE2 & "　※分岐項目なし"
            Else
                spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE2
            End If
            If flgShoChiJyukei2 = False Then
                spdJyukeizu_Sheet1.SetColumnVisible(24, False)
                spdJyukeizu_Sheet1.SetColumnVisible(25, False)
                spdJyukeizu_Sheet1.SetColumnVisible(26, False)
                spdJyukeizu_Sheet1.SetColumnVisible(27, False)
                spdJyukeizu_Sheet1.SetColumnVisible(28, False)
                spdJyukeizu_Sheet1.SetColumnVisible(29, False)
                spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = _labelNameFUKUSYOBYO & "　※分岐項目なし"
            Else
                spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = _labelNameFUKUSYOBYO
            End If
            ' The severity block has no side spread header to update.
            If flgFukuSyoByo = False Then
                spdJyukeizu_Sheet1.SetColumnVisible(30, False)
                spdJyukeizu_Sheet1.SetColumnVisible(31, False)
                spdJyukeizu_Sheet1.SetColumnVisible(32, False)
                spdJyukeizu_Sheet1.SetColumnVisible(33, False)
                spdJyukeizu_Sheet1.SetColumnVisible(34, False)
                spdJyukeizu_Sheet1.SetColumnVisible(35, False)
            End If

            Dim colwidth As Single

            ' Widths are fitted last, once all texts and line runs are final. Each column of the
            ' control's active sheet is set to its preferred width.
            For i As Integer = 0 To spdJyukeizu_Sheet1.ColumnCount - 1

                Dim col1 As Column = spdJyukeizu.ActiveSheet.Columns(i)
                colwidth = col1.GetPreferredWidth()
                col1.Width = colwidth

            Next

            Return True

        Catch ex As Exception

            ' The exception is rethrown unchanged to the caller; this method shows no message for
            ' it.
            Throw
        Finally
            ' ResumeLayout(True) runs on every exit path, including the early return and the
            ' year-specific builders. It balances the SuspendLayout call at the start.
            Me.spdJyukeizu.ResumeLayout(True)
        End Try


    End Function

#End Region


End Class
