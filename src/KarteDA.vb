''' <summary>
'''  DACクラス (カルテ KARTE、データMDB)
''' </summary>
Public Class KarteDA

    ''' <summary>
    ''' カルテ一覧を取得する: 患者番号は前方一致、氏名は部分一致、入院日・退院日は範囲。
    ''' 傷病名は医療資源を最も投入した傷病 (無ければ最初の傷病)。
    ''' </summary>
    Public Function GetListData(ByVal JYOKEN As KARTEModel) As DataTable
        Dim sql As New System.Text.StringBuilder
        sql.Append(" SELECT KARTE.PTNO, KARTE.PTNAME, KARTE.NYUINDT, KARTE.TAIINDT, KARTE.KARTENO, ")
        sql.Append("   S.ICD10CD, S.SYOBYONAME, S.DPCCD ")
        ' The LEFT JOIN keeps cases that have no disease rows; their ICD10CD, SYOBYONAME and DPCCD
        ' come back null.
        sql.Append(" FROM KARTE LEFT JOIN KARTE_SYOBYO S ON S.PTNO = KARTE.PTNO AND S.KARTENO = KARTE.KARTENO ")
        ' The subquery picks one disease row per case. The test IRYOSHIGENKBN <> '1' is false for
        ' flagged rows, so they sort first, and the lowest SEQNO breaks ties. For example, rows 1,
        ' 2 and 3 with row 2 flagged give row 2; with no row flagged, row 1 is chosen.
        sql.Append("   AND S.SEQNO = (SELECT SEQNO FROM KARTE_SYOBYO T WHERE T.PTNO = KARTE.PTNO AND T.KARTENO = KARTE.KARTENO ")
        sql.Append("                  ORDER BY T.IRYOSHIGENKBN <> '1', T.SEQNO LIMIT 1) ")
        sql.Append(" WHERE KARTE.PTNO LIKE ? || '%' AND KARTE.PTNAME LIKE '%' || ? || '%' ")
        ' Each date bound is passed twice: once for the empty test and once for the comparison.
        sql.Append("   AND (? = '' OR KARTE.NYUINDT >= ?) AND (? = '' OR KARTE.NYUINDT <= ?) ")
        sql.Append("   AND (? = '' OR KARTE.TAIINDT >= ?) AND (? = '' OR KARTE.TAIINDT <= ?) ")
        sql.Append(" ORDER BY KARTE.PTNO, KARTE.KARTENO ")
        With JYOKEN
            ' The placeholders are positional, so this value order must follow the ? order in the
            ' SQL exactly.
            Return MdbAccess.FillData(sql.ToString, .jPTNO, .jPTNAME, .jNYUINDTFrom, .jNYUINDTFrom, .jNYUINDTTo, .jNYUINDTTo,
                                      .jTAIINDTFrom, .jTAIINDTFrom, .jTAIINDTTo, .jTAIINDTTo)
        End With
    End Function

    ''' <summary>
    ''' カルテを取得する。無ければ Nothing
    ''' </summary>
    Public Function GetKarte(ByVal PTNO As String, ByVal KARTENO As String) As KARTEModel
        ' Val reads the leading number, so "12abc" gives 12 and non-numeric text gives 0. InsKarte
        ' numbers cases from 1, so 0 finds no case and the function returns Nothing.
        Dim dt = MdbAccess.FillData(" SELECT * FROM KARTE WHERE PTNO = ? AND KARTENO = ? ", PTNO, CLng(Val(KARTENO)))
        If dt.Rows.Count = 0 Then
            Return Nothing
        End If
        Return MdbAccess.CastModel(Of KARTEModel)(dt.Rows(0))
    End Function

    ''' <summary>
    ''' 患者のカルテ件数 (入院年月日が空なら全件)
    ''' </summary>
    Public Function GetKarteCnt(ByVal PTNO As String, ByVal NYUINDT As String) As Integer
        ' An empty NYUINDT turns off the date test, so the count covers all of the patient's
        ' cases.
        Return CInt(MdbAccess.FillData(" SELECT COUNT(*) FROM KARTE WHERE PTNO = ? AND (? = '' OR NYUINDT = ?) ", PTNO, NYUINDT, NYUINDT).Rows(0)(0))
    End Function

    ''' <summary>
    ''' 患者の同じ入院年月日のカルテ件数
    ''' </summary>
    Public Function GetKarteNyuinCnt(ByVal PTNO As String, ByVal NYUINDT As String) As Integer
        ' This test is exact, with no empty shortcut, so an empty NYUINDT counts only cases whose
        ' NYUINDT is also empty.
        Return CInt(MdbAccess.FillData(" SELECT COUNT(*) FROM KARTE WHERE PTNO = ? AND NYUINDT = ? ", PTNO, NYUINDT).Rows(0)(0))
    End Function

End Class
