<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKarteSearch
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
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType2 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType3 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType4 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType5 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType6 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType7 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType8 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType9 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType10 = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.spdKarte = New FarPoint.Win.Spread.FpSpread()
        Me.spdKarte_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.txtPtNo = New System.Windows.Forms.TextBox()
        Me.txtPtName = New System.Windows.Forms.TextBox()
        Me.txtNyuinDTFrom = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTaiinDTTo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTaiinDTFrom = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNyuinDTTo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        CType(Me.spdKarte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdKarte_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'spdKarte
        '
        Me.spdKarte.AccessibleDescription = "spdKarte, Sheet1, Row 0, Column 0, 1111111111"
        Me.spdKarte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.spdKarte.EditModeReplace = True
        Me.spdKarte.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdKarte.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdKarte.HorizontalScrollBar.Name = ""
        Me.spdKarte.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdKarte.HorizontalScrollBar.TabIndex = 270
        Me.spdKarte.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.spdKarte.Location = New System.Drawing.Point(6, 128)
        Me.spdKarte.Name = "spdKarte"
        Me.spdKarte.RetainSelectionBlock = False
        Me.spdKarte.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdKarte.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdKarte_Sheet1})
        Me.spdKarte.Size = New System.Drawing.Size(900, 456)
        Me.spdKarte.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdKarte.TabIndex = 7
        Me.spdKarte.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdKarte.VerticalScrollBar.Name = ""
        Me.spdKarte.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdKarte.VerticalScrollBar.TabIndex = 271
        Me.spdKarte.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'spdKarte_Sheet1
        '
        Me.spdKarte_Sheet1.Reset()
        Me.spdKarte_Sheet1.SheetName = "Sheet1"
        Me.spdKarte_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdKarte_Sheet1.ColumnCount = 8
        Me.spdKarte_Sheet1.RowCount = 1
        TextCellType1.ReadOnly = True
        Me.spdKarte_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.spdKarte_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdKarte_Sheet1.Cells.Get(0, 0).Value = "1111111111"
        Me.spdKarte_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Cells.Get(0, 1).Value = "テスト氏名"
        Me.spdKarte_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.Cells.Get(0, 2).Value = "2014/10/10"
        Me.spdKarte_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Cells.Get(0, 3).CellType = TextCellType11
        Me.spdKarte_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdKarte_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.Cells.Get(0, 3).Value = "2015/01/10"
        Me.spdKarte_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType12.ReadOnly = True
        TextCellType12.Static = True
        Me.spdKarte_Sheet1.Cells.Get(0, 7).CellType = TextCellType12
        Me.spdKarte_Sheet1.Cells.Get(0, 7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdKarte_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdKarte_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdKarte_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType13
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 0).TabStop = False
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "患者番号"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType14
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "氏名"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType15
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "入院年月日"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 3).CellType = TextCellType16
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = False
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "退院年月日"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 4).CellType = TextCellType17
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "ICD10"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 5).CellType = TextCellType18
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "傷病名/ICD名称"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 6).CellType = TextCellType2
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "DPCコード"
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 7).CellType = TextCellType3
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 7).TabStop = False
        Me.spdKarte_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "カルテ番号"
        Me.spdKarte_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdKarte_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdKarte_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdKarte_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdKarte_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdKarte_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdKarte_Sheet1.Columns.Get(0).Label = "患者番号"
        Me.spdKarte_Sheet1.Columns.Get(0).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(0).TabStop = False
        Me.spdKarte_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(0).Width = 70.0!
        Me.spdKarte_Sheet1.Columns.Get(1).CellType = TextCellType4
        Me.spdKarte_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdKarte_Sheet1.Columns.Get(1).Label = "氏名"
        Me.spdKarte_Sheet1.Columns.Get(1).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(1).TabStop = False
        Me.spdKarte_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(1).Width = 169.0!
        Me.spdKarte_Sheet1.Columns.Get(2).CellType = TextCellType5
        Me.spdKarte_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(2).Label = "入院年月日"
        Me.spdKarte_Sheet1.Columns.Get(2).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(2).Width = 71.0!
        Me.spdKarte_Sheet1.Columns.Get(3).CellType = TextCellType6
        Me.spdKarte_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdKarte_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(3).Label = "退院年月日"
        Me.spdKarte_Sheet1.Columns.Get(3).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(3).TabStop = False
        Me.spdKarte_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(3).Width = 72.0!
        Me.spdKarte_Sheet1.Columns.Get(4).CellType = TextCellType7
        Me.spdKarte_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdKarte_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdKarte_Sheet1.Columns.Get(4).Label = "ICD10"
        Me.spdKarte_Sheet1.Columns.Get(4).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(4).TabStop = False
        Me.spdKarte_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(5).CellType = TextCellType8
        Me.spdKarte_Sheet1.Columns.Get(5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdKarte_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdKarte_Sheet1.Columns.Get(5).Label = "傷病名/ICD名称"
        Me.spdKarte_Sheet1.Columns.Get(5).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(5).TabStop = False
        Me.spdKarte_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(5).Width = 296.0!
        Me.spdKarte_Sheet1.Columns.Get(6).CellType = TextCellType9
        Me.spdKarte_Sheet1.Columns.Get(6).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdKarte_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(6).Label = "DPCコード"
        Me.spdKarte_Sheet1.Columns.Get(6).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(6).TabStop = False
        Me.spdKarte_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(6).Width = 110.0!
        Me.spdKarte_Sheet1.Columns.Get(7).CellType = TextCellType10
        Me.spdKarte_Sheet1.Columns.Get(7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdKarte_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdKarte_Sheet1.Columns.Get(7).Label = "カルテ番号"
        Me.spdKarte_Sheet1.Columns.Get(7).Locked = True
        Me.spdKarte_Sheet1.Columns.Get(7).TabStop = False
        Me.spdKarte_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdKarte_Sheet1.Columns.Get(7).Width = 72.0!
        Me.spdKarte_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdKarte_Sheet1.DefaultStyle.Locked = True
        Me.spdKarte_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdKarte_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdKarte_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.[ReadOnly]
        Me.spdKarte_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdKarte_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdKarte_Sheet1.RowHeader.Columns.Get(0).Width = 29.0!
        Me.spdKarte_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdKarte_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdKarte_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdKarte_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdKarte_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdKarte_Sheet1.Rows.Default.Resizable = False
        Me.spdKarte_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdKarte_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdKarte_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdKarte_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(39, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(67, 25)
        Me.Label2.TabIndex = 691
        Me.Label2.Text = "患者番号"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(39, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(67, 25)
        Me.Label1.TabIndex = 730
        Me.Label1.Text = "氏名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(817, 590)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 10
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(722, 590)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtPtNo
        '
        Me.txtPtNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPtNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPtNo.Location = New System.Drawing.Point(112, 16)
        Me.txtPtNo.MaxLength = 10
        Me.txtPtNo.Name = "txtPtNo"
        Me.txtPtNo.Size = New System.Drawing.Size(70, 19)
        Me.txtPtNo.TabIndex = 0
        '
        'txtPtName
        '
        Me.txtPtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPtName.Location = New System.Drawing.Point(112, 41)
        Me.txtPtName.MaxLength = 100
        Me.txtPtName.Name = "txtPtName"
        Me.txtPtName.Size = New System.Drawing.Size(239, 19)
        Me.txtPtName.TabIndex = 1
        '
        'txtNyuinDTFrom
        '
        Me.txtNyuinDTFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNyuinDTFrom.Location = New System.Drawing.Point(112, 66)
        Me.txtNyuinDTFrom.MaxLength = 8
        Me.txtNyuinDTFrom.Name = "txtNyuinDTFrom"
        Me.txtNyuinDTFrom.Size = New System.Drawing.Size(70, 19)
        Me.txtNyuinDTFrom.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(39, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(67, 25)
        Me.Label3.TabIndex = 736
        Me.Label3.Text = "入院年月日"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(357, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 739
        Me.Label5.Text = "を含む"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(463, 66)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(89, 39)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "検　索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Location = New System.Drawing.Point(188, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(52, 25)
        Me.Label6.TabIndex = 763
        Me.Label6.Text = "で始まる"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtTaiinDTTo)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtTaiinDTFrom)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtNyuinDTTo)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.txtNyuinDTFrom)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPtName)
        Me.GroupBox1.Controls.Add(Me.txtPtNo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(569, 115)
        Me.GroupBox1.TabIndex = 764
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Location = New System.Drawing.Point(289, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(105, 25)
        Me.Label10.TabIndex = 770
        Me.Label10.Text = "(YYYYMMDD)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(289, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(105, 25)
        Me.Label9.TabIndex = 769
        Me.Label9.Text = "(YYYYMMDD)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaiinDTTo
        '
        Me.txtTaiinDTTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTaiinDTTo.Location = New System.Drawing.Point(213, 90)
        Me.txtTaiinDTTo.MaxLength = 8
        Me.txtTaiinDTTo.Name = "txtTaiinDTTo"
        Me.txtTaiinDTTo.Size = New System.Drawing.Size(70, 19)
        Me.txtTaiinDTTo.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(188, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(19, 25)
        Me.Label7.TabIndex = 768
        Me.Label7.Text = "～"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTaiinDTFrom
        '
        Me.txtTaiinDTFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTaiinDTFrom.Location = New System.Drawing.Point(112, 90)
        Me.txtTaiinDTFrom.MaxLength = 8
        Me.txtTaiinDTFrom.Name = "txtTaiinDTFrom"
        Me.txtTaiinDTFrom.Size = New System.Drawing.Size(70, 19)
        Me.txtTaiinDTFrom.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(39, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(67, 25)
        Me.Label8.TabIndex = 767
        Me.Label8.Text = "退院年月日"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNyuinDTTo
        '
        Me.txtNyuinDTTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNyuinDTTo.Location = New System.Drawing.Point(213, 66)
        Me.txtNyuinDTTo.MaxLength = 8
        Me.txtNyuinDTTo.Name = "txtNyuinDTTo"
        Me.txtNyuinDTTo.Size = New System.Drawing.Size(70, 19)
        Me.txtNyuinDTTo.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(188, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(19, 25)
        Me.Label4.TabIndex = 764
        Me.Label4.Text = "～"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(6, 590)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(152, 39)
        Me.btnDelete.TabIndex = 765
        Me.btnDelete.TabStop = False
        Me.btnDelete.Text = "選択したカルテを削除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.Location = New System.Drawing.Point(625, 590)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(89, 39)
        Me.btnCopy.TabIndex = 8
        Me.btnCopy.Text = "複　写"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'frmKarteSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 637)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.spdKarte)
        Me.MinimumSize = New System.Drawing.Size(930, 675)
        Me.Name = "frmKarteSearch"
        Me.Text = "カルテ情報検索"
        CType(Me.spdKarte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdKarte_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spdKarte As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdKarte_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtPtNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPtName As System.Windows.Forms.TextBox
    Friend WithEvents txtNyuinDTFrom As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNyuinDTTo As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTaiinDTTo As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTaiinDTFrom As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
End Class
