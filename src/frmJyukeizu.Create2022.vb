' Builds a tree diagram of DPC codes in the spdJyukeizu grid for the disease code in txtShikkanCd,
' from the rows that MST12_CHANGEDA returns for the version in txtMDBVersion. The rows pass
' through two work sheets: spdJyukeizuWork_Sheet1 takes the raw fields, and
' spdJyukeizuWork2_Sheet1 replaces fields masked by "x" positions in each DPC code with that
' marker and flags rows that repeat an adjacent row. Each unflagged row becomes one grid row laid
' out as six groups of six columns (age type, surgery, two procedures, comorbidity, severity),
' followed by a connector, the code, its flag and hidden columns 39 to 44 that hold the raw branch
' values. Later passes read those hidden columns and each other's output in a fixed order to thin
' repeated labels, draw box-drawing connectors, stretch lines, colour and frame cells, and hide
' groups with no branch. The function returns False when the query finds nothing and True after
' drawing, and layout is resumed on every exit.
Imports Common.modPublic
Imports Common.MessageUtility
Imports Common.SpreadUtility
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports Common.ComboBoxUtility
Imports Common.CalendarEx
Imports Common.TextBoxEx
Imports FarPoint.Win.Spread

Partial Public Class frmJyukeizu
    Inherits BaseForm

    ''' <summary>
    ''' 系統図作成（2022年改訂）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
Private Function createJyukeizu_2022() As Boolean

        Try

            ' Drawing is suspended during the many cell writes below. The matching
            ' ResumeLayout(True) sits in the Finally block, so the early Return False and any
            ' rethrown exception still restore layout.
            Call spdJyukeizu.SuspendLayout()
            Dim sShikkanCd As String                = txtShikkanCd.Text
            Dim changeDA As MST12_CHANGEDA          = New MST12_CHANGEDA
            Dim dataTable4 As DataTable             = New DataTable
            Dim mst12_changeEntity As MST12_CHANGEModel = New MST12_CHANGEModel

            Dim iLoop As Integer
            Dim iLoopIn As Integer
            'KEY項目の設定
            mst12_changeEntity.BUNKI_NYUINMOKUTEKI = String.Empty
            ' The disease code is split by position: characters 1 to 2 go to MDCCD and the next
            ' four to MDCBUNRUICD, so a code "ABCDEF" gives "AB" and "CDEF". Mid returns a shorter
            ' or empty string rather than failing when the code is short. BUNKI_NYUINMOKUTEKI is
            ' left empty in the key.
            mst12_changeEntity.MDCCD = Mid(sShikkanCd, 1, 2)
            mst12_changeEntity.MDCBUNRUICD = Mid(sShikkanCd, 3, 4)
            ' The rows that come back carry the DPC code under the column name
            ' "MST12_CHANGE.DPCCD", together with each branch field and display name read below.
            ' Their order is kept throughout, and the duplicate and grouping passes further down
            ' work on runs of consecutive rows, so they rely on that order.
            dataTable4 = changeDA.GetDpcHanteiShikkanData(txtMDBVersion.Text, mst12_changeEntity, Nothing)

            iLoop = 0
            ' No rows means there is nothing to draw. The message is shown and False returned
            ' before any sheet is changed, and the Finally block still resumes layout.
            If dataTable4.Rows.Count = 0 Then
                '検索に該当するデータがありません、またはデータ抽出中にエラーが発生しました
                ShowErrMessage(Me, "該当データがありません", "表示結果")
                Return False
            End If

            ' The first work sheet is sized to the result. Every column from 0 to 36 of each row
            ' is written in the loop below, so values left in those columns by an earlier run are
            ' overwritten.
            spdJyukeizuWork_Sheet1.RowCount = dataTable4.Rows.Count

            ' Copies each result row into a fixed column slot. Appending "" turns each field into
            ' text, so a null field becomes an empty string and the later checks against
            ' String.Empty and the marker compare plain strings. Columns 23 to 28 hold display
            ' names; the other filled columns hold the DPC code, the flag and the branch fields.
            For Each r4 As DataRow In dataTable4.Rows
                spdJyukeizuWork_Sheet1.Cells(iLoop, 0).Value = r4("DENSANNO") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 1).Value = r4("MST12_CHANGE.DPCCD") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 2).Value = r4("HOKATSUFLG") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 3).Value = r4("MDCCD") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 4).Value = r4("MDCBUNRUICD") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 5).Value = r4("BUNKI_NYUINMOKUTEKI") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 6).Value = r4("BUNKI_NENREITOU_NENREI") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 7).Value = r4("BUNKI_NENREITOU_GETSUREI") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 8).Value = r4("BUNKI_NENREITOU_WEIGHT") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 9).Value = r4("BUNKI_NENREITOU_JCS") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 10).Value = r4("BUNKI_NENREITOU_BURNIX") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 11).Value = r4("BUNKI_NENREITOU_GAF") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 12).Value = r4("BUNKI_OPE") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 13).Value = r4("BUNKI_DISPOSE1") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 14).Value = r4("BUNKI_DISPOSE2") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 15).Value = r4("BUNKI_FUKUSYOBYO") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 16).Value = r4("BUNKI_JYUSYOJCS") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 17).Value = r4("BUNKI_ICHIRYOSOKU") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 18).Value = r4("BUNKI_OPEKAISU") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 19).Value = r4("BUNKI_KATARYOGAN") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 20).Value = r4("BUNKI_KATARYOGAWA") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 21).Value = r4("BUNKI_RIHA") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 22).Value = r4("BUNKI_SUIEN") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 23).Value = r4("DPCSYOBYONAME") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 24).Value = r4("DPCOPENAME") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 25).Value = r4("DPCDISPOSE1NAME") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 26).Value = r4("DPCDISPOSE2NAME") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 27).Value = r4("DPCFUKUSYOBYONAME") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 28).Value = r4("DPCJYUSYONAME") & ""
                ' Columns 29 and 30 start as "0". Column 29 is set to "1" on the second work sheet
                ' for rows that repeat the last kept row, and column 30 there receives a per-code
                ' row count.
                spdJyukeizuWork_Sheet1.Cells(iLoop, 29).Value = "0"
                spdJyukeizuWork_Sheet1.Cells(iLoop, 30).Value = "0"
                spdJyukeizuWork_Sheet1.Cells(iLoop, 31).Value = r4("BUNKI_JYUSYONENREI") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 32).Value = r4("BUNKI_RANKINSCALE") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 33).Value = r4("BUNKI_ADROP") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 34).Value = r4("BUNKI_NENREITOU_NINSHINSYUSU") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 35).Value = r4("BUNKI_NENREITOU_BUNBENJISYUKKETU") & ""
                spdJyukeizuWork_Sheet1.Cells(iLoop, 36).Value = r4("BUNKI_TENIN") & ""

                iLoop = iLoop + 1

            Next

            ' The second work sheet has one row for each first-sheet row and holds the same data
            ' after masking. It is the sheet that the duplicate check, the group count and the
            ' diagram build all read.
            spdJyukeizuWork2_Sheet1.RowCount = spdJyukeizuWork_Sheet1.RowCount

            ' strNo is the one-character marker and strNo2 its two-character form for the surgery
            ' field, which spans two code positions. Masked fields are set to these markers, and
            ' every later test such as <> strNo treats a marker as "not a branch" when choosing
            ' labels.
            Dim strNo As String = "x"
            Dim strNo2 As String = "xx"
            For iLoop = 0 To spdJyukeizuWork_Sheet1.RowCount - 1
                ' The DPC code drives masking by character position, with Mid counting from 1.
                ' Position 7 controls column 5, position 8 the age-type group, positions 9 to 10
                ' surgery, 11 and 12 the two procedures, 13 comorbidity and 14 the severity group.
                Dim dpccd As String = spdJyukeizuWork_Sheet1.Cells(iLoop, 1).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 0).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 0).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 1).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 1).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 2).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 2).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 3).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 3).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 4).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 4).Value
                ' When position 7 is the marker, column 5 becomes the marker; otherwise it is
                ' copied as it stands. An empty value is copied as empty here, unlike the age and
                ' severity groups below, and an empty value does not equal the marker.
                Dim sDigit7 As String = Mid(dpccd, 7, 1)
                If sDigit7 = strNo Then
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 5).Value = strNo
                Else
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 5).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 5).Value
                End If
                ' Position 8 masks the whole age-type group at once. Columns 6 to 11 plus 34 and
                ' 35 all become the marker, so none of them can be picked as a branch when the
                ' diagram rows are built.
                Dim sDigit8 As String = Mid(dpccd, 8, 1)
                If sDigit8 = strNo Then
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 6).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 7).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 8).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 9).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 10).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 11).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 34).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 35).Value = strNo
                Else
                    ' When position 8 is not the marker, each age-type field is copied, but an
                    ' empty or Nothing field becomes the marker. This keeps the first-non-marker
                    ' search in the diagram build from stopping on a blank field. Example: NENREI
                    ' empty and GETSUREI filled gives column 6 = "x" and column 7 = the GETSUREI
                    ' value, so the build picks column 7.
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 6).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 6).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 6).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 6).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 6).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 7).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 7).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 7).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 7).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 7).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 8).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 8).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 8).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 8).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 8).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 9).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 9).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 9).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 9).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 9).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 10).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 10).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 10).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 10).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 10).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 11).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 11).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 11).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 11).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 11).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 34).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 34).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 34).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 34).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 34).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 35).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 35).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 35).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 35).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 35).Value
                    End If
                End If
                ' Surgery is masked by a two-character slice: characters 9 and 10 must both be "x"
                ' to equal strNo2. A code with "x" in only one of them keeps the field value, and
                ' an empty field copied here is also not equal to "xx".
                Dim sDigit9L2 As String = Mid(dpccd, 9, 2)
                If sDigit9L2 = strNo2 Then
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 12).Value = strNo2
                Else
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 12).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 12).Value
                End If
                ' Positions 11, 12 and 13 each mask one field (columns 13, 14 and 15) in the same
                ' way that position 7 masks column 5, with empty values copied as they stand.
                Dim sDigit11 As String = Mid(dpccd, 11, 1)
                If sDigit11 = strNo Then
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 13).Value = strNo
                Else
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 13).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 13).Value
                End If
                Dim sDigit12 As String = Mid(dpccd, 12, 1)
                If sDigit12 = strNo Then
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 14).Value = strNo
                Else
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 14).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 14).Value
                End If
                Dim sDigit13 As String = Mid(dpccd, 13, 1)
                If sDigit13 = strNo Then
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 15).Value = strNo
                Else
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 15).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 15).Value
                End If
                ' Position 14 masks the severity group as a whole. Columns 16 to 22, 31 to 33 and
                ' 36 all become the marker, mirroring the age-type handling for position 8.
                Dim sDigit14 As String = Mid(dpccd, 14, 1)
                If sDigit14 = strNo Then
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 16).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 17).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 18).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 19).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 20).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 21).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 22).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 31).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 32).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 33).Value = strNo
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 36).Value = strNo
                Else
                    ' Unmasked severity fields follow the same empty-to-marker rule as the
                    ' age-type fields. The ElseIf chain in the diagram build therefore skips
                    ' blanks and stops at the first filled field in the order 16 to 22, 31, 32,
                    ' 33, 36.
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 16).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 16).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 16).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 16).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 16).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 17).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 17).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 17).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 17).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 17).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 18).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 18).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 18).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 18).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 18).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 19).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 19).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 19).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 19).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 19).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 20).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 20).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 20).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 20).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 20).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 21).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 21).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 21).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 21).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 21).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 22).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 22).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 22).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 22).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 22).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 31).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 31).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 31).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 31).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 31).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 32).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 32).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 32).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 32).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 32).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 33).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 33).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 33).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 33).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 33).Value
                    End If
                    If spdJyukeizuWork_Sheet1.Cells(iLoop, 36).Value Is Nothing OrElse spdJyukeizuWork_Sheet1.Cells(iLoop, 36).Value = String.Empty Then
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 36).Value = strNo
                    Else
                        spdJyukeizuWork2_Sheet1.Cells(iLoop, 36).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 36).Value
                    End If
                End If
                ' Display names and the duplicate flag are copied unchanged, because they are not
                ' branch values. Column 30 is not copied; on this sheet it is written only by the
                ' group count below.
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 23).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 24).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 24).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 25).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 25).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 26).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 26).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 27).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 27).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 28).Value
                spdJyukeizuWork2_Sheet1.Cells(iLoop, 29).Value = spdJyukeizuWork_Sheet1.Cells(iLoop, 29).Value
            Next

            ' Marks rows that repeat the last kept row. upI indexes that row, and a row whose DPC
            ' code and every branch column (5 to 22 and 31 to 36) match it gets column 29 = "1"
            ' and is left out of the diagram; display names are not compared. Example: rows 0, 1
            ' and 2 identical and row 3 different gives rows 1 and 2 flagged and upI = 3. Row 0 is
            ' never flagged, because the loop starts at 1.
            Dim upI As Integer = 0
            For iLoop = 1 To spdJyukeizuWork2_Sheet1.RowCount - 1
                If spdJyukeizuWork2_Sheet1.Cells(upI, 1).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 1).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 5).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 6).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 6).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 7).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 7).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 8).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 8).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 9).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 9).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 10).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 10).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 11).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 11).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 34).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 34).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 35).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 12).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 12).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 13).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 13).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 14).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 14).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 15).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 15).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 16).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 16).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 17).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 17).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 18).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 18).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 19).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 19).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 20).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 20).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 21).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 21).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 22).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 22).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 31).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 31).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 32).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 32).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 33).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 33).Value AndAlso _
                    spdJyukeizuWork2_Sheet1.Cells(upI, 36).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 36).Value Then
                    ' 重複行の場合、スキップ
                    spdJyukeizuWork2_Sheet1.Cells(iLoop, 29).Value = "1"
                Else
                    ' upI moves only when a row differs, so each row in a run is compared with the
                    ' run's first row rather than its direct predecessor. Equal rows that are not
                    ' in one run, such as A, B, A, are both kept.
                    upI = iLoop
                End If
            Next
            ' Counts rows per DPC code run. rowCnt5 counts the rows after the first that share row
            ' upI's code, and when a different code appears the count is written to column 30 of
            ' the run's first row. Example: codes A, A, A, B give Cells(0, 30) = 2 when row 3 is
            ' reached. Only codes are compared, so rows flagged as duplicates are counted too.
            Dim rowCnt5 As Integer = 0

            upI = 0
            For iLoop = 1 To spdJyukeizuWork2_Sheet1.RowCount - 1

                If spdJyukeizuWork2_Sheet1.Cells(upI, 1).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 1).Value Then
                    ' 同一キーの場合

                    rowCnt5 = rowCnt5 + 1

                Else
                    ' ブレーク行の場合（キーが異なる場合）、件数を設定

                    spdJyukeizuWork2_Sheet1.Cells(upI, 30).Value = rowCnt5

                    rowCnt5 = 0
                    upI = iLoop

                End If
            Next

            ' Box-drawing pieces for the tree: bar is the horizontal line, bar2 the vertical, bar3
            ' the tee, bar4 the end corner and branchMark the downward branch. Later passes
            ' recognise cells by comparing them with these exact strings. bar must stay a single
            ' character, because the line-stretching pass builds runs with CChar(bar).
            Dim jyukeizuCnt As Integer = 0
            Dim branchMark As String = "┬"
            Dim bar As String = "─"
            Dim bar2 As String = "│"
            Dim bar3 As String = "├"
            Dim bar4 As String = "└"

            ' Builds one diagram row for each second-sheet row whose column 29 is not "1";
            ' jyukeizuCnt is the index of the next diagram row. Row 0 is never flagged, so the
            ' diagram gets at least one row.
            For iLoop = 0 To spdJyukeizuWork2_Sheet1.RowCount - 1
                If spdJyukeizuWork2_Sheet1.Cells(iLoop, 29).Value <> "1" Then
                    ' RowCount is set to jyukeizuCnt + 1 for each new row. After the loop it
                    ' equals the number of kept rows, which also shrinks the grid when an earlier
                    ' run drew more rows.
                    spdJyukeizu_Sheet1.RowCount = jyukeizuCnt + 1

                    ' Clears the values of columns 0 to 44 on the new row before filling it.
                    ' Nothing from an earlier run survives in these cells, including the hidden
                    ' branch columns that later passes test for emptiness.
                    spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 0, jyukeizuCnt, 44).Value = String.Empty
                    ' [系統図構成]項目
                    If spdJyukeizuWork2_Sheet1.Cells(iLoop, 6).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示

                        If spdJyukeizuWork2_Sheet1.Cells(iLoop, 5).Value <> strNo Then
                            ' Column 6 is the first field in the age-type chain. Its label also
                            ' names the column-5 field whenever that field is not the marker, and
                            ' an empty column 5 is not the marker, so it too gives the longer
                            ' label. When column 6 is the marker the chain moves on to columns 7
                            ' to 11, 34 and 35, and column 5 is not looked at.
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "病態等分類/年齢"
                        Else
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "年齢"
                        End If
                        ' For whichever field is picked, column 5 gets the disease display name
                        ' from work column 23 and hidden column 39 gets the picked value. Only the
                        ' first non-marker field in the chain is used, so a row shows at most one
                        ' age-type branch.
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 6).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 7).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "年齢"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 7).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 8).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "出生時体重"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 8).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 9).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "JCS"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 9).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 10).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "BurnIndex"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 10).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 11).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "GAF"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 11).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 34).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "妊娠週数"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 34).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 35).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = "分娩時出血量"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 5).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 23).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 39).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 35).Value
                    End If

                    ' When any age-type label was written, connectors are drawn in columns 0, 2, 3
                    ' and 4. In this group column 3 holds a line rather than a yes/no value.
                    If Not spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 1).Value = String.Empty Then

                        ' 1段下げて表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 0).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 2).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 4).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 3).Value = bar
                    End If

                    ' [ＯＰＥ]項目
                    If spdJyukeizuWork2_Sheet1.Cells(iLoop, 12).Value <> strNo2 Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 7).Value = "手術"
                        ' Work value "99" is shown as なし, and any other non-marker value,
                        ' including an empty one, as あり. Column 11 gets the surgery display name
                        ' from work column 24.
                        If spdJyukeizuWork2_Sheet1.Cells(iLoop, 12).Value = "99" Then
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 9).Value = "なし"
                        Else
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 9).Value = "あり"
                        End If
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 11).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 24).Value

                        ' 2段下げて表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 6).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 8).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 10).Value = bar
                        ' Hidden column 40 keeps the raw surgery value. The flag scan and the
                        ' label-thinning passes for later groups test whether it is empty.
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 40).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 12).Value
                    End If

                    ' [ＤＩＳＰＯＳＥ１]項目
                    If spdJyukeizuWork2_Sheet1.Cells(iLoop, 13).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 13).Value = "手術・処置１"
                        ' Work value "0" shows なし. Any other value normally shows あり, except for
                        ' consecutive rows of one code as handled next.
                        If spdJyukeizuWork2_Sheet1.Cells(iLoop, 13).Value = "0" Then
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 15).Value = "なし"
                        ElseIf jyukeizuCnt > 0 AndAlso spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 37).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 1).Value Then
                            ' When the previous diagram row carries the same DPC code in column
                            ' 37, both rows show the procedure display name instead of あり, so
                            ' consecutive rows of one code are told apart by name. The jyukeizuCnt
                            ' > 0 guard with AndAlso keeps row -1 from being read. Column 37 still
                            ' holds the bare code here, because the suffix for flag "0" is
                            ' appended only in the later cleanup loop.
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 15).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 25).Value
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 15).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 25).Value
                        Else
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 15).Value = "あり"
                        End If
                        ' Column 17 gets the name even when column 15 already shows it; the
                        ' cleanup loop later turns such a repeat into a line.
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 17).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 25).Value
                        ' Hidden column 41 keeps the raw value of the first procedure for the flag
                        ' scan and the thinning passes.
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 41).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 13).Value
                        ' 2段下げて表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 12).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 14).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 16).Value = bar
                    End If

                    ' [ＤＩＳＰＯＳＥ2]項目
                    If spdJyukeizuWork2_Sheet1.Cells(iLoop, 14).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 19).Value = "手術・処置２"
                        ' The second procedure follows the same rules as the first, using columns
                        ' 19, 21 and 23, hidden column 42 and work name column 26.
                        If spdJyukeizuWork2_Sheet1.Cells(iLoop, 14).Value = "0" Then
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 21).Value = "なし"
                        ElseIf jyukeizuCnt > 0 AndAlso spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 37).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 1).Value Then
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt - 1, 21).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 26).Value
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 21).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 26).Value
                        Else
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 21).Value = "あり"
                        End If
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 23).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 26).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 42).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 14).Value
                        ' 2段下げて表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 18).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 20).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 22).Value = bar
                    End If

                    ' [副傷病]項目
                    If spdJyukeizuWork2_Sheet1.Cells(iLoop, 15).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        If NENDO = "2012" Then
                            ' The comorbidity label depends only on the NENDO value. The yes/no
                            ' value below uses "0" for なし like the procedures but has no same-code
                            ' name rule.
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 25).Value = "副傷病"
                        Else
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 25).Value = "定義副傷病"
                        End If
                        If spdJyukeizuWork2_Sheet1.Cells(iLoop, 15).Value = "0" Then
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 27).Value = "なし"
                        Else
                            spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 27).Value = "あり"
                        End If
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 29).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 27).Value
                        ' Hidden column 43 keeps the raw comorbidity value.
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 43).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 15).Value

                        ' 2段下げて表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 24).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 26).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 28).Value = bar
                    End If

                    ' [重症度等（３以上に該当する／しない）]項目
                    If spdJyukeizuWork2_Sheet1.Cells(iLoop, 16).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        ' Severity takes the first field in the chain 16 to 22, 31, 32, 33, 36
                        ' that is not the marker. Every choice writes the same label, puts the
                        ' severity display name from work column 28 into column 35 and stores the
                        ' picked raw value in hidden column 44. Column 33 only ever gets a line,
                        ' so this group shows no yes/no value.
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 16).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 17).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 17).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 18).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 18).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 19).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 19).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 20).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 20).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 21).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 21).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 22).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 22).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 31).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 31).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 32).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 32).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 33).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 33).Value
                    ElseIf spdJyukeizuWork2_Sheet1.Cells(iLoop, 36).Value <> strNo Then
                        ' 分岐項目の場合、共通項目・手術名のカラムに統合して表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = "重症度等"
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 35).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 28).Value
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 44).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 36).Value
                    End If
                    ' Connectors 30, 32, 33 and 34 are drawn only when a severity label was
                    ' written.
                    If Not spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 31).Value = String.Empty Then

                        ' 2段下げて表示
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 30).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 32).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 34).Value = bar
                        spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 33).Value = bar
                    End If
                    ' Column 36 is the connector into the DPC code and is drawn on every diagram
                    ' row; a later pass may turn it into an end corner.
                    spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 36).Value = bar

                    ' Column 37 holds the DPC code and column 38 the HOKATSUFLG value. The
                    ' procedure rules above read column 37 of the previous row, and the cleanup
                    ' loop reads column 38.
                    spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 37).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 1).Value
                    spdJyukeizu_Sheet1.Cells(jyukeizuCnt, 38).Value = spdJyukeizuWork2_Sheet1.Cells(iLoop, 2).Value

                    jyukeizuCnt = jyukeizuCnt + 1

                End If

            Next

            ' Each flag records whether any diagram row has a value in one hidden column: 39 age
            ' type, 40 surgery, 41 and 42 the procedures, 43 comorbidity, 44 severity. The flags
            ' decide which groups get the thinning passes and which column groups are hidden at
            ' the end.
            Dim nenreiFlg As Boolean = False
            Dim opeFlg As Boolean = False
            Dim dispose1Flg As Boolean = False
            Dim dispose2Flg As Boolean = False
            Dim fukusyobyoFlg As Boolean = False
            Dim jyusyoFlg As Boolean = False
            ' iLoop picks the flag and 39 + iLoop the hidden column it is based on.
            For iLoop = 0 To 5
                ' 明細単位で処理
                Dim dCol1 As Integer = 39 + iLoop
                ' 分岐項目が存在するか確認
                For iLoopIn = 0 To spdJyukeizu_Sheet1.RowCount - 1
                    ' 設定された分岐項目(隠し列)の状態で分岐項目名を表示制御、スキップ
                    If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, dCol1).Value) <> String.Empty Then
                        If iLoop = 0 Then
                            nenreiFlg = True
                        ElseIf iLoop = 1 Then
                            opeFlg = True
                        ElseIf iLoop = 2 Then
                            dispose1Flg = True
                        ElseIf iLoop = 3 Then
                            dispose2Flg = True
                        ElseIf iLoop = 4 Then
                            fukusyobyoFlg = True
                        ElseIf iLoop = 5 Then
                            jyusyoFlg = True
                        End If

                        ' One filled row is enough to set the flag, so the row scan stops there.
                        Exit For
                    End If
                Next
            Next
            ' 列の再表示（最後に表示しているデータに合わせて表示状態を変更する）
            For iLoopCol As Integer = frmJyukeizu.colIndex_spdJyukeizu.BUNKI_NENREITOU_FUGO1 To 35
                ' Columns are made visible again before any are hidden at the end, so a group
                ' hidden for an earlier disease reappears when the current one has a branch in it.
                spdJyukeizu_Sheet1.SetColumnVisible(iLoopCol, True)
            Next
            ' Thins each branch group in the order age type, surgery, procedure 1, procedure 2,
            ' comorbidity, severity. The order matters, because the pass for a later group reads
            ' the name columns of earlier groups after their own passes have blanked repeated
            ' names.
            For iLoopBunki As Integer = 0 To 5
                ' For each group, cellPoint is the label column, cellPoint2 the value column and
                ' brSetPoint the name column; brSetPoint2, 3 and 4 are the connector columns to
                ' their left. A group whose flag is False keeps bunkiFlg False and is skipped.
                Dim bunkiFlg As Boolean = False
                Dim ope2Flg As Boolean = False
                Dim cellPoint As Integer = 0
                Dim cellPoint2 As Integer = 0
                Dim brSetPoint As Integer = 0
                Dim brSetPoint2 As Integer = 0
                Dim brSetPoint3 As Integer = 0
                Dim brSetPoint4 As Integer = 0
                ' 処理対象の列を選定：年齢/手術/処置1～4
                Select Case iLoopBunki
                    ' The age-type group uses label 1, value 3 and name 5 with connectors 0, 2 and
                    ' 4. Each later case shifts the same pattern six columns to the right.
                    Case 0
                        If nenreiFlg Then
                            bunkiFlg = True
                            cellPoint = 1
                            cellPoint2 = 3
                            brSetPoint = 5

                            brSetPoint2 = 0
                            brSetPoint3 = 2
                            brSetPoint4 = 4
                        End If
                    ' ope2Flg is set when any group to the left has a branch, so this group's
                    ' labels are tied to rows of those groups rather than forming a list of their
                    ' own. The age-type group has nothing to its left and never sets it.
                    Case 1
                        If opeFlg Then
                            bunkiFlg = True
                            If nenreiFlg Then
                                ope2Flg = True
                            End If
                            cellPoint = 7
                            cellPoint2 = 9
                            brSetPoint = 11

                            brSetPoint2 = 6
                            brSetPoint3 = 8
                            brSetPoint4 = 10
                        End If
                    Case 2
                        If dispose1Flg Then
                            bunkiFlg = True
                            If nenreiFlg Or opeFlg Then
                                ope2Flg = True
                            End If
                            cellPoint = 13
                            cellPoint2 = 15
                            brSetPoint = 17

                            brSetPoint2 = 12
                            brSetPoint3 = 14
                            brSetPoint4 = 16
                        End If
                    Case 3
                        If dispose2Flg Then
                            bunkiFlg = True
                            If nenreiFlg Or opeFlg Or dispose1Flg Then
                                ope2Flg = True
                            End If
                            cellPoint = 19
                            cellPoint2 = 21
                            brSetPoint = 23

                            brSetPoint2 = 18
                            brSetPoint3 = 20
                            brSetPoint4 = 22
                        End If
                    Case 4
                        If fukusyobyoFlg Then
                            bunkiFlg = True
                            If nenreiFlg Or opeFlg Or dispose1Flg Or dispose2Flg Then
                                ope2Flg = True
                            End If
                            cellPoint = 25
                            cellPoint2 = 27
                            brSetPoint = 29

                            brSetPoint2 = 24
                            brSetPoint3 = 26
                            brSetPoint4 = 28
                        End If
                    Case 5
                        If jyusyoFlg Then
                            bunkiFlg = True
                            If nenreiFlg Or opeFlg Or dispose1Flg Or dispose2Flg Or fukusyobyoFlg Then
                                ope2Flg = True
                            End If
                            cellPoint = 31
                            cellPoint2 = 33
                            brSetPoint = 35

                            brSetPoint2 = 30
                            brSetPoint3 = 32
                            brSetPoint4 = 34
                        End If
                End Select
                If bunkiFlg Then
                    ' 「病態等分類/年齢」、「手術」を統合した処理
                    Dim bChk As String = String.Empty
                    Dim kaishiPoint As Integer = 0
                    ' With a branch to the left, a row keeps this group's label only when the
                    ' nearest branched group to its left still shows a name on that row; otherwise
                    ' the label and its connector are blanked.
                    If ope2Flg Then
                        bChk = String.Empty
                        kaishiPoint = 0
                        ' 分岐項目を先頭行から順に検索
                        For iLoopIn = 0 To spdJyukeizu_Sheet1.RowCount - 1
                            ' 設定された分岐項目の状態で分岐項目名を表示制御、スキップ
                            If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value) <> String.Empty Then
                                Dim targetPoint As Integer = 0
                                ' targetPoint is the name column of the closest group to the left
                                ' whose hidden value is set on this row, falling back to column 5;
                                ' for surgery it is column 5 in every case. Example for
                                ' comorbidity (case 4): hidden 42 empty and hidden 41 set gives
                                ' targetPoint 17, the first procedure's name column. Case 0 sets
                                ' nothing, because ope2Flg is never True for the age-type group.
                                Select Case iLoopBunki
                                    Case 0
                                    Case 1
                                        targetPoint = 5
                                    Case 2
                                        If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 40).Value) <> String.Empty Then
                                            targetPoint = 11
                                        Else
                                            targetPoint = 5
                                        End If
                                    Case 3
                                        If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 41).Value) <> String.Empty Then
                                            targetPoint = 17
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 40).Value) <> String.Empty Then
                                            targetPoint = 11
                                        Else
                                            targetPoint = 5
                                        End If
                                    Case 4
                                        If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 42).Value) <> String.Empty Then
                                            targetPoint = 23
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 41).Value) <> String.Empty Then
                                            targetPoint = 17
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 40).Value) <> String.Empty Then
                                            targetPoint = 11
                                        Else
                                            targetPoint = 5
                                        End If
                                    Case 5
                                        If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 43).Value) <> String.Empty Then
                                            targetPoint = 29
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 42).Value) <> String.Empty Then
                                            targetPoint = 23
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 41).Value) <> String.Empty Then
                                            targetPoint = 17
                                        ElseIf CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, 40).Value) <> String.Empty Then
                                            targetPoint = 11
                                        Else
                                            targetPoint = 5
                                        End If
                                End Select
                                ' A blank name at targetPoint, whether never written or blanked as
                                ' a repeat by an earlier group's pass, removes this row's label
                                ' and its connector.
                                If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, targetPoint).Value) = String.Empty Then

                                    ' 分岐項目2が空の場合(手術１を削除)
                                    spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint2).Value = String.Empty
                                    spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value = String.Empty
                                End If
                            End If
                        Next
                    Else
                        ' Without a branch to the left, repeated labels are collapsed: a label
                        ' equal to the one above is blanked and its connector becomes a vertical
                        ' line, and row 0 gets an end corner when it has a label. Example: labels
                        ' A, A, B, B give rows 1 and 3 a vertical line and an empty label; the
                        ' loop below then clears row 3's line, leaving row 1 to link A to B.
                        bChk = String.Empty
                        kaishiPoint = 0
                        ' 同じ分岐項目名が続く場合は2行目以降を縦線に置換
                        For iLoopIn = 0 To spdJyukeizu_Sheet1.RowCount - 1
                            ' 設定された分岐項目の状態で分岐項目名を表示制御、スキップ
                            If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value) = bChk Then
                                ' 重複した場合（２行目以降の重複行）
                                spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint2).Value = bar2

                                spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value = String.Empty
                            Else
                                If iLoopIn = 0 Then
                                    ' 重複した場合（先頭行）
                                    spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint2).Value = bar4
                                End If
                                bChk = CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value)
                                kaishiPoint = iLoopIn
                            End If
                        Next
                        ' Every row after the last label change whose label is empty loses its
                        ' connector, so the vertical line stops at the last distinct label.
                        For iLoopIn = kaishiPoint + 1 To spdJyukeizu_Sheet1.RowCount - 1
                            If spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value = String.Empty Then
                                spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint2).Value = String.Empty
                            End If
                        Next
                    End If

                    ' Second pass, on the value column. Within a block of rows under one label, a
                    ' repeated value is blanked and gets a vertical connector. When the next label
                    ' begins, the previous run start gets an end corner if it has no label of its
                    ' own, and vertical lines after that start on rows with no value are cleared.
                    bChk = String.Empty
                    kaishiPoint = 0
                    For iLoopIn = 0 To spdJyukeizu_Sheet1.RowCount - 1
                        ' 設定された分岐項目の状態で分岐項目名を表示制御、スキップ
                        If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint2).Value) <> String.Empty Then
                            ' Rows with a label start a block; rows without one belong to the
                            ' block above.
                            If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value) = String.Empty Then
                                If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint2).Value) = bChk Then
                                    ' 重複した場合（２行目以降の重複行）
                                    spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint3).Value = bar2

                                    spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint2).Value = String.Empty
                                Else
                                    bChk = CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint2).Value)
                                    kaishiPoint = iLoopIn
                                End If
                            Else
                                ' Example within one label block: values あり, あり, なし, なし, then a
                                ' new label on the next row. Rows 1 and 3 get a vertical line and
                                ' a blank value, and row 2 starts a run; at the new label row 2
                                ' gets the end corner and row 3's line is cleared, leaving あり, │,
                                ' └ なし. A run that starts at row 0 gets no corner, because
                                ' kaishiPoint must be above 0.
                                If kaishiPoint > 0 And CStr(spdJyukeizu_Sheet1.Cells(kaishiPoint, cellPoint).Value) = String.Empty Then
                                    ' 先頭行が区分行の場合
                                    spdJyukeizu_Sheet1.Cells(kaishiPoint, brSetPoint3).Value = bar4
                                End If
                                For jLoop2 As Integer = kaishiPoint + 1 To iLoopIn - 1
                                    ' 分岐項目の場合

                                    If spdJyukeizu_Sheet1.Cells(jLoop2, cellPoint2).Value = String.Empty Then
                                        spdJyukeizu_Sheet1.Cells(jLoop2, brSetPoint3).Value = String.Empty
                                    End If
                                Next
                                bChk = CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint2).Value)
                                kaishiPoint = iLoopIn
                            End If
                        End If
                    Next
                    ' Closes the last block in the same way once the loop has ended.
                    If kaishiPoint > 0 And CStr(spdJyukeizu_Sheet1.Cells(kaishiPoint, cellPoint).Value) = String.Empty Then
                        ' 先頭行が区分行の場合
                        spdJyukeizu_Sheet1.Cells(kaishiPoint, brSetPoint3).Value = bar4
                    End If
                    ' Below the last value run, connectors are cleared on rows whose label column
                    ' is empty; this tail test reads the label column, while the in-loop clearing
                    ' reads the value column.
                    For iLoopIn = kaishiPoint + 1 To spdJyukeizu_Sheet1.RowCount - 1
                        ' 設定された分岐項目の状態で分岐項目名を表示制御、スキップ
                        If spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint).Value = String.Empty Then
                            spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint3).Value = String.Empty
                        End If
                    Next

                    ' Third pass repeats the same scheme one level further right: the name column
                    ' is thinned, the value column marks where a new block starts, and brSetPoint4
                    ' receives the connectors. Names blanked here are what the ope2Flg check of
                    ' later groups sees as empty.
                    bChk = String.Empty
                    kaishiPoint = 0
                    For iLoopIn = 0 To spdJyukeizu_Sheet1.RowCount - 1
                        ' 設定された分岐項目の状態で分岐項目名を表示制御、スキップ
                        If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint).Value) <> String.Empty Then
                            ' A row with no value belongs to the current block, so its repeated
                            ' name is collapsed; a row with a value closes the previous block.
                            If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint2).Value) = String.Empty Then
                                If CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint).Value) = bChk Then
                                    ' 重複した場合（２行目以降の重複行）
                                    spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint4).Value = bar2

                                    spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint).Value = String.Empty
                                Else
                                    bChk = CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint).Value)
                                    kaishiPoint = iLoopIn
                                End If
                            Else
                                ' The previous name run start gets the end corner only when it has
                                ' no value of its own and is below row 0.
                                If kaishiPoint > 0 And CStr(spdJyukeizu_Sheet1.Cells(kaishiPoint, cellPoint2).Value) = String.Empty Then
                                    ' 先頭行が区分行の場合
                                    spdJyukeizu_Sheet1.Cells(kaishiPoint, brSetPoint4).Value = bar4
                                End If
                                For jLoop3 As Integer = kaishiPoint + 1 To iLoopIn - 1
                                    ' 分岐項目の場合

                                    If spdJyukeizu_Sheet1.Cells(jLoop3, brSetPoint).Value = String.Empty Then
                                        spdJyukeizu_Sheet1.Cells(jLoop3, brSetPoint4).Value = String.Empty
                                    End If
                                Next
                                bChk = CStr(spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint).Value)
                                kaishiPoint = iLoopIn
                            End If
                        End If
                    Next
                    ' Closes the last name block after the loop, then clears connectors below it
                    ' on rows without a value.
                    If kaishiPoint > 0 And CStr(spdJyukeizu_Sheet1.Cells(kaishiPoint, cellPoint2).Value) = String.Empty Then
                        ' 先頭行が区分行の場合
                        spdJyukeizu_Sheet1.Cells(kaishiPoint, brSetPoint4).Value = bar4
                    End If
                    For iLoopIn = kaishiPoint + 1 To spdJyukeizu_Sheet1.RowCount - 1
                        ' 設定された分岐項目の状態で分岐項目名を表示制御、スキップ
                        If spdJyukeizu_Sheet1.Cells(iLoopIn, cellPoint2).Value = String.Empty Then
                            spdJyukeizu_Sheet1.Cells(iLoopIn, brSetPoint4).Value = String.Empty
                        End If
                    Next
                End If
            Next

            ' Per-row cleanup after all thinning: trims the disease name from column 5, merges
            ' procedure values with their names, colours label cells, and adds borders and the
            ' code cell styling.
            For iLoop = 0 To spdJyukeizu_Sheet1.RowCount - 1
                ' 共通項目名から疾患名を除去
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 5).Value = String.Empty Then
                    Dim str4 As String = spdJyukeizu_Sheet1.Cells(iLoop, 5).Value
                    Dim strTrm As String = Trim(txtShikkanName.Text)

                    ' The trimmed disease name is removed wherever it occurs in the text, not only
                    ' at the start. Example: with the name "ABC", the text "ABC（重症）" becomes
                    ' "（重症）". A blank name leaves the text as it is.
                    Dim dataStr As String = If(strTrm = String.Empty, str4, str4.Replace(strTrm, ""))
                    spdJyukeizu_Sheet1.Cells(iLoop, 5).Value = dataStr
                End If
                ' 分岐項目名の改行
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = String.Empty Then

                    ' When the first procedure's name in column 17 equals the value shown in
                    ' column 15, as the same-code rule produces, the name cell becomes a line so
                    ' the text is not shown twice.
                    If Not spdJyukeizu_Sheet1.Cells(iLoop, 15).Value = String.Empty Then

                        If spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = spdJyukeizu_Sheet1.Cells(iLoop, 15).Value Then
                            ' 重複時の処理
                            spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = bar
                        Else

                            Dim str17 As String = spdJyukeizu_Sheet1.Cells(iLoop, 17).Value

                            ' When the name contains the value text, the fuller name moves into
                            ' the value column and the name column becomes a line. Example: value
                            ' "P" and name "P-2" become "P-2" and a line. Column 15 was checked as
                            ' non-empty above, so Contains gets a real value.
                            If str17.Contains(spdJyukeizu_Sheet1.Cells(iLoop, 15).Value) Then

                                ' 次の行の情報を元に移動するカラムを決定

                                If iLoop < spdJyukeizu_Sheet1.RowCount - 1 Then

                                    ' The move is skipped when the row below has a connector in
                                    ' column 16 and nothing in column 14. On the last row there is
                                    ' no row below, so the move happens whenever the name contains
                                    ' the value.
                                    If Not spdJyukeizu_Sheet1.Cells(iLoop + 1, 16).Value = String.Empty And spdJyukeizu_Sheet1.Cells(iLoop + 1, 14).Value = String.Empty Then
                                    Else

                                        spdJyukeizu_Sheet1.Cells(iLoop, 15).Value = spdJyukeizu_Sheet1.Cells(iLoop, 17).Value

                                        spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = bar

                                    End If

                                Else

                                    spdJyukeizu_Sheet1.Cells(iLoop, 15).Value = spdJyukeizu_Sheet1.Cells(iLoop, 17).Value

                                    spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = bar

                                End If
                            End If
                        End If
                    End If

                End If
                ' 分岐項目名の改行
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = String.Empty Then

                    ' The same merge runs for the second procedure, using columns 21 and 23 and
                    ' checking connectors 20 and 22 on the next row.
                    If Not spdJyukeizu_Sheet1.Cells(iLoop, 21).Value = String.Empty Then

                        If spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = spdJyukeizu_Sheet1.Cells(iLoop, 21).Value Then
                            ' 重複時の処理
                            spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = bar
                        Else

                            Dim str23 As String = spdJyukeizu_Sheet1.Cells(iLoop, 23).Value

                            If str23.Contains(spdJyukeizu_Sheet1.Cells(iLoop, 21).Value) Then

                                ' 次の行の情報を元に移動するカラムを決定

                                If iLoop < spdJyukeizu_Sheet1.RowCount - 1 Then

                                    If Not spdJyukeizu_Sheet1.Cells(iLoop + 1, 22).Value = String.Empty And spdJyukeizu_Sheet1.Cells(iLoop + 1, 20).Value = String.Empty Then
                                    Else

                                        spdJyukeizu_Sheet1.Cells(iLoop, 21).Value = spdJyukeizu_Sheet1.Cells(iLoop, 23).Value

                                        spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = bar

                                    End If

                                Else

                                    spdJyukeizu_Sheet1.Cells(iLoop, 21).Value = spdJyukeizu_Sheet1.Cells(iLoop, 23).Value

                                    spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = bar

                                End If
                            End If
                        End If
                    End If

                End If
                ' 分岐項目名の改行
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = String.Empty Then

                    If Not spdJyukeizu_Sheet1.Cells(iLoop, 27).Value = String.Empty Then

                        ' Comorbidity only collapses an exact repeat of the value in its name
                        ' column; there is no containment move.
                        If spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = spdJyukeizu_Sheet1.Cells(iLoop, 27).Value Then
                            ' 重複時の処理
                            spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = bar
                        End If
                    End If

                End If
                ' 背景色は特に分かりやすい列の判り易く（白を除く）
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 1).Value = String.Empty Then

                    ' Each group's label cell gets its own background colour when it still shows
                    ' text after thinning.
                    spdJyukeizu_Sheet1.Cells(iLoop, 1).BackColor = System.Drawing.Color.LightCoral

                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 7).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 7).BackColor = System.Drawing.Color.LightSalmon

                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 13).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 13).BackColor = System.Drawing.Color.LightPink

                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 19).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 19).BackColor = System.Drawing.Color.PaleGreen

                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 25).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 25).BackColor = System.Drawing.Color.Plum

                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 31).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 31).BackColor = System.Drawing.Color.LightBlue

                End If

                ' 変更枠表示
                Dim lineC1 As DoubleLineBorder = New DoubleLineBorder(Color.DarkBlue)
                ' A double-line border frames value cells (3, 9, 15, 21, 27, 33) that show text
                ' other than a single line. Columns 3 and 33 only ever hold a line or nothing at
                ' this point, so they get no frame.
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 3).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 3).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 3).Border = lineC1
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 9).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 9).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 9).Border = lineC1
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 15).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 15).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 15).Border = lineC1
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 21).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 21).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 21).Border = lineC1
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 27).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 27).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 27).Border = lineC1
                End If

                If Not spdJyukeizu_Sheet1.Cells(iLoop, 33).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 33).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 33).Border = lineC1
                End If

                ' 項目名部枠表示
                Dim lineC2 As RoundedLineBorder = New RoundedLineBorder(Color.Black)
                ' A rounded border frames each name column cell that shows text other than a
                ' single line.
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 5).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 5).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 5).Border = lineC2
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 11).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 11).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 11).Border = lineC2
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 17).Border = lineC2
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 23).Border = lineC2
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 29).Border = lineC2
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 35).Value = String.Empty AndAlso Not spdJyukeizu_Sheet1.Cells(iLoop, 35).Value = bar Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 35).Border = lineC2
                End If

                ' Flag "0" in column 38 turns the code cell grey and appends (出来高) to the code
                ' text; any other flag value gives the pale yellow tint.
                Dim lineC As LineBorder = New LineBorder(Color.Black)
                If spdJyukeizu_Sheet1.Cells(iLoop, 38).Value = "0" Then
                    spdJyukeizu_Sheet1.Cells(iLoop, 37).BackColor = System.Drawing.Color.LightGray
                    spdJyukeizu_Sheet1.Cells(iLoop, 37).Value = spdJyukeizu_Sheet1.Cells(iLoop, 37).Value & "(出来高)"
                Else
                    spdJyukeizu_Sheet1.Cells(iLoop, 37).BackColor = System.Drawing.Color.LemonChiffon
                End If
                ' DPCコード枠表示
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 37).Value = String.Empty Then
                    ' Every code cell with text gets a plain border.
                    spdJyukeizu_Sheet1.Cells(iLoop, 37).Border = lineC
                End If
            Next

            For iLoop = 1 To spdJyukeizu_Sheet1.RowCount - 1
                ' Consecutive diagram rows with the same column-37 text get an end corner before
                ' the code instead of a line. The suffix was appended above, so two rows of one
                ' code match here only when their flags give the same text.
                If spdJyukeizu_Sheet1.Cells(iLoop, 37).Value = spdJyukeizu_Sheet1.Cells(iLoop - 1, 37).Value Then
                    ' 重複時の処理
                    spdJyukeizu_Sheet1.Cells(iLoop, 36).Value = bar4
                End If
            Next

            ' Extends horizontal lines to the right: when a group's name column has text and the
            ' next group's first connector is empty, every empty cell of the next group becomes a
            ' line. The checks run left to right and test the cells just filled, so a name in
            ' column 5 with nothing to its right carries lines through columns 6 to 35.
            For iLoop = 0 To spdJyukeizu_Sheet1.RowCount - 1
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 5).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 6).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 6).Value = bar

                    If spdJyukeizu_Sheet1.Cells(iLoop, 7).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 7).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 8).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 8).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 9).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 9).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 10).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 10).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 11).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 11).Value = bar
                    End If
                End If
                ' Same rule from the surgery name column 11 into columns 12 to 17, which in turn
                ' feeds the check on column 17.
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 11).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 12).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 12).Value = bar

                    If spdJyukeizu_Sheet1.Cells(iLoop, 13).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 13).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 14).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 14).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 15).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 15).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 16).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 16).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = bar
                    End If
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 17).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 18).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 18).Value = bar

                    If spdJyukeizu_Sheet1.Cells(iLoop, 19).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 19).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 20).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 20).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 21).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 21).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 22).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 22).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = bar
                    End If
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 23).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 24).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 24).Value = bar

                    If spdJyukeizu_Sheet1.Cells(iLoop, 25).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 25).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 26).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 26).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 27).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 27).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 28).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 28).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = bar
                    End If
                End If
                If Not spdJyukeizu_Sheet1.Cells(iLoop, 29).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 30).Value = String.Empty Then

                    spdJyukeizu_Sheet1.Cells(iLoop, 30).Value = bar

                    If spdJyukeizu_Sheet1.Cells(iLoop, 31).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 31).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 32).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 32).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 33).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 33).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 34).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 34).Value = bar
                    End If

                    If spdJyukeizu_Sheet1.Cells(iLoop, 35).Value = String.Empty Then
                        spdJyukeizu_Sheet1.Cells(iLoop, 35).Value = bar
                    End If
                End If
                ' 重症度等の列が空の場合は横線で埋める
                If spdJyukeizu_Sheet1.Cells(iLoop, 36).Value = bar AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 30).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 31).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 32).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 33).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 34).Value = String.Empty _
                    AndAlso spdJyukeizu_Sheet1.Cells(iLoop, 35).Value = String.Empty Then

                    ' Rows whose code connector is a line and whose severity columns are all empty
                    ' get the severity group filled with lines, covering rows the chain above did
                    ' not reach.
                    spdJyukeizu_Sheet1.Cells(iLoop, 30).Value = bar
                    spdJyukeizu_Sheet1.Cells(iLoop, 31).Value = bar
                    spdJyukeizu_Sheet1.Cells(iLoop, 32).Value = bar
                    spdJyukeizu_Sheet1.Cells(iLoop, 33).Value = bar
                    spdJyukeizu_Sheet1.Cells(iLoop, 34).Value = bar
                    spdJyukeizu_Sheet1.Cells(iLoop, 35).Value = bar

                End If
            Next

            ' 分岐記号の設定
            Dim leftColSet As Integer
            ' Turns connectors into junctions over the even columns 2 to 34, top to bottom;
            ' columns 0 and 36 are not part of this pass. Each row is compared with the row below
            ' before that row is itself converted.
            For leftColSet = 2 To 34 Step 2

                For iLoop = 0 To spdJyukeizu_Sheet1.RowCount - 1
                    ' With text to the left, a line becomes ┬ when the cell below holds │, └ or ├.
                    ' Example: column 8 holds ─, column 7 holds 手術 and the row below has │ in
                    ' column 8, so it becomes ┬.
                    If Not spdJyukeizu_Sheet1.Cells(iLoop, leftColSet - 1).Value = String.Empty Then
                        ' 左に値がある場合、下に縦線・└・├があれば「┬」に置換
                        If spdJyukeizu_Sheet1.Cells(iLoop, leftColSet).Value = bar AndAlso iLoop < spdJyukeizu_Sheet1.RowCount - 1 _
                            AndAlso (spdJyukeizu_Sheet1.Cells(iLoop + 1, leftColSet).Value = bar2 _
                                     Or spdJyukeizu_Sheet1.Cells(iLoop + 1, leftColSet).Value = bar4 _
                                     Or spdJyukeizu_Sheet1.Cells(iLoop + 1, leftColSet).Value = bar3) Then
                            spdJyukeizu_Sheet1.Cells(iLoop, leftColSet).Value = branchMark
                        End If
                    Else
                        ' 左が空白の場合、下に縦線・横線・└があれば「├」に置換
                        If spdJyukeizu_Sheet1.Cells(iLoop, leftColSet).Value = bar AndAlso iLoop < spdJyukeizu_Sheet1.RowCount - 1 _
                            AndAlso (spdJyukeizu_Sheet1.Cells(iLoop + 1, leftColSet).Value = bar2 _
                                     Or spdJyukeizu_Sheet1.Cells(iLoop + 1, leftColSet).Value = bar _
                                     Or spdJyukeizu_Sheet1.Cells(iLoop + 1, leftColSet).Value = bar4) Then
                            ' With an empty cell to the left, a line becomes ├ when the cell below
                            ' holds │, ─ or └, so the vertical line continues through this row.
                            spdJyukeizu_Sheet1.Cells(iLoop, leftColSet).Value = bar3
                        End If
                    End If
                Next

            Next

            ' 項目名の列の横線を最大文字数に合わせて伸ばす
            Dim colSet As Integer
            Dim maxLen As Integer
            Dim barLine As String
            ' Stretches single-line cells in the odd columns 1 to 35 (labels, values and names) so
            ' that a line spans as many characters as the longest text in that column. Example:
            ' longest text 4 characters gives ──── in place of each ─. Only cells equal to one bar
            ' are replaced.
            For colSet = 1 To 35 Step 2
                maxLen = 0
                For iLoop = 0 To spdJyukeizu_Sheet1.RowCount - 1
                    If spdJyukeizu_Sheet1.Cells(iLoop, colSet).Value <> String.Empty AndAlso maxLen < Len(spdJyukeizu_Sheet1.Cells(iLoop, colSet).Value) Then
                        maxLen = Len(spdJyukeizu_Sheet1.Cells(iLoop, colSet).Value)
                    End If
                Next
                ' A maxLen of 0 or 1 leaves the column as it is, since a one-character line
                ' already matches.
                If maxLen > 1 Then
                    barLine = New String(CChar(bar), maxLen)
                    For iLoop = 0 To spdJyukeizu_Sheet1.RowCount - 1
                        If spdJyukeizu_Sheet1.Cells(iLoop, colSet).Value = bar Then
                            spdJyukeizu_Sheet1.Cells(iLoop, colSet).Value = barLine
                        End If
                    Next
                End If
            Next

            If spdJyukeizu_Sheet1.RowCount = 1 AndAlso _
                Not nenreiFlg AndAlso Not opeFlg AndAlso Not dispose1Flg AndAlso Not dispose2Flg AndAlso Not fukusyobyoFlg AndAlso Not jyusyoFlg Then
                ' A code with one tree row and no age, surgery, procedure, comorbidity or severity
                ' branch gets "└" so its code still hangs from a line.
                spdJyukeizu_Sheet1.Cells(spdJyukeizu_Sheet1.RowCount - 1, 36).Value = bar4
            End If
            ' Groups without any branch are hidden as six-column blocks, with the age-type group
            ' in columns 0 to 5.
            If nenreiFlg = False Then
                spdJyukeizu_Sheet1.SetColumnVisible(0, False)
                spdJyukeizu_Sheet1.SetColumnVisible(1, False)
                spdJyukeizu_Sheet1.SetColumnVisible(2, False)
                spdJyukeizu_Sheet1.SetColumnVisible(3, False)
                spdJyukeizu_Sheet1.SetColumnVisible(4, False)
                spdJyukeizu_Sheet1.SetColumnVisible(5, False)

            End If
            If opeFlg = False Then

                spdJyukeizu_Sheet1.SetColumnVisible(6, False)
                spdJyukeizu_Sheet1.SetColumnVisible(7, False)
                spdJyukeizu_Sheet1.SetColumnVisible(8, False)
                spdJyukeizu_Sheet1.SetColumnVisible(9, False)
                spdJyukeizu_Sheet1.SetColumnVisible(10, False)
                spdJyukeizu_Sheet1.SetColumnVisible(11, False)

                ' For surgery, the procedures and comorbidity, the header of the matching list
                ' spread gets the ※分岐項目なし suffix when the group is hidden and its plain label
                ' otherwise, which undoes a suffix left by an earlier run.
                spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE & "　※分岐項目なし"
            Else
                spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = _labelNameOPE
            End If
            If dispose1Flg = False Then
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
            If dispose2Flg = False Then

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
            If fukusyobyoFlg = False Then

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
            ' The severity group has no header label to update here; it is only hidden.
            If jyusyoFlg = False Then

                spdJyukeizu_Sheet1.SetColumnVisible(30, False)
                spdJyukeizu_Sheet1.SetColumnVisible(31, False)
                spdJyukeizu_Sheet1.SetColumnVisible(32, False)
                spdJyukeizu_Sheet1.SetColumnVisible(33, False)
                spdJyukeizu_Sheet1.SetColumnVisible(34, False)
                spdJyukeizu_Sheet1.SetColumnVisible(35, False)
            End If


            ' Each column is sized to its preferred width once the content is final. Widths are
            ' read from spdJyukeizu.ActiveSheet while the count comes from spdJyukeizu_Sheet1, so
            ' this relies on that sheet being the active one.
            Dim iLoopCnt As Integer = 0
            For iLoopCnt = 0 To spdJyukeizu_Sheet1.ColumnCount - 1
                Dim xcol As Column = spdJyukeizu.ActiveSheet.Columns(iLoopCnt)
                Dim iWd As Single = xcol.GetPreferredWidth()
                xcol.Width = iWd
            Next

            ' True is returned once the diagram is drawn; the Finally block resumes layout before
            ' control leaves.
            Return True

        Catch ex As Exception
            ' The exception is rethrown unchanged with its original stack trace, and the Finally
            ' block still runs.
            Throw
        Finally
            ' ResumeLayout(True) lays the grid out once with all changes. It runs on every exit
            ' from the Try, including the empty-result return.
            spdJyukeizu.ResumeLayout(True)
        End Try

    End Function

End Class
