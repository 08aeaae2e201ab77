''' <summary>
''' Carries one row of values as thirteen independent read-write String properties, each backed by a
''' private field that starts as String.Empty. Callers build an instance with the default
''' constructor and fill it through the setters, and nothing in the class checks, converts or links
''' the values.
''' </summary>
Public Class MST10_JYUSYO4RankinScaleModel
    ''' <summary>
    ''' Every backing field starts at String.Empty, so a property read on a fresh instance returns
    ''' an empty string rather than Nothing and string methods can be called on it. That holds only
    ''' until a caller assigns Nothing, which the setter stores unchanged.
    ''' </summary>
    Private _MDCCD As String = String.Empty

    Public Property MDCCD() As String
        Get
            Return _MDCCD
        End Get
        Set(ByVal value As String)
            _MDCCD = value
        End Set
    End Property

    ''' <summary>
    ''' MDCBUNRUICD is stored separately from MDCCD, so setting one never updates or clears the
    ''' other, and a caller that changes both must assign both.
    ''' </summary>
    Private _MDCBUNRUICD As String = String.Empty

    Public Property MDCBUNRUICD() As String
        Get
            Return _MDCBUNRUICD
        End Get
        Set(ByVal value As String)
            _MDCBUNRUICD = value
        End Set
    End Property

    Private _TAIOCD As String = String.Empty

    Public Property TAIOCD() As String
        Get
            Return _TAIOCD
        End Get
        Set(ByVal value As String)
            _TAIOCD = value
        End Set
    End Property

    Private _JYUSYODOFLG As String = String.Empty

    Public Property JYUSYODOFLG() As String
        Get
            Return _JYUSYODOFLG
        End Get
        Set(ByVal value As String)
            _JYUSYODOFLG = value
        End Set
    End Property

    Private _JYOKENKBN As String = String.Empty

    Public Property JYOKENKBN() As String
        Get
            Return _JYOKENKBN
        End Get
        Set(ByVal value As String)
            _JYOKENKBN = value
        End Set
    End Property

    Private _JYOKENKNAME As String = String.Empty

    Public Property JYOKENKNAME() As String
        Get
            Return _JYOKENKNAME
        End Get
        Set(ByVal value As String)
            _JYOKENKNAME = value
        End Set
    End Property

    Private _KBN As String = String.Empty

    Public Property KBN() As String
        Get
            Return _KBN
        End Get
        Set(ByVal value As String)
            _KBN = value
        End Set
    End Property

    Private _KBNNAME As String = String.Empty

    Public Property KBNNAME() As String
        Get
            Return _KBNNAME
        End Get
        Set(ByVal value As String)
            _KBNNAME = value
        End Set
    End Property

    Private _CHANGEKBN As String = String.Empty

    Public Property CHANGEKBN() As String
        Get
            Return _CHANGEKBN
        End Get
        Set(ByVal value As String)
            _CHANGEKBN = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here keeps YUKODTS and YUKODTE in any order or format, so an instance can hold any
    ''' pair of texts, and whoever compares them has to parse them first.
    ''' </summary>
    Private _YUKODTS As String = String.Empty

    Public Property YUKODTS() As String
        Get
            Return _YUKODTS
        End Get
        Set(ByVal value As String)
            _YUKODTS = value
        End Set
    End Property

    Private _YUKODTE As String = String.Empty

    Public Property YUKODTE() As String
        Get
            Return _YUKODTE
        End Get
        Set(ByVal value As String)
            _YUKODTE = value
        End Set
    End Property

    Private _UPDDT As String = String.Empty

    Public Property UPDDT() As String
        Get
            Return _UPDDT
        End Get
        Set(ByVal value As String)
            _UPDDT = value
        End Set
    End Property

    ''' <summary>
    ''' RtnValue is the only member here whose name does not also appear in the other row classes of
    ''' this document. It is set and read like the rest, with String.Empty as its only default.
    ''' </summary>
    Private _RtnValue As String = String.Empty

    Public Property RtnValue() As String
        Get
            Return _RtnValue
        End Get
        Set(ByVal value As String)
            _RtnValue = value
        End Set
    End Property

End Class
