''' <summary>
''' Holds three strings, HAIENKBN, HAIENNAME and HAIENREFERENCE, each over a field that starts as
''' String.Empty and is stored exactly as assigned.
''' </summary>
Public Class MST_Haien8Model
    ''' <summary>
    ''' HAIENKBN is a String, so any text can be assigned, and no check limits it to a known set of
    ''' values.
    ''' </summary>
    Private _HAIENKBN As String = String.Empty

    Public Property HAIENKBN() As String
        Get
            Return _HAIENKBN
        End Get
        Set(ByVal value As String)
            _HAIENKBN = value
        End Set
    End Property

    Private _HAIENNAME As String = String.Empty

    Public Property HAIENNAME() As String
        Get
            Return _HAIENNAME
        End Get
        Set(ByVal value As String)
            _HAIENNAME = value
        End Set
    End Property

    Private _HAIENREFERENCE As String = String.Empty

    Public Property HAIENREFERENCE() As String
        Get
            Return _HAIENREFERENCE
        End Get
        Set(ByVal value As String)
            _HAIENREFERENCE = value
        End Set
    End Property
End Class
