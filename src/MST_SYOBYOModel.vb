''' <summary>
''' 傷病名マスタ (MST_SYOBYO) の検索条件
''' </summary>
Public Class MST_SYOBYOModel
    ''' <summary>
    ''' Matched as a prefix by MST_SYOBYODA.GetListData. For example, "I6" finds every code that
    ''' starts with I6, and empty text finds every code.
    ''' </summary>
    Private _ICD10CD As String = String.Empty

    Public Property ICD10CD() As String
        Get
            Return _ICD10CD
        End Get
        Set(ByVal value As String)
            _ICD10CD = value
        End Set
    End Property

    ''' <summary>
    ''' Matched anywhere in the name, so a value of "梗塞" finds any name that contains it.
    ''' </summary>
    Private _BYONAME As String = String.Empty

    Public Property BYONAME() As String
        Get
            Return _BYONAME
        End Get
        Set(ByVal value As String)
            _BYONAME = value
        End Set
    End Property

    ''' <summary>
    ''' Matched anywhere in the kana name in the same way as BYONAME, and empty text leaves that
    ''' column unfiltered.
    ''' </summary>
    Private _BYOKANANAME As String = String.Empty

    Public Property BYOKANANAME() As String
        Get
            Return _BYOKANANAME
        End Get
        Set(ByVal value As String)
            _BYOKANANAME = value
        End Set
    End Property

    Private _SHIKKANCD As String = String.Empty

    Public Property SHIKKANCD() As String
        Get
            Return _SHIKKANCD
        End Get
        Set(ByVal value As String)
            _SHIKKANCD = value
        End Set
    End Property

    ''' <summary>
    ''' GetListData binds this twice. Only the exact text "1" selects changed rows, and any other
    ''' value, even "01", selects the rest.
    ''' </summary>
    Private _CHANGEKBN As String = String.Empty

    Public Property CHANGEKBN() As String
        Get
            Return _CHANGEKBN
        End Get
        Set(ByVal value As String)
            _CHANGEKBN = value
        End Set
    End Property
End Class
