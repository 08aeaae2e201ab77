Imports DPCSearchNet

''' <summary>The user registration mail, against the mail stand-in, and its start-up rule.</summary>
Public Class MailTests
    Implements IDisposable

    Private ReadOnly _server As Process
    ''' <summary>
    ''' Filled on the process output thread and read by the test thread, so every access takes its
    ''' lock.
    ''' </summary>
    Private ReadOnly _received As New Text.StringBuilder
    Private Const Port As Integer = 2526

    Public Sub New()
        TestApp.Reset()
        ' The server executable is found relative to the test output folder and runs under mono on
        ' the fixed port.
        Dim exe = IO.Path.Combine(TestApp.AppDir, "..", "..", "..", "..", "..", "stubs", "Mail", "bin", "Debug", "net48", "MailStandIn.exe")
        _server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim ready As New Threading.ManualResetEvent(False)
        AddHandler _server.OutputDataReceived, Sub(s, e)
                                                   SyncLock _received
                                                       _received.AppendLine(e.Data)
                                                   End SyncLock
                                                   ' Output ends with a Nothing line, which explains
                                                   ' the check. The first line starting with
                                                   ' "Listening" releases the wait.
                                                   If e.Data IsNot Nothing AndAlso e.Data.StartsWith("Listening") Then ready.Set()
                                               End Sub
        _server.BeginOutputReadLine()
        ' Up to 30 seconds. A server that never listens fails the test here, before any mail is
        ' attempted.
        Assert.True(ready.WaitOne(30000))
        DPCSearchNet.My.MySettings.Default("MailHost") = "127.0.0.1"
        DPCSearchNet.My.MySettings.Default("MailPort") = Port
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test, so every test ends its own server process.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Kill()
        _server.Dispose()
    End Sub

    ''' <summary>
    ''' Polls up to 100 times, 100 ms apart, for a line holding only a dot, which ends SMTP message
    ''' data. After about ten seconds it returns what it has, so the asserts show partial text.
    ''' </summary>
    Private Function Received() As String
        For i = 1 To 100
            SyncLock _received
                If _received.ToString().Contains(vbLf & "." & vbLf) OrElse _received.ToString().Contains(vbCrLf & "." & vbCrLf) Then Return _received.ToString()
            End SyncLock
            Threading.Thread.Sleep(100)
        Next
        Return _received.ToString()
    End Function

    <Fact>
    Public Sub The_first_start_registers_the_user_by_mail_and_the_next_start_does_not_ask_again()
        Dim entry = IO.Path.Combine(TestApp.AppDir, "UserEntry.txt")
        ' Reset wrote this file. Deleting it makes the start ask for registration, so the dialog
        ' is armed before the form opens.
        IO.File.Delete(entry)
        TestApp.OnDialog(Of frmSendMail)(Sub(dlg)
                                              dlg.txtName.Text = "山田花子"
                                              dlg.txtMailAddress.Text = "hanako@example.com"
                                              dlg.btnOk.PerformClick()
                                          End Sub)
        Using TestApp.OpenMain()
        End Using
        Dim mail = Received()
        Assert.Contains("お名前：山田花子", mail)
        Assert.Contains("メールアドレス：hanako@example.com", mail)
        ' Registration writes one line back, and the second start then does not show the dialog.
        Assert.Equal(1, IO.File.ReadAllLines(entry).Length)

        Dim asked = False
        TestApp.OnDialog(Of frmSendMail)(Sub(dlg)
                                              asked = True
                                              dlg.BtnCancel.PerformClick()
                                          End Sub)
        Using TestApp.OpenMain()
            TestApp.Pump()
        End Using
        Assert.False(asked)
    End Sub

    <Fact>
    Public Sub Registration_without_a_name_is_refused()
        ' The dialog is shown on its own, without the main window, so the refusal is the only
        ' message recorded.
        Using dlg As New frmSendMail With {.gameMode = 1}
            dlg.Show()
            TestApp.Pump()
            dlg.txtMailAddress.Text = "hanako@example.com"
            dlg.btnOk.PerformClick()
            Assert.Equal({"お名前を入力してください"}, TestApp.Messages.ToArray())
        End Using
    End Sub

End Class
