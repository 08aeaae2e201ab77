<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents spdMain As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdMain_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdOpe As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdOpe_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdIcd10_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdIcd10 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GrpJyoken As System.Windows.Forms.GroupBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnGraphSuii As System.Windows.Forms.Button
    Friend WithEvents btnGraphRui As System.Windows.Forms.Button
    Friend WithEvents chkOtherOpe As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonOpe As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonDispose1 As System.Windows.Forms.CheckBox
    Friend WithEvents spdDispose1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdDispose1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdDispose2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdDispose2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chkNonDispose2 As System.Windows.Forms.CheckBox
    Friend WithEvents btnIcd10Ope As System.Windows.Forms.Button
    Friend WithEvents btnIcd10Dispose1 As System.Windows.Forms.Button
    Friend WithEvents btnIcd10Dispose2 As System.Windows.Forms.Button
    Friend WithEvents PnlSettei As System.Windows.Forms.Panel
    Friend WithEvents chkOnlyDpc As System.Windows.Forms.CheckBox
    Friend WithEvents txtGaf As System.Windows.Forms.TextBox
    Friend WithEvents txtWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtBurnix As System.Windows.Forms.TextBox
    Friend WithEvents txtSuien As System.Windows.Forms.TextBox
    Friend WithEvents txtJcs As System.Windows.Forms.TextBox
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents txtNyuin As System.Windows.Forms.TextBox
    Friend WithEvents txtKeisu As System.Windows.Forms.TextBox
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents spdWork As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdWork_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents txtMDBVersion As System.Windows.Forms.TextBox
    Friend WithEvents btnCHANGEMDB As System.Windows.Forms.Button
    Friend WithEvents cmbChangeMDB As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TimerRunMsg As System.Windows.Forms.Timer
    Friend WithEvents chkMonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkYear As System.Windows.Forms.CheckBox
    Friend WithEvents BarRun As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlRun As System.Windows.Forms.Panel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnBurnix As System.Windows.Forms.Button
    Friend WithEvents btnSuien As System.Windows.Forms.Button
    Friend WithEvents btnJCS As System.Windows.Forms.Button
    Friend WithEvents btnGAF As System.Windows.Forms.Button
    Friend WithEvents btnDataSave As System.Windows.Forms.Button
    Friend WithEvents btnDataCall As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtNyuinDate As System.Windows.Forms.TextBox
    Friend WithEvents txtPtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPtNo As System.Windows.Forms.TextBox
    Friend WithEvents txtTaiinDate As System.Windows.Forms.TextBox
    Friend WithEvents txtKarteNo As System.Windows.Forms.TextBox
    Friend WithEvents btnPt As System.Windows.Forms.Button
    Friend WithEvents cmbSEX As System.Windows.Forms.ComboBox
    Friend WithEvents btnNosoccyuHasyo As System.Windows.Forms.Button
    Friend WithEvents txtNosoccyuHasyo As System.Windows.Forms.TextBox
    Friend WithEvents btnHaienJyusyoADROP As System.Windows.Forms.Button
    Friend WithEvents txtHaienJyusyoADROP As System.Windows.Forms.TextBox
    Friend WithEvents btnHaienJyusyo8 As System.Windows.Forms.Button
    Friend WithEvents txtHaienJyusyo8 As System.Windows.Forms.TextBox
    Friend WithEvents btnHassyomaeRankingScale As System.Windows.Forms.Button
    Friend WithEvents txtHassyomaeRankingScale As System.Windows.Forms.TextBox
    Friend WithEvents txtNinshinsyusu As System.Windows.Forms.TextBox
    Friend WithEvents btnFileRead As System.Windows.Forms.Button
    Friend WithEvents txtBunbenjiSyukketu As System.Windows.Forms.TextBox
    Friend WithEvents chkTenin As System.Windows.Forms.CheckBox
    Friend WithEvents btnChildPugh As System.Windows.Forms.Button
    Friend WithEvents txtChildPugh As System.Windows.Forms.TextBox
End Class
