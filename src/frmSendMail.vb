' Collects a user's name and mail address for a new registration (mode 1), or old and new pairs
' for a change (mode 2), then mails them through SMTP and appends a timestamped line to a local
' file. The caller must set gameMode before the form loads. Load calls formInit to show the
' matching panel, and Shown then sets the first focus. OK validates the fields for the current
' mode, sends the mail, writes the file, sets DialogResult and disposes the form. _eventCancelFlg
' is shared by every handler: it ignores button clicks until Shown has finished and while another
' handler is running.
Imports System.Net.Mail
Imports System.Net

''' ************************************************************************************************
''' <summary>
''' 【　機能　】 ユーザー登録（入力）フォーム
'''              ユーザー変更フォーム
''' 【　機能説明　】 ユーザーのメールアドレス、お名前の登録、変更を行う。
'''                   ※　gameMode    1:ユーザー登録
'''                                   2:ユーザー変更
''' </summary>
''' ************************************************************************************************
Public Class frmSendMail


#Region "フィールド"

    'イベントキャンセルフラグ(True：キャンセル)
    Private _eventCancelFlg As Boolean = True

#End Region
#Region "プロパティー"
    ''' <summary>　画面操作モード(1:ユーザー登録  2:ユーザー変更)
    ''' </summary>
    Property gameMode() As Integer = 1

#End Region

#Region "＃フォームイベント"
    ''' -----------------------------------------------------------------------------------------------
    ''' <summary>
    '''     Form.loadイベント処理 
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' -----------------------------------------------------------------------------------------------
    Private Sub frmSendMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            '画面初期化処理
            formInit()

            ' Show and Refresh make the form visible and painted before Load returns.
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            ' The caption combines the form title with the name of the running method, found by
            ' reflection, so the message says where the failure happened.
            MsgUtility.showErrMessage(Me, "予期せぬエラーが発生しました" & _
                  ControlChars.CrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' -----------------------------------------------------------------------------------------------
    ''' <summary>
    '''     Form.shownイベント処理 
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' -----------------------------------------------------------------------------------------------
    Private Sub frmSendMail_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try

            '初期フォーカス設定
            If gameMode = 1 Then
                ' Focus is set here rather than in Load because a control can only take focus once
                ' the form is visible.
                txtName.Focus()
            Else

                txtNameOld.Focus()
            End If
            Me.Activate()

        Catch ex As Exception
            MsgUtility.showErrMessage(Me, "予期せぬエラーが発生しました" & _
                ControlChars.CrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        Finally
            'イベント操作キャンセル解除
            _eventCancelFlg = False
        End Try
    End Sub
#End Region

#Region "＃ボタンイベント"

    ''' -----------------------------------------------------------------------------------------------
    ''' <summary>
    '''     キャンセルボタン押下時の処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' -----------------------------------------------------------------------------------------------
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' The flag starts True and is first cleared in Shown's Finally, so a click that arrives
        ' before the form has been shown, or during another handler, is dropped.
        If _eventCancelFlg = True Then Exit Sub

        Try
            'イベント操作キャンセル設定
            _eventCancelFlg = True
            ' DialogResult is set before Dispose so that a ShowDialog caller reads Cancel.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            MsgUtility.showErrMessage(Me, "予期せぬエラーが発生しました" & _
                    ControlChars.CrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        Finally
            'イベント操作キャンセル解除
            _eventCancelFlg = False
        End Try

    End Sub
    ''' -----------------------------------------------------------------------------------------------
    ''' <summary>
    '''     OKボタン押下時の処理
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' -----------------------------------------------------------------------------------------------
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' This uses the same gate as Cancel, so a second OK click cannot start a second mail send
        ' while the first is still running.
        If _eventCancelFlg = True Then Exit Sub

        Try
            'イベント操作キャンセル設定
            _eventCancelFlg = True

            'チェック処理
            If gameMode = 1 Then
                ' The check is an exact comparison with String.Empty, so a field holding only
                ' spaces passes validation.
                If Me.txtName.Text = String.Empty Then
                    txtName.Focus()
                    MsgUtility.showErrMessage(Me, "お名前を入力してください", "入力チェックエラー")
                    ' Exit Sub inside the Try still runs Finally, which clears the flag so the
                    ' user can correct the field and press OK again.
                    Exit Sub
                End If

                If Me.txtMailAddress.Text = String.Empty Then
                    MsgUtility.showErrMessage(Me, "メールアドレスを入力してください", "入力チェックエラー")
                    txtMailAddress.Focus()
                    Exit Sub
                End If

            Else
                If Me.txtNameOld.Text = String.Empty Then
                    txtNameOld.Focus()
                    MsgUtility.showErrMessage(Me, "お名前（旧）を入力してください", "入力チェックエラー")
                    Exit Sub
                End If
                If Me.txtNameNew.Text = String.Empty Then
                    txtNameNew.Focus()
                    MsgUtility.showErrMessage(Me, "お名前（新）を入力してください", "入力チェックエラー")
                    Exit Sub
                End If
                If Me.txtMailAddressOld.Text = String.Empty Then
                    MsgUtility.showErrMessage(Me, "メールアドレス（旧）を入力してください", "入力チェックエラー")
                    txtMailAddressOld.Focus()
                    Exit Sub
                End If
                If Me.txtMailAddressNew.Text = String.Empty Then
                    MsgUtility.showErrMessage(Me, "メールアドレス（新）を入力してください", "入力チェックエラー")
                    txtMailAddressNew.Focus()
                    Exit Sub
                End If
            End If

            'ふくろうさんへメール送信
            sendMailToFukurosan()

            'ファイル出力（UserEntry.txt)
            WriteFileUserEntry()

            'ユーザー登録結果
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' The form closes with OK whatever sendMailToFukurosan returned, because its Boolean
            ' result is not inspected here.
            Me.Dispose()

        Catch ex As Exception
            MsgUtility.showErrMessage(Me, "予期せぬエラーが発生しました" & _
                    ControlChars.CrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        Finally
            'イベント操作キャンセル解除
            _eventCancelFlg = False
        End Try

    End Sub
#End Region

#Region "メソッド"


    ''' -----------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 【　機能　】　画面初期化
    ''' 【　機能説明　】 画面上のボタン、フィールドを初期化する。
    ''' </summary>
    ''' -----------------------------------------------------------------------------------------------
    Private Sub formInit()

        '　画面内項目初期化
        Me.ItemClear(Me.Controls)


        '画面操作モード
        Select Case gameMode
            ' If gameMode is neither 1 nor 2, no case matches, so the title and panel visibility
            ' stay as designed.
            Case 1
                Me.Text = "ユーザー登録"
                pnlEntry.Visible = True
                ' Each mode moves its own panel to the origin and hides the other, so both layouts
                ' occupy the same spot on the form.
                pnlEntry.Location = New Point(0, 0)
                pnlEdit.Visible = False
            Case 2
                Me.Text = "ユーザー変更"
                pnlEntry.Visible = False
                pnlEdit.Visible = True
                pnlEdit.Location = New Point(0, 0)
        End Select
    End Sub

    ''' -----------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 【　機能　】　メールサーバーを使って、メールを送信する。
    ''' 【　機能説明　】 メールサーバーを使って、メールを送信する。
    ''' </summary>
    ''' <returns>終了コード</returns>
    ''' -----------------------------------------------------------------------------------------------
    Private Function sendMailToFukurosan() As Boolean

        Try

            'メール送信者情報設定
            Dim fromAddress As New MailAddress("registration@mailhost.example", "ふくろうさん")
            'メール宛先
            Dim toAddress As New MailAddress("registration@mailhost.example", "ふくろうさん")

            'メールに埋め込む内容
            Dim message As New MailMessage(fromAddress, toAddress)
            '件名
            message.Subject = "【ふくろうさん】" & Me.Text

            '本文
            message.Body = "お名前：" & Me.txtName.Text & _
                        vbCrLf & "メールアドレス：" & Me.txtMailAddress.Text & _
                        vbCrLf & vbCrLf & "お名前（旧）：" & Me.txtNameOld.Text & _
                        vbCrLf & "メールアドレス（旧）：" & Me.txtMailAddressOld.Text & _
                        vbCrLf & vbCrLf & "お名前（新）：" & Me.txtNameNew.Text & _
                        vbCrLf & "メールアドレス（新）：" & Me.txtMailAddressNew.Text
            '送信インスタンス生成
            Dim client As New SmtpClient
            ' The host, port and password come from application settings, while the user name and
            ' both addresses are fixed in code.
            client.Host = My.Settings.MailHost
            client.Port = My.Settings.MailPort
            client.DeliveryMethod = SmtpDeliveryMethod.Network
            client.Credentials = New NetworkCredential("registration@mailhost.example", My.Settings.MailPassword)
            'メール送信処理
            Try
                ' A failure here is handled without rethrowing. An SmtpException shows a warning
                ' that points the user to the inquiry form, and any other exception shows the
                ' error text. Both paths return False.
                client.Send(message)
            Catch ex1 As SmtpException
                MsgUtility.showWarningMessage(Me, "メールが送信できませんでした。" & _
                                                  vbCrLf & "「ふくろうさん」のユーザー登録は当社ホームページの" & _
                                                  vbCrLf & "「お問い合わせフォーム」よりお願いします。", "メール未送信")
                Return False
            Catch ex2 As Exception
                MsgUtility.showErrMessage(Me, "予期せぬエラーが発生しました" & _
                                        "(メール送信時エラー(send))" & _
                                        ControlChars.CrLf & ex2.ToString(), Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
                Return False
            Finally
                'インスタント開放
                message.Dispose()
                ' Finally disposes the message and the client on success and on both catch paths.
                client.Dispose()
            End Try

            ' This line is reached only when Send succeeded, because both inner catches return
            ' early.
            Return True

        Catch ex As Exception
            MsgUtility.showErrMessage(Me, "予期せぬエラーが発生しました" & _
                                        "(メール送信時エラー)" & _
                                        ControlChars.CrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try

        ' This line is reached only after the outer Catch, for example when building a MailAddress
        ' or reading a setting throws before Send.
        Return False

    End Function

    ''' -----------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 【　機能　】　ユーザー登録結果ファイル（UserEntry.txt)にエントリー内容（年月日時刻+モード()を出力する。
    ''' </summary>
    ''' <returns>終了コード</returns>
    ''' -----------------------------------------------------------------------------------------------
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Private Function WriteFileUserEntry() As Boolean
        Try

            'CSVパス作成
            Dim pathFileName As String = My.Application.Info.DirectoryPath + "\UserEntry.txt"
            '出力ファイル情報
            Dim fiOutPutFile As New System.IO.FileInfo(pathFileName)
            ' CreateText is used when the file is missing and AppendText when it exists, so every
            ' OK adds one line and earlier lines are kept.
            If Not fiOutPutFile.Exists Then
                'ファイル作成
                Dim sw As IO.StreamWriter = fiOutPutFile.CreateText
                ' Now is formatted by the current culture and is followed by the mode number in
                ' parentheses, so a registration line ends in "(1)" and a change line ends in
                ' "(2)".
                sw.WriteLine(Now & "(" & gameMode & ")")
                sw.Flush()
                sw.Close()
            Else
                'ファイル追加
                Dim sw As IO.StreamWriter = fiOutPutFile.AppendText
                sw.WriteLine(Now & "(" & gameMode & ")")
                sw.Flush()
                sw.Close()
            End If

            ' True means the line was written and the writer was closed.
            Return True

        Catch ex As Exception
            MsgUtility.showErrMessage(Me, "予期せぬエラーが発生しました" & _
                                    ControlChars.CrLf & ex.ToString(), Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
        ' The result is False only after the Catch has already shown the error. btnOk_Click
        ' ignores this value and closes the form anyway.
        Return False
    End Function


#End Region


End Class
