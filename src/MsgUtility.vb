''' <summary>
''' The program's message boxes. Responder, when set, answers in place of the box (tests set it).
''' </summary>
Public Module MsgUtility

    ''' <summary>
    ''' Gets only the message and icon, so a test cannot see the owner, title or buttons. Its return
    ''' value stands in for the user's click.
    ''' </summary>
    Public Responder As Func(Of String, MessageBoxIcon, DialogResult)

    Private Function Show(ByVal owner As IWin32Window, ByVal message As String, ByVal title As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        ' When a Responder is set no box appears at all, so every Show call returns at once
        ' without waiting for a user.
        If Responder IsNot Nothing Then
            Return Responder(message, icon)
        End If
        Return MessageBox.Show(owner, message, title, buttons, icon)
    End Function

    ''' <summary>
    ''' The result is dropped, since a box with only an OK button has one possible answer.
    ''' </summary>
    Public Sub ShowErrMessage(ByVal owner As IWin32Window, ByVal message As String, ByVal title As String)
        Show(owner, message, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub ShowInfoMessage(ByVal owner As IWin32Window, ByVal message As String, ByVal title As String)
        Show(owner, message, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub ShowWarningMessage(ByVal owner As IWin32Window, ByVal message As String, ByVal title As String)
        Show(owner, message, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Function ShowConfirmMessageYesNo(ByVal owner As IWin32Window, ByVal message As String, ByVal title As String) As DialogResult
        ' With a Responder set, the result is whatever it returns, which need not be Yes or No.
        Return Show(owner, message, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

End Module
