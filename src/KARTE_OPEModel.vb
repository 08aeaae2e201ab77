''' <summary>
''' カルテの手術 (KARTE_OPE) の一行
''' </summary>
Public Class KARTE_OPEModel
    ''' <summary>
    ''' WriteKarte overwrites PTNO and KARTENO with the header's values before inserting. Whatever
    ''' the caller set here is ignored on save.
    ''' </summary>
    Private _PTNO As String = String.Empty

    Public Property PTNO() As String
        Get
            Return _PTNO
        End Get
        Set(ByVal value As String)
            _PTNO = value
        End Set
    End Property

    Private _KARTENO As Long = 0

    Public Property KARTENO() As Long
        Get
            Return _KARTENO
        End Get
        Set(ByVal value As Long)
            _KARTENO = value
        End Set
    End Property

    ''' <summary>
    ''' GetKarte_OPE sorts by this value. WriteKarte stores it as held, so the caller must number
    ''' the rows. Rows left at the default all store 0, and then the SQL fixes no order among them.
    ''' </summary>
    Private _SEQNO As Long = 0

    Public Property SEQNO() As Long
        Get
            Return _SEQNO
        End Get
        Set(ByVal value As Long)
            _SEQNO = value
        End Set
    End Property

    Private _TENSUCD As String = String.Empty

    Public Property TENSUCD() As String
        Get
            Return _TENSUCD
        End Get
        Set(ByVal value As String)
            _TENSUCD = value
        End Set
    End Property

    Private _OPENAME As String = String.Empty

    Public Property OPENAME() As String
        Get
            Return _OPENAME
        End Get
        Set(ByVal value As String)
            _OPENAME = value
        End Set
    End Property

    Private _JYUSYODO As String = String.Empty

    Public Property JYUSYODO() As String
        Get
            Return _JYUSYODO
        End Get
        Set(ByVal value As String)
            _JYUSYODO = value
        End Set
    End Property

    ''' <summary>
    ''' Neither code property starts with "j", so Insert writes both, along with every other
    ''' property of this class, into KARTE_OPE columns of the same names.
    ''' </summary>
    Private _SHIKKANCDICD10 As String = String.Empty

    Public Property SHIKKANCDICD10() As String
        Get
            Return _SHIKKANCDICD10
        End Get
        Set(ByVal value As String)
            _SHIKKANCDICD10 = value
        End Set
    End Property

    Private _SHIKKANCDALL As String = String.Empty

    Public Property SHIKKANCDALL() As String
        Get
            Return _SHIKKANCDALL
        End Get
        Set(ByVal value As String)
            _SHIKKANCDALL = value
        End Set
    End Property
End Class
