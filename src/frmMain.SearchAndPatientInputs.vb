' Validates the patient and search inputs on the main form, runs the DPC code search, and copies
' the result rows from the hidden work sheet into the visible result sheet. The remaining handlers
' filter keystrokes in the numeric text boxes, put back a default when a box is left empty, and
' set the changed flag through setHenkoFlg. btnRun_Click checks the fields in a fixed order and
' stops at the first failure, moving focus to that control. It then syncs the check column of
' three grids and builds input lists from four grids. Those lists go to setspdWorkHantei, and the
' rows it leaves in spdWork_Sheet1 are copied into spdMain_Sheet1. The shared _eventCancelFlg
' blocks a second click from starting another run while one is already in progress.
Option Explicit On

Partial Public Class frmMain
    Inherits BaseForm

    ''' <summary>
    ''' Runs the whole search pipeline: validation, list building, the work-sheet search, then the
    ''' copy into the result grid. Every Exit Sub sits inside the Try, so the Finally block always
    ''' runs. That block hides the progress panel, restores the button caption, re-enables the
    ''' button and clears _eventCancelFlg, even when validation stops the run.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        ' Re-entrancy guard: if a run is already in progress, for example a second click or the
        ' F10 shortcut firing during the search, this call returns without doing anything.
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            ' The flag is set inside the Try so that the Finally block is sure to clear it on
            ' every exit path.
            _eventCancelFlg = True

            If Not IsNumeric(txtAge.Text) Then
                MsgUtility.ShowErrMessage(Me, "年齢は数字で入力してください", "入力チェックエラー")
                txtAge.Focus()
                Exit Sub
            End If

            ' Val reads the leading number, so an age of 998 passes and 999 is rejected. Fields
            ' with no upper check here, such as the pregnancy week count and the delivery blood
            ' loss, only need to be numeric.
            If Val(txtAge.Text) >= 999 Then
                MsgUtility.ShowErrMessage(Me, "年齢は999未満で入力してください", "入力チェックエラー")
                txtAge.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtNinshinsyusu.Text) Then
                MsgUtility.ShowErrMessage(Me, "妊娠週数は数字で入力してください", "入力チェックエラー")
                txtNinshinsyusu.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtWeight.Text) Then
                MsgUtility.ShowErrMessage(Me, "出生時体重は数字で入力してください", "入力チェックエラー")
                txtWeight.Focus()
                Exit Sub
            End If

            If Val(txtWeight.Text) >= 9999 Then
                MsgUtility.ShowErrMessage(Me, "出生時体重は9999未満で入力してください", "入力チェックエラー")
                txtWeight.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtBunbenjiSyukketu.Text) Then
                MsgUtility.ShowErrMessage(Me, "分娩時出血量は数字で入力してください", "入力チェックエラー")
                txtBunbenjiSyukketu.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtJcs.Text) Then
                MsgUtility.ShowErrMessage(Me, "ＪＣＳは数字で入力してください", "入力チェックエラー")
                txtJcs.Focus()
                Exit Sub
            End If
            If Val(txtJcs.Text) >= 999 Then
                MsgUtility.ShowErrMessage(Me, "ＪＣＳは999未満で入力してください", "入力チェックエラー")
                txtJcs.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtGaf.Text) Then
                MsgUtility.ShowErrMessage(Me, "ＧＡＦは数字で入力してください", "入力チェックエラー")
                txtGaf.Focus()
                Exit Sub
            End If
            If Val(txtGaf.Text) >= 999 Then
                MsgUtility.ShowErrMessage(Me, "ＧＡＦは999未満で入力してください", "入力チェックエラー")
                txtGaf.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtBurnix.Text) Then
                MsgUtility.ShowErrMessage(Me, "Burn indexは数字で入力してください", "入力チェックエラー")
                txtBurnix.Focus()
                Exit Sub
            End If
            If Val(txtBurnix.Text) >= 999 Then
                MsgUtility.ShowErrMessage(Me, "Burn indexは999未満で入力してください", "入力チェックエラー")
                txtBurnix.Focus()
                Exit Sub
            End If

            ' An empty pancreatitis severity box is filled with _defaultSuien and the format check
            ' is skipped for it. Typed text must be numeric and exactly two characters long, so
            ' "05" passes while "5" and "105" fail.
            If (txtSuien.Text = String.Empty) Then
                txtSuien.Text = _defaultSuien
            Else
                If Not IsNumeric(txtSuien.Text) OrElse txtSuien.Text.Length <> 2 Then
                    MsgUtility.ShowErrMessage(Me, "膵炎重症度は数字２桁で入力してください", "入力チェックエラー")
                    txtSuien.Focus()
                    Exit Sub
                End If
            End If

            If Not IsNumeric(txtHassyomaeRankingScale.Text) Then
                MsgUtility.ShowErrMessage(Me, "発症前Rankin Scaleは数字で入力してください", "入力チェックエラー")
                txtHassyomaeRankingScale.Focus()
                Exit Sub
            End If
            ' Accepts only 0 to 5 or 9. For example, 6, 7 and 8 each hit an explicit equality
            ' test, and 10 fails the greater-than-9 test.
            If Val(txtHassyomaeRankingScale.Text) > 9 OrElse Val(txtHassyomaeRankingScale.Text) < 0 OrElse Val(txtHassyomaeRankingScale.Text) = 6 OrElse Val(txtHassyomaeRankingScale.Text) = 7 OrElse Val(txtHassyomaeRankingScale.Text) = 8 Then
                MsgUtility.ShowErrMessage(Me, "発症前Rankin Scaleは（０～５、９）で入力してください", "入力チェックエラー")
                txtHassyomaeRankingScale.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtHaienJyusyoADROP.Text) Then
                MsgUtility.ShowErrMessage(Me, "肺炎重症度ADROPスコアは数字で入力してください", "入力チェックエラー")
                txtHaienJyusyoADROP.Focus()
                Exit Sub
            End If
            If Val(txtHaienJyusyoADROP.Text) > 5 OrElse Val(txtHaienJyusyoADROP.Text) < 0 Then
                MsgUtility.ShowErrMessage(Me, "肺炎重症度ADROPスコアは（０～５）で入力してください", "入力チェックエラー")
                txtHaienJyusyoADROP.Focus()
                Exit Sub
            End If

            ' This field is optional and is checked only when it is not empty. A filled value must
            ' equal 3, 5 or 8 exactly, so 4 is rejected.
            If (txtHaienJyusyo8.Text <> String.Empty) Then
                If Not IsNumeric(txtHaienJyusyo8.Text) Then
                    MsgUtility.ShowErrMessage(Me, "肺炎重症度（院内肺炎・市中肺炎）は数字で入力してください", "入力チェックエラー")
                    txtHaienJyusyo8.Focus()
                    Exit Sub
                End If
                If Val(txtHaienJyusyo8.Text) <> 3 AndAlso Val(txtHaienJyusyo8.Text) <> 5 AndAlso Val(txtHaienJyusyo8.Text) <> 8 Then
                    MsgUtility.ShowErrMessage(Me, "肺炎重症度（院内肺炎・市中肺炎）は（３，５，８）で入力してください", "入力チェックエラー")
                    txtHaienJyusyo8.Focus()
                    Exit Sub
                End If
            End If

            ' Optional field; when it is filled, Val must fall between 1 and 4 inclusive.
            If (txtNosoccyuHasyo.Text <> String.Empty) Then
                If Not IsNumeric(txtNosoccyuHasyo.Text) Then
                    MsgUtility.ShowErrMessage(Me, "脳卒中の発症時期は数字で入力してください", "入力チェックエラー")
                    txtNosoccyuHasyo.Focus()
                    Exit Sub
                End If
                If Val(txtNosoccyuHasyo.Text) > 4 OrElse Val(txtNosoccyuHasyo.Text) < 1 Then
                    MsgUtility.ShowErrMessage(Me, "脳卒中の発症時期は（１～４）で入力してください", "入力チェックエラー")
                    txtNosoccyuHasyo.Focus()
                    Exit Sub
                End If
            End If

            ' Optional field; when it is filled, Val must fall between 5 and 15 inclusive, so 4
            ' and 16 are rejected.
            If (txtChildPugh.Text <> String.Empty) Then
                If Not IsNumeric(txtChildPugh.Text) Then
                    MsgUtility.ShowErrMessage(Me, "肝硬変のChild-Pugh分類は数字で入力してください", "入力チェックエラー")
                    txtChildPugh.Focus()
                    Exit Sub
                End If
                If Val(txtChildPugh.Text) > 15 OrElse Val(txtChildPugh.Text) < 5 Then
                    MsgUtility.ShowErrMessage(Me, "肝硬変のChild-Pugh分類は（５～１５）で入力してください", "入力チェックエラー")
                    txtChildPugh.Focus()
                    Exit Sub
                End If
            End If

            ' Unlike the pancreatitis field, the default filled in here still goes through the
            ' numeric and digit-count checks below.
            If (txtKeisu.Text = String.Empty) Then
                txtKeisu.Text = _defaulttxtKeisu
            End If
            If Not IsNumeric(txtKeisu.Text) Then
                MsgUtility.ShowErrMessage(Me, "医療機関係数は数字で入力してください", "入力チェックエラー")
                txtKeisu.Focus()
                Exit Sub
            End If
            Dim kyoSu As String = txtKeisu.Text
            ' The digit limits are checked on the text itself, splitting it at the first "."
            ' character. ppa > 0 means the point has at least one character before it. A text such
            ' as ".5" gives ppa = 0, falls to the Else branch, and passes because Val gives 0.5,
            ' which is below 100.
            Dim ppa As Integer = kyoSu.IndexOf(".")
            If ppa > 0 Then
                ' Fractional part: at most 8 characters after trimming. "1.12345678" passes, while
                ' "1.123456789" has 9 and is rejected.
                If Len(kyoSu.Substring(ppa + 1).Trim()) > 8 Then
                    MsgUtility.ShowErrMessage(Me, "医療機関係数は整数部２桁、小数部８桁以内で入力してください", "入力チェックエラー")
                    txtKeisu.Focus()
                    Exit Sub
                End If
                ' Integer part: at most 2 characters. "99.5" passes, while "123.4" is rejected.
                If Len(kyoSu.Substring(0, ppa).Trim()) > 2 Then
                    MsgUtility.ShowErrMessage(Me, "医療機関係数は整数部２桁、小数部８桁以内で入力してください", "入力チェックエラー")
                    txtKeisu.Focus()
                    Exit Sub
                End If
            Else
                ' With no point at all, a Val of 100 or more is rejected, so "99" passes and "100"
                ' fails.
                If Val(txtKeisu.Text) >= 100 Then
                    MsgUtility.ShowErrMessage(Me, "医療機関係数は整数部２桁、小数部８桁以内で入力してください", "入力チェックエラー")
                    txtKeisu.Focus()
                    Exit Sub
                End If
            End If

            ' At least one ICD10 row is required. On failure, focus goes to the ICD10 grid with
            ' column 1 active, so the user lands on the input column.
            Dim icd10List As List(Of MAINIcd10Model) = getInputDataListIcd10()
            If (icd10List.Count = 0) Then
                MsgUtility.ShowErrMessage(Me, "ＩＣＤ１０一覧を入力してください", "入力チェックエラー")
                Me.spdIcd10.Focus()
                Me.spdIcd10_Sheet1.ActiveColumnIndex = 1
                Exit Sub
            End If

            ' Column 0 of the operation grid is recomputed from column 1: True when column 1 holds
            ' a value, False when it is Nothing or empty. This runs before getInputDataListOpe, so
            ' anything that method reads from column 0 matches the current contents of column 1.
            ' The two dispose grids below follow the same pattern.
            For i As Integer = 0 To Me.spdOpe_Sheet1.RowCount - 1
                If Me.spdOpe_Sheet1.Cells(i, 1).Value Is Nothing OrElse
                    Me.spdOpe_Sheet1.Cells(i, 1).Value = String.Empty Then
                    Me.spdOpe_Sheet1.Cells(i, 0).Value = False
                Else
                    Me.spdOpe_Sheet1.Cells(i, 0).Value = True
                End If
            Next
            Dim opeList As List(Of MAINOpeModel) = getInputDataListOpe()

            For i As Integer = 0 To Me.spdDispose1_Sheet1.RowCount - 1
                If Me.spdDispose1_Sheet1.Cells(i, 1).Value Is Nothing OrElse
                    Me.spdDispose1_Sheet1.Cells(i, 1).Value = String.Empty Then
                    Me.spdDispose1_Sheet1.Cells(i, 0).Value = False
                Else
                    Me.spdDispose1_Sheet1.Cells(i, 0).Value = True
                End If
            Next
            Dim dispose1List As List(Of MAINDispose1Model) = getInputDataListDispose1()

            For i As Integer = 0 To Me.spdDispose2_Sheet1.RowCount - 1
                If Me.spdDispose2_Sheet1.Cells(i, 1).Value Is Nothing OrElse
                    Me.spdDispose2_Sheet1.Cells(i, 1).Value = String.Empty Then
                    Me.spdDispose2_Sheet1.Cells(i, 0).Value = False
                Else
                    Me.spdDispose2_Sheet1.Cells(i, 0).Value = True
                End If
            Next
            Dim dispose2List As List(Of MAINDispose2Model) = getInputDataListDispose2()

            ' The changed flag is cleared before the search. It is set back to True only when
            ' setspdWorkHantei reports failure, so a failed search still counts as unsaved
            ' changes.
            Call setHenkoFlg(False)

            ' The caption, the disabled button and the progress bar reset to 0 hold until the
            ' Finally block. Refreshing pnlRun makes it paint now, before the long search ties up
            ' the UI thread.
            Me.btnRun.Text = "検索中．．．"

            Me.btnRun.Enabled = False
            Me.BarRun.Value = 0
            Me.pnlRun.Visible = True
            Me.pnlRun.Refresh()

            ' The result grid is emptied and repainted. Layout is then suspended until the Finally
            ' block, so the row-by-row appends below do not trigger a relayout each time.
            Me.spdMain_Sheet1.RowCount = 0
            Me.spdMain.Refresh()
            Me.spdMain.SuspendLayout()

            ' setspdWorkHantei fills spdWork_Sheet1, and the copy loop below reads from that
            ' sheet. When it returns False, the method exits and the Finally block still restores
            ' the UI.
            If setspdWorkHantei(icd10List, opeList, dispose1List, dispose2List) = False Then
                Call setHenkoFlg(True)
                Exit Sub
            End If

            Me.pnlRun.Invalidate(True)
            Me.pnlRun.Update()

            ' Takes the ICD10 code of the first entry flagged SAIKOHI; later flagged entries are
            ' ignored. If no entry is flagged, the code stays an empty string.
            Dim saikohiCd As String = String.Empty
            For Each item As MAINIcd10Model In icd10List
                If (item.SAIKOHI) Then
                    saikohiCd = item.ICD10CD
                    Exit For
                End If
            Next item

            ' rowCount is the next free row in spdMain_Sheet1. It is kept apart from RowNo because
            ' the DPC-only filter can skip work rows, so the two indexes can differ.
            Dim rowCount As Integer = 0
            For RowNo As Integer = 0 To Me.spdWork_Sheet1.RowCount - 1

                ' With chkOnlyDpc checked, only work rows whose column 60 equals "1" are copied;
                ' unchecked, every work row is copied. Both branches use the same column mapping.
                If Me.chkOnlyDpc.Checked Then

                    If Me.spdWork_Sheet1.Cells(RowNo, 60).Value = "1" Then

                        ' The result grid grows by one row before each row is written. Main
                        ' columns 1 to 17 take work columns 1 to 17, main 19 to 21 take work 54 to
                        ' 56, and main 22 to 25 take work 18 to 21. Main column 18 is computed
                        ' below, and column 0 only gets the highlight colour.
                        Me.spdMain_Sheet1.RowCount = Me.spdMain_Sheet1.RowCount + 1
                        Me.spdMain_Sheet1.Cells(rowCount, 1).Value = Me.spdWork_Sheet1.Cells(RowNo, 1).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 2).Value = Me.spdWork_Sheet1.Cells(RowNo, 2).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 3).Value = Me.spdWork_Sheet1.Cells(RowNo, 3).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 4).Value = Me.spdWork_Sheet1.Cells(RowNo, 4).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 5).Value = Me.spdWork_Sheet1.Cells(RowNo, 5).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 6).Value = Me.spdWork_Sheet1.Cells(RowNo, 6).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 7).Value = Me.spdWork_Sheet1.Cells(RowNo, 7).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 8).Value = Me.spdWork_Sheet1.Cells(RowNo, 8).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 9).Value = Me.spdWork_Sheet1.Cells(RowNo, 9).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 10).Value = Me.spdWork_Sheet1.Cells(RowNo, 10).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 11).Value = Me.spdWork_Sheet1.Cells(RowNo, 11).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 12).Value = Me.spdWork_Sheet1.Cells(RowNo, 12).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 13).Value = Me.spdWork_Sheet1.Cells(RowNo, 13).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 14).Value = Me.spdWork_Sheet1.Cells(RowNo, 14).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 15).Value = Me.spdWork_Sheet1.Cells(RowNo, 15).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 16).Value = Me.spdWork_Sheet1.Cells(RowNo, 16).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 17).Value = Me.spdWork_Sheet1.Cells(RowNo, 17).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 19).Value = Me.spdWork_Sheet1.Cells(RowNo, 54).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 20).Value = Me.spdWork_Sheet1.Cells(RowNo, 55).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 21).Value = Me.spdWork_Sheet1.Cells(RowNo, 56).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 22).Value = Me.spdWork_Sheet1.Cells(RowNo, 18).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 23).Value = Me.spdWork_Sheet1.Cells(RowNo, 19).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 24).Value = Me.spdWork_Sheet1.Cells(RowNo, 20).Value
                        Me.spdMain_Sheet1.Cells(rowCount, 25).Value = Me.spdWork_Sheet1.Cells(RowNo, 21).Value

                        If saikohiCd = Me.spdMain_Sheet1.Cells(rowCount, 1).Value Then
                            ' Both branches highlight the key entry row with spdSaikohiColor.
                            Me.spdMain_Sheet1.Cells(rowCount, 0, rowCount, 25).BackColor = spdSaikohiColor
                        End If

                        ' Main column 18 is work column 16 multiplied by the institution
                        ' coefficient, passed through Common.Utility.Round. For example, 1000 ×
                        ' 1.5 gives 1500 before rounding. The coefficient text has already passed
                        ' the numeric checks above, so CDec receives numeric text.
                        Dim totalCd As Decimal = CDec(Me.spdWork_Sheet1.Cells(RowNo, 16).Value)
                        Dim totalCdKeisu As Decimal = CDec(Me.txtKeisu.Text)
                        Me.spdMain_Sheet1.Cells(rowCount, 18).Value = Common.Utility.Round(totalCd * totalCdKeisu)

                        rowCount = rowCount + 1

                    End If

                Else

                    ' Unfiltered path: the same copy, highlight and column-18 calculation as the
                    ' DPC-only branch, applied to every work row.
                    Me.spdMain_Sheet1.RowCount = Me.spdMain_Sheet1.RowCount + 1
                    Me.spdMain_Sheet1.Cells(rowCount, 1).Value = Me.spdWork_Sheet1.Cells(RowNo, 1).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 2).Value = Me.spdWork_Sheet1.Cells(RowNo, 2).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 3).Value = Me.spdWork_Sheet1.Cells(RowNo, 3).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 4).Value = Me.spdWork_Sheet1.Cells(RowNo, 4).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 5).Value = Me.spdWork_Sheet1.Cells(RowNo, 5).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 6).Value = Me.spdWork_Sheet1.Cells(RowNo, 6).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 7).Value = Me.spdWork_Sheet1.Cells(RowNo, 7).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 8).Value = Me.spdWork_Sheet1.Cells(RowNo, 8).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 9).Value = Me.spdWork_Sheet1.Cells(RowNo, 9).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 10).Value = Me.spdWork_Sheet1.Cells(RowNo, 10).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 11).Value = Me.spdWork_Sheet1.Cells(RowNo, 11).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 12).Value = Me.spdWork_Sheet1.Cells(RowNo, 12).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 13).Value = Me.spdWork_Sheet1.Cells(RowNo, 13).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 14).Value = Me.spdWork_Sheet1.Cells(RowNo, 14).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 15).Value = Me.spdWork_Sheet1.Cells(RowNo, 15).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 16).Value = Me.spdWork_Sheet1.Cells(RowNo, 16).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 17).Value = Me.spdWork_Sheet1.Cells(RowNo, 17).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 19).Value = Me.spdWork_Sheet1.Cells(RowNo, 54).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 20).Value = Me.spdWork_Sheet1.Cells(RowNo, 55).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 21).Value = Me.spdWork_Sheet1.Cells(RowNo, 56).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 22).Value = Me.spdWork_Sheet1.Cells(RowNo, 18).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 23).Value = Me.spdWork_Sheet1.Cells(RowNo, 19).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 24).Value = Me.spdWork_Sheet1.Cells(RowNo, 20).Value
                    Me.spdMain_Sheet1.Cells(rowCount, 25).Value = Me.spdWork_Sheet1.Cells(RowNo, 21).Value

                    If saikohiCd = Me.spdMain_Sheet1.Cells(rowCount, 1).Value Then
                        Me.spdMain_Sheet1.Cells(rowCount, 0, rowCount, 25).BackColor = spdSaikohiColor
                    End If

                    Dim totalCd As Decimal = CDec(Me.spdWork_Sheet1.Cells(RowNo, 16).Value)
                    Dim totalCdKeisu As Decimal = CDec(Me.txtKeisu.Text)
                    Me.spdMain_Sheet1.Cells(rowCount, 18).Value = Common.Utility.Round(totalCd * totalCdKeisu)

                    rowCount = rowCount + 1

                End If

            Next RowNo

            ' The grid has just been refilled in work-sheet order, so any sort arrow left from an
            ' earlier column sort is cleared from every column, since it no longer describes the
            ' row order.
            For i As Integer = 0 To Me.spdMain_Sheet1.ColumnCount - 1
                Dim col As FarPoint.Win.Spread.Column = Me.spdMain_Sheet1.Columns(i)
                col.SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
            Next i

        Catch ex As Exception
            ' Any unexpected exception is shown with its full text. The dialog title is the form
            ' caption plus this method's name, and the Finally block still restores the UI.
            MsgUtility.ShowErrMessage(Me, String.Concat("予期せぬエラーが発生しました" & vbCrLf, ex.ToString()), String.Concat(Me.Text, " ", System.Reflection.MethodBase.GetCurrentMethod().Name))

        Finally
            ' Resumes the layout suspended before the search and forces a pending layout pass, so
            ' the refilled grid is drawn once.
            Me.spdMain.ResumeLayout(True)
            Me.pnlRun.Visible = False
            Me.btnRun.Text = "DPCコード検索（F10）"
            Me.btnRun.Enabled = True
            _eventCancelFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' setIsTextNumeric_KeyDown records the state of the key that was just pressed. WinForms raises
    ''' KeyDown before KeyPress for the same keystroke, and the KeyPress handler relies on that
    ''' order.
    ''' </summary>
    Private Sub txtAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown
        Call Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    ''' <summary>
    ''' getIsTextNumeric_KeyPress takes no arguments, so its answer comes from the state stored
    ''' during KeyDown. When it returns True, the character is suppressed by setting e.Handled.
    ''' </summary>
    Private Sub txtAge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAge.KeyPress
        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box empty puts _defaultAge back, so btnRun_Click does not meet an empty string
    ''' at its IsNumeric check. This assignment also raises TextChanged, so restoring the default
    ''' marks the form as changed.
    ''' </summary>
    Private Sub txtAge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAge.LostFocus
        If (txtAge.Text = String.Empty) Then
            txtAge.Text = _defaultAge
        End If
    End Sub

    ''' <summary>
    ''' Any edit, including a default written back on LostFocus, sets the changed flag through
    ''' setHenkoFlg(True).
    ''' </summary>
    Private Sub txtAge_TextChanged(sender As Object, e As EventArgs) Handles txtAge.TextChanged
        Call setHenkoFlg(True)
    End Sub

    ''' <summary>
    ''' Same keystroke filter as the age box: KeyDown records the state that the paired KeyPress
    ''' handler reads.
    ''' </summary>
    Private Sub txtNinshinsyusu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNinshinsyusu.KeyDown
        Call Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtNinshinsyusu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNinshinsyusu.KeyPress
        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNinshinsyusu_TextChanged(sender As Object, e As EventArgs) Handles txtNinshinsyusu.TextChanged
        Call setHenkoFlg(True)
    End Sub

    ''' <summary>
    ''' An empty box gets _defaultNinshinsyusu back when focus leaves it. btnRun_Click only requires
    ''' this value to be numeric.
    ''' </summary>
    Private Sub txtNinshinsyusu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNinshinsyusu.LostFocus
        If (txtNinshinsyusu.Text = String.Empty) Then
            txtNinshinsyusu.Text = _defaultNinshinsyusu
        End If
    End Sub

    ''' <summary>
    ''' Birth-weight box uses the same KeyDown/KeyPress filter pair. btnRun_Click later rejects any
    ''' value of 9999 or more.
    ''' </summary>
    Private Sub txtWeight_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWeight.KeyDown
        Call Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtWeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeight.KeyPress
        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtWeight_TextChanged(sender As Object, e As EventArgs) Handles txtWeight.TextChanged
        Call setHenkoFlg(True)
    End Sub

    ''' <summary>
    ''' An empty birth-weight box gets _defaultWeight back when focus leaves it, which also raises
    ''' TextChanged.
    ''' </summary>
    Private Sub txtWeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeight.LostFocus
        If (txtWeight.Text = String.Empty) Then
            txtWeight.Text = _defaultWeight
        End If
    End Sub

    ''' <summary>
    ''' Delivery blood-loss box uses the same filter pair. btnRun_Click checks only that the value
    ''' is numeric and applies no upper limit.
    ''' </summary>
    Private Sub txtBunbenjiSyukketu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBunbenjiSyukketu.KeyDown
        Call Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtBunbenjiSyukketu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBunbenjiSyukketu.KeyPress
        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtBunbenjiSyukketu_TextChanged(sender As Object, e As EventArgs) Handles txtBunbenjiSyukketu.TextChanged
        Call setHenkoFlg(True)
    End Sub

    ''' <summary>
    ''' Restores _defaultBunbenjiSyukketu when focus leaves the box while it is empty.
    ''' </summary>
    Private Sub txtBunbenjiSyukketu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBunbenjiSyukketu.LostFocus
        If (txtBunbenjiSyukketu.Text = String.Empty) Then
            txtBunbenjiSyukketu.Text = _defaultBunbenjiSyukketu
        End If
    End Sub

    ''' <summary>
    ''' The checkbox takes part in change tracking only; btnRun_Click does not read it.
    ''' </summary>
    Private Sub chkTenin_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTenin.CheckedChanged
        Call setHenkoFlg(True)
    End Sub

    ''' <summary>
    ''' The JCS box uses the same filter pair. btnRun_Click later limits its Val to below 999.
    ''' </summary>
    Private Sub txtJcs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJcs.KeyDown
        Call Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

    Private Sub txtJcs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJcs.KeyPress
        If Utilitys.getIsTextNumeric_KeyPress() = True Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtJcs_TextChanged(sender As Object, e As EventArgs) Handles txtJcs.TextChanged
        Call setHenkoFlg(True)
    End Sub

    ''' <summary>
    ''' Restores _defaultJcs when focus leaves the box while it is empty, so the run-time numeric
    ''' check sees a value.
    ''' </summary>
    Private Sub txtJcs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJcs.LostFocus
        If (txtJcs.Text = String.Empty) Then
            txtJcs.Text = _defaultJcs
        End If
    End Sub

    ''' <summary>
    ''' The GAF box records key state for the same keystroke filter as the other numeric boxes.
    ''' btnRun_Click limits its Val to below 999.
    ''' </summary>
    Private Sub txtGaf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGaf.KeyDown
        Call Utilitys.setIsTextNumeric_KeyDown(e, False)
    End Sub

End Class
