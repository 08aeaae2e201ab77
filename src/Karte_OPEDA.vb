''' <summary>
'''  DACクラス (カルテの明細 KARTE_OPE、データMDB)
''' </summary>
Public Class Karte_OPEDA

    ''' <summary>
    ''' カルテの明細を順に取得する
    ''' </summary>
    Public Function GetKarte_OPE(ByVal PTNO As String, ByVal KARTENO As String) As List(Of KARTE_OPEModel)
        ' Val turns a non-numeric number into 0, which matches no case, so the list comes back
        ' empty. Rows come in SEQNO order.
        Dim dt = MdbAccess.FillData(" SELECT * FROM KARTE_OPE WHERE PTNO = ? AND KARTENO = ? ORDER BY SEQNO ", PTNO, CLng(Val(KARTENO)))
        Return dt.Rows.Cast(Of DataRow).Select(Function(row) MdbAccess.CastModel(Of KARTE_OPEModel)(row)).ToList()
    End Function

End Class
