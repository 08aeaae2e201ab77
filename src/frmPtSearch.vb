' Lets the user search patients by number and name, pick one, or delete one with its chart
' records. Search and delete both fill the grid through showListData, and a later pick hands the
' chosen row to the caller. OK and double-click copy the row into PTNO and PTNAME through
' setSeekCd, then close with DialogResult.OK. Every button and double-click handler shares
' _eventCancelFlg as a re-entry guard that stays up from construction until the form has been
' shown.
Imports DPCSearchNet.MST_KANJYAModel
Imports DPCSearchNet.MST_KANJYADA
Imports FarPoint.Win.Spread

Public Class frmPtSearch
    Inherits DPCSearchNet.BaseForm
    '削除処理用
    Private _eventCancelFlg As Boolean = True


    ''' <summary>
    ''' Grid column positions used by showListData and setSeekCd; btnDelete_Click reads the same
    ''' columns by the literals 0 and 1.
    ''' </summary>
    Private Enum colIndex As Integer
        PTNO = 0
        PTNAME = 1
    End Enum

    Private _PTNO As String
    ''' <summary>
    ''' Filled by setSeekCd from the selected row; the caller reads it only after the dialog returns
    ''' OK.
    ''' </summary>
    Public Property PTNO() As String
        Get
            Return Me._PTNO
        End Get
        Set(ByVal value As String)
            Me._PTNO = value
        End Set
    End Property

    Private _PTNAME As String
    ''' <summary>
    ''' Filled together with PTNO from the same grid row.
    ''' </summary>
    Public Property PTNAME() As String
        Get
            Return Me._PTNAME
        End Get
        Set(ByVal value As String)
            Me._PTNAME = value
        End Set
    End Property

    Private Sub frmPtSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '画面項目の初期化
            formInit()
            ' Shown and refreshed after initialisation so the cleared form is painted before Shown
            ' moves focus.
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frmPtSearch_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            '初期フォーカスをセット
            txtPtNo.Focus()
            Me.Activate()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Clearing the guard here is what first enables the handlers, even if setting focus
            ' failed.
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If (_eventCancelFlg) Then Return
        Try
            _eventCancelFlg = True

            Dim dmJyoken As New MST_KANJYAModel

            '検索条件の設定
            If Trim(txtPtNo.Text.ToString) = "" And Trim(txtPtName.Text.ToString) = "" Then
                If MsgUtility.ShowConfirmMessageYesNo(Me, "全件表示しますか？", "確認メッセージ") = System.Windows.Forms.DialogResult.No Then
                    txtPtNo.Focus()
                    ' Returning still runs Finally, so the guard is cleared and the user can
                    ' retry.
                    Return
                End If
            Else
                With dmJyoken
                    .PTNO = Trim(txtPtNo.Text.ToString)
                    .PTNAME = Trim(txtPtName.Text.ToString)
                End With
            End If
            '一覧表示
            showListData(dmJyoken)

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try


    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        If (_eventCancelFlg) Then Return
        Try
            _eventCancelFlg = True

            ' The result is set before Dispose so the caller sees Cancel rather than a default
            ' result.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Dispose()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If (_eventCancelFlg) Then Return
        Try
            _eventCancelFlg = True

            ' setSeekCd shows its own message and returns False when no row is active, leaving the
            ' dialog open.
            If Me.setSeekCd() Then
                '検索元の入力項目にコードをセット
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdByo_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdPt.CellDoubleClick
        If (_eventCancelFlg) Then Return
        Try
            _eventCancelFlg = True

            ' Double-clicks on the column header are swallowed so they never count as a selection.
            If e.ColumnHeader Then
                e.Cancel = True
                Return
            End If
            If Me.setSeekCd() Then
                '検索元の入力項目にコードをセット
                e.Cancel = True
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdByo_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdPt.LeaveCell
        ' Moves the highlight: the cell being left gets its default colour back and the cell being
        ' entered gets the selection colour.
        Me.spdPt.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        Me.spdPt.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub

    Private Sub txtPtNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPtNo.KeyDown
        Dim rtn As Boolean

        ' The key event goes to the shared numeric-entry helper first; the KeyPress handler below
        ' consults that helper's result.
        Utilitys.setIsTextNumeric_KeyDown(e, rtn)

    End Sub

    Private Sub txtPtNo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPtNo.KeyPress
        Dim rtn As Boolean

        rtn = Utilitys.getIsTextNumeric_KeyPress()
        ' A True result from the helper suppresses the typed character in the patient number box.
        If rtn Then
            e.Handled = True
        End If

    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click

        If (_eventCancelFlg) Then Return
        Try
            _eventCancelFlg = True
            ' A row must be active in a non-empty sheet; otherwise the else branch reports that
            ' nothing is selected.
            If spdPt_Sheet1.RowCount > 0 AndAlso spdPt_Sheet1.ActiveRowIndex >= 0 Then
                Dim sPtno As String = spdPt_Sheet1.Cells(spdPt_Sheet1.ActiveRowIndex, 0).Value
                Dim sPtnm As String = spdPt_Sheet1.Cells(spdPt_Sheet1.ActiveRowIndex, 1).Value
                Dim objKarteDA As New KarteDA
                ' Counts chart records for the patient, with an empty second argument, only to
                ' word the confirmation: for example 3 gives "…カルテ情報(3件)を削除します。", while 0 mentions
                ' just the patient.
                Dim rtn As Integer = objKarteDA.GetKarteCnt(sPtno, String.Empty)
                Dim msg As String = String.Empty
                '2017/05/04 Add Start
                If rtn = 0 Then
                    msg = "選択した患者を削除します。"
                Else
                    msg = "選択した患者と、患者のカルテ情報(" + rtn.ToString + "件)を削除します。"
                End If
                '2017/05/04 Add End
                If MsgUtility.ShowConfirmMessageYesNo(Me, msg & vbNewLine & _
                                                          "よろしいですか？" & vbNewLine & vbNewLine & _
                                                          "患者番号：" & sPtno & vbNewLine & _
                                                          "　　氏名：" & sPtnm, "確認メッセージ") = System.Windows.Forms.DialogResult.No Then
                    Return
                End If

                '削除処理
                Dim objMainDA As New MAINDA
                ' Runs only after the user answers Yes to the confirmation that shows the patient
                ' number and name.
                objMainDA.DelPtKarte(sPtno)

                '再表示処理
                Dim dmJyoken As New MST_KANJYAModel
                With dmJyoken
                    .PTNO = Trim(txtPtNo.Text.ToString)
                    .PTNAME = Trim(txtPtName.Text.ToString)
                End With
                showListData(dmJyoken)

            Else
                MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
                Return
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

#Region "画面制御処理"
    ''' <summary>
    ''' 画面項目の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub formInit()
        ' Clears the inputs, applies the shared list layout to the grid and empties its rows.
        Me.ItemClear(Me.Controls)
        SpdUtility.ListSheetInit(Me.spdPt)
        Me.spdPt_Sheet1.RowCount = 0
    End Sub

    ''' <summary>
    ''' 一覧表示処理
    ''' </summary>
    ''' <param name="dmJyoken"></param>
    ''' <remarks></remarks>
    Private Function showListData(ByVal dmJyoken As MST_KANJYAModel) As Boolean
        Dim mstDa As New MST_KANJYADA
        Dim dt As New DataTable
        Dim rowCnt As Integer = 0
        Try
            'スプレッドを初期化
            spdPt_Sheet1.RowCount = 0
            Me.spdPt.Refresh()

            '検索処理実行
            dt = mstDa.GetListData(dmJyoken)

            ' An empty result is reported to the user but still returns True; on every path
            ' without an exception the function returns True.
            If dt.Rows.Count = 0 Then
                MsgUtility.ShowErrMessage(Me, "該当データがありません", "検索結果")
                Return (True)
            End If

            Me.spdPt.SuspendLayout()
            spdPt_Sheet1.RowCount = dt.Rows.Count

            For Each dr As DataRow In dt.Rows
                '画面項目に設定
                Dim wPTNO As String = String.Empty
                ' Appending "" turns a DBNull column into an empty string before CStr.
                spdPt_Sheet1.Cells(rowCnt, colIndex.PTNO).Value = CStr(dr.Item("PTNO") & "")
                spdPt_Sheet1.Cells(rowCnt, colIndex.PTNAME).Value = CStr(dr.Item("PTNAME") & "")
                rowCnt += 1
            Next
            Me.spdPt.Focus()
            ' Focus moves to the grid and its active cell gets the selection colour, matching what
            ' spdByo_LeaveCell maintains.
            spdPt.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor
            Return (True)
        Catch ex As Exception
            ' Errors are rethrown to the calling handler, which shows the message box.
            Throw
        Finally
            ' Layout resumes in Finally, so the grid repaints even after an exception.
            Me.spdPt.ResumeLayout(True)
        End Try
    End Function

    ''' <summary>
    ''' 検索対象項目に選択項目をセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setSeekCd() As Boolean
        '対象項目への値設定
        If spdPt_Sheet1.RowCount > 0 AndAlso spdPt_Sheet1.ActiveRowIndex >= 0 Then
            ' The values come from the active row's cells; if a row is active, the result is True
            ' whether or not the cells hold values.
            Me.PTNO = spdPt_Sheet1.Cells(spdPt_Sheet1.ActiveRowIndex, colIndex.PTNO).Value
            Me.PTNAME = spdPt_Sheet1.Cells(spdPt_Sheet1.ActiveRowIndex, colIndex.PTNAME).Value
            Return (True)
        Else
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return (False)
        End If
    End Function


#End Region


End Class
