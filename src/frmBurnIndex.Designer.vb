<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBurnIndex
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
        Me.lblBurn3 = New System.Windows.Forms.Label
        Me.txtBurn3 = New System.Windows.Forms.TextBox
        Me.lblBurn2 = New System.Windows.Forms.Label
        Me.txtBurn2 = New System.Windows.Forms.TextBox
        Me.lblBurnIndex = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblBurn3 / txtBurn3
        '
        Me.lblBurn3.AutoSize = True
        Me.lblBurn3.Location = New System.Drawing.Point(12, 18)
        Me.lblBurn3.Text = "III度熱傷の面積(%)"
        Me.txtBurn3.Location = New System.Drawing.Point(160, 15)
        Me.txtBurn3.MaxLength = 5
        Me.txtBurn3.Name = "txtBurn3"
        Me.txtBurn3.Size = New System.Drawing.Size(60, 19)
        Me.txtBurn3.TabIndex = 0
        Me.txtBurn3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBurn2 / txtBurn2
        '
        Me.lblBurn2.AutoSize = True
        Me.lblBurn2.Location = New System.Drawing.Point(12, 48)
        Me.lblBurn2.Text = "II度熱傷の面積(%)"
        Me.txtBurn2.Location = New System.Drawing.Point(160, 45)
        Me.txtBurn2.MaxLength = 5
        Me.txtBurn2.Name = "txtBurn2"
        Me.txtBurn2.Size = New System.Drawing.Size(60, 19)
        Me.txtBurn2.TabIndex = 1
        Me.txtBurn2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBurnIndex
        '
        Me.lblBurnIndex.AutoSize = True
        Me.lblBurnIndex.Location = New System.Drawing.Point(12, 80)
        Me.lblBurnIndex.Name = "lblBurnIndex"
        '
        'btnOk / btnCancel
        '
        Me.btnOk.Location = New System.Drawing.Point(52, 110)
        Me.btnOk.Size = New System.Drawing.Size(89, 39)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "ＯＫ"
        Me.btnCancel.Location = New System.Drawing.Point(147, 110)
        Me.btnCancel.Size = New System.Drawing.Size(89, 39)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル"
        '
        'frmBurnIndex
        '
        Me.ClientSize = New System.Drawing.Size(248, 161)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblBurn3, Me.txtBurn3, Me.lblBurn2, Me.txtBurn2, Me.lblBurnIndex, Me.btnOk, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBurnIndex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Burn Index"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblBurn3 As System.Windows.Forms.Label
    Friend WithEvents txtBurn3 As System.Windows.Forms.TextBox
    Friend WithEvents lblBurn2 As System.Windows.Forms.Label
    Friend WithEvents txtBurn2 As System.Windows.Forms.TextBox
    Friend WithEvents lblBurnIndex As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
