''' <summary>
''' What the whole program shares: the chosen year MDB, the data MDB, and the pick lists read
''' from the year MDB.
''' </summary>
Public Class GlobalInfo

    Public Shared Property MdbFullPath As String = String.Empty
    Public Shared Property MdbName As String = String.Empty
    Public Shared Property MdbPW As String = String.Empty

    Public Shared Property MdbFullPath_DataMdb As String = String.Empty
    Public Shared Property MdbName_DataMdb As String = String.Empty
    Public Shared Property MdbPW_DataMdb As String = String.Empty

    Public Shared ReadOnly MST_JCSList As New MasterList(Of MST_JCSModel)("MST_JCS")
    Public Shared ReadOnly MST_GAFList As New MasterList(Of MST_GAFModel)("MST_GAF")
    Public Shared ReadOnly MST_SUIENList As New MasterList(Of MST_SUIENModel)("MST_SUIEN")
    Public Shared ReadOnly MST_MDCList As New MasterList(Of MST01_MDCModel)("MST01_MDC")
    Public Shared ReadOnly MST_Haien8List As New MasterList(Of MST_Haien8Model)("MST_HAIEN8")
    Public Shared ReadOnly MST_HaienADROPList As New MasterList(Of MST_HaienADROPModel)("MST_HAIENADROP")
    Public Shared ReadOnly MST_NosocyuList As New MasterList(Of MST_NOSOCYUModel)("MST_NOSOCYU")
    Public Shared ReadOnly MST_RankinScaleList As New MasterList(Of MST_RankinScaleModel)("MST_RANKINSCALE")
    Public Shared ReadOnly MST_CHILDPUGHList As New MasterList(Of MST_ChildPughModel)("MST_CHILDPUGH")

End Class

''' <summary>
''' One pick list: the rows of a year-MDB table, each as a model whose properties carry the
''' column names.
''' </summary>
Public Class MasterList(Of T As New)

    Private ReadOnly _table As String
    Private _list As New List(Of T)

    Public Sub New(ByVal table As String)
        _table = table
    End Sub

    ''' <summary>Reads the table again from the current year MDB, in its stored order.</summary>
    Public Sub Initialize()
        Dim dt As New DataTable
        MdbAccess.Fill("SELECT * FROM " & _table, dt)
        Dim list As New List(Of T)
        For Each row As DataRow In dt.Rows
            list.Add(MdbAccess.CastModel(Of T)(row))
        Next
        _list = list
    End Sub

    Public Function GetList() As List(Of T)
        Return _list
    End Function

End Class
