''' <summary>
''' Child-Pugh のコンボの一項目 (値と表示)
''' </summary>
Public Class MST_ChildPughListModel
    ''' <summary>
    ''' _Score starts at 0, and _ListName is Nothing until the constructor sets it.
    ''' </summary>
    Private _Score As Integer

    Public Property Score() As Integer
        Get
            Return _Score
        End Get
        Set(ByVal value As Integer)
            _Score = value
        End Set
    End Property

    Private _ListName As String

    Public Property ListName() As String
        Get
            Return _ListName
        End Get
        Set(ByVal value As String)
            _ListName = value
        End Set
    End Property

    ''' <summary>
    ''' This is the only constructor and it takes arguments. The class has no parameterless
    ''' constructor, so it cannot be the model type of MasterList.
    ''' </summary>
    Public Sub New(ByVal score As Integer, ByVal listName As String)
        _Score = score
        _ListName = listName
    End Sub
End Class
