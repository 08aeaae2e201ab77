''' <summary>
''' Holds one entry as a CHILDPUGHNAME string, an Integer CHILDPUGHSCORE and a CHILDPUGHSYOSAI
''' string. The three are set independently, so the score is never derived from the name, nor the
''' name from the score.
''' </summary>
Public Class MST_ChildPughModel
    Private _CHILDPUGHNAME As String = String.Empty

    Public Property CHILDPUGHNAME() As String
        Get
            Return _CHILDPUGHNAME
        End Get
        Set(ByVal value As String)
            _CHILDPUGHNAME = value
        End Set
    End Property

    ''' <summary>
    ''' CHILDPUGHSCORE starts at 0, so an unassigned score reads as 0 and cannot be told apart from
    ''' an assigned one.
    ''' </summary>
    Private _CHILDPUGHSCORE As Integer = 0

    Public Property CHILDPUGHSCORE() As Integer
        Get
            Return _CHILDPUGHSCORE
        End Get
        Set(ByVal value As Integer)
            _CHILDPUGHSCORE = value
        End Set
    End Property

    Private _CHILDPUGHSYOSAI As String = String.Empty

    Public Property CHILDPUGHSYOSAI() As String
        Get
            Return _CHILDPUGHSYOSAI
        End Get
        Set(ByVal value As String)
            _CHILDPUGHSYOSAI = value
        End Set
    End Property
End Class
