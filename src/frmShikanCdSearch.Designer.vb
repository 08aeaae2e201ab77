<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShikanCdSearch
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
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.spdMdcBunrui = New FarPoint.Win.Spread.FpSpread
        Me.spdMdcBunrui_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbMDC = New System.Windows.Forms.ComboBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        CType(Me.spdMdcBunrui, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdMdcBunrui_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'spdMdcBunrui
        '
        Me.spdMdcBunrui.AccessibleDescription = "spdMdcBunrui, Sheet1, Row 0, Column 0, 010010"
        Me.spdMdcBunrui.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.spdMdcBunrui.EditModeReplace = True
        Me.spdMdcBunrui.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdMdcBunrui.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdMdcBunrui.HorizontalScrollBar.Name = ""
        Me.spdMdcBunrui.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdMdcBunrui.HorizontalScrollBar.TabIndex = 254
        Me.spdMdcBunrui.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdMdcBunrui.Location = New System.Drawing.Point(19, 106)
        Me.spdMdcBunrui.Name = "spdMdcBunrui"
        Me.spdMdcBunrui.RetainSelectionBlock = False
        Me.spdMdcBunrui.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdMdcBunrui.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdMdcBunrui_Sheet1})
        Me.spdMdcBunrui.Size = New System.Drawing.Size(626, 320)
        Me.spdMdcBunrui.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdMdcBunrui.TabIndex = 3
        Me.spdMdcBunrui.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdMdcBunrui.VerticalScrollBar.Name = ""
        Me.spdMdcBunrui.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdMdcBunrui.VerticalScrollBar.TabIndex = 255
        Me.spdMdcBunrui.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'spdMdcBunrui_Sheet1
        '
        Me.spdMdcBunrui_Sheet1.Reset()
        Me.spdMdcBunrui_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.spdMdcBunrui_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdMdcBunrui_Sheet1.ColumnCount = 2
        Me.spdMdcBunrui_Sheet1.RowCount = 1
        TextCellType1.ReadOnly = True
        Me.spdMdcBunrui_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.spdMdcBunrui_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdMdcBunrui_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdMdcBunrui_Sheet1.Cells.Get(0, 0).Value = "010010"
        Me.spdMdcBunrui_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdMdcBunrui_Sheet1.Cells.Get(0, 1).Value = "脳腫瘍"
        Me.spdMdcBunrui_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdMdcBunrui_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdMdcBunrui_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdMdcBunrui_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType2
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 0).TabStop = False
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType3
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdMdcBunrui_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdMdcBunrui_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdMdcBunrui_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdMdcBunrui_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).CellType = TextCellType4
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).Label = "コード"
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).Locked = True
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).TabStop = False
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdMdcBunrui_Sheet1.Columns.Get(0).Width = 47.0!
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).CellType = TextCellType5
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).Label = "名称"
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).Locked = True
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).TabStop = False
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdMdcBunrui_Sheet1.Columns.Get(1).Width = 528.0!
        Me.spdMdcBunrui_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdMdcBunrui_Sheet1.DefaultStyle.Locked = True
        Me.spdMdcBunrui_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdMdcBunrui_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdMdcBunrui_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdMdcBunrui_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdMdcBunrui_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdMdcBunrui_Sheet1.RowHeader.Columns.Get(0).Width = 30.0!
        Me.spdMdcBunrui_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdMdcBunrui_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdMdcBunrui_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdMdcBunrui_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdMdcBunrui_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdMdcBunrui_Sheet1.Rows.Default.Resizable = False
        Me.spdMdcBunrui_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdMdcBunrui_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdMdcBunrui_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdMdcBunrui_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(557, 436)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 5
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(462, 436)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Location = New System.Drawing.Point(10, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(48, 25)
        Me.Label19.TabIndex = 766
        Me.Label19.Text = "MDC"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(460, 34)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(89, 39)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "検　索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbMDC)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(582, 80)
        Me.GroupBox1.TabIndex = 768
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'cmbMDC
        '
        Me.cmbMDC.DisplayMember = "0"
        Me.cmbMDC.FormattingEnabled = True
        Me.cmbMDC.Location = New System.Drawing.Point(60, 20)
        Me.cmbMDC.Name = "cmbMDC"
        Me.cmbMDC.Size = New System.Drawing.Size(362, 20)
        Me.cmbMDC.TabIndex = 0
        Me.cmbMDC.ValueMember = "0"
        '
        'txtName
        '
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtName.Location = New System.Drawing.Point(60, 51)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(210, 19)
        Me.txtName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(-9, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(67, 25)
        Me.Label2.TabIndex = 730
        Me.Label2.Text = "名称"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(259, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 739
        Me.Label5.Text = "を含む"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmShikanCdSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 482)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.spdMdcBunrui)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(680, 520)
        Me.Name = "frmShikanCdSearch"
        Me.Text = "疾患コード検索"
        CType(Me.spdMdcBunrui, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdMdcBunrui_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spdMdcBunrui As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdMdcBunrui_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbMDC As System.Windows.Forms.ComboBox
End Class
