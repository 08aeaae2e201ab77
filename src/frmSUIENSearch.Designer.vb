<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSUIENSearch
    Inherits DPCSearchNet.BaseForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSuienA = New System.Windows.Forms.Label
        Me.lblSuienB = New System.Windows.Forms.Label
        Me.spdSuienA = New FarPoint.Win.Spread.FpSpread
        Me.spdSuienA_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spdSuienB = New FarPoint.Win.Spread.FpSpread
        Me.spdSuienB_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.spdSuienA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdSuienB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSuienA / lblSuienB
        '
        Me.lblSuienA.AutoSize = True
        Me.lblSuienA.Location = New System.Drawing.Point(12, 9)
        Me.lblSuienA.Text = "A：予後因子"
        Me.lblSuienB.AutoSize = True
        Me.lblSuienB.Location = New System.Drawing.Point(12, 209)
        Me.lblSuienB.Text = "B：造影CT Grade"
        '
        'spdSuienA / spdSuienB
        '
        For Each pair In {Tuple.Create(Me.spdSuienA, Me.spdSuienA_Sheet1, 27), Tuple.Create(Me.spdSuienB, Me.spdSuienB_Sheet1, 227)}
            pair.Item1.Location = New System.Drawing.Point(12, pair.Item3)
            pair.Item1.Size = New System.Drawing.Size(460, 170)
            pair.Item1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {pair.Item2})
            pair.Item2.ColumnCount = 2
            pair.Item2.RowHeader.Visible = False
            pair.Item2.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
            pair.Item2.Columns.Get(0).Label = "値"
            pair.Item2.Columns.Get(0).Width = 50.0!
            pair.Item2.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            pair.Item2.Columns.Get(1).Label = "内容"
            pair.Item2.Columns.Get(1).Width = 385.0!
        Next
        Me.spdSuienA.Name = "spdSuienA"
        Me.spdSuienB.Name = "spdSuienB"
        '
        'btnOk / btnCancel
        '
        Me.btnOk.Location = New System.Drawing.Point(288, 408)
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.Text = "ＯＫ"
        Me.btnCancel.Location = New System.Drawing.Point(383, 408)
        Me.btnCancel.Size = New System.Drawing.Size(89, 39)
        Me.btnCancel.Text = "キャンセル"
        '
        'frmSUIENSearch
        '
        Me.ClientSize = New System.Drawing.Size(484, 459)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSuienA, Me.spdSuienA, Me.lblSuienB, Me.spdSuienB, Me.btnOk, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSUIENSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "膵炎重症度検索"
        CType(Me.spdSuienA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdSuienB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblSuienA As System.Windows.Forms.Label
    Friend WithEvents lblSuienB As System.Windows.Forms.Label
    Friend WithEvents spdSuienA As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdSuienA_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdSuienB As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdSuienB_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
