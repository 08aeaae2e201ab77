''' <summary>
''' Holds one record's values as strings, with the same key, kind, name and trailing fields as the
''' JCS model. Each of its two numbered conditions is a single JYOKEN field plus a VALUE field
''' instead of a bound pair. Properties are plain get/set over fields initialised to String.Empty,
''' with no validation or links between fields, so values can be set in any order.
''' </summary>
Public Class MST10_JYUSYO2OPEModel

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


    Private _JYOKEN1 As String = String.Empty
    ''' <summary>
    ''' The condition is a single string with no format enforced, so whatever text is assigned is
    ''' returned unchanged.
    ''' </summary>
    Public Property JYOKEN1() As String
        Get
            Return _JYOKEN1
        End Get
        Set(ByVal Value As String)
            _JYOKEN1 = Value
        End Set
    End Property

    Private _JYOKEN1_VALUE As String = String.Empty
    ''' <summary>
    ''' JYOKEN1_VALUE is independent of JYOKEN1, so setting one never fills or clears the other.
    ''' </summary>
    Public Property JYOKEN1_VALUE() As String
        Get
            Return _JYOKEN1_VALUE
        End Get
        Set(ByVal Value As String)
            _JYOKEN1_VALUE = Value
        End Set
    End Property

    Private _JYOKEN2 As String = String.Empty
    ''' <summary>
    ''' The second condition is separate from the first, and nothing checks that the two differ or
    ''' are both present.
    ''' </summary>
    Public Property JYOKEN2() As String
        Get
            Return _JYOKEN2
        End Get
        Set(ByVal Value As String)
            _JYOKEN2 = Value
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
    ''' This is stored as text, so the "" default matches none of the listed kinds.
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
    ''' Nothing compares this with YUKODTS, so any two strings are accepted as the period.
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
    ''' This starts as "", distinct from both listed results, until a caller writes one.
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
