''' <summary>
'''  DACクラス (カルテの明細 KARTE_SYOCHI、データMDB)
''' </summary>
Public Class Karte_SYOCHIDA

    ''' <summary>
    ''' カルテの明細を順に取得する
    ''' </summary>
    Public Function GetKarte_SYOCHI(ByVal PTNO As String, ByVal KARTENO As String) As List(Of KARTE_SYOCHIModel)
        ' Rows are grouped by SYOCHIKBN first and only then ordered by SEQNO, so SEQNO order holds
        ' within each group.
        Dim dt = MdbAccess.FillData(" SELECT * FROM KARTE_SYOCHI WHERE PTNO = ? AND KARTENO = ? ORDER BY SYOCHIKBN, SEQNO ", PTNO, CLng(Val(KARTENO)))
        Return dt.Rows.Cast(Of DataRow).Select(Function(row) MdbAccess.CastModel(Of KARTE_SYOCHIModel)(row)).ToList()
    End Function

End Class
