' Handles the 処置(2) grid's check column and the three ICD10 buttons that open selection dialogs
' for the ope, 処置(1) and 処置(2) lists. Every handler shares _eventCancelFlg as a guard: it exits at
' once if the flag is set, sets it while working and clears it in Finally. The check-box handler
' is attached in spdDispose2_EditModeOn and detached in spdDispose2_EditModeOff, only when column
' 0 is being edited, so a toggle marks the form as changed. Each button requires a non-empty ICD10
' list, passes it and the current target list to a modal dialog, and on OK writes the returned
' list back, recolours the grid and sets the change flag.
Imports System.Drawing.Printing
Imports System.Reflection
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Cysavia.Common
Imports Cysavia.DPCSearchNet

Partial Public Class frmMain
    Inherits BaseForm

#Region "処置(２)"

    ''' <summary>
    ''' チェック変更更新処理（処置(２)）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkcellDispose2_CheckChanged(sender As Object, e As EventArgs)

        'イベントキャンセルチェック
        If _eventCancelFlg Then
            ' Skipped while another guarded handler holds _eventCancelFlg, so a check change
            ' raised as a side effect of that handler's work does not set the change flag.
            Exit Sub
        End If

        Try
            ' Setting the flag first keeps any guarded handler raised during setHenkoFlg from
            ' running its body.
            _eventCancelFlg = True

            '変更フラグセット
            setHenkoFlg(True)

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), MyBase.Text & " " & MethodBase.GetCurrentMethod().Name)
        Finally
            ' Cleared in Finally so that an exception does not leave the flag set, which would
            ' make every guarded handler in the form exit at once from then on.
            _eventCancelFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' セル処理終了イベント（処置(２)一覧用）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdDispose2_EditModeOff(sender As Object, e As EventArgs) Handles spdDispose2.EditModeOff

        'イベントキャンセルチェック
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim iRow As Integer = Me.spdDispose2.ActiveSheet.ActiveRowIndex
            Dim iCol As Integer = Me.spdDispose2.ActiveSheet.ActiveColumnIndex

            '処置Ⅱ チェック
            If iCol = 0 Then
                ' Column 0 is the check column; the editing control is cast to FpCheckBox, and if
                ' it is some other type DirectCast throws and the Catch below reports it.
                _chkcellDispose2 = DirectCast(Me.spdDispose2.EditingControl, FpCheckBox)
                ' Detaching here pairs with the AddHandler in spdDispose2_EditModeOn, so check
                ' changes reach chkcellDispose2_CheckChanged only while the check cell is in edit
                ' mode.
                RemoveHandler _chkcellDispose2.CheckChanged, AddressOf chkcellDispose2_CheckChanged
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), MyBase.Text & " " & MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' セル処理開始イベント（処置(２)一覧用）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdDispose2_EditModeOn(sender As Object, e As EventArgs) Handles spdDispose2.EditModeOn

        'イベントキャンセルチェック
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            Dim iRow As Integer = Me.spdDispose2.ActiveSheet.ActiveRowIndex
            Dim iCol As Integer = Me.spdDispose2.ActiveSheet.ActiveColumnIndex

            '処置Ⅱ チェック
            If iCol = 0 Then
                _chkcellDispose2 = DirectCast(Me.spdDispose2.EditingControl, FpCheckBox)
                ' The subscription is made only for the edit session of a column 0 cell; toggling
                ' the box during that session calls setHenkoFlg(True).
                AddHandler _chkcellDispose2.CheckChanged, AddressOf chkcellDispose2_CheckChanged
            End If

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), MyBase.Text & " " & MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

#End Region


#Region "ＩＣＤ１０選択クリアー処理Sub"

    ''' <summary>
    ''' 処置(2)クリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setspdDispose2Clear(ByVal i As Integer)

        ' Resets row i by unchecking column 0 and emptying columns 1, 2, 5 and 6; columns 3 and 4
        ' keep their values, and i must be a valid row index of spdDispose2_Sheet1.
        Me.spdDispose2_Sheet1.Cells(i, 0).Value = False
        Me.spdDispose2_Sheet1.Cells(i, 1).Value = String.Empty
        Me.spdDispose2_Sheet1.Cells(i, 2).Value = String.Empty
        Me.spdDispose2_Sheet1.Cells(i, 5).Value = String.Empty
        Me.spdDispose2_Sheet1.Cells(i, 6).Value = String.Empty

    End Sub

#End Region

#Region "ＩＣＤ１０ ＯＰＥ"

    ''' <summary>
    ''' ＩＣＤ１０ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnIcd10Ope_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIcd10Ope.Click

        'イベントキャンセルチェック
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            ' Using disposes the dialog whenever the block is left, including the early Exit Sub
            ' and any exception.
            Using frm As New DPCSearchNet.frmICD10Ope

                'ＩＣＤ１０一覧取得（ＩＣとは独立して存在する）
                Dim listIcd10 As New List(Of MAINIcd10Model)
                listIcd10 = Me.getInputDataListIcd10()
                ' The dialog cannot be opened without ICD10 entries, so an empty list stops here
                ' with an input error.
                If listIcd10.Count = 0 Then
                    MsgUtility.ShowErrMessage(Me, "ＩＣＤ１０一覧を入力してください", "入力チェックエラー")
                    Me.spdIcd10.Focus()
                    '項目を選択
                    Me.spdIcd10_Sheet1.ActiveColumnIndex = 1
                    ' Exit Sub inside Try still runs Finally, so _eventCancelFlg is cleared even
                    ' on this early return, and focus is left on column 1 of the ICD10 grid.
                    Exit Sub
                End If

                Dim listOpe As List(Of MAINOpeModel)
                listOpe = Me.getInputDataListOpe()

                ' The dialog gets the ICD10 list to choose from and the ope list as currently
                ' entered on the form.
                frm.ICd10LIST = listIcd10
                frm.OpeLIST = listOpe

                Dim resultDialog As DialogResult
                resultDialog = frm.ShowDialog(Me)

                ' Only OK writes back; on Cancel or any other result the ope grid and the change
                ' flag stay as they were.
                If resultDialog = Windows.Forms.DialogResult.OK Then
                    '変更変数再取得
                    listOpe = frm.OpeLIST

                    '一覧にセット
                    Me.setInputDataListOpe(listOpe)

                    ' ChangeSaikohiKanrenForColor takes the target grid by its name string, so
                    ' each button passes the name of the grid it has just refilled.
                    Me.ChangeSaikohiKanrenForColor("spdOpe")

                    '変更フラグセット
                    Me.setHenkoFlg(True)
                End If

                ' Focus moves to the ope grid whatever the dialog returned.
                Me.spdOpe.Focus()

            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), MyBase.Text & " " & MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub
#End Region


#Region "ＩＣＤ１０ 処置（１）"


    ''' <summary>
    ''' ＩＣＤ１０ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnIcd10Dispose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIcd10Dispose1.Click

        'イベントキャンセルチェック
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            ' Same flow as the ope button, but with the 処置(1) dialog, list and grid.
            Using frm As New DPCSearchNet.frmICD10Dispose1

                'ＩＣＤ１０一覧取得（ＩＣとは独立して存在する）
                Dim listIcd10 As New List(Of MAINIcd10Model)
                listIcd10 = Me.getInputDataListIcd10()
                If listIcd10.Count = 0 Then
                    MsgUtility.ShowErrMessage(Me, "ＩＣＤ１０一覧を入力してください", "入力チェックエラー")
                    Me.spdIcd10.Focus()
                    '項目を選択
                    Me.spdIcd10_Sheet1.ActiveColumnIndex = 1
                    Exit Sub
                End If

                Dim listDispose1 As List(Of MAINDispose1Model)
                listDispose1 = Me.getInputDataListDispose1()

                frm.ICd10LIST = listIcd10
                frm.DisposeLIST = listDispose1

                Dim resultDialog As DialogResult
                resultDialog = frm.ShowDialog(Me)

                ' On OK the list returned through DisposeLIST replaces the 処置(1) grid contents;
                ' otherwise nothing is written.
                If resultDialog = Windows.Forms.DialogResult.OK Then
                    '入力変数再取得
                    listDispose1 = frm.DisposeLIST
                    'フォームへセット
                    Me.setInputDataListDispose1(listDispose1)

                    ' Passes the name of the 処置(1) grid, matching the grid just refilled.
                    Me.ChangeSaikohiKanrenForColor("spdDispose1")

                    '変更フラグセット
                    Me.setHenkoFlg(True)
                End If

                Me.spdDispose1.Focus()
            End Using

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), MyBase.Text & " " & MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

#End Region

#Region "ＩＣＤ１０ 処置（２）"


    ''' <summary>
    ''' ＩＣＤ１０ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnIcd10Dispose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIcd10Dispose2.Click

        'イベントキャンセルチェック
        If _eventCancelFlg Then
            Exit Sub
        End If

        Try
            _eventCancelFlg = True

            ' Same flow again for 処置(2), whose grid also carries the check column handled by the
            ' events above.
            Using frm As New DPCSearchNet.frmICD10Dispose2

                'ＩＣＤ１０一覧取得（ＩＣとは独立して存在する）
                Dim listIcd10 As New List(Of MAINIcd10Model)
                listIcd10 = Me.getInputDataListIcd10()
                If listIcd10.Count = 0 Then
                    MsgUtility.ShowErrMessage(Me, "ＩＣＤ１０一覧を入力してください", "入力チェックエラー")
                    Me.spdIcd10.Focus()
                    '項目を選択
                    Me.spdIcd10_Sheet1.ActiveColumnIndex = 1
                    Exit Sub
                End If

                Dim listDispose2 As List(Of MAINDispose2Model)
                listDispose2 = Me.getInputDataListDispose2()

                frm.ICd10LIST = listIcd10
                frm.DisposeLIST = listDispose2

                Dim resultDialog As DialogResult
                resultDialog = frm.ShowDialog(Me)

                ' Only an OK result copies DisposeLIST back into the 処置(2) grid and sets the
                ' change flag.
                If resultDialog = Windows.Forms.DialogResult.OK Then
                    '入力変数再取得
                    listDispose2 = frm.DisposeLIST
                    'フォームへセット
                    Me.setInputDataListDispose2(listDispose2)

                    ' Passes the name of the 処置(2) grid, matching the grid just refilled.
                    Me.ChangeSaikohiKanrenForColor("spdDispose2")

                    '変更フラグセット
                    Me.setHenkoFlg(True)
                End If

                ' Focus returns to the 処置(2) grid whether or not the dialog was confirmed.
                Me.spdDispose2.Focus()
            End Using
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString(), MyBase.Text & " " & MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try

    End Sub

#End Region

End Class
