<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispose2Search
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
        Dim FocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim ScrollBarTrackRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim ScrollBarTrackRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.btnOk = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.spdDispose = New FarPoint.Win.Spread.FpSpread
        Me.spdDispose_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDisposeName = New System.Windows.Forms.TextBox
        Me.txtDisposeCd = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.spdDispose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdDispose_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(499, 431)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "ＯＫ"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(594, 431)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(89, 39)
        Me.BtnCancel.TabIndex = 5
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'spdDispose
        '
        Me.spdDispose.AccessibleDescription = "spdDispose, Sheet1, Row 0, Column 0, 0002"
        Me.spdDispose.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
        Me.spdDispose.EditModeReplace = True
        Me.spdDispose.FocusRenderer = FocusIndicatorRenderer1
        Me.spdDispose.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdDispose.HorizontalScrollBar.Name = ""
        Me.spdDispose.HorizontalScrollBar.Renderer = ScrollBarTrackRenderer1
        Me.spdDispose.HorizontalScrollBar.TabIndex = 246
        Me.spdDispose.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdDispose.Location = New System.Drawing.Point(25, 93)
        Me.spdDispose.Name = "spdDispose"
        Me.spdDispose.RetainSelectionBlock = False
        Me.spdDispose.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.spdDispose.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdDispose_Sheet1})
        Me.spdDispose.Size = New System.Drawing.Size(659, 325)
        Me.spdDispose.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdDispose.TabIndex = 3
        Me.spdDispose.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdDispose.VerticalScrollBar.Name = ""
        Me.spdDispose.VerticalScrollBar.Renderer = ScrollBarTrackRenderer2
        Me.spdDispose.VerticalScrollBar.TabIndex = 247
        Me.spdDispose.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'spdDispose_Sheet1
        '
        Me.spdDispose_Sheet1.Reset()
        Me.spdDispose_Sheet1.SheetName = "Sheet1"
        '設定情報 -------------------------------------------------------------------------------------------
        '「,Sheet1」は、変更しないでください。
        Me.spdDispose_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdDispose_Sheet1.ColumnCount = 3
        Me.spdDispose_Sheet1.RowCount = 7
        Me.spdDispose_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdDispose_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdDispose_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spdDispose_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spdDispose_Sheet1.Cells.Get(0, 0).ParseFormatString = "n"
        Me.spdDispose_Sheet1.Cells.Get(0, 0).Value = "0002"
        Me.spdDispose_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdDispose_Sheet1.Cells.Get(0, 1).Value = "インターフェロン"
        Me.spdDispose_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdDispose_Sheet1.Cells.Get(1, 0).Value = "0003"
        Me.spdDispose_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdDispose_Sheet1.Cells.Get(1, 1).Value = "ガンマグロブリン"
        Me.spdDispose_Sheet1.Cells.Get(2, 0).Value = "0004"
        Me.spdDispose_Sheet1.Cells.Get(2, 1).Value = "プロスタグランジンＩ２製剤（注射薬に限る。）"
        Me.spdDispose_Sheet1.Cells.Get(3, 0).Value = "0005"
        Me.spdDispose_Sheet1.Cells.Get(3, 1).Value = "化学療法"
        Me.spdDispose_Sheet1.Cells.Get(4, 0).Value = "0006"
        Me.spdDispose_Sheet1.Cells.Get(4, 1).Value = "全身麻酔"
        Me.spdDispose_Sheet1.Cells.Get(5, 0).Value = "0007"
        Me.spdDispose_Sheet1.Cells.Get(5, 1).Value = "リハビリテーション"
        Me.spdDispose_Sheet1.Cells.Get(6, 0).Value = "0008"
        Me.spdDispose_Sheet1.Cells.Get(6, 1).Value = "放射線療法"
        Me.spdDispose_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdDispose_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdDispose_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdDispose_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType1
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 1).TabStop = False
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "処置名"
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType2
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 2).TabStop = False
        Me.spdDispose_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "列（隠し）"
        Me.spdDispose_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdDispose_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdDispose_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdDispose_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdDispose_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdDispose_Sheet1.Columns.Get(0).CellType = TextCellType3
        Me.spdDispose_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdDispose_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spdDispose_Sheet1.Columns.Get(0).Label = "コード"
        Me.spdDispose_Sheet1.Columns.Get(0).Locked = True
        Me.spdDispose_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdDispose_Sheet1.Columns.Get(1).CellType = TextCellType4
        Me.spdDispose_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.spdDispose_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spdDispose_Sheet1.Columns.Get(1).Label = "処置名"
        Me.spdDispose_Sheet1.Columns.Get(1).Locked = True
        Me.spdDispose_Sheet1.Columns.Get(1).TabStop = False
        Me.spdDispose_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdDispose_Sheet1.Columns.Get(1).Width = 542.0!
        Me.spdDispose_Sheet1.Columns.Get(2).CellType = TextCellType5
        Me.spdDispose_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdDispose_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdDispose_Sheet1.Columns.Get(2).Label = "列（隠し）"
        Me.spdDispose_Sheet1.Columns.Get(2).Locked = True
        Me.spdDispose_Sheet1.Columns.Get(2).TabStop = False
        Me.spdDispose_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdDispose_Sheet1.Columns.Get(2).Visible = False
        Me.spdDispose_Sheet1.Columns.Get(2).Width = 90.0!
        Me.spdDispose_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!)
        Me.spdDispose_Sheet1.DefaultStyle.Locked = True
        Me.spdDispose_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdDispose_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.spdDispose_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spdDispose_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdDispose_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdDispose_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdDispose_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdDispose_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdDispose_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.spdDispose_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.spdDispose_Sheet1.Rows.Default.Resizable = False
        Me.spdDispose_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.spdDispose_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdDispose_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdDispose_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDisposeName)
        Me.GroupBox1.Controls.Add(Me.txtDisposeCd)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(635, 77)
        Me.GroupBox1.TabIndex = 768
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(164, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(52, 25)
        Me.Label3.TabIndex = 762
        Me.Label3.Text = "で始まる"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(477, 28)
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
        Me.Label5.Location = New System.Drawing.Point(401, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 760
        Me.Label5.Text = "を含む"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDisposeName
        '
        Me.txtDisposeName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDisposeName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDisposeName.Location = New System.Drawing.Point(92, 45)
        Me.txtDisposeName.MaxLength = 255
        Me.txtDisposeName.Name = "txtDisposeName"
        Me.txtDisposeName.Size = New System.Drawing.Size(314, 19)
        Me.txtDisposeName.TabIndex = 1
        '
        'txtDisposeCd
        '
        Me.txtDisposeCd.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDisposeCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDisposeCd.Location = New System.Drawing.Point(92, 15)
        Me.txtDisposeCd.MaxLength = 10
        Me.txtDisposeCd.Name = "txtDisposeCd"
        Me.txtDisposeCd.Size = New System.Drawing.Size(70, 19)
        Me.txtDisposeCd.TabIndex = 0
        Me.txtDisposeCd.Text = "D206"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(22, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(69, 25)
        Me.Label1.TabIndex = 755
        Me.Label1.Text = "処置名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(22, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(69, 25)
        Me.Label2.TabIndex = 754
        Me.Label2.Text = "コード"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmDispose2Search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 482)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.spdDispose)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(780, 520)
        Me.Name = "frmDispose2Search"
        Me.Text = "手術・処置２検索"
        CType(Me.spdDispose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdDispose_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents spdDispose As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdDispose_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDisposeName As System.Windows.Forms.TextBox
    Friend WithEvents txtDisposeCd As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
End Class
