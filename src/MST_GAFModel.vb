''' <summary>
''' Holds an Integer GAF together with two strings, GAFSYOKEN and GAFVALUE, each set on its own with
''' no link between them.
''' </summary>
Public Class MST_GAFModel
    Private _GAF As Integer = 0

    Public Property GAF() As Integer
        Get
            Return _GAF
        End Get
        Set(ByVal value As Integer)
            _GAF = value
        End Set
    End Property

    Private _GAFSYOKEN As String = String.Empty

    Public Property GAFSYOKEN() As String
        Get
            Return _GAFSYOKEN
        End Get
        Set(ByVal value As String)
            _GAFSYOKEN = value
        End Set
    End Property

    ''' <summary>
    ''' GAFVALUE is not computed from GAF: setting GAF to 50 leaves GAFVALUE as last assigned, or
    ''' String.Empty on a new instance.
    ''' </summary>
    Private _GAFVALUE As String = String.Empty

    Public Property GAFVALUE() As String
        Get
            Return _GAFVALUE
        End Get
        Set(ByVal value As String)
            _GAFVALUE = value
        End Set
    End Property
End Class
