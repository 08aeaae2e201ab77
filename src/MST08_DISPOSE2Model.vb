''' <summary>
''' Carries one record's values as strings, in nearly the same shape as the DISPOSE1 model: it holds
''' DISPOSE2FLG in place of DISPOSE1FLG and has no OPEJYOKEN field. Each property is a plain get/set
''' over a private field set to String.Empty, with no validation or cross-field logic. Values can
''' therefore be assigned in any order, and unset ones read as "".
''' </summary>
Public Class MST08_DISPOSE2Model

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

    Private _DISPOSE2FLG As String = String.Empty
    ''' <summary>
    ''' This is a free string; no set of allowed flag values is enforced here.
    ''' </summary>
    Public Property DISPOSE2FLG() As String
        Get
            Return _DISPOSE2FLG
        End Get
        Set(ByVal Value As String)
            _DISPOSE2FLG = Value
        End Set
    End Property

    Private _DISPOSENAME1 As String = String.Empty
    ''' <summary>
    ''' The name and code in each numbered pair are independent fields, and neither is derived from
    ''' the other.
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
    ''' <summary>
    ''' Codes are kept verbatim, so padding, case and leading zeros are whatever the caller
    ''' supplied.
    ''' </summary>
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
    ''' This is stored as text, so "" on a new instance matches none of the listed kinds, and any
    ''' other string is accepted as is.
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
    ''' Nothing here compares this end date with YUKODTS, so any pair of strings is kept even if
    ''' they are out of order.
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
    ''' UPDDT round-trips as exact text; no date parsing happens, so its format is whatever was
    ''' assigned.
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
    ''' This is "" until set, which differs from both listed results.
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
