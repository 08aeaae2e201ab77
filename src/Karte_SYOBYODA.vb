''' <summary>
'''  DACクラス (カルテの明細 KARTE_SYOBYO、データMDB)
''' </summary>
Public Class Karte_SYOBYODA

    ''' <summary>
    ''' カルテの明細を順に取得する
    ''' </summary>
    Public Function GetKarte_SYOBYO(ByVal PTNO As String, ByVal KARTENO As String) As List(Of KARTE_SYOBYOModel)
        ' Val turns a non-numeric number into 0, so the list comes back empty. Otherwise rows
        ' follow SEQNO, the order in which they were saved.
        Dim dt = MdbAccess.FillData(" SELECT * FROM KARTE_SYOBYO WHERE PTNO = ? AND KARTENO = ? ORDER BY SEQNO ", PTNO, CLng(Val(KARTENO)))
        Return dt.Rows.Cast(Of DataRow).Select(Function(row) MdbAccess.CastModel(Of KARTE_SYOBYOModel)(row)).ToList()
    End Function

End Class
