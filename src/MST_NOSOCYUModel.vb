''' <summary>
''' 脳卒中の発症時期の一覧の一行 (MST_NOSOCYU)
''' </summary>
Public Class MST_NOSOCYUModel
    ''' <summary>
    ''' Starts as empty text rather than Nothing, so a row that never sets it still reads back as an
    ''' empty string.
    ''' </summary>
    Private _NOSOCYUKBN As String = String.Empty

    ''' <summary>
    ''' MdbAccess.CastModel sets a property only when the row has a column of the same name, so this
    ''' name must match the column.
    ''' </summary>
    Public Property NOSOCYUKBN() As String
        Get
            Return _NOSOCYUKBN
        End Get
        Set(ByVal value As String)
            _NOSOCYUKBN = value
        End Set
    End Property

    Private _NOSOCYUNAME As String = String.Empty

    Public Property NOSOCYUNAME() As String
        Get
            Return _NOSOCYUNAME
        End Get
        Set(ByVal value As String)
            _NOSOCYUNAME = value
        End Set
    End Property
End Class
