' Declares the designer-side part of a form built on BaseForm: the WithEvents fields for its
' Spread grids, text boxes, buttons and checkbox, several label texts and a sheet name and index
' held in instance fields, and a command model property. The constructor runs the base constructor
' before InitializeComponent, so base setup is in place before the designer code runs. Dispose
' releases the components container only when disposing is true, and always passes on to the base
' Dispose.
Imports FarPoint.Win.Spread.CellType
Imports System.Transactions
Imports FarPoint.Win.Spread
Imports Common
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType.EditorCellType
Imports FarPoint.Win.Spread.CellType.CheckBoxCellType

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJyukeizu
    Inherits BaseForm

#Region "変数 or 定数"
    ''' <summary>
    ''' フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _eventCancelFlg As Boolean = True

    ''' <summary>
    ''' 入力チェック用前回疾患コード保持
    ''' </summary>
    ''' <remarks></remarks>
    Dim _beforeShikkancd As String = String.Empty

    ''' <summary>
    ''' 手術ラベル名称
    ''' </summary>
    ''' <remarks></remarks>
    Dim _labelNameOPE As String = "手　術"

    ''' <summary>
    ''' 手術等1ラベル名称
    ''' </summary>
    ''' <remarks></remarks>
    Dim _labelNameDISPOSE1 As String = "手術・処置等１"

    ''' <summary>
    ''' 手術等2ラベル名称
    ''' </summary>
    ''' <remarks></remarks>
    Dim _labelNameDISPOSE2 As String = "手術・処置等２"

    ''' <summary>
    ''' 定義副傷病ラベル名称
    ''' </summary>
    ''' <remarks></remarks>
    Dim _labelNameFUKUSYOBYO As String = "定義副傷病"

    ''' <summary>
    ''' シート名 ; 新 "樹形図"
    ''' </summary>
    ''' <remarks></remarks>
    Dim _pSheetNm As String = "樹形図"

    ''' <summary>
    ''' シート番号  ; 新 0
    ''' </summary>
    ''' <remarks></remarks>
    Dim _pSheetIndex As Integer = 0

    ''' <summary>
    ''' Starts as Nothing, so any reader must allow for a null until a caller assigns a model.
    ''' </summary>
    Public Property JYUKEIZUCOMMAND As JyukeizuCommandModel = Nothing


#End Region
#Region "Windows フォーム デザイナーで生成されたコード "
    Public Sub New()

        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Dispose still runs even if disposing the components
        ' container throws.
        Try
            If disposing Then
                ' Guards against a form whose components container was never created.
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents spdJyukeizu As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdJyukeizu_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents txtShikkanName As System.Windows.Forms.TextBox
    Friend WithEvents txtShikkanCd As System.Windows.Forms.TextBox
    Friend WithEvents spdJyukeizuWork As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdJyukeizuWork_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdJyukeizuWork2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdJyukeizuWork2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnReSearch As System.Windows.Forms.Button
    Friend WithEvents chkHyoji As System.Windows.Forms.CheckBox
    Friend WithEvents txtMDBVersion As System.Windows.Forms.TextBox
    Friend WithEvents spdShikkanOpe As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShikkanOpe_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdShikkanDispose1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShikkanDispose1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdShikkanDispose2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShikkanDispose2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdShikkanFukusyobyo As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShikkanFukusyobyo_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spdPrintWork As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdPrintWork_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnShikkanCd As Button
    Friend WithEvents btnExcelSave As Button
#End Region

End Class
