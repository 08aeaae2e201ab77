Partial Public Class frmJyukeizu
    Inherits BaseForm


    ''' <summary>
    ''' Builds the branch tree for the code in txtShikkanCd: query rows → work sheet → masked second
    ''' work sheet → display sheet. Display layout uses six categories of six columns starting at 0,
    ''' 6, 12, 18, 24 and 30, each holding guard line, label, line, value, line, name. Column 36 is
    ''' the connector, 37 the DPC code, 38 HOKATSUFLG, and 39–44 the raw branch value per category.
    ''' </summary>
    Private Function createJyukeizu_2020() As Boolean

        Try

            ' Layout stays suspended during the many cell writes below. ResumeLayout in Finally
            ' runs on every exit, including the early return and a rethrown exception.
            Me.spdJyukeizu.SuspendLayout()

            ' The code is used exactly as typed, without trimming, so the two Mid calls below
            ' split it by character position, and any leading character shifts both parts.
            Dim _shikkanCd As String = txtShikkanCd.Text
            Dim _mst12ChangeDA As MST12_CHANGEDA = New MST12_CHANGEDA()
            ' This empty table is replaced by the query result a few lines down; only the returned
            ' table is read afterwards.
            Dim _dtMst12Change As DataTable = New DataTable()
            Dim _mst12ChangeModel As MST12_CHANGEModel = New MST12_CHANGEModel()

            ' The model's entrance-purpose branch field is given an empty string, so the model
            ' passed to the query carries a defined value there alongside the two code parts.
            _mst12ChangeModel.BUNKI_NYUINMOKUTEKI = String.Empty
            ' Example: "123456" gives MDCCD "12" and MDCBUNRUICD "3456". Mid does not throw on a
            ' shorter code; it returns what is there, possibly an empty string.
            _mst12ChangeModel.MDCCD = Mid(_shikkanCd, 1, 2)
            _mst12ChangeModel.MDCBUNRUICD = Mid(_shikkanCd, 3, 4)


            ' The rule rows come from GetDpcHanteiShikkanData, keyed by the version text in
            ' txtMDBVersion and the model built above. Every later step keeps this table's row
            ' order. The duplicate check and the run counts compare only neighbouring rows, so
            ' equal codes that are not adjacent in the result are neither merged nor counted as
            ' one run.
            _dtMst12Change = _mst12ChangeDA.GetDpcHanteiShikkanData(Me.txtMDBVersion.Text, _mst12ChangeModel, Nothing)

            ' i is the write row in the For Each copy below. It is then reused as the loop
            ' variable of every later For loop over rows, so no loop may rely on the value an
            ' earlier one left behind.
            Dim i As Integer = 0

            ' No rule rows for this code: a message is shown and nothing is drawn. The Finally
            ' block still resumes layout on this early return.
            If _dtMst12Change.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "表示結果")
                Return False
            End If

            ' Sizing the work sheet to the result count keeps row i of the sheet paired with the
            ' i-th data row during the copy.
            Me.spdJyukeizuWork_Sheet1.RowCount = _dtMst12Change.Rows.Count

            ' Fields are read by column name, so the query result must contain every name listed
            ' below. The DataRow indexer raises an ArgumentException for a missing name, which
            ' ends the method through the rethrow. Columns 0–28 and 31–34 come from the row; 29
            ' and 30 are set to fixed values.
            For Each dr As DataRow In _dtMst12Change.Rows
                ' "& """ turns DBNull fields into empty strings, so every cell holds a String and
                ' comparisons with String.Empty work later.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 0).Value = dr("DENSANNO") & ""
                ' The DPC code is read under the qualified name MST12_CHANGE.DPCCD. Column 1
                ' drives almost every later step: which branch groups are masked, the duplicate
                ' check, the run counts, connector column 37, and the procedure names shown for
                ' neighbouring rows of one code.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 1).Value = dr("MST12_CHANGE.DPCCD") & ""
                ' HOKATSUFLG in column 2 travels unchanged to display column 38, where "0" greys
                ' the code and appends (出来高).
                Me.spdJyukeizuWork_Sheet1.Cells(i, 2).Value = dr("HOKATSUFLG") & ""
                ' MDCCD and MDCBUNRUICD in columns 3 and 4 are copied to the second work sheet
                ' unchanged; masking reads the DPC code in column 1 instead.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 3).Value = dr("MDCCD") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 4).Value = dr("MDCBUNRUICD") & ""
                ' Column 5 is masked by code position 7. In the display step it only switches the
                ' age label between 病態等分類/年齢 and 年齢.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 5).Value = dr("BUNKI_NYUINMOKUTEKI") & ""
                ' Columns 6–11, together with column 34, form the age group. Position 8 of the
                ' code masks all of them at once, and the display step reads them in order from 6
                ' onward, taking the first one that is not the marker.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 6).Value = dr("BUNKI_NENREITOU_NENREI") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 7).Value = dr("BUNKI_NENREITOU_GETSUREI") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 8).Value = dr("BUNKI_NENREITOU_WEIGHT") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 9).Value = dr("BUNKI_NENREITOU_JCS") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 10).Value = dr("BUNKI_NENREITOU_BURNIX") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 11).Value = dr("BUNKI_NENREITOU_GAF") & ""
                ' Surgery in column 12 is masked by the two characters at positions 9–10. The
                ' display step shows the value "99" as なし and anything else as あり.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 12).Value = dr("BUNKI_OPE") & ""
                ' Procedure 1 and procedure 2 in columns 13 and 14 are each masked by a single
                ' code position (11 and 12). Each later shows なし for "0".
                Me.spdJyukeizuWork_Sheet1.Cells(i, 13).Value = dr("BUNKI_DISPOSE1") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 14).Value = dr("BUNKI_DISPOSE2") & ""
                ' Comorbidity in column 15 is masked by code position 13. "0" later shows なし and
                ' any other value あり, with no name substitution for neighbouring rows.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 15).Value = dr("BUNKI_FUKUSYOBYO") & ""
                ' Columns 16–22, with 31–33 added below, are the severity group, masked by code
                ' position 14. The display step picks the first of them that is not the marker.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 16).Value = dr("BUNKI_JYUSYOJCS") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 17).Value = dr("BUNKI_ICHIRYOSOKU") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 18).Value = dr("BUNKI_OPEKAISU") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 19).Value = dr("BUNKI_KATARYOGAN") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 20).Value = dr("BUNKI_KATARYOGAWA") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 21).Value = dr("BUNKI_RIHA") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 22).Value = dr("BUNKI_SUIEN") & ""
                ' Name columns feed the display name cells: 23 → 5 (age), 24 → 11 (surgery), 25 →
                ' 17 (procedure 1), 26 → 23 (procedure 2), 27 → 29 (comorbidity) and 28 → 35
                ' (severity). They are never masked and never take part in the duplicate check.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 23).Value = dr("DPCSYOBYONAME") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 24).Value = dr("DPCOPENAME") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 25).Value = dr("DPCDISPOSE1NAME") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 26).Value = dr("DPCDISPOSE2NAME") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 27).Value = dr("DPCFUKUSYOBYONAME") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 28).Value = dr("DPCJYUSYONAME") & ""
                ' Column 29 is copied to the second work sheet as the duplicate flag. It must
                ' start as "0" because the display loop keeps rows whose flag is not "1".
                Me.spdJyukeizuWork_Sheet1.Cells(i, 29).Value = "0"
                ' Column 30 of this sheet is not copied to the second work sheet. The run counts
                ' computed later are written to column 30 of that second sheet.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 30).Value = "0"
                ' Columns 31–33 belong to the severity group and column 34 to the age group. They
                ' sit after 29 and 30 because those hold flags, so their group comes from the
                ' masking code, not from their position.
                Me.spdJyukeizuWork_Sheet1.Cells(i, 31).Value = dr("BUNKI_JYUSYONENREI") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 32).Value = dr("BUNKI_RANKINSCALE") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 33).Value = dr("BUNKI_ADROP") & ""
                Me.spdJyukeizuWork_Sheet1.Cells(i, 34).Value = dr("BUNKI_NENREITOU_NINSHINSYUSU") & ""
                ' Advancing only here keeps the sheet dense: row i holds the i-th row of the
                ' result.
                i += 1
            Next

            ' The second sheet gets the same row count, so row i of both work sheets stands for
            ' the same query row and can be copied cell by cell.
            Me.spdJyukeizuWork2_Sheet1.RowCount = Me.spdJyukeizuWork_Sheet1.RowCount
            ' "x" is compared with one code character at a time. The same text is written into
            ' masked cells and into empty fields of the age and severity groups, so later steps
            ' need only one test for "does not apply".
            Dim StrBlank As String = "x"
            ' Surgery reads two code characters, so its marker is two characters long; comparing
            ' them with the one-character marker would never match.
            Dim StrBlank2 As String = "xx"

            ' Second work sheet. A branch column is replaced by "x" ("xx" for surgery) when the
            ' DPC code says that branch does not apply, so later steps test against the marker
            ' instead of parsing the code again. Code positions map as: 7 → column 5, 8 → 6–11 and
            ' 34, 9–10 → 12, 11 → 13, 12 → 14, 13 → 15, 14 → 16–22 and 31–33.
            For i = 0 To Me.spdJyukeizuWork_Sheet1.RowCount - 1
                ' Cells were filled with strings in the copy loop, so CStr yields the code text.
                ' Example: for a code whose seventh character is "x" and whose ninth and tenth are
                ' "xx", columns 5 and 12 receive markers, while the other groups are copied or
                ' marked field by field.
                Dim StrDpcCode As String = CStr(Me.spdJyukeizuWork_Sheet1.Cells(i, 1).Value)

                ' Columns 0–4 are identifying fields and pass through unmasked.
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 0).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 0).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 1).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 1).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 2).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 2).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 3).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 3).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 4).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 4).Value

                ' Mid returns an empty string when the code is shorter than this position. That
                ' never equals "x", so the raw value is copied.
                Dim strNyuinb4 As String = Mid(StrDpcCode, 7, 1)
                ' One comparison decides this group, so position 7 masks column 5 only.
                If strNyuinb4 = StrBlank Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 5).Value = StrBlank
                Else
                    ' Unlike the age and severity groups, an empty value in columns 5 and 12–15 is
                    ' copied unchanged. It does not equal the marker, so the display step treats
                    ' it as a branch.
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 5).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 5).Value
                End If

                ' The age group also masks column 34 (gestation weeks), which is shown through the
                ' same category.
                Dim strNyuinb5 As String = Mid(StrDpcCode, 8, 1)
                ' One code character controls seven cells here. All of them become "x" together,
                ' so the display step's ElseIf chain finds no age field and leaves the age label
                ' empty.
                If strNyuinb5 = StrBlank Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 6).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 7).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 8).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 9).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 10).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 11).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 34).Value = StrBlank
                Else
                    ' Within an applicable group, empty values are also turned into "x". The
                    ' display step's ElseIf chain then skips them and picks the first filled
                    ' field.
                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 6).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 6).Value = String.Empty Then
                        ' An empty age field becomes "x", so the ElseIf chain moves on to the next
                        ' field instead of stopping on an empty one and drawing a label with an
                        ' empty raw value.
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 6).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 6).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 6).Value
                    End If

                    ' Columns 7–11 and 34 repeat the same Nothing-or-empty test, each
                    ' independently. A group can therefore hold several filled fields, and only
                    ' the first one in display order is shown.
                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 7).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 7).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 7).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 7).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 7).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 8).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 8).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 8).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 8).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 8).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 9).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 9).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 9).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 9).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 9).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 10).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 10).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 10).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 10).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 10).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 11).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 11).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 11).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 11).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 11).Value
                    End If

                    ' Column 34 is tested last here and is also the last field the display step
                    ' looks at, after GAF.
                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 34).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 34).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 34).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 34).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 34).Value
                    End If

                End If

                ' This takes two characters from position 9. A code shorter than ten characters
                ' gives fewer than two, which never equals "xx", so surgery is then copied
                ' unmasked.
                Dim strNyuinb8 As String = Mid(StrDpcCode, 9, 2)

                ' Surgery spans two code characters, so its marker is "xx"; the display step
                ' compares column 12 with StrBlank2, not StrBlank.
                If strNyuinb8 = StrBlank2 Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 12).Value = StrBlank2
                Else
                    ' There is no empty-to-marker step here. An empty surgery field is copied as
                    ' "", and because it is not "xx" it is drawn as a surgery branch showing あり.
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 12).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 12).Value
                End If

                ' Procedure 1 is masked by position 11 alone; there is no two-character form here.
                Dim strNyuinb10 As String = Mid(StrDpcCode, 11, 1)
                If strNyuinb10 = StrBlank Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 13).Value = StrBlank
                Else
                    ' The value is copied even when empty, so the display step treats an empty
                    ' procedure 1 as a branch. An empty value is not "0", so it shows あり unless
                    ' the row above has the same code.
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 13).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 13).Value
                End If

                ' Procedure 2 follows the same single-character rule at position 12.
                Dim strNyuinb11 As String = Mid(StrDpcCode, 12, 1)
                If strNyuinb11 = StrBlank Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 14).Value = StrBlank
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 14).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 14).Value
                End If

                ' Comorbidity is masked by position 13, with the same copy-as-is rule for empty
                ' values.
                Dim strNyuinb12 As String = Mid(StrDpcCode, 13, 1)
                If strNyuinb12 = StrBlank Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 15).Value = StrBlank
                Else
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 15).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 15).Value
                End If

                Dim strNyuinb13 As String = Mid(StrDpcCode, 14, 1)
                ' Position 14 masks ten cells: severity columns 16–22 and the three added columns
                ' 31–33.
                If strNyuinb13 = StrBlank Then
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 16).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 17).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 18).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 19).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 20).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 21).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 22).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 31).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 32).Value = StrBlank
                    Me.spdJyukeizuWork2_Sheet1.Cells(i, 33).Value = StrBlank
                Else
                    ' As in the age group, each severity field turns an empty value into "x" on
                    ' its own, so several filled fields can coexist. The display step shows the
                    ' first one in the order 16–22, then 31–33.
                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 16).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 16).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 16).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 16).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 16).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 17).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 17).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 17).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 17).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 17).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 18).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 18).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 18).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 18).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 18).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 19).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 19).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 19).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 19).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 19).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 20).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 20).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 20).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 20).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 20).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 21).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 21).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 21).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 21).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 21).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 22).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 22).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 22).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 22).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 22).Value
                    End If

                    ' Columns 31–33 come after 22 in the display chain, so a value here is shown
                    ' only when all of 16–22 are markers.
                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 31).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 31).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 31).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 31).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 31).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 32).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 32).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 32).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 32).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 32).Value
                    End If

                    If Me.spdJyukeizuWork_Sheet1.Cells(i, 33).Value Is Nothing OrElse Me.spdJyukeizuWork_Sheet1.Cells(i, 33).Value = String.Empty Then
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 33).Value = StrBlank
                    Else
                        Me.spdJyukeizuWork2_Sheet1.Cells(i, 33).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 33).Value
                    End If
                End If

                ' Name columns 23–28 and flag 29 are copied without masking.
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 23).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 24).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 24).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 25).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 25).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 26).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 26).Value

                Me.spdJyukeizuWork2_Sheet1.Cells(i, 27).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 27).Value
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 28).Value
                ' Column 29 carries the "0" written in the copy loop, so every row begins as kept.
                ' The duplicate pass below can only change it to "1".
                Me.spdJyukeizuWork2_Sheet1.Cells(i, 29).Value = Me.spdJyukeizuWork_Sheet1.Cells(i, 29).Value
            Next

            ' i2 is the last row kept as a distinct branch, and each row is compared only with it.
            ' A duplicate is found only when it follows its twin directly or through other
            ' duplicates of it: codes A, A, B, A flag row 1 only.
            Dim i2 As Integer = 0

            ' Row 0 is always kept, so comparison starts at row 1.
            For i = 1 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1
                ' A row is a duplicate when the DPC code and every masked branch column (5–22,
                ' 31–34) match. Name columns 23–28 are not compared, so rows differing only in
                ' names also merge. Any mismatch makes this row the new reference.
                If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 1).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 1).Value Then
                    ' The comparisons run on the masked cells. Two rows whose groups are both
                    ' masked compare "x" with "x" and count as equal whatever their raw values
                    ' were.
                    If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 5).Value Then
                        If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 6).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 6).Value Then
                            If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 7).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 7).Value Then
                                If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 8).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 8).Value Then
                                    If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 9).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 9).Value Then
                                        If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 10).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 10).Value Then
                                            If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 11).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 11).Value Then
                                                If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 34).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 34).Value Then
                                                    ' Column 12 is compared after the age group. A
                                                    ' masked row holds "xx" and so never equals an
                                                    ' unmasked row that has a real surgery value.
                                                    If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 12).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 12).Value Then
                                                        If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 13).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 13).Value Then
                                                            If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 14).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 14).Value Then
                                                                If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 15).Value Then
                                                                    If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 16).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 16).Value Then
                                                                        If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 17).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 17).Value Then
                                                                            If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 18).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 18).Value Then
                                                                                If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 19).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 19).Value Then
                                                                                    If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 20).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 20).Value Then
                                                                                        If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 21).Value Then
                                                                                            If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 22).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 22).Value Then
                                                                                                If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 31).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 31).Value Then
                                                                                                    If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 32).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 32).Value Then
                                                                                                        If Me.spdJyukeizuWork2_Sheet1.Cells(i2, 33).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 33).Value Then

                                                                                                            ' "1" keeps the row out of the display sheet; the
                                                                                                            ' work sheet row itself stays.
                                                                                                            Me.spdJyukeizuWork2_Sheet1.Cells(i, 29).Value = "1"

                                                                                                        Else
                                                                                                            ' Every Else in this ladder does the same thing: at
                                                                                                            ' the first column that differs, row i becomes the
                                                                                                            ' new reference and the remaining columns are not
                                                                                                            ' read. Example: rows 0 and 1 differ only in column
                                                                                                            ' 33, so the ladder reaches this innermost Else and
                                                                                                            ' i2 becomes 1.
                                                                                                            i2 = i
                                                                                                        End If
                                                                                                    Else
                                                                                                        i2 = i
                                                                                                    End If
                                                                                                Else
                                                                                                    i2 = i
                                                                                                End If
                                                                                            Else
                                                                                                i2 = i
                                                                                            End If
                                                                                        Else
                                                                                            i2 = i
                                                                                        End If
                                                                                    Else
                                                                                        i2 = i
                                                                                    End If
                                                                                Else
                                                                                    i2 = i
                                                                                End If
                                                                            Else
                                                                                i2 = i
                                                                            End If
                                                                        Else
                                                                            i2 = i
                                                                        End If
                                                                    Else
                                                                        i2 = i
                                                                    End If
                                                                Else
                                                                    i2 = i
                                                                End If
                                                            Else
                                                                i2 = i
                                                            End If
                                                        Else
                                                            i2 = i
                                                        End If
                                                    Else
                                                        i2 = i
                                                    End If
                                                Else
                                                    i2 = i
                                                End If
                                            Else
                                                i2 = i
                                            End If
                                        Else
                                            i2 = i
                                        End If
                                    Else
                                        i2 = i
                                    End If
                                Else
                                    i2 = i
                                End If
                            Else
                                i2 = i
                            End If
                        Else
                            i2 = i
                        End If
                    Else
                        i2 = i
                    End If
                Else
                    ' A different DPC code ends the comparison at once, so rows of different codes
                    ' are never merged even when every branch column matches.
                    i2 = i
                End If
            Next

            ' Stores, on the first row of each run of equal DPC codes, how many following rows
            ' share that code: A, A, A, B puts 2 on row 0. A value is written only when the code
            ' changes.
            Dim i3 As Integer = 0
            ' count is the number of rows after a run's first row that share its code, so a run of
            ' one row gives 0.
            Dim count As Integer = 0

            ' Rows flagged "1" by the duplicate pass are counted too, because this loop does not
            ' read column 29.
            For i = 1 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1
                If Me.spdJyukeizuWork2_Sheet1.Cells(i3, 1).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 1).Value Then
                    count += 1
                Else
                    ' A count is written only when the code changes. The run that reaches the last
                    ' row gets no count from this loop, and with one code throughout nothing is
                    ' written at all.
                    Me.spdJyukeizuWork2_Sheet1.Cells(i3, 30).Value = count
                    count = 0
                    ' The row that broke the run starts the next run and becomes the comparison
                    ' base.
                    i3 = i
                End If
            Next

            ' ii2 counts the display rows written so far and is also the index of the next one.
            Dim ii2 As Integer = 0

            ' These five box characters are the only line pieces the later passes write or test
            ' for. ┬ and ├ are placed only by the junction pass near the end; │ and └ come from
            ' the merge passes, and ─ from the drawing steps.
            Dim _headOne As String = "┬"
            Dim _headLine As String = "─"
            Dim _headVirtical As String = "│"
            Dim _headBranch As String = "├"
            Dim _headEnd As String = "└"

            ' Only rows not flagged "1" reach the display sheet. ii2 is the display row, so
            ' display rows no longer line up with work rows.
            For i = 0 To Me.spdJyukeizuWork2_Sheet1.RowCount - 1
                ' Row 0 is never flagged, so a non-empty result always produces at least one
                ' display row.
                If Me.spdJyukeizuWork2_Sheet1.Cells(i, 29).Value <> "1" Then
                    ' The sheet grows one row at a time. The new row is set to empty strings
                    ' across columns 0–44, so later "<> String.Empty" tests and CType to String
                    ' see "" rather than Nothing.
                    Me.spdJyukeizu_Sheet1.RowCount = ii2 + 1
                    Me.spdJyukeizu_Sheet1.Cells(ii2, 0, ii2, 44).Value = String.Empty

                    ' Only the first applicable field is shown, in the order age, months, birth
                    ' weight, JCS, BurnIndex, GAF, gestation weeks. Its raw value goes to column
                    ' 39, which later marks the age category as present.
                    If Me.spdJyukeizuWork2_Sheet1.Cells(i, 6).Value <> StrBlank Then
                        ' Column 5 only changes the label here; its value is not shown.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(i, 5).Value <> StrBlank Then
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "病態等分類/年齢"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "年齢"
                        End If

                        ' Every age-type branch puts the same name, column 23, in display column
                        ' 5. Only the label in column 1 and the raw value in column 39 depend on
                        ' which field was chosen.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 6).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 7).Value <> StrBlank Then
                        ' Months share the age label, so adjacent rows using either field carry
                        ' equal labels and are merged by the label pass.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "年齢"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 7).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 8).Value <> StrBlank Then
                        ' Birth weight, JCS, BurnIndex, GAF and gestation weeks each have their
                        ' own label, so a change of field between neighbouring rows starts a new
                        ' label block.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "出生時体重"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 8).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 9).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "JCS"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 9).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 10).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "BurnIndex"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 10).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 11).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "GAF"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 11).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 34).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value = "妊娠週数"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 5).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 23).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 39).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 34).Value
                    End If

                    ' Lines in columns 0, 2, 3 and 4 are drawn only when a label was set. In this
                    ' category column 3 holds a line, not a value.
                    If Me.spdJyukeizu_Sheet1.Cells(ii2, 1).Value <> String.Empty Then
                        ' Column 0 starts as a plain line. The label pass later turns it into └ on
                        ' row 0, or into │ under a repeated label.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 0).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 2).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 4).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 3).Value = _headLine
                    End If

                    ' Any value other than "xx", including an empty one, draws the surgery branch.
                    ' Column 40 receives the raw value, which later marks the surgery category as
                    ' present.
                    If Me.spdJyukeizuWork2_Sheet1.Cells(i, 12).Value <> StrBlank2 Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 7).Value = "手術"
                        ' "99" in the surgery field is shown as なし; any other value as あり.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(i, 12).Value = "99" Then
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 9).Value = "なし"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 9).Value = "あり"
                        End If

                        ' The surgery name from column 24 goes to name column 11. Unlike the
                        ' procedure categories, surgery never puts a name into its value column.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 11).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 24).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 6).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 8).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 10).Value = _headLine
                        ' Column 40 is also read by the skip check to find the nearest earlier
                        ' category on a row.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 40).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 12).Value
                    End If

                    If Me.spdJyukeizuWork2_Sheet1.Cells(i, 13).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 13).Value = "手術・処置１"
                        ' Only the exact string "0" gives なし; an empty value falls through to the
                        ' other cases.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(i, 13).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 15).Value = "なし"
                        ElseIf ii2 > 0 And Me.spdJyukeizu_Sheet1.Cells(ii2 - 1, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 1).Value Then
                            ' When the display row above has the same DPC code, both rows show
                            ' this row's procedure 1 name in column 15 instead of あり, so branches
                            ' of one code that differ here are told apart by name. The row above
                            ' takes that name even if it showed なし. Its column 37 still holds the
                            ' bare code, because the (出来高) suffix is added only in the final pass.
                            Me.spdJyukeizu_Sheet1.Cells(ii2 - 1, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 25).Value
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 15).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 25).Value
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 15).Value = "あり"
                        End If

                        ' Column 17 gets the same name as well. Where column 15 also received it,
                        ' the later pass finds the two equal and turns column 17 into a line.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 17).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 25).Value
                        ' Column 41 marks procedure 1 as present and is read by the skip check for
                        ' the categories to its right.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 41).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 13).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 12).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 14).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 16).Value = _headLine
                    End If

                    If Me.spdJyukeizuWork2_Sheet1.Cells(i, 14).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 19).Value = "手術・処置２"
                        If Me.spdJyukeizuWork2_Sheet1.Cells(i, 14).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 21).Value = "なし"
                        ElseIf ii2 > 0 And Me.spdJyukeizu_Sheet1.Cells(ii2 - 1, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 1).Value Then
                            ' Procedure 2 uses the same neighbour rule with name column 26,
                            ' writing into value column 21 of both rows.
                            Me.spdJyukeizu_Sheet1.Cells(ii2 - 1, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 26).Value
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 21).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 26).Value
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 21).Value = "あり"
                        End If

                        ' Column 23 gets the name and column 42 the raw value. The later pass
                        ' compares 23 with 21 exactly as it compares 17 with 15.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 23).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 26).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 42).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 14).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 18).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 20).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 22).Value = _headLine
                    End If

                    If Me.spdJyukeizuWork2_Sheet1.Cells(i, 15).Value <> StrBlank Then
                        ' NENDO "2012" is the only year labelled 副傷病; every other year gets 定義副傷病.
                        If NENDO = "2012" Then
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 25).Value = "副傷病"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 25).Value = "定義副傷病"
                        End If

                        ' An empty unmasked comorbidity field is not "0", so it shows あり while its
                        ' raw value in column 43 stays empty.
                        If Me.spdJyukeizuWork2_Sheet1.Cells(i, 15).Value = "0" Then
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 27).Value = "なし"
                        Else
                            Me.spdJyukeizu_Sheet1.Cells(ii2, 27).Value = "あり"
                        End If

                        ' Name column 29 and raw column 43 follow the same pattern as the other
                        ' categories.
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 29).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 27).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 43).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 15).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 24).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 26).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 28).Value = _headLine
                    End If

                    ' Severity takes the first non-marker among columns 16–22 and 31–33. Whichever
                    ' matches, column 35 gets the same severity name (column 28) and column 44 the
                    ' raw value.
                    If Me.spdJyukeizuWork2_Sheet1.Cells(i, 16).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 16).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 17).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 17).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 18).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 18).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 19).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 19).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 20).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 20).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 21).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 21).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 22).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 22).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 31).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 31).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 32).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 32).Value

                    ElseIf Me.spdJyukeizuWork2_Sheet1.Cells(i, 33).Value <> StrBlank Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value = "重症度等"
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 35).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 28).Value
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 44).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 33).Value

                    End If

                    ' Severity has no あり/なし value, so column 33 gets a line, as column 3 does for
                    ' age. In the value pass these lines compare equal to each other, so under a
                    ' repeated label the line in column 33 (or 3) is cleared and its guard becomes
                    ' │.
                    If Me.spdJyukeizu_Sheet1.Cells(ii2, 31).Value <> String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 30).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 32).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 34).Value = _headLine
                        Me.spdJyukeizu_Sheet1.Cells(ii2, 33).Value = _headLine
                    End If

                    ' Column 36 always carries a line into the DPC code. Column 38 holds
                    ' HOKATSUFLG, which is used later for the 出来高 marker.
                    Me.spdJyukeizu_Sheet1.Cells(ii2, 36).Value = _headLine
                    ' Column 37 is compared with the row above in two places: by the procedure
                    ' name rule during this loop, and for the └ connector near the end.
                    Me.spdJyukeizu_Sheet1.Cells(ii2, 37).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 1).Value
                    Me.spdJyukeizu_Sheet1.Cells(ii2, 38).Value = Me.spdJyukeizuWork2_Sheet1.Cells(i, 2).Value

                    ' ii2 advances only for kept rows, so the display sheet ends with ii2 rows.
                    ii2 += 1
                End If

            Next

            ' There is one flag per display category, by raw-value column: KinnyukyuFG age (39),
            ' Kinnyu12FG surgery (40), ope12FG procedure 1 (41), dispose12FG procedure 2 (42),
            ' fukusyobyoFG comorbidity (43), shoketsuFG severity (44).
            Dim KinnyukyuFG As Boolean = False
            Dim Kinnyu12FG As Boolean = False
            Dim ope12FG As Boolean = False
            Dim dispose12FG As Boolean = False
            Dim fukusyobyoFG As Boolean = False
            Dim shoketsuFG As Boolean = False

            ' A category counts as present when any display row has a raw value in column 39 + j.
            ' Exit For leaves the row loop at the first hit. These flags decide both what is drawn
            ' and what is hidden.
            For j As Integer = 0 To 5

                ' j = 0 reads column 39 and j = 5 reads column 44; the Select Case maps j to its
                ' flag in the same order.
                Dim ColNumber As Integer = 39 + j

                For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    ' A raw value that was itself empty, such as an empty surgery field copied
                    ' unmasked, leaves this cell empty and does not count, even though a label was
                    ' drawn for it.
                    If CType(Me.spdJyukeizu_Sheet1.Cells(i, ColNumber).Value, String) <> String.Empty Then
                        Select Case j
                            Case 0
                                KinnyukyuFG = True
                                Exit For
                            Case 1
                                Kinnyu12FG = True
                                Exit For
                            Case 2
                                ope12FG = True
                                Exit For
                            Case 3
                                dispose12FG = True
                                Exit For
                            Case 4
                                fukusyobyoFG = True
                                Exit For
                            Case 5
                                shoketsuFG = True
                                Exit For
                        End Select
                    End If
                Next
            Next

            ' Columns up to 35 that an earlier call hid are shown again before this run decides
            ' what to hide.
            For colIdx As colIndex_spdJyukeizu = colIndex_spdJyukeizu.BUNKI_NENREITOU_FUGO1 To CType(35, colIndex_spdJyukeizu)
                ' Columns 36 onward lie outside this loop and are neither shown nor hidden
                ' anywhere in this method.
                Me.spdJyukeizu_Sheet1.SetColumnVisible(colIdx, True)
            Next


            ' Categories are processed left to right, and SukipCol is set when any category to the
            ' left is present. Per j: StarCol is the label column, StarCol2 the value column,
            ' EndCol the name column, and each Guard column is the line cell just left of them.
            For j As Integer = 0 To 5

                ' colchk is True only when the category is present. An absent category skips every
                ' pass below and has its columns hidden at the end.
                Dim colchk As Boolean = False
                ' SukipCol is reset for each j, so it reflects only the categories to the left of
                ' the current one.
                Dim SukipCol As Boolean = False

                ' For category j the six columns start at 6j: guard 6j, label 6j+1, guard 6j+2,
                ' value 6j+3, guard 6j+4, name 6j+5. Example: j = 2 gives 12 to 17.
                Dim StarCol As Integer = 0
                Dim StarCol2 As Integer = 0
                Dim EndCol As Integer = 0

                Dim GuardCol As Integer = 0
                Dim GuardCol2 As Integer = 0
                Dim GuardCol3 As Integer = 0

                Select Case j
                    Case 0
                        ' The age category never sets SukipCol, so the label pass below always
                        ' takes the repeat-merge branch for it.
                        If KinnyukyuFG Then
                            colchk = True
                            StarCol = 1
                            StarCol2 = 3
                            EndCol = 5
                            GuardCol = 0
                            GuardCol2 = 2
                            GuardCol3 = 4
                        End If
                    Case 1
                        If Kinnyu12FG Then
                            colchk = True
                            ' Surgery depends only on the age flag. Each later case ORs in every
                            ' flag to its left, so SukipCol is True whenever any earlier category
                            ' exists.
                            If KinnyukyuFG Then
                                SukipCol = True
                            End If
                            StarCol = 7
                            StarCol2 = 9
                            EndCol = 11
                            GuardCol = 6
                            GuardCol2 = 8
                            GuardCol3 = 10
                        End If
                    Case 2
                        If ope12FG Then
                            colchk = True
                            If KinnyukyuFG Or Kinnyu12FG Then
                                SukipCol = True
                            End If
                            StarCol = 13
                            StarCol2 = 15
                            EndCol = 17
                            GuardCol = 12
                            GuardCol2 = 14
                            GuardCol3 = 16
                        End If
                    Case 3
                        If dispose12FG Then
                            colchk = True
                            If KinnyukyuFG Or Kinnyu12FG Or ope12FG Then
                                SukipCol = True
                            End If
                            StarCol = 19
                            StarCol2 = 21
                            EndCol = 23
                            GuardCol = 18
                            GuardCol2 = 20
                            GuardCol3 = 22
                        End If
                    Case 4
                        If fukusyobyoFG Then
                            colchk = True
                            If KinnyukyuFG Or Kinnyu12FG Or ope12FG Or dispose12FG Then
                                SukipCol = True
                            End If
                            StarCol = 25
                            StarCol2 = 27
                            EndCol = 29
                            GuardCol = 24
                            GuardCol2 = 26
                            GuardCol3 = 28
                        End If
                    Case 5
                        If shoketsuFG Then
                            colchk = True
                            ' The severity case also counts comorbidity among the earlier
                            ' categories.
                            If KinnyukyuFG Or Kinnyu12FG Or ope12FG Or dispose12FG Or fukusyobyoFG Then
                                SukipCol = True
                            End If
                            StarCol = 31
                            StarCol2 = 33
                            EndCol = 35
                            GuardCol = 30
                            GuardCol2 = 32
                            GuardCol3 = 34
                        End If
                End Select

                If colchk Then
                    ' SYUBETU holds the last distinct text seen in the column being processed, and
                    ' SYUBETU_No holds its row. Both are reset before each pass.
                    Dim SYUBETU As String = String.Empty
                    Dim SYUBETU_No As Integer = 0

                    ' An earlier category already drew its lines in this pass, because j runs left
                    ' to right. A label here is kept only where this row still shows a name in the
                    ' nearest earlier category. If that name cell was blanked as a repeat of the
                    ' row above, this row continues the same branch, so its label and guard line
                    ' are cleared.
                    If SukipCol Then
                        SYUBETU = String.Empty
                        SYUBETU_No = 0
                        ' Rows with no label are left alone; only rows that kept a label are
                        ' checked.
                        For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            If CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value, String) <> String.Empty Then
                                ' SkipCheckCol is the name column of the nearest earlier category
                                ' that has a raw value on this row. It is found from columns
                                ' 40–43: surgery 40 → 11, procedure 1 41 → 17, procedure 2 42 →
                                ' 23, comorbidity 43 → 29. Column 39 is never tested because 5 is
                                ' the fallback. For j = 5 with only column 41 filled, the check
                                ' reads column 17.
                                Dim SkipCheckCol As Integer = 0
                                ' Case 0 cannot be reached here, because the age category never
                                ' sets SukipCol; SkipCheckCol would stay 0, the age guard column.
                                Select Case j
                                    Case 0
                                    Case 1
                                        ' For surgery the only earlier category is age, so its
                                        ' name cell, column 5, is checked.
                                        SkipCheckCol = 5
                                    Case 2
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, 40).Value, String) <> String.Empty Then
                                            SkipCheckCol = 11
                                        Else
                                            SkipCheckCol = 5
                                        End If
                                    Case 3
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, 41).Value, String) <> String.Empty Then
                                            SkipCheckCol = 17
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(i, 40).Value, String) <> String.Empty Then
                                            SkipCheckCol = 11
                                        Else
                                            SkipCheckCol = 5
                                        End If
                                    Case 4
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, 42).Value, String) <> String.Empty Then
                                            SkipCheckCol = 23
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(i, 41).Value, String) <> String.Empty Then
                                            SkipCheckCol = 17
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(i, 40).Value, String) <> String.Empty Then
                                            SkipCheckCol = 11
                                        Else
                                            SkipCheckCol = 5
                                        End If
                                    Case 5
                                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, 43).Value, String) <> String.Empty Then
                                            SkipCheckCol = 29
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(i, 42).Value, String) <> String.Empty Then
                                            SkipCheckCol = 23
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(i, 41).Value, String) <> String.Empty Then
                                            SkipCheckCol = 17
                                        ElseIf CType(Me.spdJyukeizu_Sheet1.Cells(i, 40).Value, String) <> String.Empty Then
                                            SkipCheckCol = 11
                                        Else
                                            SkipCheckCol = 5
                                        End If
                                End Select

                                ' The name passes of earlier categories ran in earlier iterations
                                ' of the j loop, so their repeats are already blank. Example: rows
                                ' 0 and 1 both have age and surgery; if row 1's age name was
                                ' merged into row 0, row 1's surgery label and guard are cleared.
                                ' A row with no raw value in any earlier category falls back to
                                ' column 5, and if that is empty too, the label is cleared.
                                If CType(Me.spdJyukeizu_Sheet1.Cells(i, SkipCheckCol).Value, String) = String.Empty Then
                                    Me.spdJyukeizu_Sheet1.Cells(i, GuardCol).Value = String.Empty
                                    Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value = String.Empty
                                End If
                            End If
                        Next
                    Else
                        ' With no earlier category present, this is the first branch column drawn.
                        ' A label equal to the last distinct label is a repeat: its text is
                        ' cleared and its guard becomes a vertical bar joining it to the row
                        ' above. SYUBETU starts empty, so leading rows with an empty label also
                        ' get a bar.
                        SYUBETU = String.Empty
                        SYUBETU_No = 0
                        ' Example: labels 手術, 手術, 手術 on rows 0–2 give └ with the text on row 0,
                        ' and │ with empty text on rows 1 and 2.
                        For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            If CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value, String) = SYUBETU Then
                                Me.spdJyukeizu_Sheet1.Cells(i, GuardCol).Value = _headVirtical
                                Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value = String.Empty
                            Else
                                If i = 0 Then
                                    ' Only row 0 gets a corner in this loop; later new labels keep
                                    ' the guard they already had.
                                    Me.spdJyukeizu_Sheet1.Cells(i, GuardCol).Value = _headEnd
                                End If
                                ' A new label becomes the comparison base, so only labels equal to
                                ' the nearest distinct one above are merged.
                                SYUBETU = CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value, String)
                                SYUBETU_No = i
                            End If
                        Next

                        ' Bars below the last distinct label have nothing to join, so rows after
                        ' it with an empty label lose their guard. If the last label is on the
                        ' final row, this loop body never runs.
                        For i = SYUBETU_No + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                            If Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value = String.Empty Then
                                Me.spdJyukeizu_Sheet1.Cells(i, GuardCol).Value = String.Empty
                            End If
                        Next
                    End If

                    ' Value column pass. Repeats merge only within one label block: a non-empty
                    ' label starts a new block and resets SYUBETU to that row's value. Equal
                    ' values under different labels therefore stay separate.
                    SYUBETU = String.Empty
                    SYUBETU_No = 0
                    For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' Rows with an empty value cell are skipped entirely, so they neither
                        ' merge nor start a block.
                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol2).Value, String) <> String.Empty Then
                            If CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value, String) = String.Empty Then
                                ' Example: under one label on row 0, values あり, あり, なし on rows
                                ' 0–2. Row 1's あり is cleared and its guard becomes │; なし on row 2
                                ' becomes the new base, and after the loop row 2 gets └.
                                If CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol2).Value, String) = SYUBETU Then
                                    Me.spdJyukeizu_Sheet1.Cells(i, GuardCol2).Value = _headVirtical
                                    Me.spdJyukeizu_Sheet1.Cells(i, StarCol2).Value = String.Empty
                                Else
                                    SYUBETU = CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol2).Value, String)
                                    SYUBETU_No = i
                                End If
                            Else
                                ' Closes the previous block by giving its last value start a
                                ' corner, when that row is not itself a label row. SYUBETU_No = 0
                                ' is excluded, so a block starting on row 0 never gets the corner
                                ' here.
                                If SYUBETU_No > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, StarCol).Value, String) = String.Empty Then
                                    Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, GuardCol2).Value = _headEnd
                                End If

                                ' Rows between that last start and the new label lose the bar when
                                ' their value cell is empty, so the line ends at the corner.
                                ' Example: starts on rows 2 and 4, new label on row 7 → row 4 gets
                                ' └, and rows 5 and 6 lose their bar.
                                For tyokusetu As Integer = SYUBETU_No + 1 To i - 1
                                    If Me.spdJyukeizu_Sheet1.Cells(tyokusetu, StarCol2).Value = String.Empty Then
                                        Me.spdJyukeizu_Sheet1.Cells(tyokusetu, GuardCol2).Value = String.Empty
                                    End If
                                Next

                                ' The label row's own value becomes the new base, so an equal
                                ' value on the next unlabelled row is merged into it.
                                SYUBETU = CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol2).Value, String)
                                SYUBETU_No = i
                            End If
                        End If
                    Next

                    ' The final block has no following label to trigger the close-out inside the
                    ' loop, so it is closed once more here.
                    If SYUBETU_No > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, StarCol).Value, String) = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, GuardCol2).Value = _headEnd
                    End If

                    ' Rows below the last start whose label cell is empty lose their bar.
                    For i = SYUBETU_No + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' This cleanup tests each row's label cell, not its value cell, so a row
                        ' below the last value start that still has a label keeps its guard.
                        If Me.spdJyukeizu_Sheet1.Cells(i, StarCol).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(i, GuardCol2).Value = String.Empty
                        End If
                    Next


                    ' Name column pass, the same scheme one level further right. Blocks are
                    ' bounded by non-empty value cells. A name is merged into the row above only
                    ' when its value cell is empty (already merged) and the name repeats.
                    SYUBETU = String.Empty
                    SYUBETU_No = 0
                    For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' Rows with an empty name cell are skipped, as in the value pass.
                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, EndCol).Value, String) <> String.Empty Then
                            If CType(Me.spdJyukeizu_Sheet1.Cells(i, StarCol2).Value, String) = String.Empty Then
                                ' A name is merged only when its value cell is empty, that is,
                                ' when the value pass already merged that row's value into the one
                                ' above.
                                If CType(Me.spdJyukeizu_Sheet1.Cells(i, EndCol).Value, String) = SYUBETU Then
                                    Me.spdJyukeizu_Sheet1.Cells(i, GuardCol3).Value = _headVirtical
                                    Me.spdJyukeizu_Sheet1.Cells(i, EndCol).Value = String.Empty
                                Else
                                    SYUBETU = CType(Me.spdJyukeizu_Sheet1.Cells(i, EndCol).Value, String)
                                    SYUBETU_No = i
                                End If
                            Else
                                ' A non-empty value starts a new name block. The previous block's
                                ' last start gets └ unless that row itself shows a value.
                                If SYUBETU_No > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, StarCol2).Value, String) = String.Empty Then
                                    Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, GuardCol3).Value = _headEnd
                                End If

                                ' Rows between the last name start and this row lose their bar
                                ' where their name cell is empty.
                                For tyokusetu As Integer = SYUBETU_No + 1 To i - 1
                                    If Me.spdJyukeizu_Sheet1.Cells(tyokusetu, EndCol).Value = String.Empty Then
                                        Me.spdJyukeizu_Sheet1.Cells(tyokusetu, GuardCol3).Value = String.Empty
                                    End If
                                Next
                                SYUBETU = CType(Me.spdJyukeizu_Sheet1.Cells(i, EndCol).Value, String)
                                SYUBETU_No = i
                            End If
                        End If
                    Next

                    ' Same close-out for the final block of names.
                    If SYUBETU_No > 0 And CType(Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, StarCol2).Value, String) = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(SYUBETU_No, GuardCol3).Value = _headEnd
                    End If

                    For i = SYUBETU_No + 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' As in the value pass, rows below the last name start lose their bar when
                        ' their value cell, rather than their name cell, is empty.
                        If Me.spdJyukeizu_Sheet1.Cells(i, StarCol2).Value = String.Empty Then
                            Me.spdJyukeizu_Sheet1.Cells(i, GuardCol3).Value = String.Empty
                        End If
                    Next
                End If
            Next

            ' Removes the chosen disease name from the name in column 5, leaving the part that
            ' tells branches apart. Example: with name "ABC", "ABC X" becomes " X".
            For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                ' This runs after all merge passes, so cleared name cells are skipped and only
                ' names still shown are shortened.
                If Me.spdJyukeizu_Sheet1.Cells(i, 5).Value <> String.Empty Then
                    Dim StrBikoHon As String = CType(Me.spdJyukeizu_Sheet1.Cells(i, 5).Value, String)
                    ' The disease name comes from txtShikkanName, not from the query, and is read
                    ' and trimmed again for every row.
                    Dim StrBikoSisetu As String = Trim(Me.txtShikkanName.Text)
                    ' An empty disease name leaves the text as it is. String.Replace raises an
                    ' ArgumentException when the text to remove is empty, so this test must stay.
                    Dim BikoSeikei As String = If(StrBikoSisetu = String.Empty, StrBikoHon, StrBikoHon.Replace(StrBikoSisetu, ""))
                    ' A name equal to the disease name becomes an empty string. That row then gets
                    ' no border in column 5, and the path extension from column 5 does not fire
                    ' for it.
                    Me.spdJyukeizu_Sheet1.Cells(i, 5).Value = BikoSeikei


                End If

                ' When the procedure name equals the text in column 15, which happens where both
                ' cells got the same name while building the rows, the name cell becomes a line.
                If Me.spdJyukeizu_Sheet1.Cells(i, 17).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 15).Value <> String.Empty Then
                    ' Both cells must be non-empty. Equal text arises where the procedure 1
                    ' neighbour rule wrote the same name into 15 and 17.
                    If Me.spdJyukeizu_Sheet1.Cells(i, 17).Value = Me.spdJyukeizu_Sheet1.Cells(i, 15).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 17).Value = _headLine

                    Else
                        Dim strVal As String = CType(Me.spdJyukeizu_Sheet1.Cells(i, 17).Value, String)

                        ' A name that contains the value text moves into column 15 and column 17
                        ' becomes a line. This is skipped when the next row has something in
                        ' column 16 and nothing in column 14. On the last row the move always
                        ' happens.
                        If strVal.Contains(Me.spdJyukeizu_Sheet1.Cells(i, 15).Value) Then
                            ' For every row except the last, the next row decides whether the name
                            ' moves.
                            If Not i >= Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                ' The Then branch is empty: the name stays in column 17 when the
                                ' next row has text in guard column 16 and none in guard column
                                ' 14.
                                If Me.spdJyukeizu_Sheet1.Cells(i + 1, 16).Value <> String.Empty And Me.spdJyukeizu_Sheet1.Cells(i + 1, 14).Value = String.Empty Then

                                Else
                                    ' Column 15 takes the longer name that contains the value
                                    ' text, and column 17 is left as a plain line.
                                    Me.spdJyukeizu_Sheet1.Cells(i, 15).Value = Me.spdJyukeizu_Sheet1.Cells(i, 17).Value
                                    Me.spdJyukeizu_Sheet1.Cells(i, 17).Value = _headLine
                                End If
                            Else
                                Me.spdJyukeizu_Sheet1.Cells(i, 15).Value = Me.spdJyukeizu_Sheet1.Cells(i, 17).Value
                                Me.spdJyukeizu_Sheet1.Cells(i, 17).Value = _headLine
                            End If
                        End If

                    End If
                End If

                ' Procedure 2 follows the same three cases with value 21, name 23, and next-row
                ' guards 22 and 20.
                If Me.spdJyukeizu_Sheet1.Cells(i, 23).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 21).Value <> String.Empty Then
                    If Me.spdJyukeizu_Sheet1.Cells(i, 23).Value = Me.spdJyukeizu_Sheet1.Cells(i, 21).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 23).Value = _headLine
                    Else
                        Dim strVal As String = CType(Me.spdJyukeizu_Sheet1.Cells(i, 23).Value, String)
                        If strVal.Contains(Me.spdJyukeizu_Sheet1.Cells(i, 21).Value) Then
                            If Not i >= Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                If Me.spdJyukeizu_Sheet1.Cells(i + 1, 22).Value <> String.Empty And Me.spdJyukeizu_Sheet1.Cells(i + 1, 20).Value = String.Empty Then

                                Else
                                    Me.spdJyukeizu_Sheet1.Cells(i, 21).Value = Me.spdJyukeizu_Sheet1.Cells(i, 23).Value
                                    Me.spdJyukeizu_Sheet1.Cells(i, 23).Value = _headLine
                                End If
                            Else
                                Me.spdJyukeizu_Sheet1.Cells(i, 21).Value = Me.spdJyukeizu_Sheet1.Cells(i, 23).Value
                                Me.spdJyukeizu_Sheet1.Cells(i, 23).Value = _headLine
                            End If
                        End If

                    End If
                End If

                ' Comorbidity names collapse only on an exact match; there is no Contains case.
                If Me.spdJyukeizu_Sheet1.Cells(i, 29).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 27).Value <> String.Empty Then
                    ' Column 27 holds なし or あり, so this exact match turns the name into a line
                    ' only when the name reads the same.
                    If Me.spdJyukeizu_Sheet1.Cells(i, 29).Value = Me.spdJyukeizu_Sheet1.Cells(i, 27).Value Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 29).Value = _headLine
                    End If
                End If

                ' Colours go only to label cells that kept their text after the merge passes, so
                ' merged repeats stay uncoloured.
                If Me.spdJyukeizu_Sheet1.Cells(i, 1).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 1).BackColor = Color.LightCoral
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 7).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 7).BackColor = Color.LightSalmon
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 13).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 13).BackColor = Color.LightPink
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 19).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 19).BackColor = Color.PaleGreen
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 25).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 25).BackColor = Color.Plum
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 31).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 31).BackColor = Color.LightBlue
                End If

                ' A new border object is made for each row. Value columns get it only for real
                ' text: this loop runs before the widening pass, so every line here is still a
                ' single "─" and the comparison with _headLine excludes it.
                Dim BorderLine As New FarPoint.Win.DoubleLineBorder(Drawing.Color.DarkBlue)

                If Me.spdJyukeizu_Sheet1.Cells(i, 3).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 3).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 3).Border = BorderLine
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 9).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 9).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 9).Border = BorderLine
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 15).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 15).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 15).Border = BorderLine
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 21).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 21).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 21).Border = BorderLine
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 27).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 27).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 27).Border = BorderLine
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 33).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 33).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 33).Border = BorderLine
                End If

                ' Name columns 5, 11, 17, 23, 29 and 35 get a rounded border under the same test,
                ' so names turned into lines above get none.
                Dim BorderLine2 As New FarPoint.Win.RoundedLineBorder(Drawing.Color.Black)

                If Me.spdJyukeizu_Sheet1.Cells(i, 5).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 5).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 5).Border = BorderLine2
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 11).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 11).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 11).Border = BorderLine2
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 17).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 17).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 17).Border = BorderLine2
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 23).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 23).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 23).Border = BorderLine2
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 29).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 29).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 29).Border = BorderLine2
                End If

                If Me.spdJyukeizu_Sheet1.Cells(i, 35).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 35).Value <> _headLine Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 35).Border = BorderLine2
                End If

                ' BorderLine3 is used only for the DPC code cell.
                Dim BorderLine3 As New FarPoint.Win.LineBorder(Drawing.Color.Black)

                ' HOKATSUFLG "0" greys the code and appends (出来高). This runs before the comparison
                ' with the row above; both rows get the same suffix, so equal codes still compare
                ' equal.
                If Me.spdJyukeizu_Sheet1.Cells(i, 38).Value = "0" Then
                    ' A "0" flag greys the code cell.
                    Me.spdJyukeizu_Sheet1.Cells(i, 37).BackColor = Color.LightGray
                    Me.spdJyukeizu_Sheet1.Cells(i, 37).Value = Me.spdJyukeizu_Sheet1.Cells(i, 37).Value & "(出来高)"
                Else
                    ' Any other flag value, including an empty one, gives the code cell a light
                    ' yellow background with no suffix.
                    Me.spdJyukeizu_Sheet1.Cells(i, 37).BackColor = Color.LemonChiffon
                End If

                ' The code cell is empty only when the query returned an empty code with a flag
                ' other than "0".
                If Me.spdJyukeizu_Sheet1.Cells(i, 37).Value <> String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 37).Border = BorderLine3
                End If
            Next

            ' A row whose DPC code equals the row above gets └ in column 36 instead of a line.
            For i = 1 To Me.spdJyukeizu_Sheet1.RowCount - 1
                ' Both rows have been suffixed by now. Row 0 is not visited, so it always keeps
                ' its plain line.
                If Me.spdJyukeizu_Sheet1.Cells(i, 37).Value = Me.spdJyukeizu_Sheet1.Cells(i - 1, 37).Value Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 36).Value = _headEnd
                End If

            Next

            ' Extends each row's path to the right. When a category's name cell has text and the
            ' next category's guard is empty, the next category's empty cells get lines. The
            ' checks run left to right, so a name cell filled by one step (11, 17, 23, 29)
            ' triggers the next. Example: a row with only an age name in column 5 gets lines
            ' through 6–35.
            For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                If Me.spdJyukeizu_Sheet1.Cells(i, 5).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 6).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 6).Value = _headLine
                    ' Only empty cells receive lines; labels, values and names already present are
                    ' kept.
                    If Me.spdJyukeizu_Sheet1.Cells(i, 7).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 7).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 8).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 8).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 9).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 9).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 10).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 10).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 11).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 11).Value = _headLine
                    End If

                End If


                If Me.spdJyukeizu_Sheet1.Cells(i, 11).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 12).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 12).Value = _headLine
                    If Me.spdJyukeizu_Sheet1.Cells(i, 13).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 13).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 14).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 14).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 15).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 15).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 16).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 16).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 17).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 17).Value = _headLine
                    End If


                End If


                If Me.spdJyukeizu_Sheet1.Cells(i, 17).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 18).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 18).Value = _headLine
                    If Me.spdJyukeizu_Sheet1.Cells(i, 19).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 19).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 20).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 20).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 21).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 21).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 22).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 22).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 23).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 23).Value = _headLine
                    End If

                End If


                If Me.spdJyukeizu_Sheet1.Cells(i, 23).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 24).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 24).Value = _headLine
                    If Me.spdJyukeizu_Sheet1.Cells(i, 25).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 25).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 26).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 26).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 27).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 27).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 28).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 28).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 29).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 29).Value = _headLine
                    End If
                End If

                ' The last step runs into 30–35, the severity columns, which end at the connector
                ' in column 36.
                If Me.spdJyukeizu_Sheet1.Cells(i, 29).Value <> String.Empty AndAlso Me.spdJyukeizu_Sheet1.Cells(i, 30).Value = String.Empty Then
                    Me.spdJyukeizu_Sheet1.Cells(i, 30).Value = _headLine
                    If Me.spdJyukeizu_Sheet1.Cells(i, 31).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 31).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 32).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 32).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 33).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 33).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 34).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 34).Value = _headLine
                    End If
                    If Me.spdJyukeizu_Sheet1.Cells(i, 35).Value = String.Empty Then
                        Me.spdJyukeizu_Sheet1.Cells(i, 35).Value = _headLine
                    End If
                End If

                ' A row with no severity part but a line in 36 gets a continuous line through
                ' 30–35, so the path reaches the code.
                If Me.spdJyukeizu_Sheet1.Cells(i, 36).Value = _headLine Then
                    ' A row whose column 36 holds └ (a repeated code) does not enter this block,
                    ' so its columns 30–35 stay as they are.
                    If Me.spdJyukeizu_Sheet1.Cells(i, 30).Value = String.Empty Then
                        If Me.spdJyukeizu_Sheet1.Cells(i, 31).Value = String.Empty Then
                            If Me.spdJyukeizu_Sheet1.Cells(i, 32).Value = String.Empty Then
                                If Me.spdJyukeizu_Sheet1.Cells(i, 33).Value = String.Empty Then
                                    If Me.spdJyukeizu_Sheet1.Cells(i, 34).Value = String.Empty Then
                                        If Me.spdJyukeizu_Sheet1.Cells(i, 35).Value = String.Empty Then
                                            Me.spdJyukeizu_Sheet1.Cells(i, 30).Value = _headLine
                                            Me.spdJyukeizu_Sheet1.Cells(i, 31).Value = _headLine
                                            Me.spdJyukeizu_Sheet1.Cells(i, 32).Value = _headLine
                                            Me.spdJyukeizu_Sheet1.Cells(i, 33).Value = _headLine
                                            Me.spdJyukeizu_Sheet1.Cells(i, 34).Value = _headLine
                                            Me.spdJyukeizu_Sheet1.Cells(i, 35).Value = _headLine
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            Next

            ' Junctions on the even line columns 2–34. A "─" becomes ┬ when the cell to its left
            ' has text and the cell below is │, └ or ├, so the line splits downward there. When
            ' the left cell is empty, the "─" becomes ├ if the cell below is │, ─ or └. The last
            ' row is never changed because there is no row below.
            For TouchiCol As Integer = 2 To 34 Step 2
                ' Rows are visited top to bottom, so each test reads the cell below before that
                ' cell itself is converted in this column.
                For i = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    ' Column TouchiCol − 1 is the label, value or name cell just left of this line
                    ' column; column 0 is never visited. Example: a label on row 0 in column 1,
                    ' "─" on row 0 in column 2, and │ on row 1 in column 2 give ┬ on row 0.
                    If CType(Me.spdJyukeizu_Sheet1.Cells(i, TouchiCol - 1).Value, String) <> String.Empty Then
                        Dim TouchiFlg As Integer = 0
                        ' Only a plain "─" is turned into a junction; cells holding │, └ or ├ stay
                        ' as they are.
                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, TouchiCol).Value, String) = _headLine Then
                            If i < Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                TouchiFlg = 1
                            End If
                        End If
                        If TouchiFlg = 1 Then
                            If CType(Me.spdJyukeizu_Sheet1.Cells(i + 1, TouchiCol).Value, String) = _headVirtical Or CType(Me.spdJyukeizu_Sheet1.Cells(i + 1, TouchiCol).Value, String) = _headEnd Or CType(Me.spdJyukeizu_Sheet1.Cells(i + 1, TouchiCol).Value, String) = _headBranch Then
                                Me.spdJyukeizu_Sheet1.Cells(i, TouchiCol).Value = _headOne
                            End If
                        End If
                    Else
                        ' Example: with an empty cell to the left, "─" on row 3 and └ on row 4
                        ' turn row 3 into ├.
                        Dim TouchiFlg As Integer = 0
                        If CType(Me.spdJyukeizu_Sheet1.Cells(i, TouchiCol).Value, String) = _headLine Then
                            If i < Me.spdJyukeizu_Sheet1.RowCount - 1 Then
                                TouchiFlg = 1
                            End If
                        End If
                        If TouchiFlg = 1 Then
                            If CType(Me.spdJyukeizu_Sheet1.Cells(i + 1, TouchiCol).Value, String) = _headVirtical Or CType(Me.spdJyukeizu_Sheet1.Cells(i + 1, TouchiCol).Value, String) = _headLine Or CType(Me.spdJyukeizu_Sheet1.Cells(i + 1, TouchiCol).Value, String) = _headEnd Then
                                Me.spdJyukeizu_Sheet1.Cells(i, TouchiCol).Value = _headBranch
                            End If

                        End If
                    End If
                Next

            Next

            ' Widens lines in the odd text columns 1–35. Every cell holding a single "─" is
            ' replaced by as many "─" as the longest text in that column, so lines span the fitted
            ' width. Example: longest text 4 characters → "────". Columns whose longest entry is
            ' one character are left alone.
            For i = 1 To 35 Step 2
                ' iNulen is the longest text length found in the column, lines and bars included.
                Dim iNulen As Integer = 0
                For ii As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                    If CType(Me.spdJyukeizu_Sheet1.Cells(ii, i).Value, String) <> String.Empty Then
                        If iNulen < Len(Me.spdJyukeizu_Sheet1.Cells(ii, i).Value) Then iNulen = Len(Me.spdJyukeizu_Sheet1.Cells(ii, i).Value)
                    End If
                Next

                If iNulen > 1 Then
                    ' The one-character string is converted to its Char, and the new string
                    ' repeats it iNulen times.
                    Dim HeadLineKeta As New String(CType(_headLine, Char), iNulen)
                    For ii As Integer = 0 To Me.spdJyukeizu_Sheet1.RowCount - 1
                        ' Only cells holding exactly one "─" are widened; labels, values, names
                        ' and empty cells are unchanged.
                        If CType(Me.spdJyukeizu_Sheet1.Cells(ii, i).Value, String) = _headLine Then
                            Me.spdJyukeizu_Sheet1.Cells(ii, i).Value = HeadLineKeta
                        End If
                    Next
                End If
            Next

            ' For a single-row tree with no age, surgery, procedure or severity branch, the
            ' connector becomes └.
            If Me.spdJyukeizu_Sheet1.RowCount = 1 Then
                If KinnyukyuFG = False AndAlso Kinnyu12FG = False AndAlso ope12FG = False AndAlso dispose12FG = False AndAlso shoketsuFG = False Then
                    ' With one row, RowCount − 1 is 0, so the connector of row 0 changes from a
                    ' line to └.
                    Me.spdJyukeizu_Sheet1.Cells(Me.spdJyukeizu_Sheet1.RowCount - 1, 36).Value = _headEnd
                End If
            End If

            ' The age category hides its six columns but, unlike the others, rewrites no list
            ' header.
            If KinnyukyuFG = False Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(0, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(1, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(2, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(3, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(4, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(5, False)
            End If

            ' A category with no branch has its columns hidden, and the header of the matching
            ' code list gets "※分岐項目なし". Otherwise the header is reset to the plain label. The
            ' header is rewritten on every run because it persists between calls.
            If Kinnyu12FG = False Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(6, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(7, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(8, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(9, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(10, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(11, False)
                ' Surgery (Kinnyu12FG) sets spdShikkanOpe's header; procedure 1 (ope12FG) sets
                ' Dispose1; procedure 2 (dispose12FG) sets Dispose2. Age and severity have no such
                ' header.
                Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE & "　※分岐項目なし"
            Else
                Me.spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE
            End If

            ' ope12FG tracks procedure 1 (column 41), so its columns 12–17 are hidden and the
            ' Dispose1 list header is marked.
            If ope12FG = False Then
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

            If dispose12FG = False Then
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

            ' Comorbidity columns 24–29 and the Fukusyobyo list header follow the same rule.
            If fukusyobyoFG = False Then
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

            ' Severity hides columns 30–35 and has no list header to mark.
            If shoketsuFG = False Then
                Me.spdJyukeizu_Sheet1.SetColumnVisible(30, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(31, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(32, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(33, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(34, False)
                Me.spdJyukeizu_Sheet1.SetColumnVisible(35, False)
            End If

            ' Widths are fitted last, after all text and widened lines are in place; columns are
            ' read through spdJyukeizu.ActiveSheet.
            For t As Integer = 0 To Me.spdJyukeizu_Sheet1.ColumnCount - 1
                ' Every column, hidden ones included, gets the width that fits its current text.
                Dim col As FarPoint.Win.Spread.Column = Me.spdJyukeizu.ActiveSheet.Columns(t)
                Dim bangou As Single = col.GetPreferredWidth()
                col.Width = bangou
            Next

            ' This is reached only after every pass has run, so True means the display sheet is
            ' fully built.
            Return True
        Catch ex As Exception
            ' Exceptions go to the caller unchanged; only the layout is resumed.
            Throw
        Finally
            ' ResumeLayout(True) resumes layout and performs the pending layout at once, so the
            ' sheet is laid out with the fitted widths.
            Me.spdJyukeizu.ResumeLayout(True)
        End Try
    End Function

End Class
