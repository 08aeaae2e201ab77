' Builds a branching tree diagram in spdJyukeizu for the classification code typed into the form,
' using box-drawing characters as cell text. createJyukeizu_2024 passes the data through three
' sheets in a fixed order. Query rows are copied raw into spdJyukeizuWork. They are normalised
' into spdJyukeizuWork2, where an unused branch reads "x" ("xx" for the two-character operation
' position). Each distinct row then becomes one display row, whose six column groups each hold a
' title, a content value and a name. Later passes rewrite the display sheet in place, collapsing
' repeated labels into │, ├, └ and ┬ connectors, so each pass depends on the cell text the
' previous one left. The method ends by colouring and bordering cells, hiding groups that never
' branch, relabelling headers on the related spreads and resizing columns.
Partial Public Class frmJyukeizu
    Inherits BaseForm


#Region "病態等分類計画図作成"

    ''' <summary>
    ''' 病態等分類計画図データ作成(2024年度)
    ''' </summary>
    Private Function createJyukeizu_2024() As Boolean
        ' The Try/Finally pairs SuspendLayout with ResumeLayout, so the grid redraws once at the
        ' end. The early Return False for an empty result also passes through Finally, so layout
        ' is resumed on that path as well.
        Try
            Me.spdJyukeizu.SuspendLayout()

            ' sCd is the classification code that keys the whole lookup; only its first six
            ' characters are used, split below into two model fields.
            Dim sCd As String = Me.txtShikkanCd.Text  '病態等分類

            Dim mdc As New MST12_CHANGEDA
            Dim dt = New DataTable
            Dim model = New MST12_CHANGEModel
            model.BUNKI_NYUINMOKUTEKI = String.Empty
            ' The first two characters become MDCCD and the next four MDCBUNRUICD, so "123456"
            ' gives "12" and "3456". Mid does not throw on a short code; it returns shorter or
            ' empty parts, which then go to the query as they are.
            model.MDCCD = Mid(sCd, 1, 2)
            model.MDCBUNRUICD = Mid(sCd, 3, 4)
            ' Every column name read in the loop below (DENSANNO, the qualified
            ' MST12_CHANGE.DPCCD, the BUNKI_* values and the *NAME texts) must exist in the
            ' returned table. Indexing a DataRow by a missing name throws, and the Catch rethrows
            ' it.
            dt = mdc.GetDpcHanteiShikkanData(Me.txtMDBVersion.Text, model, Nothing)

            ' gyo_wk is reused as the row index by the first fill loop and by the For loops that
            ' follow; each For re-initialises it.
            Dim gyo_wk As Integer = 0
            ' An empty result shows the error dialog and returns False before any sheet is
            ' written, so all three sheets keep their previous contents.
            If dt.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "表示結果")
                Return False
            End If
            '作業用シートに事前にレコード追加
            Me.spdJyukeizuWork_Sheet1.RowCount = dt.Rows.Count
            ' Sizing the work sheet to the table first lets the loop write by index. Sheet row n
            ' therefore mirrors table row n in query order, and the duplicate and count passes
            ' depend on that order.
            For Each row As DataRow In dt.Rows
                ' Concatenating with "" before CStr turns a DBNull field into an empty string
                ' instead of failing the conversion. The normalisation pass later tests for that
                ' empty string to decide where to write the "x" marker.
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 0).Value = CStr(row("DENSANNO") & "")
                ' Column 1 holds the DPC code. Its 7th to 14th characters decide in the next pass
                ' which branch groups apply to the row, and the whole code is the grouping key for
                ' duplicates and counts.
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 1).Value = CStr(row("MST12_CHANGE.DPCCD") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 2).Value = CStr(row("HOKATSUFLG") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 3).Value = CStr(row("MDCCD") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 4).Value = CStr(row("MDCBUNRUICD") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 5).Value = CStr(row("BUNKI_NYUINMOKUTEKI") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 6).Value = CStr(row("BUNKI_NENREITOU_NENREI") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 7).Value = CStr(row("BUNKI_NENREITOU_GETSUREI") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 8).Value = CStr(row("BUNKI_NENREITOU_WEIGHT") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 9).Value = CStr(row("BUNKI_NENREITOU_JCS") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 10).Value = CStr(row("BUNKI_NENREITOU_BURNIX") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 11).Value = CStr(row("BUNKI_NENREITOU_GAF") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 12).Value = CStr(row("BUNKI_OPE") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 13).Value = CStr(row("BUNKI_DISPOSE1") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 14).Value = CStr(row("BUNKI_DISPOSE2") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 15).Value = CStr(row("BUNKI_FUKUSYOBYO") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 16).Value = CStr(row("BUNKI_JYUSYOJCS") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 17).Value = CStr(row("BUNKI_ICHIRYOSOKU") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 18).Value = CStr(row("BUNKI_OPEKAISU") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 19).Value = CStr(row("BUNKI_KATARYOGAN") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 20).Value = CStr(row("BUNKI_KATARYOGAWA") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 21).Value = CStr(row("BUNKI_RIHA") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 22).Value = CStr(row("BUNKI_SUIEN") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 23).Value = CStr(row("DPCSYOBYONAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 24).Value = CStr(row("DPCOPENAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 25).Value = CStr(row("DPCDISPOSE1NAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 26).Value = CStr(row("DPCDISPOSE2NAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 27).Value = CStr(row("DPCFUKUSYOBYONAME") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 28).Value = CStr(row("DPCJYUSYONAME") & "")
                ' Columns 29 and 30 are seeded with "0". In spdJyukeizuWork2, column 29 later
                ' receives the duplicate mark "1" and column 30 the run count.
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 29).Value = "0"
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 30).Value = "0"
                ' Columns 31–33 and 36–38 belong to the severity group together with 16–22.
                ' Because they are not contiguous, every later pass lists them one by one.
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 31).Value = CStr(row("BUNKI_JYUSYONENREI") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 32).Value = CStr(row("BUNKI_RANKINSCALE") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 33).Value = CStr(row("BUNKI_ADROP") & "")

                ' Columns 34 and 35 belong to the age group together with 6–11, so age-related
                ' passes name them explicitly after column 11.
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 34).Value = CStr(row("BUNKI_NENREITOU_NINSHINSYUSU") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 35).Value = CStr(row("BUNKI_NENREITOU_BUNBENJISYUKKETU") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 36).Value = CStr(row("BUNKI_TENIN") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 37).Value = CStr(row("BUNKI_NOSOCYU") & "")
                Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 38).Value = CStr(row("BUNKI_CHILDPUGH") & "")

                ' The index advances once per DataRow, so it ends equal to dt.Rows.Count.
                gyo_wk = gyo_wk + 1
            Next

            ' spdJyukeizuWork2 keeps the same row order and column layout. It is the normalised
            ' copy that the grouping and drawing passes read; spdJyukeizuWork is not read again
            ' after the normalisation loop.
            Me.spdJyukeizuWork2_Sheet1.RowCount = Me.spdJyukeizuWork_Sheet1.RowCount
            ' No_Br "x" serves two purposes: it is the character found in the DPC code for an
            ' unused single-character branch, and it is the value written into spdJyukeizuWork2
            ' for "no branch here". Later passes detect a real branch with "value <> No_Br".
            Dim No_Br As String = "x"
            ' No_Ope "xx" is the equivalent marker for the operation branch, which occupies two
            ' characters of the code and one cell (column 12).
            Dim No_Ope As String = "xx"
            ' Each iteration normalises one row. Identity columns and names are copied verbatim.
            ' Each branch group is either forced to the marker when its code position is "x", or
            ' copied, with the age and severity groups also turning empty cells into the marker.
            For gyo_wk = 0 To Me.spdJyukeizuWork_Sheet1.RowCount - 1
                ' Example: for the code "123456x0991x0x", the 7th character "x" forces column 5 to
                ' "x" and the 8th "0" copies the age columns. "99" copies column 12, "1" copies
                ' 13, "x" forces 14 and "0" copies 15. The 14th character "x" forces the whole
                ' severity group to "x".
                Dim strDPCCD As String = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 1).Value
                '共通行
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 0).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 0).Value
                ' Columns 0–4 (DENSANNO, DPC code, HOKATSUFLG, MDCCD, MDCBUNRUICD) pass through
                ' unchanged; column 1 is the key for duplicate detection and counting.
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 1).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 1).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 2).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 2).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 3).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 3).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 4).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 4).Value

                ' Mid returns an empty string when the code is shorter than the position. An empty
                ' string never equals the marker, so a short code falls through to copying the raw
                ' values.
                Dim No_Tmp_Br As String = Mid(strDPCCD, 7, 1)
                '入院目的の設定
                If No_Tmp_Br = No_Br Then
                    ' Only the marker in the code suppresses the purpose column. An empty purpose
                    ' is copied as empty, and the drawing pass treats any value other than "x" as
                    ' present.
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 5).Value = No_Br
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 5).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 5).Value
                End If
                '年齢等
                Dim No_Nenreitou As String = Mid(strDPCCD, 8, 1)
                ' One "x" at the 8th position suppresses all eight age-related columns (6–11, 34,
                ' 35) at once. The drawing pass then sees no age branch for the row, whatever the
                ' raw data holds.
                If No_Nenreitou = No_Br Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 6).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 7).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 8).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 9).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 10).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 11).Value = No_Br
                    ' Columns 34 and 35 are forced with the rest of the age group because the
                    ' duplicate comparison and the drawing chain treat them as age criteria.
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 34).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 35).Value = No_Br
                Else
                    '年齢
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 6).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 6).Value = String.Empty Then
                        ' Within a used age group each column is handled on its own: a missing or
                        ' blank value becomes "x". Only criteria that carry a value survive, and
                        ' the drawing pass shows the first of them in the order 6, 7, 8, 9, 10,
                        ' 11, 34, 35.
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 6).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 6).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 6).Value
                    End If
                    '月齢
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 7).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 7).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 7).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 7).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 7).Value
                    End If
                    '出生時体重
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 8).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 8).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 8).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 8).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 8).Value
                    End If
                    'JCS
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 9).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 9).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 9).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 9).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 9).Value
                    End If
                    'BurnIndex
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 10).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 10).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 10).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 10).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 10).Value
                    End If
                    'GAF
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 11).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 11).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 11).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 11).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 11).Value
                    End If
                    '妊娠週数
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 34).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 34).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 34).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 34).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 34).Value
                    End If
                    '分娩時出血量
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 35).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 35).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 35).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 35).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 35).Value
                    End If
                End If

                '手術・処置等
                Dim No_TmpOpe As String = Mid(strDPCCD, 9, 2)
                ' The operation branch is compared as the two-character slice at positions 9–10
                ' against "xx". Column 12 then holds either "xx" or the raw operation value, and
                ' the drawing pass tests it against No_Ope rather than No_Br.
                If No_TmpOpe = No_Ope Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 12).Value = No_Ope
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 12).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 12).Value
                End If
                '手術・処置1
                Dim No_Disp1 As String = Mid(strDPCCD, 11, 1)
                ' Procedure 1, procedure 2 and the comorbidity branch each use one code character
                ' (11th, 12th, 13th). As with the purpose column, an empty raw value is copied as
                ' empty rather than turned into the marker.
                If No_Disp1 = No_Br Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 13).Value = No_Br
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 13).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 13).Value
                End If
                '手術・処置2
                Dim No_Disp2 As String = Mid(strDPCCD, 12, 1)
                If No_Disp2 = No_Br Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 14).Value = No_Br
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 14).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 14).Value
                End If
                '(定義)副傷病
                Dim No_FabyoName As String = Mid(strDPCCD, 13, 1)
                If No_FabyoName = No_Br Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 15).Value = No_Br
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 15).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 15).Value
                End If
                '重症度等
                Dim No_Jyusyo As String = Mid(strDPCCD, 14, 1)
                ' The 14th character governs thirteen columns. When it is "x", none of 16–22,
                ' 31–33 or 36–38 can produce a severity title for this row.
                If No_Jyusyo = No_Br Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 16).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 17).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 18).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 19).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 20).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 21).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 22).Value = No_Br
                    ' Columns 31–33 and 36–38 are forced together with 16–22 so the severity group
                    ' stays uniformly "x" for the duplicate comparison.
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 31).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 32).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 33).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 36).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 37).Value = No_Br
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 38).Value = No_Br
                Else
                    'JCS
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 16).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 16).Value = String.Empty Then
                        ' Same rule as the age group: each empty severity criterion becomes "x"
                        ' independently. The drawing pass takes the first non-marker value in the
                        ' order 16–22, 31–33, 36–38.
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 16).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 16).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 16).Value
                    End If
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 17).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 17).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 17).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 17).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 17).Value
                    End If
                    '手術・処置等の回数
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 18).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 18).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 18).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 18).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 18).Value
                    End If
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 19).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 19).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 19).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 19).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 19).Value
                    End If
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 20).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 20).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 20).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 20).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 20).Value
                    End If
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 21).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 21).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 21).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 21).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 21).Value
                    End If
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 22).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 22).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 22).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 22).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 22).Value
                    End If
                    '重症度等(入院時年齢)
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 31).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 31).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 31).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 31).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 31).Value
                    End If
                    'ランキンスケール
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 32).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 32).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 32).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 32).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 32).Value
                    End If
                    'A-DROP
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 33).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 33).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 33).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 33).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 33).Value
                    End If
                    '転院
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 36).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 36).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 36).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 36).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 36).Value
                    End If
                    '脳卒中
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 37).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 37).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 37).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 37).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 37).Value
                    End If
                    'CHILD-PUGH
                    If Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 38).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 38).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 38).Value = No_Br
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 38).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 38).Value
                    End If
                End If
                '以下シンプル行
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 23).Value
                ' Name columns 23–28 are copied raw because they are only displayed; the duplicate
                ' comparison does not look at them.
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 24).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 24).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 25).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 25).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 26).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 26).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 27).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 27).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 28).Value
                ' Column 29 carries the seeded "0" so the duplicate pass only has to write "1".
                ' Column 30 is not copied here and receives a value only from the counting pass.
                Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 29).Value = Me.spdJyukeizuWork_Sheet1.Cells(gyo_wk, 29).Value
            Next


            ' gyo is the anchor, the last row not judged a duplicate. A duplicate equals its
            ' anchor in every compared column, so comparing against the anchor gives the same
            ' result as comparing against the row just above.
            Dim gyo As Integer = 0
            '同じグループの場合作業用シートの重複をセット
            '比較する上行の行番号
            For gyo_wk = 1 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1
                ' A row is a duplicate when its DPC code and all 26 normalised branch columns
                ' equal the anchor's; names and DENSANNO are ignored. Only adjacent rows merge:
                ' for codes A, A, B, A the fourth row stays separate, because the anchor has moved
                ' to B.
                If Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 1).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 1).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 5).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 6).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 6).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 7).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 7).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 8).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 8).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 9).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 9).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 10).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 10).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 11).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 11).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 34).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 34).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 35).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 12).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 12).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 13).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 13).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 14).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 14).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 15).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 16).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 16).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 17).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 17).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 18).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 18).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 19).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 19).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 20).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 20).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 21).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 22).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 22).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 31).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 31).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 32).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 32).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 33).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 33).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 36).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 36).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 37).Value _
                AndAlso Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 38).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 38).Value Then
                    ' The "1" in column 29 makes the drawing pass skip the row, so it gets no
                    ' display row. Row 0 is never compared as a candidate, so it is never marked.
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 29).Value = "1"
                Else
                    '違っていれば上の行を比較対象とする（新しく書き換え）
                    gyo = gyo_wk
                End If
            Next

            'カウント処理
            gyo = 0
            ' cnt counts the rows after a run's first row that share its DPC code, so the stored
            ' number is one less than the run length. It is written to the run's first row in
            ' column 30 when a different code appears.
            Dim cnt As Integer = 0
            For gyo_wk = 1 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1
                ' Example: for codes A, A, A, B, iterations 1 and 2 raise cnt to 2. Iteration 3
                ' writes 2 into row 0, resets cnt and moves the anchor to row 3.
                If Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 1).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 1).Value Then
                    cnt = cnt + 1
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(gyo, 30).Value = cnt
                    cnt = 0
                    gyo = gyo_wk
                End If
            Next

            '仮の書き込み
            Dim wgyo As Integer = 0
            ' Box-drawing characters used as cell text: ─ joins cells sideways, │ continues a
            ' branch downward, ├ and └ mark a middle and a last child, and ┬ marks a fork. Later
            ' passes compare cell text against these exact one-character strings.
            Dim Kigo_Tate As String = "┬"
            Dim Kigo_Yoko As String = "─"
            Dim Kigo_Hyoji As String = "│"
            Dim Kigo_Hyoji2 As String = "├"
            Dim Kigo_Hyoji3 As String = "└"
            '仮描き
            For gyo_wk = 0 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1

                '基本情報（１回目から）
                If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 29).Value <> "1" Then

                    ' Display rows are created one at a time as non-duplicate rows are met. wgyo
                    ' counts only those rows, so display row numbers fall behind spdJyukeizuWork2
                    ' row numbers after the first duplicate.
                    Me.spdJyukeizu_Sheet1.RowCount = wgyo + 1
                    ' Clearing columns 0–44 of the new row matters because later tests use
                    ' String.Empty. Layout: groups at 0–5 (age), 6–11 (operation), 12–17
                    ' (procedure 1), 18–23 (procedure 2), 24–29 (comorbidity), 30–35 (severity).
                    ' Each group is connector, title, connector, content, connector, name; 36–38
                    ' hold the end mark, code and flag, and 39–44 each group's raw branch value.
                    Me.spdJyukeizu_Sheet1.Cells(wgyo, 0, wgyo, 44).Value = String.Empty

                    '入院目的および年齢が違っている場合の処理
                    If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 6).Value <> No_Br _
                    OrElse Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 5).Value <> No_Br Then

                        ' When purpose or age is present, the combined title is used only if
                        ' purpose is present. Column 39 stores the age column in both cases, and
                        ' that column may be "x" when only the purpose branches; "x" is non-empty,
                        ' so SF is still set later.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 5).Value <> No_Br Then
                            'タイトル
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "病態等分類/年齢"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "年齢"
                        End If

                        ' The group's name slot (column 5) receives the disease name from column
                        ' 23 only when some age-group criterion exists. Rows without one leave it
                        ' empty, and that emptiness later drives title suppression and the
                        ' horizontal fill.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 6).Value

                        '月齢
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 7).Value <> No_Br Then
                        ' Months share the age title. Only the first non-marker criterion in this
                        ' ElseIf chain is shown, so a row with both birth weight and JCS values
                        ' displays birth weight.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "年齢"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 7).Value

                        '出生時体重
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 8).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "出生時体重"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 8).Value

                        'JCS
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 9).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "JCS"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 9).Value

                        'BurnIndex
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 10).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "BurnIndex"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 10).Value

                        'GAF
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 11).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "GAF"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 11).Value

                        '妊娠週数
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 34).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "妊娠週数"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 34).Value

                        '分娩時出血量
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 35).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value = "分娩時出血量"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 35).Value
                    End If

                    ' Connectors 0, 2, 3 and 4 receive ─ only when a title was written, so the age
                    ' group either draws a full line up to the name or stays blank.
                    If Me.spdJyukeizu_Sheet1.Cells(wgyo, 1).Value <> String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 0).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 2).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 4).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 3).Value = Kigo_Yoko
                    End If

                    '手術・処置グループの判定
                    If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 12).Value <> No_Ope Then
                        ' Operation title and content: the value "99" shows なし and any other
                        ' non-marker value, including an empty one, shows あり. The name goes to
                        ' column 11.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 7).Value = "手術"
                        If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 12).Value = "99" Then
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 9).Value = "なし"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 9).Value = "あり"
                        End If
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 11).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 24).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 6).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 8).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 10).Value = Kigo_Yoko
                        ' Column 40 keeps the raw operation value. The group-tidying pass uses it
                        ' to find the nearest earlier group present on a row.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 40).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 12).Value
                    End If

                    '手術・処置１分岐グループの判定
                    If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 13).Value <> No_Br Then
                        ' Procedure 1: "0" shows なし. For any other value, if the display row just
                        ' above carries the same DPC code, both rows show a procedure name instead
                        ' of あり. Column 37 is written at the end of each iteration, so it already
                        ' holds the previous row's code.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 13).Value = "手術・処置１"
                        If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 13).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 15).Value = "なし"
                        Else
                            '前行が自分と同じDPCコードであれば名称を複写する
                            If wgyo > 0 _
                            And Me.spdJyukeizu_Sheet1.Cells(wgyo - 1, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 1).Value Then
                                ' This reaches back to the previous display row, which was already
                                ' drawn, and overwrites its content cell. Both content cells
                                ' receive the current row's name from column 25; the previous
                                ' row's own name stays in its column 17.
                                Me.spdJyukeizu_Sheet1.Cells(wgyo - 1, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 25).Value
                                Me.spdJyukeizu_Sheet1.Cells(wgyo, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 25).Value
                            Else
                                Me.spdJyukeizu_Sheet1.Cells(wgyo, 15).Value = "あり"
                            End If
                        End If
                        ' The procedure-1 name goes to column 17 and the raw value to column 41.
                        ' The name-tidy pass later compares column 17 with content column 15.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 17).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 25).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 41).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 13).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 12).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 14).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 16).Value = Kigo_Yoko
                    End If

                    '手術・処置２分岐グループの判定
                    If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 14).Value <> No_Br Then
                        ' Procedure 2 follows the same rules as procedure 1, with content 21, name
                        ' 23, raw value 42 and names taken from column 26.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 19).Value = "手術・処置２"
                        If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 14).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 21).Value = "なし"
                        Else
                            '前行が自分と同じDPCコードであれば名称を複写する
                            If wgyo > 0 _
                            And Me.spdJyukeizu_Sheet1.Cells(wgyo - 1, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 1).Value Then
                                Me.spdJyukeizu_Sheet1.Cells(wgyo - 1, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 26).Value
                                Me.spdJyukeizu_Sheet1.Cells(wgyo, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 26).Value
                            Else
                                Me.spdJyukeizu_Sheet1.Cells(wgyo, 21).Value = "あり"
                            End If
                        End If
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 23).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 26).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 42).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 14).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 18).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 20).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 22).Value = Kigo_Yoko
                    End If

                    '副傷病グループの判定
                    If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 15).Value <> No_Br Then
                        ' NENDO is a class member; when it equals "2012" the shorter title is
                        ' used, otherwise the defined-comorbidity title.
                        If NENDO = "2012" Then
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 25).Value = "副傷病"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 25).Value = "定義副傷病"
                        End If

                        ' Only "0" shows なし; any other non-marker value, including an empty one,
                        ' shows あり. The comorbidity branch never copies names into the content
                        ' cell.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 15).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 27).Value = "なし"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(wgyo, 27).Value = "あり"
                        End If
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 29).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 27).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 43).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 15).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 24).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 26).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 28).Value = Kigo_Yoko
                    End If

                    '重症度グループの判定
                    If Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 16).Value <> No_Br Then
                        ' The severity title appears once per row however many criteria are
                        ' present. Column 44 keeps only the first non-marker criterion in the
                        ' order 16–22, 31–33, 36–38, and the name comes from column 28 in every
                        ' case.
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 16).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 17).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 17).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 18).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 18).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 19).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 19).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 20).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 20).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 21).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 21).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 22).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 22).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 31).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 31).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 32).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 32).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 33).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 33).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 36).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 36).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 37).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 37).Value
                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 38).Value <> No_Br Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 38).Value
                    End If
                    ' The severity content slot (33) never receives text, only ─, so the line runs
                    ' from the title straight through to the name.
                    If Me.spdJyukeizu_Sheet1.Cells(wgyo, 31).Value <> String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 30).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 32).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 34).Value = Kigo_Yoko
                        Me.spdJyukeizu_Sheet1.Cells(wgyo, 33).Value = Kigo_Yoko
                    End If

                    '共通
                    Me.spdJyukeizu_Sheet1.Cells(wgyo, 36).Value = Kigo_Yoko                '終了判定
                    ' The code in column 37 is what the procedure name copy above compares against
                    ' when the next row is drawn. It later gets "(出来高)" appended and is compared
                    ' between neighbouring rows to place └ in column 36.
                    Me.spdJyukeizu_Sheet1.Cells(wgyo, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 1).Value  'DPCコード
                    ' Column 38 carries HOKATSUFLG; the value "0" later selects the grey style and
                    ' the suffix.
                    Me.spdJyukeizu_Sheet1.Cells(wgyo, 38).Value = Me.spdJyukeizuWork2_Sheet1.Cells(gyo_wk, 2).Value           '包括フラグ
                    ' Each drawn row sets RowCount to wgyo + 1, so after the loop the sheet holds
                    ' exactly the non-duplicate rows. Row 0 is never a duplicate, so there is at
                    ' least one.
                    wgyo = wgyo + 1
                End If
            Next


            ' These six flags record whether any display row has a raw value in columns 39–44, in
            ' group order. They drive the tidy-up, the end mark for a single row, column hiding
            ' and the header labels.
            Dim SF As Boolean = False
            Dim SB1 As Boolean = False
            Dim DS1 As Boolean = False
            Dim DS2 As Boolean = False
            Dim FB1 As Boolean = False
            Dim JS1 As Boolean = False

            For i As Integer = 0 To 5
                ' AilasCol maps i = 0–5 to columns 39–44, matching the flag order SF, SB1, DS1,
                ' DS2, FB1, JS1.
                Dim AilasCol As Integer = 39 + i
                For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    ' The scan stops at the first row with a non-empty raw value. Exit For inside
                    ' the Select leaves only the row loop, so the outer loop moves on to the next
                    ' group.
                    If CStr(spdJyukeizu_Sheet1.Cells(Me_Gyo, AilasCol).Value) <> String.Empty Then
                        Select Case i
                            Case 0
                                SF = True
                                Exit For
                            Case 1
                                SB1 = True
                                Exit For
                            Case 2
                                DS1 = True
                                Exit For
                            Case 3
                                DS2 = True
                                Exit For
                            Case 4
                                FB1 = True
                                Exit For
                            Case 5
                                JS1 = True
                                Exit For
                            Case Else
                                Exit For
                        End Select
                    End If
                Next
            Next

            '列をいったん表示
            For ICol As colIndex_spdJyukeizu = colIndex_spdJyukeizu.BUNKI_NENREITOU_FUGO1 To 35
                ' Title, content and name columns are made visible before processing, so columns
                ' hidden by an earlier run come back. The hide step at the end hides unused groups
                ' again. The range starts at the column given by
                ' colIndex_spdJyukeizu.BUNKI_NENREITOU_FUGO1.
                Me.spdJyukeizu_Sheet1.SetColumnVisible(ICol, True)
            Next
            ' Groups are processed left to right, and each group's tidy-up reads cells that
            ' earlier groups have already collapsed, so the order matters. Each used group gets
            ' three text columns (title, content, name), each with its connector one column to the
            ' left.
            For i As Integer = 0 To 5
                Dim bSet As Boolean = False
                ' bSetRyu is set when any earlier group exists. That earlier group's surviving
                ' names then decide where this group's titles may appear, instead of the titles
                ' being collapsed among themselves.
                Dim bSetRyu As Boolean = False
                Dim BKcolIndex As Integer = 0
                Dim NMcolIndex As Integer = 0
                Dim NYcolIndex As Integer = 0
                Dim BKfugoIndex As Integer = 0
                Dim NMfugoIndex As Integer = 0
                Dim NYfugoIndex As Integer = 0
                Select Case i
                    Case 0
                        If SF = True Then
                            bSet = True
                            BKcolIndex = 1
                            NMcolIndex = 3
                            NYcolIndex = 5
                            BKfugoIndex = 0
                            NMfugoIndex = 2
                            NYfugoIndex = 4
                        End If
                    Case 1
                        If SB1 = True Then
                            bSet = True
                            If SF = True Then bSetRyu = True
                            BKcolIndex = 7
                            NMcolIndex = 9
                            NYcolIndex = 11
                            BKfugoIndex = 6
                            NMfugoIndex = 8
                            NYfugoIndex = 10
                        End If
                    Case 2
                        If DS1 = True Then
                            bSet = True
                            If SF Or SB1 Then bSetRyu = True
                            BKcolIndex = 13
                            NMcolIndex = 15
                            NYcolIndex = 17
                            BKfugoIndex = 12
                            NMfugoIndex = 14
                            NYfugoIndex = 16
                        End If
                    Case 3
                        If DS2 = True Then
                            bSet = True
                            If SF Or SB1 Or DS1 Then bSetRyu = True
                            BKcolIndex = 19
                            NMcolIndex = 21
                            NYcolIndex = 23
                            BKfugoIndex = 18
                            NMfugoIndex = 20
                            NYfugoIndex = 22
                        End If
                    Case 4
                        If FB1 = True Then
                            bSet = True
                            If SF Or SB1 Or DS1 Or DS2 Then bSetRyu = True
                            BKcolIndex = 25
                            NMcolIndex = 27
                            NYcolIndex = 29
                            BKfugoIndex = 24
                            NMfugoIndex = 26
                            NYfugoIndex = 28
                        End If
                    Case 5
                        If JS1 = True Then
                            bSet = True
                            If SF Or SB1 Or DS1 Or DS2 Or FB1 Then bSetRyu = True
                            BKcolIndex = 31
                            NMcolIndex = 33
                            NYcolIndex = 35
                            BKfugoIndex = 30
                            NMfugoIndex = 32
                            NYfugoIndex = 34
                        End If
                End Select
                ' A group with no raw value on any row is skipped entirely; its six columns are
                ' hidden at the end.
                If bSet Then
                    Dim B_Br As String = String.Empty
                    Dim B_BRrow As Integer = 0
                    ' With an earlier group present, a title is kept only on rows where the
                    ' nearest earlier group still shows a name. The nearest group is found from
                    ' raw columns 40–43, falling back to the disease name in column 5.
                    If bSetRyu Then
                        B_Br = String.Empty
                        B_BRrow = 0
                        For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            ' Only rows with a title in this group are examined; untitled rows are
                            ' left to the content and name collapse steps below.
                            If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value) <> String.Empty Then
                                ' tmpShubetsu becomes the name column of the nearest earlier group
                                ' on this row: 5, 11, 17, 23 or 29.
                                Dim tmpShubetsu As Integer = 0
                                '前の分岐グループの名称列をチェック
                                Select Case i
                                    Case 0
                                    Case 1
                                        ' For the operation group the only earlier group is age,
                                        ' so column 5 is checked on every titled row.
                                        tmpShubetsu = 5
                                    Case 2
                                        ' Example for procedure 1 (i = 2): a row with a raw
                                        ' operation value in column 40 checks the operation name
                                        ' in column 11; a row without one checks column 5.
                                        If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 40).Value) <> String.Empty Then
                                            tmpShubetsu = 11
                                        Else
                                            tmpShubetsu = 5
                                        End If
                                    Case 3
                                        If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 41).Value) <> String.Empty Then
                                            tmpShubetsu = 17
                                        ElseIf CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 40).Value) <> String.Empty Then
                                            tmpShubetsu = 11
                                        Else
                                            tmpShubetsu = 5
                                        End If
                                    Case 4
                                        If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 42).Value) <> String.Empty Then
                                            tmpShubetsu = 23
                                        ElseIf CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 41).Value) <> String.Empty Then
                                            tmpShubetsu = 17
                                        ElseIf CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 40).Value) <> String.Empty Then
                                            tmpShubetsu = 11
                                        Else
                                            tmpShubetsu = 5
                                        End If
                                    Case 5
                                        ' For severity (i = 5) the search starts at the
                                        ' comorbidity raw value in column 43 and moves left until
                                        ' a present group is found.
                                        If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 43).Value) <> String.Empty Then
                                            tmpShubetsu = 29
                                        ElseIf CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 42).Value) <> String.Empty Then
                                            tmpShubetsu = 23
                                        ElseIf CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 41).Value) <> String.Empty Then
                                            tmpShubetsu = 17
                                        ElseIf CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 40).Value) <> String.Empty Then
                                            tmpShubetsu = 11
                                        Else
                                            tmpShubetsu = 5
                                        End If
                                End Select
                                '前の分岐の名称が空ならタイトルも消す
                                If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, tmpShubetsu).Value) = String.Empty Then
                                    ' An empty earlier name means that branch was collapsed into a
                                    ' vertical line by its own pass, so this row continues an
                                    ' earlier branch. Its title and connector are cleared so no
                                    ' second header is drawn.
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKfugoIndex).Value = String.Empty
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value = String.Empty
                                End If
                            End If
                        Next
                    Else
                        ' First group present: titles are collapsed among themselves. B_Br starts
                        ' empty, so any untitled row also takes the "equal" branch and receives │
                        ' until a new title appears.
                        B_Br = String.Empty
                        B_BRrow = 0
                        For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            '比較データを取得した行と同じなら縦線を設定
                            If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value) = B_Br Then
                                ' A repeated or empty title turns into │ on the connector and is
                                ' removed from the title cell.
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKfugoIndex).Value = Kigo_Hyoji
                                '【分岐項目】設定
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value = String.Empty
                            Else
                                If Me_Gyo = 0 Then
                                    ' A title on row 0 gets └ as its connector; titles on later
                                    ' rows keep the ─ set in the drawing pass.
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKfugoIndex).Value = Kigo_Hyoji3
                                End If
                                ' B_Br takes the new title as the value later rows are compared
                                ' against, and B_BRrow remembers the last row that kept a title.
                                B_Br = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value

                                B_BRrow = Me_Gyo
                            End If
                        Next
                        '末尾の空行を空文字に
                        For Me_Gyo As Integer = B_BRrow + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            ' Untitled rows after the last kept title lose their │, so no line
                            ' hangs below the final branch. For three rows all titled "年齢", row 0
                            ' keeps └ and the title. Rows 1 and 2 get │ in the loop above and lose
                            ' it here, leaving the title on row 0 only.
                            If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value = String.Empty Then
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKfugoIndex).Value = String.Empty
                            End If
                        Next
                    End If
                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                    '分岐の内容（重複する組み合わせは縦線）
                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                    B_Br = String.Empty
                    ' Content collapse runs block by block. A row with its own title starts a new
                    ' block, B_Br is the last distinct content shown in the current block, and
                    ' B_BRrow is that content's row.
                    B_BRrow = 0
                    For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' Rows with empty content are skipped and do not change the block state.
                        If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMcolIndex).Value) <> String.Empty Then
                            If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value) = String.Empty Then
                                ' A content repeated inside the block becomes │ and its cell is
                                ' blanked, so each distinct content appears once under its title.
                                If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMcolIndex).Value) = B_Br Then
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMfugoIndex).Value = Kigo_Hyoji
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMcolIndex).Value = String.Empty
                                Else
                                    ' A new distinct content inside the block becomes the
                                    ' comparison value and the anchor row.
                                    B_Br = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMcolIndex).Value
                                    B_BRrow = Me_Gyo
                                End If
                            Else
                                ' Closing a block: the last distinct content row gets └ when it is
                                ' not the block's titled row. The B_BRrow > 0 test keeps row 0 out
                                ' of this step.
                                If B_BRrow > 0 And CStr(Me.spdJyukeizu_Sheet1.Cells(B_BRrow, BKcolIndex).Value) = String.Empty Then
                                    Me.spdJyukeizu_Sheet1.Cells(B_BRrow, NMfugoIndex).Value = Kigo_Hyoji3
                                End If
                                ' Rows between that anchor and the new block whose content is
                                ' blank lose their connector, removing │ marks left below the last
                                ' distinct content.
                                For Clr_Gyo As Integer = B_BRrow + 1 To Me_Gyo - 1
                                    If Me.spdJyukeizu_Sheet1.Cells(Clr_Gyo, NMcolIndex).Value = String.Empty Then
                                        Me.spdJyukeizu_Sheet1.Cells(Clr_Gyo, NMfugoIndex).Value = String.Empty
                                    End If
                                Next
                                B_Br = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMcolIndex).Value
                                B_BRrow = Me_Gyo
                            End If
                        End If
                    Next
                    ' The final block has no later title to close it, so the same └ and tail
                    ' clean-up run after the loop. Example: rows holding なし (titled), あり and あり
                    ' end as なし, └ あり, and a blank third row.
                    If B_BRrow > 0 And CStr(Me.spdJyukeizu_Sheet1.Cells(B_BRrow, BKcolIndex).Value) = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(B_BRrow, NMfugoIndex).Value = Kigo_Hyoji3
                    End If
                    '末尾の空行を空文字に
                    For Me_Gyo As Integer = B_BRrow + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' The tail test uses the title column, so any untitled row below the last
                        ' anchor loses its content connector.
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, BKcolIndex).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMfugoIndex).Value = String.Empty
                        End If
                    Next

                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                    '分岐の名称（重複する組み合わせは縦線）
                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                    B_Br = String.Empty
                    B_BRrow = 0
                    ' The same collapse runs one level to the right: names are grouped under
                    ' contents, with the content column as the block boundary, so a name repeated
                    ' under one content becomes │.
                    For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NYcolIndex).Value) <> String.Empty Then
                            If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMcolIndex).Value) = String.Empty Then
                                ' A name equal to the previous name in the same content block is
                                ' replaced by │ and blanked.
                                If CStr(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NYcolIndex).Value) = B_Br Then
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NYfugoIndex).Value = Kigo_Hyoji
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NYcolIndex).Value = String.Empty
                                Else
                                    B_Br = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NYcolIndex).Value
                                    B_BRrow = Me_Gyo
                                End If
                            Else
                                ' When a new content starts, the previous name anchor gets └
                                ' unless it sits on the content's own row.
                                If B_BRrow > 0 And CStr(Me.spdJyukeizu_Sheet1.Cells(B_BRrow, NMcolIndex).Value) = String.Empty Then
                                    Me.spdJyukeizu_Sheet1.Cells(B_BRrow, NYfugoIndex).Value = Kigo_Hyoji3
                                End If
                                For Clr_Gyo As Integer = B_BRrow + 1 To Me_Gyo - 1
                                    If Me.spdJyukeizu_Sheet1.Cells(Clr_Gyo, NYcolIndex).Value = String.Empty Then
                                        Me.spdJyukeizu_Sheet1.Cells(Clr_Gyo, NYfugoIndex).Value = String.Empty
                                    End If
                                Next
                                B_Br = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NYcolIndex).Value
                                B_BRrow = Me_Gyo
                            End If
                        End If
                    Next
                    ' After the loop the last name anchor is closed the same way, and the tail
                    ' loop then clears connectors on rows below it that have no content.
                    If B_BRrow > 0 And CStr(Me.spdJyukeizu_Sheet1.Cells(B_BRrow, NMcolIndex).Value) = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(B_BRrow, NYfugoIndex).Value = Kigo_Hyoji3
                    End If
                    '末尾の空行を空文字に
                    For Me_Gyo As Integer = B_BRrow + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NMcolIndex).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, NYfugoIndex).Value = String.Empty
                        End If
                    Next

                End If
            Next


            '名称の微調整
            For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                '傷病名から病態等分類名を除く
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 5).Value <> String.Empty Then
                    ' A blank disease name leaves the text as it is.
                    Dim orgStr As String = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 5).Value
                    ' The classification name is trimmed and removed from the disease name. With
                    ' the classification "ABC", the name "ABC-x" becomes "-x".
                    Dim repStr As String = Trim(Me.txtShikkanName.Text)
                    ' The empty check matters because String.Replace throws ArgumentException on
                    ' an empty search string.
                    Dim rep_Str As String = If(repStr = String.Empty, orgStr, orgStr.Replace(repStr, ""))
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 5).Value = rep_Str
                End If
                '処置１の名称が分岐内容と同じなら横線
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value <> String.Empty Then
                    ' Procedure 1: a name equal to its content, as happens after the name copy in
                    ' the drawing pass, is shown as a plain ─.
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value = Kigo_Yoko
                    Else
                        ' Otherwise, when the name text contains the content text, the name is
                        ' moved into the content slot.
                        Dim tmpSyusyo As String = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value
                        '名称が分岐内容を含む場合、名称を分岐内容に移す
                        If tmpSyusyo.Contains(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value) Then
                            ' On the last row there is no next row to inspect, so the move is done
                            ' at once and the name slot becomes ─.
                            If Me_Gyo >= Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                '最後の行なら今の行で処理
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value = Kigo_Yoko
                            Else
                                ' The move is held back when the next row has a name connector
                                ' (16) set and no content connector (14), so that row can carry
                                ' the shared branch instead.
                                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, 16).Value <> String.Empty _
                                And Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, 14).Value = String.Empty Then
                                    '次の行も同じ分岐であれば今の行では処理しない
                                Else
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value = Kigo_Yoko
                                End If
                            End If
                        End If
                    End If
                End If
                '処置２の名称が分岐内容と同じなら横線
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value <> String.Empty Then
                    ' Procedure 2 uses the same rules with content 21, name 23, and connectors 22
                    ' and 20 for the next-row test.
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value = Kigo_Yoko
                    Else
                        Dim tmpSyusyo As String = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value
                        '名称が分岐内容を含む場合、名称を分岐内容に移す
                        If tmpSyusyo.Contains(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value) Then
                            If Me_Gyo >= Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                '最後の行なら今の行で処理
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value = Kigo_Yoko
                            Else
                                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, 22).Value <> String.Empty _
                                And Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, 20).Value = String.Empty Then
                                    '次の行も同じ分岐であれば今の行では処理しない
                                Else
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value
                                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value = Kigo_Yoko
                                End If
                            End If
                        End If
                    End If
                End If
                '副傷病の名称が分岐内容と同じなら横線
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 27).Value <> String.Empty Then
                    ' Comorbidity only replaces a name identical to its content with ─; it never
                    ' moves names.
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 27).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value = Kigo_Yoko
                    End If
                End If
                '色情報
                '年齢等
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 1).Value <> String.Empty Then
                    ' Each group's title cell is coloured only when a title survived the collapse
                    ' passes.
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 1).BackColor = Color.LightCoral
                End If
                '手術
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 7).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 7).BackColor = Color.LightSalmon
                End If
                '処置１
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 13).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 13).BackColor = Color.LightPink
                End If
                '処置２
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 19).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 19).BackColor = Color.PaleGreen
                End If
                '副傷病
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 25).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 25).BackColor = Color.Plum
                End If
                '重症度
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 31).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 31).BackColor = Color.LightBlue
                End If
                ' Double borders frame content cells (3, 9, 15, 21, 27, 33) holding text other
                ' than a single ─. This runs before the width pass, while every line cell is still
                ' exactly one ─.
                Dim dbBorder As New FarPoint.Win.DoubleLineBorder(Color.DarkBlue)
                '分岐内容
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 3).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 3).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 3).Border = dbBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 9).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 9).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 9).Border = dbBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Border = dbBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Border = dbBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 27).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 27).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 27).Border = dbBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 33).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 33).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 33).Border = dbBorder
                End If
                '名称
                Dim RdBorder As New FarPoint.Win.RoundedLineBorder(Color.Black)
                ' Rounded borders frame name cells (5 to 35, step 6) under the same rule.
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 5).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 5).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 5).Border = RdBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 11).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 11).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 11).Border = RdBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Border = RdBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Border = RdBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Border = RdBorder
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 35).Value <> String.Empty _
                AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 35).Value <> Kigo_Yoko Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 35).Border = RdBorder
                End If


                Dim Bborder As New FarPoint.Win.LineBorder(Color.Black)
                ' HOKATSUFLG "0" greys the code cell and appends "(出来高)". Any other value,
                ' including an empty one, gives the pale yellow background.
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 38).Value = "0" Then
                    '出来高
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 37).BackColor = Color.LightGray
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 37).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 37).Value & "(出来高)"
                Else
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 37).BackColor = Color.LemonChiffon
                End If
                'DPCコード
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 37).Value <> String.Empty Then
                    ' A code cell with text gets a thin black border.
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 37).Border = Bborder
                End If

            Next

            ' Neighbouring rows with the same code text, suffix included since both carry it, get
            ' └ in column 36 instead of ─. Row 0 keeps ─ here.
            For Me_Gyo As Integer = 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                '同じDPCコードが続くとマーク
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 37).Value = Me.spdJyukeizu_Sheet1.Cells(Me_Gyo - 1, 37).Value Then
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 36).Value = Kigo_Hyoji3
                End If
            Next

            '名称の右側が空なら横線でつなぐ
            For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                ' Horizontal fill: a name with nothing to its right draws ─ through the next
                ' group's six columns, writing only into empty cells. Filling name column 11 makes
                ' it non-empty, so the next block continues the line in the same iteration; a row
                ' holding only the disease name gets ─ from 6 to 35.
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 5).Value <> String.Empty Then
                    ' A │, └ or other mark in the connector after a name stops the fill, so the
                    ' vertical line of a branch is not overwritten.
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 6).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 6).Value = Kigo_Yoko
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 7).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 7).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 8).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 8).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 9).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 9).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 10).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 10).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 11).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 11).Value = Kigo_Yoko
                        End If
                    End If
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 11).Value <> String.Empty Then
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 12).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 12).Value = Kigo_Yoko
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 13).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 13).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 14).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 14).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 15).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 16).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 16).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value = Kigo_Yoko
                        End If
                    End If
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 17).Value <> String.Empty Then
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 18).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 18).Value = Kigo_Yoko
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 19).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 19).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 20).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 20).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 21).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 22).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 22).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value = Kigo_Yoko
                        End If
                    End If
                End If
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 23).Value <> String.Empty Then
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 24).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 24).Value = Kigo_Yoko
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 25).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 25).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 26).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 26).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 27).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 27).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 28).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 28).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value = Kigo_Yoko
                        End If
                    End If
                End If
                ' The last block extends a comorbidity name through the severity columns 30–35.
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 29).Value <> String.Empty Then
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 30).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 30).Value = Kigo_Yoko
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 31).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 31).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 32).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 32).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 33).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 33).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 34).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 34).Value = Kigo_Yoko
                        End If
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 35).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 35).Value = Kigo_Yoko
                        End If
                    End If
                End If
                ' A row whose severity group is still wholly empty while its end mark is ─ gets a
                ' full line across 30–35, joining the drawing to the end mark.
                If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 36).Value = Kigo_Yoko AndAlso Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 30).Value = String.Empty AndAlso _
                   Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 31).Value = String.Empty AndAlso _
                   Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 32).Value = String.Empty AndAlso _
                   Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 33).Value = String.Empty AndAlso _
                   Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 34).Value = String.Empty AndAlso _
                   Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 35).Value = String.Empty Then
                    '重症度が空の時も横線でつなぐ
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 30).Value = Kigo_Yoko
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 31).Value = Kigo_Yoko
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 32).Value = Kigo_Yoko
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 33).Value = Kigo_Yoko
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 34).Value = Kigo_Yoko
                    Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, 35).Value = Kigo_Yoko
                End If

            Next

            '記号列の分岐線
            Dim MyCOL As Integer = 2
            ' MyCOL walks the even connector columns 2 to 34; column 0 has no column to its left. A
            ' row's ─ that continues into a │, └ or ├ in the row below is turned into a branch
            ' symbol. It becomes ┬ when the row has text to its left, and ├ when it does not, so the
            ' vertical line passes through. This pass needs the horizontal fill above to have run
            ' first. It must also run before the width pass, which turns lone ─ cells into longer
            ' strings that no longer equal Kigo_Yoko.
            Do Until MyCOL > 34
                For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL - 1).Value <> String.Empty Then
                        Dim tagetChk As Integer = 0
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Yoko _
                        AndAlso Me_Gyo < Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                            tagetChk = 1
                        End If
                        If tagetChk <> 0 AndAlso _
                         (Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, MyCOL).Value = Kigo_Hyoji Or Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, MyCOL).Value = Kigo_Hyoji3 Or Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, MyCOL).Value = Kigo_Hyoji2) Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Tate
                        End If
                    Else
                        Dim tagetChk As Integer = 0
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Yoko _
                        AndAlso Me_Gyo < Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                            tagetChk = 1
                        End If
                        ' In this branch a ─ in the row below also qualifies, along with │ and └;
                        ' a ├ below does not.
                        If tagetChk <> 0 AndAlso _
                         (Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, MyCOL).Value = Kigo_Hyoji Or Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, MyCOL).Value = Kigo_Yoko Or Me.spdJyukeizu_Sheet1.Cells(Me_Gyo + 1, MyCOL).Value = Kigo_Hyoji3) Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Hyoji2
                            ' After this row becomes ├, a ─ in the same column on the row above is
                            ' turned into ┬, opening the fork at that row.
                            If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo - 1, MyCOL).Value = Kigo_Yoko AndAlso _
                             (Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Hyoji Or Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Hyoji2 Or Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Hyoji3) Then
                                Me.spdJyukeizu_Sheet1.Cells(Me_Gyo - 1, MyCOL).Value = Kigo_Tate
                            End If
                        End If
                    End If
                Next
                ' Steps of two keep the pass on connector columns only.
                MyCOL = MyCOL + 2
            Loop
            '横線の桁揃え
            MyCOL = 1
            ' Odd columns 1–35 (titles, contents, names) are visited in steps of two; connector
            ' columns are not widened.
            Do Until MyCOL > 35
                ' MyLen is the longest text in the column over all rows, counted in characters
                ' with Len.
                Dim MyLen As Integer = 0
                For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value <> String.Empty Then
                        If MyLen < Len(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value) Then
                            MyLen = Len(Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value)
                        End If
                    End If
                Next
                ' When the longest text is one character, a lone ─ already matches it. Example: if
                ' the longest title is "手術・処置１" (six characters), every lone ─ in that column
                ' becomes six ─.
                If MyLen > 1 Then
                    Dim MyStr As String
                    ' New String repeats the first character of Kigo_Yoko MyLen times.
                    MyStr = New String(Kigo_Yoko, MyLen)
                    For Me_Gyo As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' Only cells equal to exactly one ─ are widened, so titles, names and
                        ' branch symbols keep their text.
                        If Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = Kigo_Yoko Then
                            Me.spdJyukeizu_Sheet1.Cells(Me_Gyo, MyCOL).Value = MyStr
                        End If
                    Next
                End If
                MyCOL = MyCOL + 2
            Loop

            '1行の時、分岐項目がすべて無ければ終了判定をマーク
            If Me.spdJyukeizu_Sheet1.RowCount = 1 AndAlso Not SF AndAlso Not SB1 AndAlso Not DS1 AndAlso Not DS2 AndAlso Not FB1 AndAlso Not JS1 Then
                ' With a single display row and no branch group at all, the end mark becomes └
                ' instead of ─.
                Me.spdJyukeizu_Sheet1.Cells(Me.spdJyukeizu_Sheet1.RowCount - 1, 36).Value = Kigo_Hyoji3
            End If

            '非表示にする列
            If Not SF Then
                ' Hiding the age group changes no header label. The next four groups also update
                ' the first column header of a related spread.
                Me.spdJyukeizu_Sheet1.SetColumnVisible(0, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(1, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(2, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(3, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(4, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(5, False)
            End If

            If Not SB1 Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(6, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(7, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(8, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(9, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(10, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(11, False)
                ' The note is appended when the group is unused and the plain label restored
                ' otherwise. Because this happens on each run, a header does not keep a note left
                ' from an earlier code.
                Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE & "　※分岐項目なし"
            Else
                Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE
            End If

            If Not DS1 Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(12, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(13, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(14, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(15, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(16, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(17, False)
                Me.spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE1 & "　※分岐項目なし"
            Else
                Me.spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE1
            End If

            If Not DS2 Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(18, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(19, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(20, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(21, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(22, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(23, False)
                Me.spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE2 & "　※分岐項目なし"
            Else
                Me.spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = _labelNameDISPOSE2
            End If

            If Not FB1 Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(24, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(25, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(26, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(27, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(28, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(29, False)
                Me.spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = _labelNameFUKUSYOBYO & "　※分岐項目なし"
            Else
                Me.spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = _labelNameFUKUSYOBYO
            End If
            ' The severity group hides its six columns but changes no header label.
            If Not JS1 Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(30, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(31, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(32, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(33, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(34, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(35, False)
            End If

            ' Widths are taken from GetPreferredWidth after all text is final, so the widened ─
            ' strings and names set the widths. Every column of the spread's active sheet is
            ' sized, hidden ones included.
            For ICol As Integer = 0 To Me.spdJyukeizu_Sheet1.ColumnCount - 1
                Dim c As FarPoint.Win.Spread.Column = Me.spdJyukeizu.ActiveSheet.Columns(ICol)
                Dim PrefW As Single = c.GetPreferredWidth()
                c.Width = PrefW
            Next

            ' True is returned only after every pass has run.
            Return True
        Catch ex As Exception
            ' Throw rethrows with the original stack; the Finally block still resumes layout as
            ' the exception leaves the method.
            Throw
        Finally
            ' ResumeLayout(True) forces an immediate layout pass, so all cell, border and width
            ' changes appear at once.
            Me.spdJyukeizu.ResumeLayout(True)
        End Try

    End Function
#End Region


End Class
