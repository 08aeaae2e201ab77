''' <summary>
''' Holds one record's values as plain strings. Each property is a bare get/set over a private field
''' that starts as String.Empty, so a new instance reads "" everywhere rather than Nothing. No
''' property parses, trims or checks its value, and none reads or changes another, so callers can
''' set them in any order. RtnValue sits beside the data, so the same object can also carry a result
''' back.
''' </summary>
Public Class MST07_DISPOSE1Model

    ''' <summary>
    ''' MDC（No）
    ''' </summary>
    Private _MDCCD As String = String.Empty
    ''' <summary>
    ''' The setter keeps the text exactly as given, so "01" and "1" stay different values and
    ''' leading zeros survive.
    ''' </summary>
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

    Private _DISPOSE1FLG As String = String.Empty
    ''' <summary>
    ''' This is only a string, and nothing here limits it to particular flag values; a fresh
    ''' instance holds "".
    ''' </summary>
    Public Property DISPOSE1FLG() As String
        Get
            Return _DISPOSE1FLG
        End Get
        Set(ByVal Value As String)
            _DISPOSE1FLG = Value
        End Set
    End Property


    ''' <summary>
    ''' 術式（条件①）
    ''' </summary>
    Private _OPEJYOKEN As String = String.Empty
    ''' <summary>
    ''' OPEJYOKEN is stored on its own, and nothing in this class links it to the name and code
    ''' pairs below.
    ''' </summary>
    Public Property OPEJYOKEN() As String
        Get
            Return _OPEJYOKEN
        End Get
        Set(ByVal Value As String)
            _OPEJYOKEN = Value
        End Set
    End Property

    Private _DISPOSENAME1 As String = String.Empty
    ''' <summary>
    ''' DISPOSENAME1 and DISPOSECD1 are separate fields, so setting the name never fills or clears
    ''' the code; the numbered-2 pair works the same way.
    ''' </summary>
    Public Property DISPOSENAME1() As String
        Get
            Return _DISPOSENAME1
        End Get
        Set(ByVal Value As String)
            _DISPOSENAME1 = Value
        End Set
    End Property

    Private _DISPOSECD1 As String = String.Empty
    Public Property DISPOSECD1() As String
        Get
            Return _DISPOSECD1
        End Get
        Set(ByVal Value As String)
            _DISPOSECD1 = Value
        End Set
    End Property

    Private _DISPOSENAME2 As String = String.Empty
    Public Property DISPOSENAME2() As String
        Get
            Return _DISPOSENAME2
        End Get
        Set(ByVal Value As String)
            _DISPOSENAME2 = Value
        End Set
    End Property

    Private _DISPOSECD2 As String = String.Empty
    Public Property DISPOSECD2() As String
        Get
            Return _DISPOSECD2
        End Get
        Set(ByVal Value As String)
            _DISPOSECD2 = Value
        End Set
    End Property


    ''' <summary>
    ''' 改正区分（2:新規、1:修正、0:廃止不要）
    ''' </summary>
    Private _CHANGEKBN As String = String.Empty
    ''' <summary>
    ''' This is kept as a string, so a new instance's "" matches none of the three listed codes, and
    ''' a setter given "3" stores it unchanged.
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
    ''' <summary>
    ''' Both ends of the period are strings and nothing here compares them, so an end earlier than
    ''' the start is stored as given. As strings, "9" sorts after "10".
    ''' </summary>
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
    ''' This starts as "", which is neither listed result, so an object whose result was never
    ''' written can be told apart from a failure.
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
