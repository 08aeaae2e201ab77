''' <summary>
''' Holds ADROPSCORE, ADROPSCORENAME and ADROPSCOREREFERENCE as independent String properties that
''' start as String.Empty.
''' </summary>
Public Class MST_HaienADROPModel
    ''' <summary>
    ''' ADROPSCORE is a String, unlike the Integer scores in MST_ChildPughModel and MST_JCSModel. It
    ''' needs parsing before any arithmetic, and an empty value will not parse as a number.
    ''' </summary>
    Private _ADROPSCORE As String = String.Empty

    Public Property ADROPSCORE() As String
        Get
            Return _ADROPSCORE
        End Get
        Set(ByVal value As String)
            _ADROPSCORE = value
        End Set
    End Property

    Private _ADROPSCORENAME As String = String.Empty

    Public Property ADROPSCORENAME() As String
        Get
            Return _ADROPSCORENAME
        End Get
        Set(ByVal value As String)
            _ADROPSCORENAME = value
        End Set
    End Property

    Private _ADROPSCOREREFERENCE As String = String.Empty

    Public Property ADROPSCOREREFERENCE() As String
        Get
            Return _ADROPSCOREREFERENCE
        End Get
        Set(ByVal value As String)
            _ADROPSCOREREFERENCE = value
        End Set
    End Property
End Class
