<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJCSSearch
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
        Dim ja_JP_Column_Info As New System.Globalization.CultureInfo("ja-JP", False)
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.spdJCS = New FarPoint.Win.Spread.FpSpread()
        Me.spdJCS_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.FpSpread5 = New FarPoint.Win.Spread.FpSpread()
        CType(Me.spdJCS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdJCS_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(696, 287)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(791, 287)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 5
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'spdJCS
        '
        Me.spdJCS.AccessibleDescription = "spdJCS, Sheet1, Row 0, Column 0, 300"
        Me.spdJCS.EditModeReplace = True
        Me.spdJCS.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdJCS.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdJCS.HorizontalScrollBar.Name = ""
        Me.spdJCS.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdJCS.HorizontalScrollBar.TabIndex = 254
        Me.spdJCS.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdJCS.Location = New System.Drawing.Point(26, 51)
        Me.spdJCS.Name = "spdJCS"
        Me.spdJCS.RetainSelectionBlock = False
        Me.spdJCS.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdJCS.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdJCS_Sheet1})
        Me.spdJCS.Size = New System.Drawing.Size(853, 224)
        Me.spdJCS.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdJCS.TabIndex = 3
        Me.spdJCS.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdJCS.VerticalScrollBar.Name = ""
        Me.spdJCS.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdJCS.VerticalScrollBar.TabIndex = 255
        Me.spdJCS.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdJCS.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'spdJCS_Sheet1
        '
        Me.spdJCS_Sheet1.Reset()
        Me.spdJCS_Sheet1.SheetName = "Sheet1"
        Me.spdJCS_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdJCS_Sheet1.ColumnCount = 4
        Me.spdJCS_Sheet1.RowCount = 9
        Me.spdJCS_Sheet1.NamedStyles = New FarPoint.Win.Spread.NamedStyleCollection()
        TextCellType1.ReadOnly = True
        Me.spdJCS_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.spdJCS_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdJCS_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(0, 0).Value = "300"
        Me.spdJCS_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(0, 2).Value = "まったく動かない"
        Me.spdJCS_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdJCS_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(ja_JP_Column_Info.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spdJCS_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdJCS_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.spdJCS_Sheet1.Cells.Get(1, 0).Value = 200
        Me.spdJCS_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(1, 2).Value = "手足を少し動かしたり顔をしかめる（徐脳硬直を含む）"
        Me.spdJCS_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdJCS_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(2, 0).ParseFormatInfo = CType(ja_JP_Column_Info.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spdJCS_Sheet1.Cells.Get(2, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdJCS_Sheet1.Cells.Get(2, 0).ParseFormatString = "n"
        Me.spdJCS_Sheet1.Cells.Get(2, 0).Value = 100
        Me.spdJCS_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(2, 2).Value = "払いのける動作をする"
        Me.spdJCS_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdJCS_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdJCS_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdJCS_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdJCS_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdJCS_Sheet1.Cells.Get(5, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdJCS_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdJCS_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdJCS_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType2
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 0).TabStop = False
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "レベル"
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType3
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "意識状態"
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType4
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 2).TabStop = False
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "（小児の場合の判定の例）"
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 3).CellType = TextCellType5
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 3).TabStop = False
        Me.spdJCS_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "列（隠し）"
        Me.spdJCS_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdJCS_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdJCS_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdJCS_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdJCS_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdJCS_Sheet1.Columns.Get(0).CellType = TextCellType6
        Me.spdJCS_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdJCS_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.Columns.Get(0).Label = "レベル"
        Me.spdJCS_Sheet1.Columns.Get(0).Locked = True
        Me.spdJCS_Sheet1.Columns.Get(0).TabStop = False
        Me.spdJCS_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Columns.Get(0).Width = 47.0!
        Me.spdJCS_Sheet1.Columns.Get(1).CellType = TextCellType7
        Me.spdJCS_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.spdJCS_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdJCS_Sheet1.Columns.Get(1).Label = "意識状態"
        Me.spdJCS_Sheet1.Columns.Get(1).TabStop = False
        Me.spdJCS_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Columns.Get(1).Width = 400.0!
        Me.spdJCS_Sheet1.Columns.Get(2).CellType = TextCellType8
        Me.spdJCS_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdJCS_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdJCS_Sheet1.Columns.Get(2).Label = "（小児の場合の判定の例）"
        Me.spdJCS_Sheet1.Columns.Get(2).Locked = True
        Me.spdJCS_Sheet1.Columns.Get(2).TabStop = False
        Me.spdJCS_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Columns.Get(2).Width = 400.0!
        Me.spdJCS_Sheet1.Columns.Get(3).CellType = TextCellType9
        Me.spdJCS_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdJCS_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdJCS_Sheet1.Columns.Get(3).Label = "列（隠し）"
        Me.spdJCS_Sheet1.Columns.Get(3).Locked = True
        Me.spdJCS_Sheet1.Columns.Get(3).TabStop = False
        Me.spdJCS_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdJCS_Sheet1.Columns.Get(3).Visible = False
        Me.spdJCS_Sheet1.Columns.Get(3).Width = 90.0!
        Me.spdJCS_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdJCS_Sheet1.DefaultStyle.Locked = True
        Me.spdJCS_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdJCS_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdJCS_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdJCS_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdJCS_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdJCS_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdJCS_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdJCS_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdJCS_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdJCS_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdJCS_Sheet1.RowHeader.Visible = False
        Me.spdJCS_Sheet1.Rows.Default.Resizable = False
        Me.spdJCS_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdJCS_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdJCS_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdJCS_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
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
        'frmJCSSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 342)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.spdJCS)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(930, 380)
        Me.MinimumSize = New System.Drawing.Size(930, 380)
        Me.Name = "frmJCSSearch"
        Me.Text = "ＪＣＳ検索"
        CType(Me.spdJCS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdJCS_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents spdJCS As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdJCS_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents FpSpread5 As FarPoint.Win.Spread.FpSpread
End Class
