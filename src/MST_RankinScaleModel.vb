''' <summary>
''' 発症前Rankin Scaleの一覧の一行 (MST_RANKINSCALE)
''' </summary>
Public Class MST_RankinScaleModel
    ''' <summary>
    ''' All three fields start as empty text, so a model built with New reads back empty strings,
    ''' never Nothing.
    ''' </summary>
    Private _RANKINSCALE As String = String.Empty

    Public Property RANKINSCALE() As String
        Get
            Return _RANKINSCALE
        End Get
        Set(ByVal value As String)
            _RANKINSCALE = value
        End Set
    End Property

    Private _RANKINSCALENAME As String = String.Empty

    Public Property RANKINSCALENAME() As String
        Get
            Return _RANKINSCALENAME
        End Get
        Set(ByVal value As String)
            _RANKINSCALENAME = value
        End Set
    End Property

    ''' <summary>
    ''' A third text column kept next to the code and its name. Nothing here checks or parses it,
    ''' and any text is stored as given.
    ''' </summary>
    Private _RANKINSCALEREFERENCE As String = String.Empty

    ''' <summary>
    ''' Left empty when it is filled through MdbAccess.CastModel from a row that has no
    ''' RANKINSCALEREFERENCE column.
    ''' </summary>
    Public Property RANKINSCALEREFERENCE() As String
        Get
            Return _RANKINSCALEREFERENCE
        End Get
        Set(ByVal value As String)
            _RANKINSCALEREFERENCE = value
        End Set
    End Property
End Class
