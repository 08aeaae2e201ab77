''' <summary>
''' 膵炎重症度の一覧の一行 (MST_SUIEN): SUIENKBN "A" は予後因子、"B" は造影CT Grade
''' </summary>
Public Class MST_SUIENModel
    ''' <summary>
    ''' Any text is stored without a check, including values other than the "A" and "B" that the
    ''' class summary names.
    ''' </summary>
    Private _SUIENKBN As String = String.Empty

    Public Property SUIENKBN() As String
        Get
            Return _SUIENKBN
        End Get
        Set(ByVal value As String)
            _SUIENKBN = value
        End Set
    End Property

    Private _SUIEN As String = String.Empty

    Public Property SUIEN() As String
        Get
            Return _SUIEN
        End Get
        Set(ByVal value As String)
            _SUIEN = value
        End Set
    End Property

    ''' <summary>
    ''' Stays empty when it is filled through MdbAccess.CastModel from a row that has no SUIENNAME
    ''' column, because that method skips missing columns.
    ''' </summary>
    Private _SUIENNAME As String = String.Empty

    Public Property SUIENNAME() As String
        Get
            Return _SUIENNAME
        End Get
        Set(ByVal value As String)
            _SUIENNAME = value
        End Set
    End Property
End Class
