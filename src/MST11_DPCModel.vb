''' <summary>
''' Carries nineteen String values, each a read-write property over a private field initialised to
''' String.Empty, so a new instance reads as empty strings and a caller fills it field by field.
''' DPCCD, HOKATSUFLG, CHANGEKBN, YUKODTS, YUKODTE and UPDDT share their names with properties of
''' MST12_CHANGEModel, but the two classes have no common base, so moving values between them means
''' copying each property by hand.
''' </summary>
Public Class MST11_DPCModel
    ''' <summary>
    ''' DPCSEQNO is held as text, so if callers sort instances by it as strings, "10" comes before
    ''' "9"; numeric order needs a conversion outside this class.
    ''' </summary>
    Private _DPCSEQNO As String = String.Empty

    Public Property DPCSEQNO() As String
        Get
            Return _DPCSEQNO
        End Get
        Set(ByVal value As String)
            _DPCSEQNO = value
        End Set
    End Property

    Private _DPCCD As String = String.Empty

    Public Property DPCCD() As String
        Get
            Return _DPCCD
        End Get
        Set(ByVal value As String)
            _DPCCD = value
        End Set
    End Property

    Private _DPCSYOBYONAME As String = String.Empty

    Public Property DPCSYOBYONAME() As String
        Get
            Return _DPCSYOBYONAME
        End Get
        Set(ByVal value As String)
            _DPCSYOBYONAME = value
        End Set
    End Property

    Private _DPCOPENAME As String = String.Empty

    Public Property DPCOPENAME() As String
        Get
            Return _DPCOPENAME
        End Get
        Set(ByVal value As String)
            _DPCOPENAME = value
        End Set
    End Property

    ''' <summary>
    ''' DPCDISPOSE1NAME and DPCDISPOSE2NAME are set independently, so the class allows an empty
    ''' second value alongside a filled first one.
    ''' </summary>
    Private _DPCDISPOSE1NAME As String = String.Empty

    Public Property DPCDISPOSE1NAME() As String
        Get
            Return _DPCDISPOSE1NAME
        End Get
        Set(ByVal value As String)
            _DPCDISPOSE1NAME = value
        End Set
    End Property

    Private _DPCDISPOSE2NAME As String = String.Empty

    Public Property DPCDISPOSE2NAME() As String
        Get
            Return _DPCDISPOSE2NAME
        End Get
        Set(ByVal value As String)
            _DPCDISPOSE2NAME = value
        End Set
    End Property

    Private _DPCFUKUSYOBYONAME As String = String.Empty

    Public Property DPCFUKUSYOBYONAME() As String
        Get
            Return _DPCFUKUSYOBYONAME
        End Get
        Set(ByVal value As String)
            _DPCFUKUSYOBYONAME = value
        End Set
    End Property

    Private _DPCJYUSYONAME As String = String.Empty

    Public Property DPCJYUSYONAME() As String
        Get
            Return _DPCJYUSYONAME
        End Get
        Set(ByVal value As String)
            _DPCJYUSYONAME = value
        End Set
    End Property

    ''' <summary>
    ''' DPCNYUIN1, DPCNYUIN2 and DPCNYUIN3 are three separate properties rather than an array. Code
    ''' that walks them must name each one, and adding a fourth means another field and property
    ''' here plus a change in every place that reads them.
    ''' </summary>
    Private _DPCNYUIN1 As String = String.Empty

    Public Property DPCNYUIN1() As String
        Get
            Return _DPCNYUIN1
        End Get
        Set(ByVal value As String)
            _DPCNYUIN1 = value
        End Set
    End Property

    Private _DPCNYUIN2 As String = String.Empty

    Public Property DPCNYUIN2() As String
        Get
            Return _DPCNYUIN2
        End Get
        Set(ByVal value As String)
            _DPCNYUIN2 = value
        End Set
    End Property

    Private _DPCNYUIN3 As String = String.Empty

    Public Property DPCNYUIN3() As String
        Get
            Return _DPCNYUIN3
        End Get
        Set(ByVal value As String)
            _DPCNYUIN3 = value
        End Set
    End Property

    ''' <summary>
    ''' DPCTENSU1 to DPCTENSU3 are strings with no numeric check, so an empty or non-numeric text
    ''' reaches the caller unchanged. Any caller that adds them up has to parse them and handle an
    ''' empty value itself.
    ''' </summary>
    Private _DPCTENSU1 As String = String.Empty

    Public Property DPCTENSU1() As String
        Get
            Return _DPCTENSU1
        End Get
        Set(ByVal value As String)
            _DPCTENSU1 = value
        End Set
    End Property

    Private _DPCTENSU2 As String = String.Empty

    Public Property DPCTENSU2() As String
        Get
            Return _DPCTENSU2
        End Get
        Set(ByVal value As String)
            _DPCTENSU2 = value
        End Set
    End Property

    Private _DPCTENSU3 As String = String.Empty

    Public Property DPCTENSU3() As String
        Get
            Return _DPCTENSU3
        End Get
        Set(ByVal value As String)
            _DPCTENSU3 = value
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
    ''' HOKATSUFLG, like every flag-named member in these classes, is a String rather than a
    ''' Boolean, so any text can be stored, not just two states, and callers decide what counts as
    ''' set.
    ''' </summary>
    Private _HOKATSUFLG As String = String.Empty

    Public Property HOKATSUFLG() As String
        Get
            Return _HOKATSUFLG
        End Get
        Set(ByVal value As String)
            _HOKATSUFLG = value
        End Set
    End Property
End Class
