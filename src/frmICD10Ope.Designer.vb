<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmICD10Ope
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
        Dim culture2 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType9 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType10 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType11 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType12 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType13 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType14 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType15 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType16 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType17 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType18 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.btnOk = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.spdIcd10Ope_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spdIcd10Ope = New FarPoint.Win.Spread.FpSpread
        Me.btnSearch = New System.Windows.Forms.Button
        Me.spdIcd10 = New FarPoint.Win.Spread.FpSpread
        Me.spdIcd10_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.spdIcd10Ope_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdIcd10Ope, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdIcd10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdIcd10_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        'spdIcd10Ope_Sheet1
        '
        Me.spdIcd10Ope_Sheet1.Reset()
        Me.spdIcd10Ope_Sheet1.SheetName = "Sheet1"
        Me.spdIcd10Ope_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdIcd10Ope_Sheet1.ColumnCount = 21
        Me.spdIcd10Ope_Sheet1.RowCount = 11
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 0).CellType = CheckBoxCellType1
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 0).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(culture2.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spdIcd10Ope_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 1).Value = "C7000"
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(culture2.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spdIcd10Ope_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 2).ParseFormatString = "n"
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 2).Value = "010010"
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 3).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 3).Value = "手術なし"
        TextCellType1.ReadOnly = True
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 4).CellType = TextCellType1
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 4).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 4).Value = "KKK0"
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 5).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 6).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 7).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 8).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 9).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 10).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 11).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 12).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 13).Locked = False
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 14).CellType = TextCellType2
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 14).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 14).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(0, 14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 0).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 1).Value = "C7000"
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 2).Value = "L"
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 3).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 3).Value = "穿頭脳室ドレナージ術"
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 4).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 4).Value = "K145"
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 5).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 6).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 7).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 8).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 9).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 9).Tag = ""
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 10).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 11).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 12).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 13).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 14).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 14).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 14).ParseFormatInfo = CType(culture2.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spdIcd10Ope_Sheet1.Cells.Get(1, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 14).ParseFormatString = "n"
        Me.spdIcd10Ope_Sheet1.Cells.Get(1, 14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 1).Value = "C7000"
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 2).Value = "L"
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 3).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 3).Value = "脳刺激装置交換術"
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 4).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 4).Value = "K181-2"
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 5).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 6).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 7).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 8).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 9).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 10).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 11).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 12).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 13).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 14).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 14).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 14).ParseFormatInfo = CType(culture2.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spdIcd10Ope_Sheet1.Cells.Get(2, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 14).ParseFormatString = "n"
        Me.spdIcd10Ope_Sheet1.Cells.Get(2, 14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 1).Value = "C340"
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 2).Value = "040040"
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 3).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 3).Value = "手術なし"
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 4).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 4).Value = "KKK0"
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 5).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 6).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 7).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 8).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 9).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 9).Tag = ""
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 10).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 11).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 12).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 13).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 14).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 14).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(3, 14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 1).Value = "C340"
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 2).Value = "L"
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 3).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 3).Value = "定義テーブルにない手術"
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 4).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 4).Value = "KKK1"
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 5).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 6).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 7).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 8).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 9).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 10).CellType = TextCellType3
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 10).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 11).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 12).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 13).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 14).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 14).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(4, 14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Cells.Get(5, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(5, 1).Value = "C340"
        Me.spdIcd10Ope_Sheet1.Cells.Get(5, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(5, 2).Value = "L"
        Me.spdIcd10Ope_Sheet1.Cells.Get(5, 3).Value = "縦隔悪性腫瘍手術"
        Me.spdIcd10Ope_Sheet1.Cells.Get(5, 4).Value = "K5041"
        Me.spdIcd10Ope_Sheet1.Cells.Get(6, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(6, 1).Value = "C340"
        Me.spdIcd10Ope_Sheet1.Cells.Get(6, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(6, 2).Value = "L"
        Me.spdIcd10Ope_Sheet1.Cells.Get(6, 3).Value = "縦隔悪性腫瘍手術　広汎摘出"
        Me.spdIcd10Ope_Sheet1.Cells.Get(6, 4).Value = "K5042"
        Me.spdIcd10Ope_Sheet1.Cells.Get(7, 1).Value = "G831"
        Me.spdIcd10Ope_Sheet1.Cells.Get(7, 2).Value = "070140"
        Me.spdIcd10Ope_Sheet1.Cells.Get(7, 3).Value = "腱切離・切除術（関節鏡下によるものを含む。）"
        Me.spdIcd10Ope_Sheet1.Cells.Get(7, 4).Value = "K034"
        Me.spdIcd10Ope_Sheet1.Cells.Get(8, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(8, 1).Value = "G831"
        Me.spdIcd10Ope_Sheet1.Cells.Get(8, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(8, 2).Value = "L"
        Me.spdIcd10Ope_Sheet1.Cells.Get(8, 3).Value = "腱切離・切除術（関節鏡下によるものを含む。）　＋　腱延長術"
        Me.spdIcd10Ope_Sheet1.Cells.Get(8, 4).Value = "K034+K038"
        Me.spdIcd10Ope_Sheet1.Cells.Get(9, 1).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(9, 1).Value = "G831"
        Me.spdIcd10Ope_Sheet1.Cells.Get(9, 2).Locked = False
        Me.spdIcd10Ope_Sheet1.Cells.Get(9, 2).Value = "L"
        Me.spdIcd10Ope_Sheet1.Cells.Get(9, 3).Value = "腱延長術"
        Me.spdIcd10Ope_Sheet1.Cells.Get(9, 4).Value = "K038"
        Me.spdIcd10Ope_Sheet1.Cells.Get(10, 1).Value = "Q796"
        Me.spdIcd10Ope_Sheet1.Cells.Get(10, 2).Value = "140500"
        Me.spdIcd10Ope_Sheet1.Cells.Get(10, 3).Value = "腱延長術"
        Me.spdIcd10Ope_Sheet1.Cells.Get(10, 4).Value = "K038"
        Me.spdIcd10Ope_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Ope_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdIcd10Ope_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Ope_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "選択"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "ICD10"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "疾患コード"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 3).CellType = TextCellType4
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = False
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "点数表名"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 4).CellType = TextCellType5
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 4).TabStop = False
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "Kコード"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "手術1名"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "手術1"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "手術2名"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "手術2"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "手術3名"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "手術3"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "手術4名"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "手術4"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 13).Value = "手術5名"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 14).CellType = TextCellType6
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 14).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 14).TabStop = False
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 14).Value = "手術5"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 15).Value = "手術1チェック"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 16).Value = "手術2チェック"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 17).Value = "手術3チェック"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 18).Value = "手術4チェック"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 19).Value = "手術5チェック"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 20).CellType = TextCellType7
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 20).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 20).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 20).TabStop = False
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Cells.Get(0, 20).Value = "列（隠し）"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Ope_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Ope_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdIcd10Ope_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Ope_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Ope_Sheet1.Columns.Get(0).CellType = CheckBoxCellType2
        Me.spdIcd10Ope_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(0).Label = "選択"
        Me.spdIcd10Ope_Sheet1.Columns.Get(0).Locked = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(0).Width = 29.0!
        Me.spdIcd10Ope_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(1).CellType = TextCellType8
        Me.spdIcd10Ope_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Columns.Get(1).Label = "ICD10"
        Me.spdIcd10Ope_Sheet1.Columns.Get(1).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(2).CellType = TextCellType9
        Me.spdIcd10Ope_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(2).Label = "疾患コード"
        Me.spdIcd10Ope_Sheet1.Columns.Get(2).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).CellType = TextCellType10
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).Label = "点数表名"
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).TabStop = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(3).Width = 565.0!
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).Label = "Kコード"
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).TabStop = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(4).Width = 115.0!
        Me.spdIcd10Ope_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Columns.Get(5).Label = "手術1名"
        Me.spdIcd10Ope_Sheet1.Columns.Get(5).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(6).CellType = TextCellType11
        Me.spdIcd10Ope_Sheet1.Columns.Get(6).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Columns.Get(6).Label = "手術1"
        Me.spdIcd10Ope_Sheet1.Columns.Get(6).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Columns.Get(7).Label = "手術2名"
        Me.spdIcd10Ope_Sheet1.Columns.Get(7).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(7).Width = 59.0!
        Me.spdIcd10Ope_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(8).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Columns.Get(8).Label = "手術2"
        Me.spdIcd10Ope_Sheet1.Columns.Get(8).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(9).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Columns.Get(9).Label = "手術3名"
        Me.spdIcd10Ope_Sheet1.Columns.Get(9).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(9).Width = 73.0!
        Me.spdIcd10Ope_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(10).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Columns.Get(10).Label = "手術3"
        Me.spdIcd10Ope_Sheet1.Columns.Get(10).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(11).Label = "手術4名"
        Me.spdIcd10Ope_Sheet1.Columns.Get(11).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(12).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10Ope_Sheet1.Columns.Get(12).Label = "手術4"
        Me.spdIcd10Ope_Sheet1.Columns.Get(12).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(13).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(13).Label = "手術5名"
        Me.spdIcd10Ope_Sheet1.Columns.Get(13).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).BackColor = System.Drawing.Color.LemonChiffon
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).CellType = TextCellType12
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).Label = "手術5"
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).TabStop = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(14).Width = 52.0!
        Me.spdIcd10Ope_Sheet1.Columns.Get(15).CellType = CheckBoxCellType3
        Me.spdIcd10Ope_Sheet1.Columns.Get(15).Label = "手術1チェック"
        Me.spdIcd10Ope_Sheet1.Columns.Get(15).Locked = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(16).CellType = CheckBoxCellType4
        Me.spdIcd10Ope_Sheet1.Columns.Get(16).Label = "手術2チェック"
        Me.spdIcd10Ope_Sheet1.Columns.Get(16).Locked = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(17).CellType = CheckBoxCellType5
        Me.spdIcd10Ope_Sheet1.Columns.Get(17).Label = "手術3チェック"
        Me.spdIcd10Ope_Sheet1.Columns.Get(17).Locked = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(18).CellType = CheckBoxCellType6
        Me.spdIcd10Ope_Sheet1.Columns.Get(18).Label = "手術4チェック"
        Me.spdIcd10Ope_Sheet1.Columns.Get(18).Locked = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(19).CellType = CheckBoxCellType7
        Me.spdIcd10Ope_Sheet1.Columns.Get(19).Label = "手術5チェック"
        Me.spdIcd10Ope_Sheet1.Columns.Get(19).Locked = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).CellType = TextCellType13
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).Label = "列（隠し）"
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).Locked = True
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).TabStop = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).Visible = False
        Me.spdIcd10Ope_Sheet1.Columns.Get(20).Width = 90.0!
        Me.spdIcd10Ope_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10Ope_Sheet1.DefaultStyle.Locked = True
        Me.spdIcd10Ope_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Ope_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdIcd10Ope_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdIcd10Ope_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdIcd10Ope_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Ope_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Ope_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10Ope_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Ope_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdIcd10Ope_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10Ope_Sheet1.Rows.Default.Resizable = False
        Me.spdIcd10Ope_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdIcd10Ope_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10Ope_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdIcd10Ope_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'spdIcd10Ope
        '
        Me.spdIcd10Ope.AccessibleDescription = "spdIcd10Ope, Sheet1, Row 0, Column 0, "
        Me.spdIcd10Ope.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.spdIcd10Ope.EditModeReplace = True
        Me.spdIcd10Ope.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdIcd10Ope.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdIcd10Ope.HorizontalScrollBar.Name = ""
        Me.spdIcd10Ope.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdIcd10Ope.HorizontalScrollBar.TabIndex = 20
        Me.spdIcd10Ope.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdIcd10Ope.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.spdIcd10Ope.Location = New System.Drawing.Point(15, 143)
        Me.spdIcd10Ope.Name = "spdIcd10Ope"
        Me.spdIcd10Ope.RetainSelectionBlock = False
        Me.spdIcd10Ope.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdIcd10Ope.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdIcd10Ope_Sheet1})
        Me.spdIcd10Ope.Size = New System.Drawing.Size(886, 282)
        Me.spdIcd10Ope.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdIcd10Ope.TabIndex = 2
        Me.spdIcd10Ope.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdIcd10Ope.VerticalScrollBar.Name = ""
        Me.spdIcd10Ope.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdIcd10Ope.VerticalScrollBar.TabIndex = 21
        Me.spdIcd10Ope.VisualStyles = FarPoint.Win.VisualStyles.[On]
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
        'spdIcd10
        '
        Me.spdIcd10.AccessibleDescription = "spdIcd10, Sheet1, Row 0, Column 0, True"
        Me.spdIcd10.EditModeReplace = True
        Me.spdIcd10.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdIcd10.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdIcd10.HorizontalScrollBar.Name = ""
        Me.spdIcd10.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.spdIcd10.HorizontalScrollBar.TabIndex = 250
        Me.spdIcd10.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdIcd10.ImeMode = System.Windows.Forms.ImeMode.NoControl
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
        Me.spdIcd10.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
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
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).CellType = CheckBoxCellType8
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(0, 0).Value = 1
        TextCellType14.ReadOnly = True
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).CellType = TextCellType14
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).Value = "C700"
        Me.spdIcd10_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType15.ReadOnly = True
        TextCellType15.Static = True
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).CellType = TextCellType15
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).Value = "脳髄膜"
        Me.spdIcd10_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).Value = "010010"
        Me.spdIcd10_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Cells.Get(1, 0).CellType = CheckBoxCellType9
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
        Me.spdIcd10_Sheet1.Cells.Get(2, 0).CellType = CheckBoxCellType10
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
        Me.spdIcd10_Sheet1.Cells.Get(3, 0).CellType = CheckBoxCellType11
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
        Me.spdIcd10_Sheet1.Cells.Get(4, 0).CellType = CheckBoxCellType12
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
        Me.spdIcd10_Sheet1.Cells.Get(5, 0).CellType = CheckBoxCellType13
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
        Me.spdIcd10_Sheet1.Cells.Get(6, 0).CellType = CheckBoxCellType14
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
        Me.spdIcd10_Sheet1.Cells.Get(7, 0).CellType = CheckBoxCellType15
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
        Me.spdIcd10_Sheet1.Cells.Get(8, 0).CellType = CheckBoxCellType16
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
        Me.spdIcd10_Sheet1.Cells.Get(9, 0).CellType = CheckBoxCellType17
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
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType16
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "ICD10"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType17
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "傷病名"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).CellType = TextCellType18
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).Locked = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "疾患コード"
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).CellType = TextCellType19
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).TabStop = False
        Me.spdIcd10_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "列（隠し）"
        Me.spdIcd10_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdIcd10_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdIcd10_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdIcd10_Sheet1.Columns.Get(0).CellType = CheckBoxCellType18
        Me.spdIcd10_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(0).Label = "選択"
        Me.spdIcd10_Sheet1.Columns.Get(0).Locked = False
        Me.spdIcd10_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(0).Width = 29.0!
        Me.spdIcd10_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.LemonChiffon
        TextCellType20.ReadOnly = True
        Me.spdIcd10_Sheet1.Columns.Get(1).CellType = TextCellType20
        Me.spdIcd10_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Columns.Get(1).Label = "ICD10"
        Me.spdIcd10_Sheet1.Columns.Get(1).Locked = True
        Me.spdIcd10_Sheet1.Columns.Get(1).TabStop = False
        Me.spdIcd10_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(1).Width = 61.0!
        Me.spdIcd10_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.LemonChiffon
        TextCellType21.ReadOnly = True
        Me.spdIcd10_Sheet1.Columns.Get(2).CellType = TextCellType21
        Me.spdIcd10_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Columns.Get(2).Label = "傷病名"
        Me.spdIcd10_Sheet1.Columns.Get(2).Locked = True
        Me.spdIcd10_Sheet1.Columns.Get(2).TabStop = False
        Me.spdIcd10_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(2).Width = 272.0!
        Me.spdIcd10_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.LemonChiffon
        TextCellType22.ReadOnly = True
        Me.spdIcd10_Sheet1.Columns.Get(3).CellType = TextCellType22
        Me.spdIcd10_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdIcd10_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdIcd10_Sheet1.Columns.Get(3).Label = "疾患コード"
        Me.spdIcd10_Sheet1.Columns.Get(3).Locked = True
        Me.spdIcd10_Sheet1.Columns.Get(3).TabStop = False
        Me.spdIcd10_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdIcd10_Sheet1.Columns.Get(3).Width = 63.0!
        Me.spdIcd10_Sheet1.Columns.Get(4).CellType = TextCellType23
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.spdIcd10)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(651, 116)
        Me.GroupBox1.TabIndex = 750
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'frmICD10Ope
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 482)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.spdIcd10Ope)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(930, 520)
        Me.Name = "frmICD10Ope"
        Me.Text = "ICD10手術検索"
        CType(Me.spdIcd10Ope_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdIcd10Ope, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdIcd10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdIcd10_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents spdIcd10Ope_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdIcd10Ope As FarPoint.Win.Spread.FpSpread
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents spdIcd10 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdIcd10_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
