''' <summary>
''' Holds an Integer JCS and two strings, JCSNAME and JCSCHILDNAME, stored separately with no rule
''' linking them.
''' </summary>
Public Class MST_JCSModel
    ''' <summary>
    ''' JCS defaults to 0, so a new instance carries 0 until a caller sets it, and that 0 cannot be
    ''' told apart from a deliberately assigned 0.
    ''' </summary>
    Private _JCS As Integer = 0

    Public Property JCS() As Integer
        Get
            Return _JCS
        End Get
        Set(ByVal value As Integer)
            _JCS = value
        End Set
    End Property

    Private _JCSNAME As String = String.Empty

    Public Property JCSNAME() As String
        Get
            Return _JCSNAME
        End Get
        Set(ByVal value As String)
            _JCSNAME = value
        End Set
    End Property

    Private _JCSCHILDNAME As String = String.Empty

    Public Property JCSCHILDNAME() As String
        Get
            Return _JCSCHILDNAME
        End Get
        Set(ByVal value As String)
            _JCSCHILDNAME = value
        End Set
    End Property
End Class
