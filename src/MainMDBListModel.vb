''' <summary>
''' 年度のコンボの一項目 (表示と MDB ファイル名)
''' </summary>
Public Class MainMDBListModel
    ''' <summary>
    ''' Unlike the master models, both fields start as Nothing until the constructor or a setter
    ''' gives them a value.
    ''' </summary>
    Private _ListName As String

    Public Property ListName() As String
        Get
            Return _ListName
        End Get
        Set(ByVal value As String)
            _ListName = value
        End Set
    End Property

    Private _MDBName As String

    Public Property MDBName() As String
        Get
            Return _MDBName
        End Get
        Set(ByVal value As String)
            _MDBName = value
        End Set
    End Property

    ''' <summary>
    ''' Fills both values at once, so each combo entry is complete when it is created; the
    ''' properties can still change them later.
    ''' </summary>
    Public Sub New(ByVal listName As String, ByVal mDBName As String)
        _ListName = listName
        _MDBName = mDBName
    End Sub
End Class
