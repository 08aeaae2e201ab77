''' <summary>
''' Holds one record's values as strings, with three numbered condition groups where the JCS model
''' has two. Each group has IJYO, MIMAN and VALUE fields, and all properties are plain get/set over
''' fields that start as String.Empty. No property evaluates a group, checks bounds against values,
''' or relates one group to another, so any subset of the nine condition fields can be filled and
''' read back as set.
''' </summary>
Public Class MST10_JYUSYO3SUIENModel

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
    ''' JYOKENKBN is free text with no fixed range checked here.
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
    ''' The bounds are strings, and compared as text "100" sorts before "20", so numeric comparison
    ''' needs a conversion.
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
    ''' No check keeps this bound above or below JYOKEN1_IJYO; both are stored independently.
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
    ''' The value is kept apart from its bounds, and nothing ensures it falls inside them.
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
    ''' Group 2 has the same shape as group 1 and shares no state with it.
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
    ''' Group 3 is independent of groups 1 and 2, and the groups are not checked for order or
    ''' overlap.
    ''' </summary>
    Private _JYOKEN3_IJYO As String = String.Empty
    Public Property JYOKEN3_IJYO() As String
        Get
            Return _JYOKEN3_IJYO
        End Get
        Set(ByVal Value As String)
            _JYOKEN3_IJYO = Value
        End Set
    End Property

    Private _JYOKEN3_MIMAN As String = String.Empty
    Public Property JYOKEN3_MIMAN() As String
        Get
            Return _JYOKEN3_MIMAN
        End Get
        Set(ByVal Value As String)
            _JYOKEN3_MIMAN = Value
        End Set
    End Property

    Private _JYOKEN3_VALUE As String = String.Empty
    ''' <summary>
    ''' An unset group-3 value reads as "", the same as one explicitly set to "".
    ''' </summary>
    Public Property JYOKEN3_VALUE() As String
        Get
            Return _JYOKEN3_VALUE
        End Get
        Set(ByVal Value As String)
            _JYOKEN3_VALUE = Value
        End Set
    End Property


    ''' <summary>
    ''' 改正区分（2:新規、1:修正、0:廃止不要）
    ''' </summary>
    Private _CHANGEKBN As String = String.Empty
    ''' <summary>
    ''' The "" default matches none of the listed kinds, and other strings are kept as given.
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
    ''' This is not compared with YUKODTS, so an end earlier than the start is stored unchanged.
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
    ''' The stamp is stored as text with no format applied.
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
    ''' The initial "" differs from both listed results, so an unset result can be detected.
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
