''' <summary>
''' 患者 (MST_KANJYA)。患者検索の条件にも使う
''' </summary>
Public Class MST_KANJYAModel
    ''' <summary>
    ''' Both fields start empty. As a search condition, an unset field therefore turns into '%' and
    ''' puts no limit on GetListData.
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

    Private _PTNAME As String = String.Empty

    Public Property PTNAME() As String
        Get
            Return _PTNAME
        End Get
        Set(ByVal value As String)
            _PTNAME = value
        End Set
    End Property
End Class
