''' <summary>
''' MDC のコンボの一項目 (値と表示)
''' </summary>
Public Class MST_MDCListModel
    ''' <summary>
    ''' _MDC and _ListName have no initializer, so they stay Nothing until the constructor sets
    ''' them.
    ''' </summary>
    Private _MDC As String

    Public Property MDC() As String
        Get
            Return _MDC
        End Get
        Set(ByVal value As String)
            _MDC = value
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
    ''' This is the only constructor. It takes both values, so the class has no parameterless form
    ''' for MasterList to create.
    ''' </summary>
    Public Sub New(ByVal mDC As String, ByVal listName As String)
        _MDC = mDC
        _ListName = listName
    End Sub
End Class
