<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendMail
    Inherits DPCSearchNet.BaseForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Me.Button3 = New System.Windows.Forms.Button
        Me.FpSpread5 = New FarPoint.Win.Spread.FpSpread
        Me.txtMailAddressOld = New System.Windows.Forms.TextBox
        Me.lblMailAddress = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.txtMailAddressNew = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.lblMailAddressOld = New System.Windows.Forms.Label
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.txtNameNew = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtNameOld = New System.Windows.Forms.TextBox
        Me.lblNameOld = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlEdit = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlEntry = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMailAddress = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEdit.SuspendLayout()
        Me.pnlEntry.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(518, 35)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(89, 39)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "検　索"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'FpSpread5
        '
        Me.FpSpread5.AccessibleDescription = "FpSpread5, Sheet1, Row 0, Column 0, 300"
        Me.FpSpread5.EditModeReplace = True
        Me.FpSpread5.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpread5.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.HorizontalScrollBar.Name = ""
        Me.FpSpread5.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread5.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread5.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread5.Location = New System.Drawing.Point(12, 93)
        Me.FpSpread5.Name = "FpSpread5"
        Me.FpSpread5.RetainSelectionBlock = False
        Me.FpSpread5.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread5.Size = New System.Drawing.Size(687, 320)
        Me.FpSpread5.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread5.TabIndex = 3
        Me.FpSpread5.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.VerticalScrollBar.Name = ""
        Me.FpSpread5.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread5.VerticalScrollBar.TabIndex = 0
        Me.FpSpread5.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'txtMailAddressOld
        '
        Me.txtMailAddressOld.BackColor = System.Drawing.Color.White
        Me.txtMailAddressOld.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMailAddressOld.Location = New System.Drawing.Point(316, 89)
        Me.txtMailAddressOld.MaxLength = 200
        Me.txtMailAddressOld.Name = "txtMailAddressOld"
        Me.txtMailAddressOld.Size = New System.Drawing.Size(384, 19)
        Me.txtMailAddressOld.TabIndex = 6
        '
        'lblMailAddress
        '
        Me.lblMailAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblMailAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailAddress.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailAddress.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMailAddress.Location = New System.Drawing.Point(286, 126)
        Me.lblMailAddress.Name = "lblMailAddress"
        Me.lblMailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMailAddress.Size = New System.Drawing.Size(29, 25)
        Me.lblMailAddress.TabIndex = 705
        Me.lblMailAddress.Text = "（新）"
        Me.lblMailAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsg.Location = New System.Drawing.Point(24, 10)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(504, 68)
        Me.lblMsg.TabIndex = 703
        Me.lblMsg.Text = "【お願い】  バージョンアップをお知らせするご連絡先の登録をお願いします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  　お名前" & _
            "、メールアドレスを入力し、「登録」ボタンを押下してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  　※ユーザー登録及び、変更" & _
            "は、ヘルプからも行えます。"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMailAddressNew
        '
        Me.txtMailAddressNew.BackColor = System.Drawing.Color.White
        Me.txtMailAddressNew.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMailAddressNew.Location = New System.Drawing.Point(316, 129)
        Me.txtMailAddressNew.MaxLength = 200
        Me.txtMailAddressNew.Name = "txtMailAddressNew"
        Me.txtMailAddressNew.Size = New System.Drawing.Size(384, 19)
        Me.txtMailAddressNew.TabIndex = 7
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(415, 163)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(130, 34)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "登　録"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblMailAddressOld
        '
        Me.lblMailAddressOld.BackColor = System.Drawing.Color.Transparent
        Me.lblMailAddressOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailAddressOld.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMailAddressOld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailAddressOld.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMailAddressOld.Location = New System.Drawing.Point(212, 69)
        Me.lblMailAddressOld.Name = "lblMailAddressOld"
        Me.lblMailAddressOld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMailAddressOld.Size = New System.Drawing.Size(104, 25)
        Me.lblMailAddressOld.TabIndex = 702
        Me.lblMailAddressOld.Text = "メールアドレス"
        Me.lblMailAddressOld.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(570, 163)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(130, 34)
        Me.BtnCancel.TabIndex = 9
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'txtNameNew
        '
        Me.txtNameNew.BackColor = System.Drawing.Color.White
        Me.txtNameNew.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNameNew.Location = New System.Drawing.Point(85, 129)
        Me.txtNameNew.MaxLength = 50
        Me.txtNameNew.Name = "txtNameNew"
        Me.txtNameNew.Size = New System.Drawing.Size(130, 19)
        Me.txtNameNew.TabIndex = 5
        Me.txtNameNew.Text = "新お名前"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblName.Location = New System.Drawing.Point(51, 126)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(33, 25)
        Me.lblName.TabIndex = 700
        Me.lblName.Text = "(新）"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNameOld
        '
        Me.txtNameOld.BackColor = System.Drawing.Color.White
        Me.txtNameOld.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNameOld.Location = New System.Drawing.Point(85, 89)
        Me.txtNameOld.MaxLength = 50
        Me.txtNameOld.Name = "txtNameOld"
        Me.txtNameOld.Size = New System.Drawing.Size(130, 19)
        Me.txtNameOld.TabIndex = 4
        Me.txtNameOld.Text = "旧お名前"
        '
        'lblNameOld
        '
        Me.lblNameOld.BackColor = System.Drawing.Color.Transparent
        Me.lblNameOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameOld.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNameOld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameOld.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNameOld.Location = New System.Drawing.Point(19, 69)
        Me.lblNameOld.Name = "lblNameOld"
        Me.lblNameOld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameOld.Size = New System.Drawing.Size(65, 25)
        Me.lblNameOld.TabIndex = 707
        Me.lblNameOld.Text = "お名前"
        Me.lblNameOld.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtName.Location = New System.Drawing.Point(73, 95)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(130, 19)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "お名前"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(212, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(104, 25)
        Me.Label2.TabIndex = 709
        Me.Label2.Text = "メールアドレス"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlEdit
        '
        Me.pnlEdit.Controls.Add(Me.Label8)
        Me.pnlEdit.Controls.Add(Me.Label7)
        Me.pnlEdit.Controls.Add(Me.Label6)
        Me.pnlEdit.Controls.Add(Me.Label5)
        Me.pnlEdit.Controls.Add(Me.Label4)
        Me.pnlEdit.Controls.Add(Me.Label3)
        Me.pnlEdit.Controls.Add(Me.txtNameOld)
        Me.pnlEdit.Controls.Add(Me.lblNameOld)
        Me.pnlEdit.Controls.Add(Me.txtMailAddressOld)
        Me.pnlEdit.Controls.Add(Me.lblMailAddress)
        Me.pnlEdit.Controls.Add(Me.txtMailAddressNew)
        Me.pnlEdit.Controls.Add(Me.lblMailAddressOld)
        Me.pnlEdit.Controls.Add(Me.lblName)
        Me.pnlEdit.Controls.Add(Me.txtNameNew)
        Me.pnlEdit.Location = New System.Drawing.Point(0, 0)
        Me.pnlEdit.Name = "pnlEdit"
        Me.pnlEdit.Size = New System.Drawing.Size(721, 160)
        Me.pnlEdit.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(45, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(504, 25)
        Me.Label8.TabIndex = 715
        Me.Label8.Text = "変更内容を入力し、「登録」ボタンを押下してください。"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(45, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(504, 25)
        Me.Label7.TabIndex = 714
        Me.Label7.Text = "変更がない部分は、お手数ですが、（旧）（新）とも同じ値を入力してください"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Location = New System.Drawing.Point(317, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(26, 18)
        Me.Label6.TabIndex = 711
        Me.Label6.Text = "↓"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(88, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(26, 18)
        Me.Label5.TabIndex = 710
        Me.Label5.Text = "↓"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(282, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(33, 25)
        Me.Label4.TabIndex = 709
        Me.Label4.Text = "(旧）"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(51, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(33, 25)
        Me.Label3.TabIndex = 708
        Me.Label3.Text = "(旧）"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlEntry
        '
        Me.pnlEntry.Controls.Add(Me.Label1)
        Me.pnlEntry.Controls.Add(Me.txtName)
        Me.pnlEntry.Controls.Add(Me.txtMailAddress)
        Me.pnlEntry.Controls.Add(Me.lblMsg)
        Me.pnlEntry.Controls.Add(Me.Label2)
        Me.pnlEntry.Location = New System.Drawing.Point(727, 0)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(722, 130)
        Me.pnlEntry.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(12, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(55, 25)
        Me.Label1.TabIndex = 711
        Me.Label1.Text = "お名前"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMailAddress
        '
        Me.txtMailAddress.BackColor = System.Drawing.Color.White
        Me.txtMailAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMailAddress.Location = New System.Drawing.Point(317, 95)
        Me.txtMailAddress.MaxLength = 200
        Me.txtMailAddress.Name = "txtMailAddress"
        Me.txtMailAddress.Size = New System.Drawing.Size(384, 19)
        Me.txtMailAddress.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(-2, 205)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(746, 49)
        Me.Label9.TabIndex = 716
        Me.Label9.Text = "※インターネットに接続されていないパソコンからユーザー登録を行いますと、""メール未送信""のメッセージが１度表示されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　ふくろうさん" & _
            "はそのまま利用できますが、ユーザー登録は未完了です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　ユーザー" & _
            "登録をご希望の方は、インターネットに接続されているパソコンから弊社ホームページ、又は、ふくろうさんのヘルプよりご登録ください。"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSendMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 262)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.pnlEntry)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.pnlEdit)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(757, 300)
        Me.MinimumSize = New System.Drawing.Size(757, 300)
        Me.Name = "frmSendMail"
        Me.Text = "ユーザー登録"
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEdit.ResumeLayout(False)
        Me.pnlEdit.PerformLayout()
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents FpSpread5 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents txtMailAddressNew As System.Windows.Forms.TextBox
    Public WithEvents lblMailAddressOld As System.Windows.Forms.Label
    Friend WithEvents txtNameNew As System.Windows.Forms.TextBox
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents txtMailAddressOld As System.Windows.Forms.TextBox
    Public WithEvents lblMailAddress As System.Windows.Forms.Label
    Friend WithEvents txtNameOld As System.Windows.Forms.TextBox
    Public WithEvents lblNameOld As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlEdit As System.Windows.Forms.Panel
    Friend WithEvents pnlEntry As System.Windows.Forms.Panel
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMailAddress As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
End Class
