<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpeSearch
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTensuname = New System.Windows.Forms.TextBox
        Me.txtKcd = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.spdOpe = New FarPoint.Win.Spread.FpSpread
        Me.spdOpe_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.FpSpread5 = New FarPoint.Win.Spread.FpSpread
        CType(Me.spdOpe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdOpe_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(518, 35)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(89, 39)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "検　索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(431, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 751
        Me.Label5.Text = "を含む"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTensuname
        '
        Me.txtTensuname.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTensuname.Location = New System.Drawing.Point(127, 51)
        Me.txtTensuname.MaxLength = 255
        Me.txtTensuname.Name = "txtTensuname"
        Me.txtTensuname.Size = New System.Drawing.Size(314, 19)
        Me.txtTensuname.TabIndex = 1
        '
        'txtKcd
        '
        Me.txtKcd.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKcd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKcd.Location = New System.Drawing.Point(127, 26)
        Me.txtKcd.MaxLength = 10
        Me.txtKcd.Name = "txtKcd"
        Me.txtKcd.Size = New System.Drawing.Size(70, 19)
        Me.txtKcd.TabIndex = 0
        Me.txtKcd.Text = "K03"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(515, 431)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(610, 431)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 5
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(1, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(125, 25)
        Me.Label1.TabIndex = 743
        Me.Label1.Text = "点数表名（手術名）"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(6, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(120, 25)
        Me.Label2.TabIndex = 742
        Me.Label2.Text = "Kコード（手術コード）"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'spdOpe
        '
        Me.spdOpe.AccessibleDescription = "spdOpe, Sheet1, Row 0, Column 0, K300"
        Me.spdOpe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.spdOpe.EditModeReplace = True
        Me.spdOpe.FocusRenderer = FocusIndicatorRenderer1
        Me.spdOpe.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdOpe.HorizontalScrollBar.Name = ""
        Me.spdOpe.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdOpe.HorizontalScrollBar.TabIndex = 240
        Me.spdOpe.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdOpe.Location = New System.Drawing.Point(12, 93)
        Me.spdOpe.Name = "spdOpe"
        Me.spdOpe.RetainSelectionBlock = False
        Me.spdOpe.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdOpe.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdOpe_Sheet1})
        Me.spdOpe.Size = New System.Drawing.Size(687, 325)
        Me.spdOpe.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdOpe.TabIndex = 3
        Me.spdOpe.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdOpe.VerticalScrollBar.Name = ""
        Me.spdOpe.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdOpe.VerticalScrollBar.TabIndex = 241
        Me.spdOpe.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'spdOpe_Sheet1
        '
        Me.spdOpe_Sheet1.Reset()
        Me.spdOpe_Sheet1.SheetName = "Sheet1"
        ' Formulas and custom names must be loaded with R1C1 reference style
        Me.spdOpe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdOpe_Sheet1.ColumnCount = 3
        Me.spdOpe_Sheet1.RowCount = 8
        Me.spdOpe_Sheet1.NamedStyles = New FarPoint.Win.Spread.NamedStyleCollection()
        TextCellType1.ReadOnly = True
        Me.spdOpe_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.spdOpe_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdOpe_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Cells.Get(0, 0).Value = "K300"
        Me.spdOpe_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Cells.Get(0, 1).Value = "鼓膜切開術"
        Me.spdOpe_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdOpe_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Cells.Get(1, 0).Value = "K301"
        Me.spdOpe_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Cells.Get(1, 1).Value = "鼓室開放術"
        Me.spdOpe_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdOpe_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Cells.Get(2, 0).Value = "K302"
        Me.spdOpe_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Cells.Get(2, 1).Value = "上鼓室開放術"
        Me.spdOpe_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdOpe_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Cells.Get(3, 0).Value = "K303"
        Me.spdOpe_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Cells.Get(3, 1).Value = "上鼓室乳突洞開放術"
        Me.spdOpe_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdOpe_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Cells.Get(4, 0).Value = "K304"
        Me.spdOpe_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Cells.Get(4, 1).Value = "乳突洞開放術（アントロトミー）"
        Me.spdOpe_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Cells.Get(5, 0).Value = "K305"
        Me.spdOpe_Sheet1.Cells.Get(5, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Cells.Get(5, 1).Value = "乳突削開術"
        Me.spdOpe_Sheet1.Cells.Get(6, 0).Value = "K306"
        Me.spdOpe_Sheet1.Cells.Get(6, 1).Value = "錐体部手術"
        Me.spdOpe_Sheet1.Cells.Get(7, 0).Value = "K309"
        Me.spdOpe_Sheet1.Cells.Get(7, 1).Value = "鼓膜（排液、換気）チューブ挿入術"
        Me.spdOpe_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdOpe_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdOpe_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdOpe_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType2
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 0).TabStop = False
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Kコード"
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType3
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "点数表名"
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType4
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 2).TabStop = False
        Me.spdOpe_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "列（隠し）"
        Me.spdOpe_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdOpe_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdOpe_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdOpe_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdOpe_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdOpe_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdOpe_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Columns.Get(0).Label = "Kコード"
        Me.spdOpe_Sheet1.Columns.Get(0).Locked = True
        Me.spdOpe_Sheet1.Columns.Get(0).TabStop = False
        Me.spdOpe_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Columns.Get(0).Width = 96.0!
        Me.spdOpe_Sheet1.Columns.Get(1).CellType = TextCellType5
        Me.spdOpe_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdOpe_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdOpe_Sheet1.Columns.Get(1).Label = "点数表名"
        Me.spdOpe_Sheet1.Columns.Get(1).Locked = True
        Me.spdOpe_Sheet1.Columns.Get(1).TabStop = False
        Me.spdOpe_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Columns.Get(1).Width = 534.0!
        Me.spdOpe_Sheet1.Columns.Get(2).CellType = TextCellType6
        Me.spdOpe_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdOpe_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdOpe_Sheet1.Columns.Get(2).Label = "列（隠し）"
        Me.spdOpe_Sheet1.Columns.Get(2).Locked = True
        Me.spdOpe_Sheet1.Columns.Get(2).TabStop = False
        Me.spdOpe_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdOpe_Sheet1.Columns.Get(2).Visible = False
        Me.spdOpe_Sheet1.Columns.Get(2).Width = 90.0!
        Me.spdOpe_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdOpe_Sheet1.DefaultStyle.Locked = True
        Me.spdOpe_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdOpe_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdOpe_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdOpe_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdOpe_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdOpe_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdOpe_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdOpe_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdOpe_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdOpe_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdOpe_Sheet1.Rows.Default.Resizable = False
        Me.spdOpe_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdOpe_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdOpe_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdOpe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(196, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(52, 25)
        Me.Label3.TabIndex = 753
        Me.Label3.Text = "で始まる"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.txtTensuname)
        Me.GroupBox1.Controls.Add(Me.txtKcd)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(621, 83)
        Me.GroupBox1.TabIndex = 754
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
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
        Me.FpSpread5.AccessibleDescription = "FpSpread5, Sheet1, Row 0, Column 0, K300"
        Me.FpSpread5.EditModeReplace = True
        Me.FpSpread5.FocusRenderer = FocusIndicatorRenderer1
        Me.FpSpread5.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.HorizontalScrollBar.Name = ""
        Me.FpSpread5.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpread5.HorizontalScrollBar.TabIndex = 236
        Me.FpSpread5.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread5.Location = New System.Drawing.Point(12, 93)
        Me.FpSpread5.Name = "FpSpread5"
        Me.FpSpread5.RetainSelectionBlock = False
        Me.FpSpread5.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread5.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {New FarPoint.Win.Spread.SheetView()})
        Me.FpSpread5.Size = New System.Drawing.Size(687, 320)
        Me.FpSpread5.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread5.TabIndex = 3
        Me.FpSpread5.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.VerticalScrollBar.Name = ""
        Me.FpSpread5.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpread5.VerticalScrollBar.TabIndex = 237
        Me.FpSpread5.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'frmOpeSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 482)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.spdOpe)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(780, 520)
        Me.Name = "frmOpeSearch"
        Me.Text = "手術検索"
        CType(Me.spdOpe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdOpe_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTensuname As System.Windows.Forms.TextBox
    Friend WithEvents txtKcd As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents spdOpe As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdOpe_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents FpSpread5 As FarPoint.Win.Spread.FpSpread
End Class
