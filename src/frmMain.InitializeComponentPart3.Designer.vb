Partial Class frmMain
    Inherits DPCSearchNet.BaseForm

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'txtMDBVersion
        '
        Me.txtMDBVersion.Location = New System.Drawing.Point(851, 38)
        Me.txtMDBVersion.MaxLength = 4
        Me.txtMDBVersion.Name = "txtMDBVersion"
        Me.txtMDBVersion.ReadOnly = True
        Me.txtMDBVersion.Size = New System.Drawing.Size(39, 19)
        Me.txtMDBVersion.TabIndex = 740
        Me.txtMDBVersion.TabStop = False
        '
        'btnCHANGEMDB
        '
        Me.btnCHANGEMDB.Location = New System.Drawing.Point(913, 60)
        Me.btnCHANGEMDB.Name = "btnCHANGEMDB"
        Me.btnCHANGEMDB.Size = New System.Drawing.Size(83, 24)
        Me.btnCHANGEMDB.TabIndex = 741
        Me.btnCHANGEMDB.TabStop = False
        Me.btnCHANGEMDB.Text = "年度版に変更"
        Me.btnCHANGEMDB.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label24.Location = New System.Drawing.Point(804, 36)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(47, 25)
        Me.Label24.TabIndex = 742
        Me.Label24.Text = "現在"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbChangeMDB
        '
        Me.cmbChangeMDB.DisplayMember = "0"
        Me.cmbChangeMDB.FormattingEnabled = True
        Me.cmbChangeMDB.Location = New System.Drawing.Point(851, 61)
        Me.cmbChangeMDB.Name = "cmbChangeMDB"
        Me.cmbChangeMDB.Size = New System.Drawing.Size(59, 20)
        Me.cmbChangeMDB.TabIndex = 744
        Me.cmbChangeMDB.TabStop = False
        Me.cmbChangeMDB.ValueMember = "0"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.GrpJyoken)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.btnIcd10Dispose2)
        Me.Panel1.Controls.Add(Me.btnIcd10Dispose1)
        Me.Panel1.Controls.Add(Me.btnIcd10Ope)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.spdDispose2)
        Me.Panel1.Controls.Add(Me.chkNonDispose2)
        Me.Panel1.Controls.Add(Me.spdOpe)
        Me.Panel1.Controls.Add(Me.chkNonDispose1)
        Me.Panel1.Controls.Add(Me.spdDispose1)
        Me.Panel1.Controls.Add(Me.spdIcd10)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.chkOtherOpe)
        Me.Panel1.Controls.Add(Me.chkNonOpe)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Location = New System.Drawing.Point(0, 90)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1006, 462)
        Me.Panel1.TabIndex = 745
        '
        'pnlRun
        '
        Me.pnlRun.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRun.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRun.Controls.Add(Me.Label15)
        Me.pnlRun.Controls.Add(Me.BarRun)
        Me.pnlRun.Location = New System.Drawing.Point(373, 28)
        Me.pnlRun.Name = "pnlRun"
        Me.pnlRun.Size = New System.Drawing.Size(293, 76)
        Me.pnlRun.TabIndex = 740
        Me.pnlRun.Visible = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Green
        Me.Label15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label15.Location = New System.Drawing.Point(9, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(274, 25)
        Me.Label15.TabIndex = 740
        Me.Label15.Text = "検索中です．．．"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BarRun
        '
        Me.BarRun.Location = New System.Drawing.Point(9, 44)
        Me.BarRun.Name = "BarRun"
        Me.BarRun.Size = New System.Drawing.Size(274, 20)
        Me.BarRun.TabIndex = 739
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.pnlRun)
        Me.Panel2.Controls.Add(Me.spdMain)
        Me.Panel2.Controls.Add(Me.btnRun)
        Me.Panel2.Controls.Add(Me.lblRunMsg)
        Me.Panel2.Controls.Add(Me.chkOnlyDpc)
        Me.Panel2.Controls.Add(Me.PnlSettei)
        Me.Panel2.Controls.Add(Me.spdWork)
        Me.Panel2.Controls.Add(Me.btnGraphSuii)
        Me.Panel2.Controls.Add(Me.btnGraphRui)
        Me.Panel2.Location = New System.Drawing.Point(1, 550)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1007, 244)
        Me.Panel2.TabIndex = 746
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Location = New System.Drawing.Point(891, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(49, 25)
        Me.Label14.TabIndex = 747
        Me.Label14.Text = "年度版"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerRunMsg
        '
        Me.TimerRunMsg.Interval = 1000
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(896, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 27)
        Me.btnHelp.TabIndex = 748
        Me.btnHelp.Text = "ヘルプ"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnDataSave
        '
        Me.btnDataSave.Location = New System.Drawing.Point(229, 3)
        Me.btnDataSave.Name = "btnDataSave"
        Me.btnDataSave.Size = New System.Drawing.Size(104, 27)
        Me.btnDataSave.TabIndex = 21
        Me.btnDataSave.Text = "データ保存"
        Me.btnDataSave.UseVisualStyleBackColor = True
        '
        'btnDataCall
        '
        Me.btnDataCall.Location = New System.Drawing.Point(339, 3)
        Me.btnDataCall.Name = "btnDataCall"
        Me.btnDataCall.Size = New System.Drawing.Size(104, 27)
        Me.btnDataCall.TabIndex = 22
        Me.btnDataCall.Text = "データ呼出"
        Me.btnDataCall.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.Controls.Add(Me.btnFileRead)
        Me.Panel3.Controls.Add(Me.btnDataSave)
        Me.Panel3.Controls.Add(Me.btnHelp)
        Me.Panel3.Controls.Add(Me.btnDataCall)
        Me.Panel3.Controls.Add(Me.btnClear)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Location = New System.Drawing.Point(-1, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1009, 33)
        Me.Panel3.TabIndex = 751
        '
        'btnFileRead
        '
        Me.btnFileRead.Location = New System.Drawing.Point(449, 3)
        Me.btnFileRead.Name = "btnFileRead"
        Me.btnFileRead.Size = New System.Drawing.Size(104, 27)
        Me.btnFileRead.TabIndex = 750
        Me.btnFileRead.Text = "ファイル読込"
        Me.btnFileRead.UseVisualStyleBackColor = True
        Me.btnFileRead.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LavenderBlush
        Me.Panel4.Controls.Add(Me.cmbSEX)
        Me.Panel4.Controls.Add(Me.txtPtName)
        Me.Panel4.Controls.Add(Me.Label31)
        Me.Panel4.Controls.Add(Me.Label30)
        Me.Panel4.Controls.Add(Me.btnPt)
        Me.Panel4.Controls.Add(Me.txtKarteNo)
        Me.Panel4.Controls.Add(Me.txtTaiinDate)
        Me.Panel4.Controls.Add(Me.Label26)
        Me.Panel4.Controls.Add(Me.txtNyuinDate)
        Me.Panel4.Controls.Add(Me.txtPtNo)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Label29)
        Me.Panel4.Controls.Add(Me.Label27)
        Me.Panel4.Controls.Add(Me.Label28)
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Location = New System.Drawing.Point(0, 34)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(746, 59)
        Me.Panel4.TabIndex = 752
        '
        'cmbSEX
        '
        Me.cmbSEX.DisplayMember = "0"
        Me.cmbSEX.FormattingEnabled = True
        Me.cmbSEX.Location = New System.Drawing.Point(527, 1)
        Me.cmbSEX.Name = "cmbSEX"
        Me.cmbSEX.Size = New System.Drawing.Size(37, 20)
        Me.cmbSEX.TabIndex = 745
        Me.cmbSEX.TabStop = False
        Me.cmbSEX.ValueMember = "0"
        Me.cmbSEX.Visible = False
        '
        'txtPtName
        '
        Me.txtPtName.BackColor = System.Drawing.Color.White
        Me.txtPtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPtName.Location = New System.Drawing.Point(237, 25)
        Me.txtPtName.MaxLength = 100
        Me.txtPtName.Name = "txtPtName"
        Me.txtPtName.Size = New System.Drawing.Size(192, 19)
        Me.txtPtName.TabIndex = 25
        Me.txtPtName.Text = "9999999999"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.Location = New System.Drawing.Point(491, -1)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(35, 25)
        Me.Label31.TabIndex = 743
        Me.Label31.Text = "性別"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label31.Visible = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label30.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label30.Location = New System.Drawing.Point(70, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(456, 17)
        Me.Label30.TabIndex = 739
        Me.Label30.Text = "患者情報はデータ保存を行う場合に入力してください。(退院年月日は任意)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPt
        '
        Me.btnPt.Image = CType(resources.GetObject("btnPt.Image"), System.Drawing.Image)
        Me.btnPt.Location = New System.Drawing.Point(169, 24)
        Me.btnPt.Name = "btnPt"
        Me.btnPt.Size = New System.Drawing.Size(22, 22)
        Me.btnPt.TabIndex = 24
        Me.btnPt.TabStop = False
        Me.btnPt.UseVisualStyleBackColor = True
        '
        'txtKarteNo
        '
        Me.txtKarteNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtKarteNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKarteNo.Location = New System.Drawing.Point(670, 5)
        Me.txtKarteNo.MaxLength = 10
        Me.txtKarteNo.Name = "txtKarteNo"
        Me.txtKarteNo.Size = New System.Drawing.Size(73, 19)
        Me.txtKarteNo.TabIndex = 737
        Me.txtKarteNo.TabStop = False
        Me.txtKarteNo.Visible = False
        '
        'txtTaiinDate
        '
        Me.txtTaiinDate.BackColor = System.Drawing.Color.White
        Me.txtTaiinDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTaiinDate.Location = New System.Drawing.Point(672, 24)
        Me.txtTaiinDate.MaxLength = 8
        Me.txtTaiinDate.Name = "txtTaiinDate"
        Me.txtTaiinDate.Size = New System.Drawing.Size(61, 19)
        Me.txtTaiinDate.TabIndex = 27
        Me.txtTaiinDate.Text = "99999999"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label26.Location = New System.Drawing.Point(7, 4)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(111, 14)
        Me.Label26.TabIndex = 732
        Me.Label26.Text = "患者情報"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNyuinDate
        '
        Me.txtNyuinDate.BackColor = System.Drawing.Color.White
        Me.txtNyuinDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNyuinDate.Location = New System.Drawing.Point(531, 25)
        Me.txtNyuinDate.MaxLength = 8
        Me.txtNyuinDate.Name = "txtNyuinDate"
        Me.txtNyuinDate.Size = New System.Drawing.Size(61, 19)
        Me.txtNyuinDate.TabIndex = 26
        Me.txtNyuinDate.Text = "99999999"
        '
        'txtPtNo
        '
        Me.txtPtNo.BackColor = System.Drawing.Color.White
        Me.txtPtNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPtNo.Location = New System.Drawing.Point(96, 26)
        Me.txtPtNo.MaxLength = 10
        Me.txtPtNo.Name = "txtPtNo"
        Me.txtPtNo.Size = New System.Drawing.Size(73, 19)
        Me.txtPtNo.TabIndex = 23
        Me.txtPtNo.Text = "9999999999"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label22.Location = New System.Drawing.Point(190, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(46, 25)
        Me.Label22.TabIndex = 697
        Me.Label22.Text = "氏名"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Location = New System.Drawing.Point(31, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(63, 25)
        Me.Label19.TabIndex = 696
        Me.Label19.Text = "患者番号"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label29.Location = New System.Drawing.Point(585, 42)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(85, 10)
        Me.Label29.TabIndex = 738
        Me.Label29.Text = "(YYYYMMDD)"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label27.Location = New System.Drawing.Point(595, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(77, 25)
        Me.Label27.TabIndex = 735
        Me.Label27.Text = "退院年月日"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label28.Location = New System.Drawing.Point(447, 42)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(85, 10)
        Me.Label28.TabIndex = 734
        Me.Label28.Text = "(YYYYMMDD)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label25.Location = New System.Drawing.Point(454, 23)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(77, 25)
        Me.Label25.TabIndex = 698
        Me.Label25.Text = "入院年月日"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtChildPugh
        '
        Me.txtChildPugh.BackColor = System.Drawing.Color.White
        Me.txtChildPugh.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtChildPugh.Location = New System.Drawing.Point(372, 126)
        Me.txtChildPugh.MaxLength = 2
        Me.txtChildPugh.Name = "txtChildPugh"
        Me.txtChildPugh.Size = New System.Drawing.Size(36, 19)
        Me.txtChildPugh.TabIndex = 725
        Me.txtChildPugh.Text = "99"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1008, 756)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmbChangeMDB)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnCHANGEMDB)
        Me.Controls.Add(Me.txtMDBVersion)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1022, 726)
        Me.Name = "frmMain"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.Text = "ふくろうさん "
        CType(Me.spdMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdMain_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdOpe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdOpe_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdIcd10_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdIcd10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpJyoken.ResumeLayout(False)
        Me.GrpJyoken.PerformLayout()
        CType(Me.spdDispose1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdDispose1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdDispose2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdDispose2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlSettei.ResumeLayout(False)
        Me.PnlSettei.PerformLayout()
        CType(Me.spdWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdWork_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlRun.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
