''' <summary>
''' Holds one record's values as strings, including JYOKENKBN, JYOKENNAME and two numbered groups of
''' three condition fields, each ending in IJYO, MIMAN and VALUE. Every property is a plain get/set
''' over a field set to String.Empty. Nothing here evaluates a group, checks that one is complete,
''' or relates the groups to each other, so partly filled groups are kept exactly as set.
''' </summary>
Public Class MST10_JYUSYO1JCSModel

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
    ''' 重症度
    ''' </summary>
    Private _JYOKENKBN As String = String.Empty
    ''' <summary>
    ''' JYOKENKBN is a string, so nothing here restricts it to a numeric range or a fixed set of
    ''' levels.
    ''' </summary>
    Public Property JYOKENKBN() As String
        Get
            Return _JYOKENKBN
        End Get
        Set(ByVal Value As String)
            _JYOKENKBN = Value
        End Set
    End Property

    ''' <summary>
    ''' 区分名称
    ''' </summary>
    Private _JYOKENNAME As String = String.Empty
    ''' <summary>
    ''' The name is stored separately and is not derived from JYOKENKBN.
    ''' </summary>
    Public Property JYOKENNAME() As String
        Get
            Return _JYOKENNAME
        End Get
        Set(ByVal Value As String)
            _JYOKENNAME = Value
        End Set
    End Property


    Private _JYOKEN1_IJYO As String = String.Empty
    ''' <summary>
    ''' The group-1 bounds are strings, and compared as strings "10" sorts before "9", so numeric
    ''' use needs a conversion outside this class.
    ''' </summary>
    Public Property JYOKEN1_IJYO() As String
        Get
            Return _JYOKEN1_IJYO
        End Get
        Set(ByVal Value As String)
            _JYOKEN1_IJYO = Value
        End Set
    End Property

    Private _JYOKEN1_MIMAN As String = String.Empty
    ''' <summary>
    ''' This is kept independently of JYOKEN1_IJYO, and no check makes one bound lower than the
    ''' other.
    ''' </summary>
    Public Property JYOKEN1_MIMAN() As String
        Get
            Return _JYOKEN1_MIMAN
        End Get
        Set(ByVal Value As String)
            _JYOKEN1_MIMAN = Value
        End Set
    End Property

    Private _JYOKEN1_VALUE As String = String.Empty
    ''' <summary>
    ''' The value is stored apart from the bounds, and nothing here ensures it lies between them.
    ''' </summary>
    Public Property JYOKEN1_VALUE() As String
        Get
            Return _JYOKEN1_VALUE
        End Get
        Set(ByVal Value As String)
            _JYOKEN1_VALUE = Value
        End Set
    End Property


    Private _JYOKEN2_IJYO As String = String.Empty
    ''' <summary>
    ''' Group 2 mirrors group 1 but is fully independent; no ordering or overlap between the two
    ''' groups is checked.
    ''' </summary>
    Public Property JYOKEN2_IJYO() As String
        Get
            Return _JYOKEN2_IJYO
        End Get
        Set(ByVal Value As String)
            _JYOKEN2_IJYO = Value
        End Set
    End Property

    Private _JYOKEN2_MIMAN As String = String.Empty
    Public Property JYOKEN2_MIMAN() As String
        Get
            Return _JYOKEN2_MIMAN
        End Get
        Set(ByVal Value As String)
            _JYOKEN2_MIMAN = Value
        End Set
    End Property

    Private _JYOKEN2_VALUE As String = String.Empty
    Public Property JYOKEN2_VALUE() As String
        Get
            Return _JYOKEN2_VALUE
        End Get
        Set(ByVal Value As String)
            _JYOKEN2_VALUE = Value
        End Set
    End Property


    ''' <summary>
    ''' 改正区分（2:新規、1:修正、0:廃止不要）
    ''' </summary>
    Private _CHANGEKBN As String = String.Empty
    ''' <summary>
    ''' This is free text, so the initial "" matches none of the listed kinds.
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
    ''' The end string is not compared with YUKODTS, so an inverted period is stored as given.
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
    ''' The default "" is neither listed result.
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
