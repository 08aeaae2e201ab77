<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmICD10Dispose1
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
        Dim CheckBoxCellType12 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType13 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType14 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType15 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType16 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType17 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType18 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType19 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType20 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim DefaultFocusIndicatorRenderer3 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType9 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType10 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType11 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Me.spdIcd10Dispose1 = New FarPoint.Win.Spread.FpSpread
        Me.spdIcd10Dispose1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.btnOk = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.spdIcd10 = New FarPoint.Win.Spread.FpSpread
        Me.spdIcd10_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.btnSearch = New System.Windows.Forms.Button
        Me.FpSpread5 = New FarPoint.Win.Spread.FpSpread
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        CType(Me.spdIcd10Dispose1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdIcd10Dispose1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.spdIcd10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdIcd10_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spdIcd10Dispose1
        '
        Me.spdIcd10Dispose1.AccessibleDescription = "spdIcd10Dispose1, Sheet1, Row 0, Column 0, "
        Me.spdIcd10Dispose1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.spdIcd10Dispose1.EditModeReplace = True
        Me.spdIcd10Dispose1.FocusRenderer = DefaultFocusIndicatorRenderer3
        Me.spdIcd10Dispose1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdIcd10Dispose1.HorizontalScrollBar.Name = ""
        Me.spdIcd10Dispose1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.spdIcd10Dispose1.HorizontalScrollBar.TabIndex = 252
        Me.spdIcd10Dispose1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdIcd10Dispose1.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.spdIcd10Dispose1.Location = New System.Drawing.Point(15, 143)
        Me.spdIcd10Dispose1.Name = "spdIcd10Dispose1"
        Me.spdIcd10Dispose1.RetainSelectionBlock = False
        Me.spdIcd10Dispose1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdIcd10Dispose1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdIcd10Dispose1_Sheet1})
        Me.spdIcd10Dispose1.Size = New System.Drawing.Size(886, 282)
        Me.spdIcd10Dispose1.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdIcd10Dispose1.TabIndex = 2
        Me.spdIcd10Dispose1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdIcd10Dispose1.VerticalScrollBar.Name = ""
        Me.spdIcd10Dispose1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.spdIcd10Dispose1.VerticalScrollBar.TabIndex = 253
        Me.spdIcd10Dispose1.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'spdIcd10Dispose1_Sheet1
        '
        Me.spdIcd10Dispose1_Sheet1.Reset()
        Me.spdIcd10Dispose1_Sheet1.SheetName = "Sheet1"
        Me.spdIcd10Dispose1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdIcd10Dispose1_Sheet1.ColumnCount = 12
        Me.spdIcd10Dispose1_Sheet1.RowCount = 6
        Me.spdIcd10Dispose1_Sheet1.NamedStyles = New FarPoint.Win.Spread.NamedStyleCollection
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 1).Value = "C700"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 2).Value = "010010"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 3).Value = "心臓カテーテル法による諸検査（一連の検査について）　右心カテーテル"
        TextCellType1.ReadOnly = True
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 4).CellType = TextCellType1
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 4).Value = "D2061"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 5).Value = "腱縫合術"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 6).Value = "D2061"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 1).Value = "C700"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 2).Value = "L"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 3).Value = "心臓カテーテル法による諸検査（一連の検査について）　右心カテーテル　＋　血管内超音波検査等加算等"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 4).Value = "D2061 + DD01"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 5).Value = "心臓カテーテル法による諸検査（一連の検査について）　右心カテーテル"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 6).Value = "D2061"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 7).Value = "血管内超音波検査等加算等"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(1, 8).Value = "DD01"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(2, 1).Value = "C340"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(2, 2).Value = "040040"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(2, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(2, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(3, 1).Value = "G831"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(3, 2).Value = "070140"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(4, 1).Value = "G831"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(4, 2).Value = "L"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(5, 1).Value = "G831"
        Me.spdIcd10Dispose1_Sheet1.Cells.Get(5, 2).Value = "L"
        Me.spdIcd10Dispose1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Dispose1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdIcd10Dispose1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Dispose1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "選択"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "ICD10"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "疾患コード"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 3).CellType = TextCellType12
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = False
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "処置名"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 4).CellType = TextCellType14
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 4).TabStop = False
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "コード"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "処置1名1"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "処置1コード1"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "処置1名2"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "処置2コード2"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 9).Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "処置１"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 10).Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "処置２"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 11).CellType = TextCellType16
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 11).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 11).TabStop = False
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "列（隠し）"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Dispose1_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(0).CellType = CheckBoxCellType12
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(0).Label = "選択"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(0).Locked = False
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(0).Width = 29.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(1).CellType = TextCellType13
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(1).Label = "ICD10"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(1).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(2).CellType = TextCellType20
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(2).Label = "疾患コード"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(2).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).CellType = TextCellType15
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).Label = "処置名"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).TabStop = False
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(3).Width = 565.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).BackColor = System.Drawing.Color.LemonChiffon
        TextCellType18.ReadOnly = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).CellType = TextCellType18
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).Label = "コード"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).TabStop = False
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(4).Width = 115.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(5).Label = "処置1名1"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(5).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(6).CellType = TextCellType19
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(6).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(6).Label = "処置1コード1"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(6).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(6).Width = 72.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(7).Label = "処置1名2"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(7).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(7).Width = 122.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(8).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(8).Label = "処置2コード2"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(8).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(8).Width = 90.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(9).CellType = CheckBoxCellType13
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(9).Label = "処置１"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(9).Locked = False
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(9).Width = 44.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(10).CellType = CheckBoxCellType14
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(10).Label = "処置２"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(10).Locked = False
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(10).Width = 39.0!
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).CellType = TextCellType4
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).Label = "列（隠し）"
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).Locked = True
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).TabStop = False
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).Visible = False
        Me.spdIcd10Dispose1_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spdIcd10Dispose1_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10Dispose1_Sheet1.DefaultStyle.Locked = True
        Me.spdIcd10Dispose1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Dispose1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdIcd10Dispose1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdIcd10Dispose1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdIcd10Dispose1_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Dispose1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Dispose1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10Dispose1_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Dispose1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdIcd10Dispose1_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Dispose1_Sheet1.Rows.Default.Resizable = False
        Me.spdIcd10Dispose1_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdIcd10Dispose1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Dispose1_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10Dispose1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(714, 438)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(809, 438)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 4
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.spdIcd10)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(651, 116)
        Me.GroupBox1.TabIndex = 760
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'spdIcd10
        '
        Me.spdIcd10.AccessibleDescription = "spdIcd10, Sheet1, Row 0, Column 0, True"
        Me.spdIcd10.EditModeReplace = True
        Me.spdIcd10.FocusRenderer = DefaultFocusIndicatorRenderer3
        Me.spdIcd10.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdIcd10.HorizontalScrollBar.Name = ""
        Me.spdIcd10.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdIcd10.HorizontalScrollBar.TabIndex = 250
        Me.spdIcd10.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdIcd10.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.spdIcd10.Location = New System.Drawing.Point(12, 23)
        Me.spdIcd10.Name = "spdIcd10"
        Me.spdIcd10.RetainSelectionBlock = False
        Me.spdIcd10.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdIcd10.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdIcd10_Sheet1})
        Me.spdIcd10.Size = New System.Drawing.Size(472, 82)
        Me.spdIcd10.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdIcd10.TabIndex = 0
        Me.spdIcd10.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdIcd10.VerticalScrollBar.Name = ""
        Me.spdIcd10.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdIcd10.VerticalScrollBar.TabIndex = 251
        Me.spdIcd10.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'spdIcd10_Sheet1
        '
        Me.spdIcd10_Sheet1.Reset()
        Me.spdIcd10_Sheet1.SheetName = "Sheet1"
        Me.spdIcd10_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdIcd10_Sheet1.ColumnCount = 5
        Me.spdIcd10_Sheet1.RowCount = 10
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).CellType = CheckBoxCellType7
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).Value = 1
        TextCellType2.ReadOnly = True
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).CellType = TextCellType2
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).Value = "C700"
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).CellType = TextCellType3
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).Value = "脳髄膜"
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).Value = "010010"
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(1, 0).CellType = CheckBoxCellType8
        Me.spdIcd10_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(1, 0).Value = True
        Me.spdIcd10_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(1, 1).Value = "C340"
        Me.spdIcd10_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(1, 2).Value = "主気管支の悪性腫瘍"
        Me.spdIcd10_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(1, 3).Value = "040040"
        Me.spdIcd10_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(2, 0).CellType = CheckBoxCellType9
        Me.spdIcd10_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(2, 0).Value = True
        Me.spdIcd10_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(2, 1).Value = "G831"
        Me.spdIcd10_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(2, 2).Value = "下肢の単麻痺"
        Me.spdIcd10_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(2, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(2, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(2, 3).Value = "070140"
        Me.spdIcd10_Sheet1.Cells.Get(2, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(3, 0).CellType = CheckBoxCellType10
        Me.spdIcd10_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(3, 0).Value = True
        Me.spdIcd10_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(3, 1).Value = "Q796"
        Me.spdIcd10_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(3, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(3, 2).Value = "エーラース・ダンロス症候群"
        Me.spdIcd10_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(3, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(3, 3).Value = "140500"
        Me.spdIcd10_Sheet1.Cells.Get(3, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(4, 0).CellType = CheckBoxCellType11
        Me.spdIcd10_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(4, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(4, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(4, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(4, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(4, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(4, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(4, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(4, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(4, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(5, 0).CellType = CheckBoxCellType17
        Me.spdIcd10_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(5, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(5, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(5, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(5, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(5, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(5, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(5, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(5, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(5, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(6, 0).CellType = CheckBoxCellType18
        Me.spdIcd10_Sheet1.Cells.Get(6, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(6, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(6, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(6, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(6, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(6, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(6, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(6, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(6, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(6, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(7, 0).CellType = CheckBoxCellType19
        Me.spdIcd10_Sheet1.Cells.Get(7, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(7, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(7, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(7, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(7, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(7, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(7, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(7, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(7, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(7, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(8, 0).CellType = CheckBoxCellType15
        Me.spdIcd10_Sheet1.Cells.Get(8, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(8, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(8, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(8, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(8, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(8, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(8, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(8, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(8, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(8, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(9, 0).CellType = CheckBoxCellType16
        Me.spdIcd10_Sheet1.Cells.Get(9, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(9, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(9, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(9, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(9, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(9, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(9, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(9, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(9, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(9, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdIcd10_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "選択"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType17
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "ICD10"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType5
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "傷病名"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).CellType = TextCellType6
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).Locked = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "疾患コード"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).CellType = TextCellType7
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "列（隠し）"
        Me.spdIcd10_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdIcd10_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.Columns.Get(0).CellType = CheckBoxCellType20
        Me.spdIcd10_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(0).Label = "選択"
        Me.spdIcd10_Sheet1.Columns.Get(0).Locked = False
        Me.spdIcd10_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(0).Width = 29.0!
        Me.spdIcd10_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.LemonChiffon
        TextCellType9.ReadOnly = True
        Me.spdIcd10_Sheet1.Columns.Get(1).CellType = TextCellType9
        Me.spdIcd10_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Columns.Get(1).Label = "ICD10"
        Me.spdIcd10_Sheet1.Columns.Get(1).Locked = True
        Me.spdIcd10_Sheet1.Columns.Get(1).TabStop = False
        Me.spdIcd10_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(1).Width = 61.0!
        Me.spdIcd10_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.LemonChiffon
        TextCellType10.ReadOnly = True
        Me.spdIcd10_Sheet1.Columns.Get(2).CellType = TextCellType10
        Me.spdIcd10_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Columns.Get(2).Label = "傷病名"
        Me.spdIcd10_Sheet1.Columns.Get(2).Locked = True
        Me.spdIcd10_Sheet1.Columns.Get(2).TabStop = False
        Me.spdIcd10_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(2).Width = 272.0!
        Me.spdIcd10_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.LemonChiffon
        TextCellType11.ReadOnly = True
        Me.spdIcd10_Sheet1.Columns.Get(3).CellType = TextCellType11
        Me.spdIcd10_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Columns.Get(3).Label = "疾患コード"
        Me.spdIcd10_Sheet1.Columns.Get(3).Locked = True
        Me.spdIcd10_Sheet1.Columns.Get(3).TabStop = False
        Me.spdIcd10_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(3).Width = 63.0!
        Me.spdIcd10_Sheet1.Columns.Get(4).CellType = TextCellType8
        Me.spdIcd10_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(4).Label = "列（隠し）"
        Me.spdIcd10_Sheet1.Columns.Get(4).Locked = True
        Me.spdIcd10_Sheet1.Columns.Get(4).TabStop = False
        Me.spdIcd10_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(4).Visible = False
        Me.spdIcd10_Sheet1.Columns.Get(4).Width = 90.0!
        Me.spdIcd10_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10_Sheet1.DefaultStyle.Locked = True
        Me.spdIcd10_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdIcd10_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdIcd10_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdIcd10_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.RowHeader.Columns.Get(0).Width = 23.0!
        Me.spdIcd10_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdIcd10_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.Rows.Default.Resizable = False
        Me.spdIcd10_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdIcd10_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(531, 66)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(89, 39)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "検　索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'FpSpread5
        '
        Me.FpSpread5.AccessibleDescription = "FpSpread5, Sheet1, Row 0, Column 0, "
        Me.FpSpread5.EditModeReplace = True
        Me.FpSpread5.FocusRenderer = DefaultFocusIndicatorRenderer3
        Me.FpSpread5.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.HorizontalScrollBar.Name = ""
        Me.FpSpread5.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpread5.HorizontalScrollBar.TabIndex = 244
        Me.FpSpread5.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread5.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.FpSpread5.Location = New System.Drawing.Point(15, 143)
        Me.FpSpread5.Name = "FpSpread5"
        Me.FpSpread5.RetainSelectionBlock = False
        Me.FpSpread5.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread5.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {New FarPoint.Win.Spread.SheetView})
        Me.FpSpread5.Size = New System.Drawing.Size(980, 282)
        Me.FpSpread5.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread5.TabIndex = 754
        Me.FpSpread5.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread5.VerticalScrollBar.Name = ""
        Me.FpSpread5.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpread5.VerticalScrollBar.TabIndex = 245
        Me.FpSpread5.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(531, 66)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(89, 39)
        Me.Button3.TabIndex = 748
        Me.Button3.Text = "検　索"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(812, 438)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 39)
        Me.Button2.TabIndex = 759
        Me.Button2.Text = "ＯＫ"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmICD10Dispose1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 482)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.spdIcd10Dispose1)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(930, 520)
        Me.Name = "frmICD10Dispose1"
        Me.Text = "ICD10手術・処置１検索"
        CType(Me.spdIcd10Dispose1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdIcd10Dispose1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.spdIcd10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdIcd10_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents spdIcd10Dispose1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdIcd10Dispose1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents FpSpread5 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents spdIcd10 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdIcd10_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
