' Defines four row models, one per grid named in the summaries, each holding Boolean flags that
' start False and strings that start empty, so an unfilled row never yields Nothing.
Imports System.Data.SqlClient

''' <summary>
''' ICD10スプレッドモデル
''' </summary>
Public Class MAINIcd10Model

    Public Property SAIKOHI() As Boolean = False
    Public Property ICD10CD() As String = String.Empty
    Public Property BYONAME() As String = String.Empty
    Public Property MDCCD() As String = String.Empty
    Public Property MDCBUNRUICD() As String = String.Empty

End Class

''' <summary>
''' 処置オペスプレッドモデル
''' </summary>
Public Class MAINOpeModel

    Public Property SEL() As Boolean = False
    Public Property KCD() As String = String.Empty
    Public Property TENSUNAM() As String = String.Empty
    ''' <summary>
    ''' Kept as a String like every other member here, so any arithmetic on it needs a conversion
    ''' first.
    ''' </summary>
    Public Property SOKUSU() As String = String.Empty

End Class

''' <summary>
''' 処分方法スプレッドモデル
''' </summary>
Public Class MAINDispose1Model

    Public Property SEL() As Boolean = False
    Public Property DISPOSECD() As String = String.Empty
    Public Property DISPOSENAME() As String = String.Empty

End Class

''' <summary>
''' 処分方法（救命）スプレッドモデル
''' </summary>
Public Class MAINDispose2Model

    ''' <summary>
    ''' Same three members as MAINDispose1Model, so values copy across member by member, yet the two
    ''' types are not interchangeable.
    ''' </summary>
    Public Property SEL() As Boolean = False
    Public Property DISPOSECD() As String = String.Empty
    Public Property DISPOSENAME() As String = String.Empty

End Class
