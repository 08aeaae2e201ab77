' Defines five models, one per master table named in the summaries, each ending with the same
' members CHANGEKBN, YUKODTS, YUKODTE and UPDDT. Every member is a String that starts empty, so
' dates and flags get no type or format check here and any conversion falls to the code that fills
' or reads them. Key members repeat across types: MDCCD appears in all five, MDCBUNRUICD in all
' but MST01_MDCModel.
Imports System.Data.SqlClient

''' <summary>
''' MST01_MDC取得用モデル
''' </summary>
Public Class MST01_MDCModel

    Public Property MDCCD() As String = String.Empty
    Public Property MDCNAME() As String = String.Empty
    ''' <summary>
    ''' These trailing members recur with the same names in every master model below, so changing
    ''' how one is handled touches all five types.
    ''' </summary>
    Public Property CHANGEKBN() As String = String.Empty
    Public Property YUKODTS() As String = String.Empty
    Public Property YUKODTE() As String = String.Empty
    Public Property UPDDT() As String = String.Empty

End Class

''' <summary>
''' MST02_MDCBUNRUI取得用モデル
''' </summary>
Public Class MST02_MDCBUNRUIModel

    ''' <summary>
    ''' Carries MDCCD as well as its own MDCBUNRUICD, the same pair held by the MST04, MST05 and
    ''' MST06 models.
    ''' </summary>
    Public Property MDCCD() As String = String.Empty
    Public Property MDCBUNRUICD() As String = String.Empty
    Public Property MDCBUNRUINAME() As String = String.Empty
    Public Property CHANGEKBN() As String = String.Empty
    Public Property YUKODTS() As String = String.Empty
    Public Property YUKODTE() As String = String.Empty
    Public Property UPDDT() As String = String.Empty

End Class

''' <summary>
''' MST04_ICD10取得用モデル
''' </summary>
Public Class MST04_ICD10Model

    Public Property MDCCD() As String = String.Empty
    Public Property MDCBUNRUICD() As String = String.Empty
    Public Property ICDNAME() As String = String.Empty
    Public Property ICD10CD() As String = String.Empty
    Public Property CHANGEKBN() As String = String.Empty
    Public Property YUKODTS() As String = String.Empty
    Public Property YUKODTE() As String = String.Empty
    Public Property UPDDT() As String = String.Empty

End Class

''' <summary>
''' MST05_NENREITOU取得用モデル
''' </summary>
Public Class MST05_NENREITOUModel

    Public Property MDCCD() As String = String.Empty
    Public Property MDCBUNRUICD() As String = String.Empty
    Public Property JYOKENKBN() As String = String.Empty
    Public Property JYOKENNAME() As String = String.Empty
    ''' <summary>
    ''' The five numbered condition groups, each an IJYO, MIMAN and VALUE triple, are fixed
    ''' properties rather than a collection, so supporting a sixth means adding three properties and
    ''' updating every place that reads them by name.
    ''' </summary>
    Public Property JYOKEN1_IJYO() As String = String.Empty
    Public Property JYOKEN1_MIMAN() As String = String.Empty
    Public Property JYOKEN1_VALUE() As String = String.Empty
    Public Property JYOKEN2_IJYO() As String = String.Empty
    Public Property JYOKEN2_MIMAN() As String = String.Empty
    Public Property JYOKEN2_VALUE() As String = String.Empty
    Public Property JYOKEN3_IJYO() As String = String.Empty
    Public Property JYOKEN3_MIMAN() As String = String.Empty
    Public Property JYOKEN3_VALUE() As String = String.Empty
    Public Property JYOKEN4_IJYO() As String = String.Empty
    Public Property JYOKEN4_MIMAN() As String = String.Empty
    Public Property JYOKEN4_VALUE() As String = String.Empty
    Public Property JYOKEN5_IJYO() As String = String.Empty
    Public Property JYOKEN5_MIMAN() As String = String.Empty
    Public Property JYOKEN5_VALUE() As String = String.Empty
    Public Property CHANGEKBN() As String = String.Empty
    Public Property YUKODTS() As String = String.Empty
    Public Property YUKODTE() As String = String.Empty
    Public Property UPDDT() As String = String.Empty
    ''' <summary>
    ''' RtnValue appears only here and in MST06_OPEModel, outside the shared set of table members.
    ''' </summary>
    Public Property RtnValue() As String = String.Empty

End Class

''' <summary>
''' MST06_OPE取得用モデル
''' </summary>
Public Class MST06_OPEModel

    Public Property MDCCD() As String = String.Empty
    Public Property MDCBUNRUICD() As String = String.Empty
    Public Property OPEVALUE() As String = String.Empty
    Public Property OPEFLG() As String = String.Empty
    Public Property NENREIBETSUVALUE() As String = String.Empty
    Public Property TAIOCD() As String = String.Empty
    ''' <summary>
    ''' Five OPEn slots each pair a TENSUNAME with a KCD; like the conditions in
    ''' MST05_NENREITOUModel they are fixed slots, so an unused slot stays an empty string.
    ''' </summary>
    Public Property OPE1_TENSUNAME() As String = String.Empty
    Public Property OPE1_KCD() As String = String.Empty
    Public Property OPE2_TENSUNAME() As String = String.Empty
    Public Property OPE2_KCD() As String = String.Empty
    Public Property OPE3_TENSUNAME() As String = String.Empty
    Public Property OPE3_KCD() As String = String.Empty
    Public Property OPE4_TENSUNAME() As String = String.Empty
    Public Property OPE4_KCD() As String = String.Empty
    Public Property OPE5_TENSUNAME() As String = String.Empty
    Public Property OPE5_KCD() As String = String.Empty
    Public Property CHANGEKBN() As String = String.Empty
    Public Property YUKODTS() As String = String.Empty
    Public Property YUKODTE() As String = String.Empty
    Public Property UPDDT() As String = String.Empty
    Public Property RtnValue() As String = String.Empty

End Class
