Imports System.Reflection

''' <summary>
''' Burn Index を求めるダイアログ: III度熱傷の面積(%) + II度熱傷の面積(%) × 1/2。OK で
''' BURNINDEX に返す。
''' </summary>
Public Class frmBurnIndex

    ''' <summary>エベントキャンセルフラグ</summary>
    Private _eventCancelFlg As Boolean = True

    ''' <summary>
    ''' Set only after OK passes both checks; Cancel leaves it unchanged. For example, 10 and 25
    ''' give "22.5".
    ''' </summary>
    Public Property BURNINDEX As String

#Region "イベント"
    Private Sub frmBurnIndex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The flag is still True here, so the TextChanged events that these assignments raise are
        ' skipped, and the label is filled by the direct call below.
        Me.ItemClear(Me.Controls)
        txtBurn3.Text = "0"
        txtBurn2.Text = "0"
        showBurnIndex()
    End Sub

    Private Sub frmBurnIndex_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Events and both buttons do nothing until the form is shown, which keeps load-time
        ' changes from being acted on.
        _eventCancelFlg = False
    End Sub

    Private Sub txtBurn_TextChanged(sender As Object, e As EventArgs) Handles txtBurn3.TextChanged, txtBurn2.TextChanged
        If _eventCancelFlg Then
            Exit Sub
        End If
        showBurnIndex()
    End Sub

    Private Sub txtBurn_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBurn3.KeyDown, txtBurn2.KeyDown
        ' KeyDown records the verdict and the next KeyPress reads it back. The True allows one
        ' decimal point per box.
        Call Utilitys.setIsTextNumeric_KeyDown(e, True)
    End Sub

    Private Sub txtBurn_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBurn3.KeyPress, txtBurn2.KeyPress
        If Utilitys.getIsTextNumeric_KeyPress() Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Me.DialogResult = DialogResult.Cancel
        Me.Dispose()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            ' Holding the flag True blocks TextChanged and the other button while error boxes are
            ' open. Finally clears it again, even after Exit Sub.
            _eventCancelFlg = True
            If checkInput(txtBurn3, "III度熱傷") AndAlso checkInput(txtBurn2, "II度熱傷") Then
                ' Each area can pass on its own while the sum still fails. For example, 60 and 50
                ' each pass but total 110.
                If Val(txtBurn3.Text) + Val(txtBurn2.Text) > 100 Then
                    MsgUtility.ShowErrMessage(Me, "熱傷面積の合計は100%以下で入力してください", "入力チェックエラー")
                    txtBurn3.Focus()
                    Exit Sub
                End If
                BURNINDEX = calcBurnIndex().ToString()
                Me.DialogResult = DialogResult.OK
                Me.Dispose()
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

    Private Function checkInput(ByVal txt As TextBox, ByVal name As String) As Boolean
        ' IsNumeric fails on empty text, so a cleared box is rejected here rather than being read
        ' as 0.
        If Not IsNumeric(txt.Text) OrElse Val(txt.Text) < 0 OrElse Val(txt.Text) > 100 Then
            MsgUtility.ShowErrMessage(Me, name & "の面積は0から100までの数字で入力してください", "入力チェックエラー")
            txt.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>III度の面積 + II度の面積 × 1/2</summary>
    Private Function calcBurnIndex() As Decimal
        ' Decimal division keeps the half exactly. For example, III 10 and II 25 give 10 + 12.5 =
        ' 22.5.
        Return CDec(Val(txtBurn3.Text)) + CDec(Val(txtBurn2.Text)) / 2
    End Function

    Private Sub showBurnIndex()
        ' Called on every text change, so the label always shows the current value. Val gives 0
        ' for unreadable text, so the label can show a value that OK will still reject.
        lblBurnIndex.Text = "Burn Index：" & calcBurnIndex().ToString()
    End Sub

End Class
