''' <summary>
''' Holds one record's values as strings, each through a plain get/set over a private field that
''' starts as String.Empty. No property converts, validates or touches another, so assignment order
''' does not matter and unset values read as "". The ICD10 name and code are held side by side, but
''' neither is derived from the other.
''' </summary>
Public Class MST09_FUKUSYOBYOModel

    ''' <summary>
    ''' MDC（No）
    ''' </summary>
    Private _MDCCD As String = String.Empty
    Public Property MDCCD() As String
        Get
            Return _MDCCD
        End Get
        Set(ByVal Value As String)
            _MDCCD = Value
        End Set
    End Property

    ''' <summary>
    ''' MDC（分類）
    ''' </summary>
    Private _MDCBUNRUICD As String = String.Empty
    Public Property MDCBUNRUICD() As String
        Get
            Return _MDCBUNRUICD
        End Get
        Set(ByVal Value As String)
            _MDCBUNRUICD = Value
        End Set
    End Property

    ''' <summary>
    ''' 対応No
    ''' </summary>
    Private _TAIOCD As String = String.Empty
    Public Property TAIOCD() As String
        Get
            Return _TAIOCD
        End Get
        Set(ByVal Value As String)
            _TAIOCD = Value
        End Set
    End Property

    ''' <summary>
    ''' 付随傷病フラグ
    ''' </summary>
    Private _FUKUSYOBYOFLG As String = String.Empty
    ''' <summary>
    ''' This is a string flag, and nothing here restricts which values it may take.
    ''' </summary>
    Public Property FUKUSYOBYOFLG() As String
        Get
            Return _FUKUSYOBYOFLG
        End Get
        Set(ByVal Value As String)
            _FUKUSYOBYOFLG = Value
        End Set
    End Property

    ''' <summary>
    ''' ICD10名
    ''' </summary>
    Private _ICDNAME As String = String.Empty
    ''' <summary>
    ''' The name is set independently of ICD10CD, so changing the code leaves the name as it was.
    ''' </summary>
    Public Property ICDNAME() As String
        Get
            Return _ICDNAME
        End Get
        Set(ByVal Value As String)
            _ICDNAME = Value
        End Set
    End Property

    ''' <summary>
    ''' ICD10コード
    ''' </summary>
    Private _ICD10CD As String = String.Empty
    ''' <summary>
    ''' The code is stored verbatim, so two spellings of one code, such as different case or
    ''' punctuation, are different strings here.
    ''' </summary>
    Public Property ICD10CD() As String
        Get
            Return _ICD10CD
        End Get
        Set(ByVal Value As String)
            _ICD10CD = Value
        End Set
    End Property

    ''' <summary>
    ''' 改正区分（2:新規、1:修正、0:廃止不要）
    ''' </summary>
    Private _CHANGEKBN As String = String.Empty
    ''' <summary>
    ''' A new instance holds "", which matches none of the listed kinds; any string given is kept.
    ''' </summary>
    Public Property CHANGEKBN() As String
        Get
            Return _CHANGEKBN
        End Get
        Set(ByVal Value As String)
            _CHANGEKBN = Value
        End Set
    End Property

    ''' <summary>
    ''' 有効期間(開始）
    ''' </summary>
    Private _YUKODTS As String = String.Empty
    Public Property YUKODTS() As String
        Get
            Return _YUKODTS
        End Get
        Set(ByVal Value As String)
            _YUKODTS = Value
        End Set
    End Property

    ''' <summary>
    ''' 有効期間(終了）
    ''' </summary>
    Private _YUKODTE As String = String.Empty
    ''' <summary>
    ''' This is text with no comparison to YUKODTS, so an end earlier than the start is kept as
    ''' given.
    ''' </summary>
    Public Property YUKODTE() As String
        Get
            Return _YUKODTE
        End Get
        Set(ByVal Value As String)
            _YUKODTE = Value
        End Set
    End Property

    ''' <summary>
    ''' 更新日時
    ''' </summary>
    Private _UPDDT As String = String.Empty
    ''' <summary>
    ''' The stamp is stored as a string with no format applied or checked.
    ''' </summary>
    Public Property UPDDT() As String
        Get
            Return _UPDDT
        End Get
        Set(ByVal Value As String)
            _UPDDT = Value
        End Set
    End Property

    ''' <summary>
    ''' 結果 1:成功 0:失敗
    ''' </summary>
    Private _RtnValue As String = String.Empty
    ''' <summary>
    ''' The initial "" is neither listed result, so an untouched object can be told apart from one
    ''' that was given a result.
    ''' </summary>
    Public Property RtnValue() As String
        Get
            Return _RtnValue
        End Get
        Set(ByVal Value As String)
            _RtnValue = Value
        End Set
    End Property

End Class
