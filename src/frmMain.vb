' Declares the fields and constants that the rest of the partial frmMain class shares: Boolean
' flags, empty-initialised string fields, default entry values kept as text, FarPoint check-box
' references, Access database file settings and search criteria. It also declares two kernel32
' console functions and a constructor that does nothing but build the designer controls.
Imports System.Data.OleDb

Imports DORRIVAN.SysConfig.Logger
Imports DORRIVAN.SysConfig.Messenger

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType


Partial Public Class frmMain

#Region "共通変数"

    ''' <summary>
    ''' Only this flag and the last one in this group start True, and the three between them start
    ''' False.
    ''' </summary>
    Private _eventCancelFlg As Boolean = True
    Private _nonNumberEntered As Boolean = False
    Private _HenkouFlag As Boolean = False
    Private _HozonFlag As Boolean = False
    Private _btnCHANGEMDB_Click_KanyoMsgShowFlg As Boolean = True

    Private _beforePtName As String = String.Empty
    Private _beforeNyuinDt As String = String.Empty
    Private _beforeTaiinDt As String = String.Empty

    Private _mdbkikandts As String = String.Empty
    Private _mdbkikandte As String = String.Empty

    ''' <summary>
    ''' These four FpCheckBox references start as Nothing and nothing here creates them, so each
    ''' must be assigned before any of its members is used.
    ''' </summary>
    Private _chkcell As FarPoint.Win.FpCheckBox
    Private _chkcellOpe As FarPoint.Win.FpCheckBox
    Private _chkcellDispose1 As FarPoint.Win.FpCheckBox
    Private _chkcellDispose2 As FarPoint.Win.FpCheckBox


    'デフォルトパラメータ
    Private _defaultNyuin As String = "1"                     '入院経路()
    Private _defaultAge As String = "0"                       '年齢
    Private _defaultNinshinsyusu As String = "0"                       '妊娠週数
    Private _defaultWeight As String = "0"                       '体重
    Private _defaultBunbenjiSyukketu As String = "0"                       '分娩時出血量
    Private _defaultchkTenin As Boolean = False                   '転院の有無 
    Private _defaultJcs As String = "0"                          'Japan Coma Scale
    Private _defaultGaf As String = "0"                          'Global Appraisal Funtional Status下位項目合計
    Private _defaultBurnix As String = "0"                          'Burnix Scaoe
    ''' <summary>
    ''' This default is the two characters "00", while the other numeric defaults here are the
    ''' single character "0".
    ''' </summary>
    Private _defaultSuien As String = "00"                         '誤嚥リスク因子
    Private _defaultchkOnlyDpc As Boolean = True                 'DPC対象期間内の診療行為のみ集計する()
    Private _defaulttxtDays As String = "1"                      '平均在院日数Ｓ(日数)()
    ''' <summary>
    ''' The value is kept as text so that it reads "1.0000" with four decimal places, which a Double
    ''' holding 1.0 would not keep.
    ''' </summary>
    Private _defaulttxtKeisu As String = "1.0000"                '平均在院日数Ｓ(係数)()
    Private _defaultchkYear As Boolean = True                      '施設凡例 3次救急施設(年間300件／以上)
    Private _defaultchkMonth As Boolean = False                     '施設凡例 3次救急施設(年間300件／月)
    Private _defaultHassyomaeRankingScale As String = "0"                       '発症前rankingscale
    Private _defaultHaienJyusyoADROP As String = "0"                       '肺炎の重症度ADROP
    ''' <summary>
    ''' These last three defaults are empty strings rather than "0".
    ''' </summary>
    Private _defaultHaienJyusyo8 As String = ""                       '肺炎の重症度
    Private _defaultNosoccyuHasyo As String = ""                       '脳卒中の発症時期
    Private _defaultChildPugh As String = ""                       'Child-Pugh

    Private spdSaikohiColor As Color = Color.LightPink
    Private spdSaikohiForeColor As Color = Color.Blue

    Private Const cst_Ope99 As String = "KKK0"
    Private Const cst_Ope97 As String = "KKK1"
    Private Const cst_AgeKbn_Year As String = "1"
    Private Const cst_AgeKbn_Month As String = "2"

    Private Const cst_Iryoshigen_Saikohi As String = "1"

    Private Const cst_SyochiKbn1 As String = "1"
    Private Const cst_SyochiKbn2 As String = "2"

    Private Const cst_NYUINKEIRO_TENIN As String = "4"  '転院
    Private Const cst_NYUINKEIRO_SONOTA As String = "9"  'その他


    'MDB名、MDBパスワード
    Private _MDBName As String = "DPC2024.mdb"
    Private _MDBPw As String = "<MDB_PASSWORD>"
    ''' <summary>
    ''' Wildcard pattern that matches any file name ending in .mdb.
    ''' </summary>
    Private _MDBFileList As String = "*.mdb"
    Private _MDBName_DataMdb As String = "DPCData.mdb"
    Private _MDBName_Data_BaseMdb As String = "DPCData_Base.mdb"
    Private _MDBPw_DataMdb As String = "<MDB_PASSWORD>"


    'カルテ
    Private _KarteSearchPtNo As String = String.Empty
    Private _KarteSearchPtName As String = String.Empty
    Private _KarteSearchNyuinDTFrom As String = String.Empty
    Private _KarteSearchNyuinDTTo As String = String.Empty
    Private _KarteSearchTaiinDTFrom As String = String.Empty
    Private _KarteSearchTaiinDTTo As String = String.Empty

#End Region

#Region "コンソール"

    ''' <summary>
    ''' When -1 is passed to AttachConsole, the process uses the console of its parent process, if
    ''' the parent has one.
    ''' </summary>
    Private Const ATTACH_PARENT_PROCESS As Integer = -1

    ''' <summary>
    ''' Both functions return a nonzero Integer on success and zero on failure; FreeConsole detaches
    ''' the process from its current console.
    ''' </summary>
    Private Declare Ansi Function AttachConsole Lib "kernel32" (ByVal dwProcessId As Integer) As Integer
    Private Declare Ansi Function FreeConsole Lib "kernel32" () As Integer

#End Region

    ''' <summary>
    ''' InitializeComponent creates and lays out the designer controls, so it has to run before any
    ''' code touches them.
    ''' </summary>
    Public Sub New()
        'この呼び出しはデザイナーで必要です。
        InitializeComponent()
    End Sub

End Class
