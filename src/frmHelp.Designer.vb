<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
    Inherits BaseForm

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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("操作マニュアル")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.0.0")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.0.1")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.0")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.1")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.2")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.3")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.4")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.5")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.6")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.7")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 1.1.8")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 2.0.0")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 2.0.1")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 2.0.2")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 2.0.3")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 2.0.4")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 2.0.5")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.0")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.1")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.2")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.3")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.4")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.5")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.6")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.7")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 3.0.8")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 4.0.0")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 4.0.1")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 4.0.2")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 4.0.3")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 4.0.4")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 4.0.5")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 5.0.0")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 5.0.1")
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 5.0.2")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 5.0.3")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 5.0.4")
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 6.0.0")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 6.0.1")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 6.0.2")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ver 6.0.3")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("修正履歴", New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23, TreeNode24, TreeNode25, TreeNode26, TreeNode27, TreeNode28, TreeNode29, TreeNode30, TreeNode31, TreeNode32, TreeNode33, TreeNode34, TreeNode35, TreeNode36, TreeNode37, TreeNode38, TreeNode39, TreeNode40, TreeNode41, TreeNode42})
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("会社概要")
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("問い合わせ、免責事項")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ユーザー登録")
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("使用マスタ")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelp))
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TrvHelp = New System.Windows.Forms.TreeView()
        Me.pnlNode4 = New System.Windows.Forms.Panel()
        Me.lblMensekiInfo = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lnkCompanyDpc = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lnkCompanyQ = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlNode2 = New System.Windows.Forms.Panel()
        Me.spdVer = New FarPoint.Win.Spread.FpSpread()
        Me.spdVer_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlNode6 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnlNode5 = New System.Windows.Forms.Panel()
        Me.btnUserUpdate = New System.Windows.Forms.Button()
        Me.btnUserEntry = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlNode1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnManual = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlNode3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkCompany = New System.Windows.Forms.LinkLabel()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlNode4.SuspendLayout()
        Me.pnlNode2.SuspendLayout()
        CType(Me.spdVer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdVer_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNode6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlNode5.SuspendLayout()
        Me.pnlNode1.SuspendLayout()
        Me.pnlNode3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TrvHelp)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNode4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNode2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNode6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNode5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNode1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlNode3)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 461)
        Me.SplitContainer1.SplitterDistance = 182
        Me.SplitContainer1.TabIndex = 0
        '
        'TrvHelp
        '
        Me.TrvHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrvHelp.Location = New System.Drawing.Point(0, 0)
        Me.TrvHelp.Name = "TrvHelp"
        TreeNode1.Name = "Node1"
        TreeNode1.Text = "操作マニュアル"
        TreeNode2.Name = "Node2_1.0.0"
        TreeNode2.Text = "Ver 1.0.0"
        TreeNode3.Name = "Node2_1.0.1"
        TreeNode3.Text = "Ver 1.0.1"
        TreeNode4.Name = "Node2_1.1.0"
        TreeNode4.Text = "Ver 1.1.0"
        TreeNode5.Name = "Node2_1.1.1"
        TreeNode5.Text = "Ver 1.1.1"
        TreeNode6.Name = "Node2_1.1.2"
        TreeNode6.Text = "Ver 1.1.2"
        TreeNode7.Name = "Node2_1.1.3"
        TreeNode7.Text = "Ver 1.1.3"
        TreeNode8.Name = "Node2_1.1.4"
        TreeNode8.Text = "Ver 1.1.4"
        TreeNode9.Name = "Node2_1.1.5"
        TreeNode9.Text = "Ver 1.1.5"
        TreeNode10.Name = "Node2_1.1.6"
        TreeNode10.Text = "Ver 1.1.6"
        TreeNode11.Name = "Node2_1.1.7"
        TreeNode11.Text = "Ver 1.1.7"
        TreeNode12.Name = "Node2_1.1.8"
        TreeNode12.Text = "Ver 1.1.8"
        TreeNode13.Name = "Node2_2.0.0"
        TreeNode13.Text = "Ver 2.0.0"
        TreeNode14.Name = "Node2_2.0.1"
        TreeNode14.Text = "Ver 2.0.1"
        TreeNode15.Name = "Node2_2.0.2"
        TreeNode15.Text = "Ver 2.0.2"
        TreeNode16.Name = "Node2_2.0.3"
        TreeNode16.Text = "Ver 2.0.3"
        TreeNode17.Name = "Node2_2.0.4"
        TreeNode17.Text = "Ver 2.0.4"
        TreeNode18.Name = "Node2_2.0.5"
        TreeNode18.Text = "Ver 2.0.5"
        TreeNode19.Name = "Node2_3.0.0"
        TreeNode19.Text = "Ver 3.0.0"
        TreeNode20.Name = "Node2_3.0.1"
        TreeNode20.Text = "Ver 3.0.1"
        TreeNode21.Name = "Node2_3.0.2"
        TreeNode21.Text = "Ver 3.0.2"
        TreeNode22.Name = "Node2_3.0.3"
        TreeNode22.Text = "Ver 3.0.3"
        TreeNode23.Name = "Node2_3.0.4"
        TreeNode23.Text = "Ver 3.0.4"
        TreeNode24.Name = "Node2_3.0.5"
        TreeNode24.Text = "Ver 3.0.5"
        TreeNode25.Name = "Node2_3.0.6"
        TreeNode25.Text = "Ver 3.0.6"
        TreeNode26.Name = "Node2_3.0.7"
        TreeNode26.Text = "Ver 3.0.7"
        TreeNode27.Name = "Node2_3.0.8"
        TreeNode27.Text = "Ver 3.0.8"
        TreeNode28.Name = "Node2_4.0.0"
        TreeNode28.Text = "Ver 4.0.0"
        TreeNode29.Name = "Node2_4.0.1"
        TreeNode29.Text = "Ver 4.0.1"
        TreeNode30.Name = "Node2_4.0.2"
        TreeNode30.Text = "Ver 4.0.2"
        TreeNode31.Name = "Node2_4.0.3"
        TreeNode31.Text = "Ver 4.0.3"
        TreeNode32.Name = "Node2_4.0.4"
        TreeNode32.Text = "Ver 4.0.4"
        TreeNode33.Name = "Node2_4.0.5"
        TreeNode33.Text = "Ver 4.0.5"
        TreeNode34.Name = "Node2_5.0.0"
        TreeNode34.Text = "Ver 5.0.0"
        TreeNode35.Name = "Node2_5.0.1"
        TreeNode35.Text = "Ver 5.0.1"
        TreeNode36.Name = "Node2_5.0.2"
        TreeNode36.Text = "Ver 5.0.2"
        TreeNode37.Name = "Node2_5.0.3"
        TreeNode37.Text = "Ver 5.0.3"
        TreeNode38.Name = "Node2_5.0.4"
        TreeNode38.Text = "Ver 5.0.4"
        TreeNode39.Name = "Node2_6.0.0"
        TreeNode39.Text = "Ver 6.0.0"
        TreeNode40.Name = "Node2_6.0.1"
        TreeNode40.Text = "Ver 6.0.1"
        TreeNode41.Name = "Node2_6.0.2"
        TreeNode41.Text = "Ver 6.0.2"
        TreeNode42.Name = "Node2_6.0.3"
        TreeNode42.Text = "Ver 6.0.3"
        TreeNode43.Name = "Node2"
        TreeNode43.Text = "修正履歴"
        TreeNode44.Name = "Node3"
        TreeNode44.Text = "会社概要"
        TreeNode45.Name = "Node4"
        TreeNode45.Text = "問い合わせ、免責事項"
        TreeNode46.Name = "Node5"
        TreeNode46.Text = "ユーザー登録"
        TreeNode47.Name = "Node6"
        TreeNode47.Text = "使用マスタ"
        Me.TrvHelp.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode43, TreeNode44, TreeNode45, TreeNode46, TreeNode47})
        Me.TrvHelp.Size = New System.Drawing.Size(182, 461)
        Me.TrvHelp.TabIndex = 1
        '
        'pnlNode4
        '
        Me.pnlNode4.Controls.Add(Me.lblMensekiInfo)
        Me.pnlNode4.Controls.Add(Me.Label11)
        Me.pnlNode4.Controls.Add(Me.Label7)
        Me.pnlNode4.Controls.Add(Me.lnkCompanyDpc)
        Me.pnlNode4.Controls.Add(Me.Label3)
        Me.pnlNode4.Controls.Add(Me.lnkCompanyQ)
        Me.pnlNode4.Controls.Add(Me.Label4)
        Me.pnlNode4.Location = New System.Drawing.Point(7, 194)
        Me.pnlNode4.Name = "pnlNode4"
        Me.pnlNode4.Size = New System.Drawing.Size(586, 225)
        Me.pnlNode4.TabIndex = 5
        '
        'lblMensekiInfo
        '
        Me.lblMensekiInfo.AutoSize = True
        Me.lblMensekiInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMensekiInfo.Location = New System.Drawing.Point(15, 206)
        Me.lblMensekiInfo.Name = "lblMensekiInfo"
        Me.lblMensekiInfo.Size = New System.Drawing.Size(561, 144)
        Me.lblMensekiInfo.TabIndex = 15
        Me.lblMensekiInfo.Text = resources.GetString("lblMensekiInfo.Text")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label11.Location = New System.Drawing.Point(0, 178)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 12)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "◆　免責事項について　◆"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(411, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "ふくろうさんに不具合がありましたら、お手数ですが、以下のアドレスよりお知らせください。"
        '
        'lnkCompanyDpc
        '
        Me.lnkCompanyDpc.AutoSize = True
        Me.lnkCompanyDpc.Location = New System.Drawing.Point(30, 66)
        Me.lnkCompanyDpc.Name = "lnkCompanyDpc"
        Me.lnkCompanyDpc.Size = New System.Drawing.Size(131, 12)
        Me.lnkCompanyDpc.TabIndex = 9
        Me.lnkCompanyDpc.TabStop = True
        Me.lnkCompanyDpc.Text = "ふくろうさん問い合わせURL"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(279, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "当社への問い合わせは、下記のアドレスよりお送りください。"
        '
        'lnkCompanyQ
        '
        Me.lnkCompanyQ.AutoSize = True
        Me.lnkCompanyQ.Location = New System.Drawing.Point(30, 137)
        Me.lnkCompanyQ.Name = "lnkCompanyQ"
        Me.lnkCompanyQ.Size = New System.Drawing.Size(105, 12)
        Me.lnkCompanyQ.TabIndex = 7
        Me.lnkCompanyQ.TabStop = True
        Me.lnkCompanyQ.Text = "会社問い合わせURL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(2)
        Me.Label4.Size = New System.Drawing.Size(150, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "◆　お問い合わせについて　◆"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlNode2
        '
        Me.pnlNode2.Controls.Add(Me.spdVer)
        Me.pnlNode2.Controls.Add(Me.Label5)
        Me.pnlNode2.Location = New System.Drawing.Point(3, 67)
        Me.pnlNode2.Name = "pnlNode2"
        Me.pnlNode2.Size = New System.Drawing.Size(585, 33)
        Me.pnlNode2.TabIndex = 4
        '
        'spdVer
        '
        Me.spdVer.AccessibleDescription = "spdVer, Sheet1, Row 0, Column 0, 0.0.0"
        Me.spdVer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdVer.EditModeReplace = True
        Me.spdVer.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdVer.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdVer.HorizontalScrollBar.Name = ""
        Me.spdVer.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdVer.HorizontalScrollBar.TabIndex = 0
        Me.spdVer.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdVer.Location = New System.Drawing.Point(8, 28)
        Me.spdVer.Name = "spdVer"
        Me.spdVer.RetainSelectionBlock = False
        Me.spdVer.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdVer.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdVer_Sheet1})
        Me.spdVer.Size = New System.Drawing.Size(582, 418)
        Me.spdVer.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdVer.TabIndex = 7
        Me.spdVer.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdVer.VerticalScrollBar.Name = ""
        Me.spdVer.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdVer.VerticalScrollBar.TabIndex = 267
        Me.spdVer.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdVer.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'spdVer_Sheet1
        '
        Me.spdVer_Sheet1.Reset()
        Me.spdVer_Sheet1.SheetName = "Sheet1"
        Me.spdVer_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdVer_Sheet1.ColumnCount = 3
        Me.spdVer_Sheet1.RowCount = 3
        TextCellType1.ReadOnly = True
        Me.spdVer_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.spdVer_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdVer_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdVer_Sheet1.Cells.Get(0, 0).Value = "0.0.0"
        Me.spdVer_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdVer_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone(), System.Globalization.DateTimeFormatInfo)
        Me.spdVer_Sheet1.Cells.Get(0, 1).ParseFormatString = "yyyy/MM/dd"
        Me.spdVer_Sheet1.Cells.Get(0, 1).Value = New Date(2014, 11, 20, 0, 0, 0, 0)
        Me.spdVer_Sheet1.Cells.Get(0, 2).Value = "「ふくろうさん」リリース"
        Me.spdVer_Sheet1.Cells.Get(1, 0).Value = "0.0.1"
        Me.spdVer_Sheet1.Cells.Get(2, 0).Value = "0.0.2"
        Me.spdVer_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdVer_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdVer_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdVer_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType2
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 0).TabStop = False
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Ver"
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "更新日"
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType3
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 2).TabStop = False
        Me.spdVer_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "修正内容"
        Me.spdVer_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdVer_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdVer_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdVer_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdVer_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdVer_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdVer_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdVer_Sheet1.Columns.Get(0).Label = "Ver"
        Me.spdVer_Sheet1.Columns.Get(0).Locked = True
        Me.spdVer_Sheet1.Columns.Get(0).TabStop = False
        Me.spdVer_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdVer_Sheet1.Columns.Get(0).Width = 41.0!
        Me.spdVer_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdVer_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdVer_Sheet1.Columns.Get(1).Label = "更新日"
        Me.spdVer_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdVer_Sheet1.Columns.Get(1).Width = 71.0!
        TextCellType4.WordWrap = True
        Me.spdVer_Sheet1.Columns.Get(2).CellType = TextCellType4
        Me.spdVer_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdVer_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdVer_Sheet1.Columns.Get(2).Label = "修正内容"
        Me.spdVer_Sheet1.Columns.Get(2).Locked = True
        Me.spdVer_Sheet1.Columns.Get(2).TabStop = False
        Me.spdVer_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdVer_Sheet1.Columns.Get(2).Width = 448.0!
        Me.spdVer_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdVer_Sheet1.DefaultStyle.Locked = True
        Me.spdVer_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdVer_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdVer_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spdVer_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdVer_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdVer_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdVer_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdVer_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdVer_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdVer_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdVer_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdVer_Sheet1.RowHeader.Visible = False
        Me.spdVer_Sheet1.Rows.Default.Resizable = False
        Me.spdVer_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdVer_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdVer_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdVer_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(2)
        Me.Label5.Size = New System.Drawing.Size(97, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "◆　修正履歴　◆"
        '
        'pnlNode6
        '
        Me.pnlNode6.Controls.Add(Me.Panel3)
        Me.pnlNode6.Controls.Add(Me.Label9)
        Me.pnlNode6.Location = New System.Drawing.Point(7, 334)
        Me.pnlNode6.Name = "pnlNode6"
        Me.pnlNode6.Size = New System.Drawing.Size(573, 116)
        Me.pnlNode6.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(573, 100)
        Me.Panel3.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(22, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(397, 60)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "「ICD10対応標準病名マスター」を使用しております。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ICD10対応標準病名マスターは、厚生" &
    "労働省の委託を受けて作成されたもので、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 　一般財団法人医療情報システム開発センター、標準病名マスター作業班、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　社会診療報酬支払基金が著作権を有する。"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(2)
        Me.Label9.Size = New System.Drawing.Size(99, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "◆　使用マスタ　◆"
        '
        'pnlNode5
        '
        Me.pnlNode5.Controls.Add(Me.btnUserUpdate)
        Me.pnlNode5.Controls.Add(Me.btnUserEntry)
        Me.pnlNode5.Controls.Add(Me.Label8)
        Me.pnlNode5.Controls.Add(Me.Label15)
        Me.pnlNode5.Controls.Add(Me.Label16)
        Me.pnlNode5.Location = New System.Drawing.Point(7, 265)
        Me.pnlNode5.Name = "pnlNode5"
        Me.pnlNode5.Size = New System.Drawing.Size(588, 63)
        Me.pnlNode5.TabIndex = 6
        '
        'btnUserUpdate
        '
        Me.btnUserUpdate.Location = New System.Drawing.Point(33, 112)
        Me.btnUserUpdate.Name = "btnUserUpdate"
        Me.btnUserUpdate.Size = New System.Drawing.Size(212, 22)
        Me.btnUserUpdate.TabIndex = 15
        Me.btnUserUpdate.Text = "「ユーザー変更」はこちら"
        Me.btnUserUpdate.UseVisualStyleBackColor = True
        '
        'btnUserEntry
        '
        Me.btnUserEntry.Location = New System.Drawing.Point(33, 48)
        Me.btnUserEntry.Name = "btnUserEntry"
        Me.btnUserEntry.Size = New System.Drawing.Size(212, 22)
        Me.btnUserEntry.TabIndex = 14
        Me.btnUserEntry.Text = "「ユーザー登録」はこちら"
        Me.btnUserEntry.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(346, 12)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "ユーザー登録がお済の方で、変更される場合は、こちらからお願いします。"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label15.Location = New System.Drawing.Point(7, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(146, 12)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "◆　ユーザー登録について　◆"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(22, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(415, 12)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "ユーザー登録をされますと、「ふくろうさん」のバージョンアップなどのご連絡を差し上げます。"
        '
        'pnlNode1
        '
        Me.pnlNode1.BackColor = System.Drawing.SystemColors.Window
        Me.pnlNode1.Controls.Add(Me.Label10)
        Me.pnlNode1.Controls.Add(Me.btnManual)
        Me.pnlNode1.Controls.Add(Me.Label6)
        Me.pnlNode1.Location = New System.Drawing.Point(0, 4)
        Me.pnlNode1.Name = "pnlNode1"
        Me.pnlNode1.Size = New System.Drawing.Size(585, 57)
        Me.pnlNode1.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(350, 12)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "PDFファイルを表示しますので、事前に「Adobe Reader」をご準備ください。"
        '
        'btnManual
        '
        Me.btnManual.Location = New System.Drawing.Point(29, 39)
        Me.btnManual.Name = "btnManual"
        Me.btnManual.Size = New System.Drawing.Size(212, 22)
        Me.btnManual.TabIndex = 12
        Me.btnManual.Text = "「ふくろうさん説明書」を表示"
        Me.btnManual.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(2)
        Me.Label6.Size = New System.Drawing.Size(118, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "◆　操作マニュアル　◆"
        '
        'pnlNode3
        '
        Me.pnlNode3.Controls.Add(Me.Panel1)
        Me.pnlNode3.Controls.Add(Me.Label2)
        Me.pnlNode3.Location = New System.Drawing.Point(2, 121)
        Me.pnlNode3.Name = "pnlNode3"
        Me.pnlNode3.Size = New System.Drawing.Size(573, 67)
        Me.pnlNode3.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lnkCompany)
        Me.Panel1.Controls.Add(Me.lblCompany)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(573, 51)
        Me.Panel1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "株式会社 サンプルソフト "
        '
        'lnkCompany
        '
        Me.lnkCompany.AutoSize = True
        Me.lnkCompany.Location = New System.Drawing.Point(27, 42)
        Me.lnkCompany.Name = "lnkCompany"
        Me.lnkCompany.Size = New System.Drawing.Size(65, 12)
        Me.lnkCompany.TabIndex = 3
        Me.lnkCompany.TabStop = True
        Me.lnkCompany.Text = "会社のＵＲＬ"
        '
        'lblCompany
        '
        Me.lblCompany.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(15, 79)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(149, 12)
        Me.lblCompany.TabIndex = 0
        Me.lblCompany.Text = "*****会社情報を表示*****"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(2)
        Me.Label2.Size = New System.Drawing.Size(97, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "◆　会社概要　◆"
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 500)
        Me.MinimumSize = New System.Drawing.Size(800, 500)
        Me.Name = "frmHelp"
        Me.ShowInTaskbar = True
        Me.Text = "ヘルプ"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlNode4.ResumeLayout(False)
        Me.pnlNode4.PerformLayout()
        Me.pnlNode2.ResumeLayout(False)
        Me.pnlNode2.PerformLayout()
        CType(Me.spdVer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdVer_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNode6.ResumeLayout(False)
        Me.pnlNode6.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlNode5.ResumeLayout(False)
        Me.pnlNode5.PerformLayout()
        Me.pnlNode1.ResumeLayout(False)
        Me.pnlNode1.PerformLayout()
        Me.pnlNode3.ResumeLayout(False)
        Me.pnlNode3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TrvHelp As System.Windows.Forms.TreeView
    Friend WithEvents lnkCompany As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlNode3 As System.Windows.Forms.Panel
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlNode4 As System.Windows.Forms.Panel
    Friend WithEvents pnlNode2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkCompanyQ As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lnkCompanyDpc As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents spdVer As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdVer_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlNode1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnManual As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblMensekiInfo As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pnlNode5 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnUserUpdate As System.Windows.Forms.Button
    Friend WithEvents btnUserEntry As System.Windows.Forms.Button
    Friend WithEvents pnlNode6 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
