<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmICD10Search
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
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim JaJP As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType2 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType3 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType4 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType5 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType6 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType7 = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType8 = New FarPoint.Win.Spread.CellType.TextCellType()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(frmICD10Search))
        Me.spdByo = New FarPoint.Win.Spread.FpSpread()
        Me.spdByo_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.txtIcd10cd = New System.Windows.Forms.TextBox()
        Me.txtByoname = New System.Windows.Forms.TextBox()
        Me.txtByokananame = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkDel = New System.Windows.Forms.CheckBox()
        Me.btnShikkanCd = New System.Windows.Forms.Button()
        Me.txtShikkanCd = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.spdByo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdByo_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'spdByo
        '
        Me.spdByo.AccessibleDescription = "spdByo, Sheet1, Row 0, Column 0, C700"
        Me.spdByo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.spdByo.EditModeReplace = True
        Me.spdByo.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdByo.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdByo.HorizontalScrollBar.Name = ""
        Me.spdByo.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdByo.HorizontalScrollBar.TabIndex = 254
        Me.spdByo.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.spdByo.Location = New System.Drawing.Point(25, 133)
        Me.spdByo.Name = "spdByo"
        Me.spdByo.RetainSelectionBlock = False
        Me.spdByo.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdByo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdByo_Sheet1})
        Me.spdByo.Size = New System.Drawing.Size(854, 296)
        Me.spdByo.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdByo.TabIndex = 5
        Me.spdByo.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdByo.VerticalScrollBar.Name = ""
        Me.spdByo.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdByo.VerticalScrollBar.TabIndex = 255
        Me.spdByo.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'spdByo_Sheet1
        '
        Me.spdByo_Sheet1.Reset()
        Me.spdByo_Sheet1.SheetName = "Sheet1"
        Me.spdByo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Column Headers
        Me.spdByo_Sheet1.ColumnCount = 8
        Me.spdByo_Sheet1.RowCount = 5
        '  Row Headers
        '  Cells
        TextCellType1.ReadOnly = True
        Me.spdByo_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.spdByo_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(0, 0).Value = "C700"
        Me.spdByo_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(0, 1).Value = "悪性脳室髄膜腫"
        Me.spdByo_Sheet1.Cells.Get(0, 2).Value = "アクセイノウシツズイマクシュ"
        Me.spdByo_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType9.ReadOnly = True
        TextCellType9.Static = True
        Me.spdByo_Sheet1.Cells.Get(0, 3).CellType = TextCellType9
        Me.spdByo_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(0, 3).Value = "8842663"
        Me.spdByo_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(0, 4).Value = "7777/77/77"
        Me.spdByo_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(1, 0).Value = "C700"
        Me.spdByo_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(1, 1).Value = "テント上下悪性髄膜腫"
        Me.spdByo_Sheet1.Cells.Get(1, 2).Value = "テントジョウゲアクセイズイマクシュ"
        Me.spdByo_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(1, 3).ParseFormatInfo = CType(JaJP.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spdByo_Sheet1.Cells.Get(1, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdByo_Sheet1.Cells.Get(1, 3).ParseFormatString = "n"
        Me.spdByo_Sheet1.Cells.Get(1, 3).Value = 1921002
        Me.spdByo_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(2, 0).Value = "C700"
        Me.spdByo_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(2, 1).Value = "テント上下神経膠腫"
        Me.spdByo_Sheet1.Cells.Get(2, 2).Value = "テントジョウゲシンケイコウシュ"
        Me.spdByo_Sheet1.Cells.Get(2, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(2, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(2, 3).ParseFormatInfo = CType(JaJP.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spdByo_Sheet1.Cells.Get(2, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdByo_Sheet1.Cells.Get(2, 3).ParseFormatString = "n"
        Me.spdByo_Sheet1.Cells.Get(2, 3).Value = 1921003
        Me.spdByo_Sheet1.Cells.Get(2, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(3, 0).Value = "C700"
        Me.spdByo_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(3, 1).Value = "肉腫性髄膜腫"
        Me.spdByo_Sheet1.Cells.Get(3, 2).Value = "ニクシュセイズイマクシュ"
        Me.spdByo_Sheet1.Cells.Get(3, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(3, 3).Value = "1921019"
        Me.spdByo_Sheet1.Cells.Get(3, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(4, 0).Value = "C701"
        Me.spdByo_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Cells.Get(4, 1).Value = "悪性脊髄髄膜腫"
        Me.spdByo_Sheet1.Cells.Get(4, 2).Value = "アクセイセキズイズイマクシュ"
        Me.spdByo_Sheet1.Cells.Get(4, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Cells.Get(4, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Cells.Get(4, 3).Value = "1923001"
        Me.spdByo_Sheet1.Cells.Get(4, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        '  Column Footers
        Me.spdByo_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdByo_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        '  Column Footer Sheet Corner
        Me.spdByo_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdByo_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        '  Column Headers and Cells
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType10
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 0).TabStop = False
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "ICD10"
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType11
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "傷病名（病名表記）"
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "カナ（病名表記カナ）"
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 3).CellType = TextCellType12
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = False
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "レセ電"
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 4).CellType = TextCellType13
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 4).TabStop = False
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "最終更新日"
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 5).CellType = TextCellType14
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 5).TabStop = False
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "変更区分"
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 6).CellType = TextCellType15
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 6).TabStop = False
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "移行先ICD10"
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 7).CellType = TextCellType16
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 7).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 7).TabStop = False
        Me.spdByo_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "移行先傷病名"
        Me.spdByo_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.spdByo_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdByo_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdByo_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.spdByo_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        '  Columns
        Me.spdByo_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Columns.Get(0).Label = "ICD10"
        Me.spdByo_Sheet1.Columns.Get(0).Locked = True
        Me.spdByo_Sheet1.Columns.Get(0).TabStop = False
        Me.spdByo_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(0).Width = 61.0!
        Me.spdByo_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.spdByo_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Columns.Get(1).Label = "傷病名（病名表記）"
        Me.spdByo_Sheet1.Columns.Get(1).Locked = True
        Me.spdByo_Sheet1.Columns.Get(1).TabStop = False
        Me.spdByo_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(1).Width = 310.0!
        Me.spdByo_Sheet1.Columns.Get(2).CellType = TextCellType3
        Me.spdByo_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Columns.Get(2).Label = "カナ（病名表記カナ）"
        Me.spdByo_Sheet1.Columns.Get(2).Locked = True
        Me.spdByo_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(2).Width = 242.0!
        Me.spdByo_Sheet1.Columns.Get(3).CellType = TextCellType4
        Me.spdByo_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdByo_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Columns.Get(3).Label = "レセ電"
        Me.spdByo_Sheet1.Columns.Get(3).Locked = True
        Me.spdByo_Sheet1.Columns.Get(3).TabStop = False
        Me.spdByo_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(3).Width = 99.0!
        Me.spdByo_Sheet1.Columns.Get(4).CellType = TextCellType5
        Me.spdByo_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdByo_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(4).Label = "最終更新日"
        Me.spdByo_Sheet1.Columns.Get(4).TabStop = False
        Me.spdByo_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(4).Width = 75.0!
        Me.spdByo_Sheet1.Columns.Get(5).CellType = TextCellType6
        Me.spdByo_Sheet1.Columns.Get(5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdByo_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(5).Label = "変更区分"
        Me.spdByo_Sheet1.Columns.Get(5).TabStop = False
        Me.spdByo_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(5).Width = 55.0!
        Me.spdByo_Sheet1.Columns.Get(6).CellType = TextCellType7
        Me.spdByo_Sheet1.Columns.Get(6).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdByo_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Columns.Get(6).Label = "移行先ICD10"
        Me.spdByo_Sheet1.Columns.Get(6).Locked = True
        Me.spdByo_Sheet1.Columns.Get(6).TabStop = False
        Me.spdByo_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(6).Width = 79.0!
        Me.spdByo_Sheet1.Columns.Get(7).CellType = TextCellType8
        Me.spdByo_Sheet1.Columns.Get(7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdByo_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdByo_Sheet1.Columns.Get(7).Label = "移行先傷病名"
        Me.spdByo_Sheet1.Columns.Get(7).Locked = True
        Me.spdByo_Sheet1.Columns.Get(7).TabStop = False
        Me.spdByo_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdByo_Sheet1.Columns.Get(7).Width = 181.0!
        Me.spdByo_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdByo_Sheet1.DefaultStyle.Locked = True
        Me.spdByo_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdByo_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdByo_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdByo_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdByo_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.spdByo_Sheet1.RowHeader.Columns.Get(0).Width = 43.0!
        Me.spdByo_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdByo_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdByo_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.spdByo_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdByo_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.spdByo_Sheet1.Rows.Default.Resizable = False
        Me.spdByo_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdByo_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdByo_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdByo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(23, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(52, 25)
        Me.Label2.TabIndex = 691
        Me.Label2.Text = "ICD10"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(23, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(52, 25)
        Me.Label1.TabIndex = 730
        Me.Label1.Text = "傷病名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(788, 438)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 7
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(693, 438)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtIcd10cd
        '
        Me.txtIcd10cd.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtIcd10cd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIcd10cd.Location = New System.Drawing.Point(78, 16)
        Me.txtIcd10cd.MaxLength = 10
        Me.txtIcd10cd.Name = "txtIcd10cd"
        Me.txtIcd10cd.Size = New System.Drawing.Size(70, 19)
        Me.txtIcd10cd.TabIndex = 0
        '
        'txtByoname
        '
        Me.txtByoname.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtByoname.Location = New System.Drawing.Point(78, 41)
        Me.txtByoname.MaxLength = 255
        Me.txtByoname.Name = "txtByoname"
        Me.txtByoname.Size = New System.Drawing.Size(314, 19)
        Me.txtByoname.TabIndex = 1
        '
        'txtByokananame
        '
        Me.txtByokananame.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtByokananame.Location = New System.Drawing.Point(78, 66)
        Me.txtByokananame.MaxLength = 255
        Me.txtByokananame.Name = "txtByokananame"
        Me.txtByokananame.Size = New System.Drawing.Size(314, 19)
        Me.txtByokananame.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(23, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(52, 25)
        Me.Label3.TabIndex = 736
        Me.Label3.Text = "カナ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(381, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(52, 25)
        Me.Label4.TabIndex = 738
        Me.Label4.Text = "を含む"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(381, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 739
        Me.Label5.Text = "を含む"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(476, 73)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(89, 39)
        Me.btnSearch.TabIndex = 4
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
        Me.Label6.Location = New System.Drawing.Point(154, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(52, 25)
        Me.Label6.TabIndex = 763
        Me.Label6.Text = "で始まる"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDel)
        Me.GroupBox1.Controls.Add(Me.btnShikkanCd)
        Me.GroupBox1.Controls.Add(Me.txtShikkanCd)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.txtByokananame)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtByoname)
        Me.GroupBox1.Controls.Add(Me.txtIcd10cd)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(583, 120)
        Me.GroupBox1.TabIndex = 764
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'chkDel
        '
        Me.chkDel.AutoSize = True
        Me.chkDel.Location = New System.Drawing.Point(299, 96)
        Me.chkDel.Name = "chkDel"
        Me.chkDel.Size = New System.Drawing.Size(93, 16)
        Me.chkDel.TabIndex = 768
        Me.chkDel.TabStop = False
        Me.chkDel.Text = "削除のみ表示"
        Me.chkDel.UseVisualStyleBackColor = True
        '
        'btnShikkanCd
        '
        Me.btnShikkanCd.Image = CType(resources.GetObject("btnShikkanCd.Image"), System.Drawing.Image)
        Me.btnShikkanCd.Location = New System.Drawing.Point(147, 90)
        Me.btnShikkanCd.Name = "btnShikkanCd"
        Me.btnShikkanCd.Size = New System.Drawing.Size(22, 22)
        Me.btnShikkanCd.TabIndex = 767
        Me.btnShikkanCd.TabStop = False
        Me.btnShikkanCd.UseVisualStyleBackColor = True
        '
        'txtShikkanCd
        '
        Me.txtShikkanCd.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtShikkanCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtShikkanCd.Location = New System.Drawing.Point(78, 92)
        Me.txtShikkanCd.MaxLength = 6
        Me.txtShikkanCd.Name = "txtShikkanCd"
        Me.txtShikkanCd.Size = New System.Drawing.Size(70, 19)
        Me.txtShikkanCd.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(151, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(52, 25)
        Me.Label7.TabIndex = 766
        Me.Label7.Text = "一致"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(6, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(69, 25)
        Me.Label8.TabIndex = 765
        Me.Label8.Text = "疾患コード"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmICD10Search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 482)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.spdByo)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(930, 520)
        Me.Name = "frmICD10Search"
        Me.Text = "傷病名マスタより検索"
        CType(Me.spdByo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdByo_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spdByo As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdByo_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtIcd10cd As System.Windows.Forms.TextBox
    Friend WithEvents txtByoname As System.Windows.Forms.TextBox
    Friend WithEvents txtByokananame As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtShikkanCd As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnShikkanCd As System.Windows.Forms.Button
    Friend WithEvents chkDel As System.Windows.Forms.CheckBox
End Class
