' Holds eight String properties, each starting as an empty string, so a new instance reads as
' empty text rather than Nothing until a caller assigns a value.
Imports System.Data.SqlClient

Public Class MainHanteiWorkModel

    Public Property GAMEN_ICD10CD() As String = String.Empty
    Public Property GAMEN_MDC() As String = String.Empty
    Public Property GAMEN_MDCBUNRUICD() As String = String.Empty
    Public Property GAMEN_KCD() As String = String.Empty
    Public Property GAMEN_SOKUSU() As String = String.Empty
    Public Property GAMEN_DISPOSE1CD() As String = String.Empty
    Public Property GAMEN_DISPOSE2CD() As String = String.Empty
    Public Property GAMEN_FUKUSYOBYOICD10() As String = String.Empty

End Class
