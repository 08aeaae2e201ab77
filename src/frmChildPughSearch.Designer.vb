<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChildPughSearch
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.FpSpread5 = New FarPoint.Win.Spread.FpSpread()
        Me.cmbPt = New System.Windows.Forms.ComboBox()
        Me.cmbNosyo = New System.Windows.Forms.ComboBox()
        Me.cmbFukusui = New System.Windows.Forms.ComboBox()
        Me.cmbAlb = New System.Windows.Forms.ComboBox()
        Me.cmbBil = New System.Windows.Forms.ComboBox()
        Me.txtChildPugh = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.FpSpread5.AccessibleDescription = "FpSpread5, Sheet1, Row 0, Column 0, 100"
        Me.FpSpread5.EditModeReplace = True
        Me.FpSpread5.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpread5.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.HorizontalScrollBar.Name = ""
        Me.FpSpread5.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpread5.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread5.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread5.Location = New System.Drawing.Point(12, 93)
        Me.FpSpread5.Name = "FpSpread5"
        Me.FpSpread5.RetainSelectionBlock = False
        Me.FpSpread5.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread5.Size = New System.Drawing.Size(687, 320)
        Me.FpSpread5.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread5.TabIndex = 3
        Me.FpSpread5.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.VerticalScrollBar.Name = ""
        Me.FpSpread5.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.FpSpread5.VerticalScrollBar.TabIndex = 0
        Me.FpSpread5.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'cmbPt
        '
        Me.cmbPt.FormattingEnabled = True
        Me.cmbPt.Location = New System.Drawing.Point(105, 130)
        Me.cmbPt.Name = "cmbPt"
        Me.cmbPt.Size = New System.Drawing.Size(121, 20)
        Me.cmbPt.TabIndex = 4
        '
        'cmbNosyo
        '
        Me.cmbNosyo.FormattingEnabled = True
        Me.cmbNosyo.Location = New System.Drawing.Point(105, 104)
        Me.cmbNosyo.Name = "cmbNosyo"
        Me.cmbNosyo.Size = New System.Drawing.Size(121, 20)
        Me.cmbNosyo.TabIndex = 3
        '
        'cmbFukusui
        '
        Me.cmbFukusui.FormattingEnabled = True
        Me.cmbFukusui.Location = New System.Drawing.Point(105, 78)
        Me.cmbFukusui.Name = "cmbFukusui"
        Me.cmbFukusui.Size = New System.Drawing.Size(121, 20)
        Me.cmbFukusui.TabIndex = 2
        '
        'cmbAlb
        '
        Me.cmbAlb.FormattingEnabled = True
        Me.cmbAlb.Location = New System.Drawing.Point(105, 52)
        Me.cmbAlb.Name = "cmbAlb"
        Me.cmbAlb.Size = New System.Drawing.Size(121, 20)
        Me.cmbAlb.TabIndex = 1
        '
        'cmbBil
        '
        Me.cmbBil.FormattingEnabled = True
        Me.cmbBil.Location = New System.Drawing.Point(105, 26)
        Me.cmbBil.Name = "cmbBil"
        Me.cmbBil.Size = New System.Drawing.Size(121, 20)
        Me.cmbBil.TabIndex = 0
        '
        'txtChildPugh
        '
        Me.txtChildPugh.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtChildPugh.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.txtChildPugh.Location = New System.Drawing.Point(317, 75)
        Me.txtChildPugh.Name = "txtChildPugh"
        Me.txtChildPugh.ReadOnly = True
        Me.txtChildPugh.Size = New System.Drawing.Size(40, 23)
        Me.txtChildPugh.TabIndex = 10
        Me.txtChildPugh.TabStop = False
        Me.txtChildPugh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(265, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(145, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Child-Pughスコア合計"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(62, 133)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "PT（%）"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(70, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "脳症"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "腹水"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(41, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Alb（g/dll）"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Bil（mg/dll）"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(248, 169)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(343, 169)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 6
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'frmChildPughSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 220)
        Me.Controls.Add(Me.cmbPt)
        Me.Controls.Add(Me.cmbNosyo)
        Me.Controls.Add(Me.cmbFukusui)
        Me.Controls.Add(Me.cmbAlb)
        Me.Controls.Add(Me.cmbBil)
        Me.Controls.Add(Me.txtChildPugh)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(460, 259)
        Me.MinimumSize = New System.Drawing.Size(460, 259)
        Me.Name = "frmChildPughSearch"
        Me.Text = "肝硬変のChild-Pugh分類検索"
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents FpSpread5 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtChildPugh As System.Windows.Forms.TextBox
    Friend WithEvents cmbBil As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAlb As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFukusui As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNosyo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPt As System.Windows.Forms.ComboBox
End Class
