''' <summary>
'''  DACクラス (傷病名マスタ MST_SYOBYO、年度MDB)
''' </summary>
Public Class MST_SYOBYODA

    ''' <summary>
    ''' 傷病名を検索する: ICD10コードは前方一致、傷病名とカナは部分一致。
    ''' 改正区分 "1" なら削除された傷病名だけ、空ならそれ以外
    ''' </summary>
    Public Function GetListData(ByVal JYOKEN As MST_SYOBYOModel) As DataTable
        ' The ? marks are bound by position, so the values passed to Fill must follow their order:
        ' ICD10CD, BYONAME, BYOKANANAME, then CHANGEKBN twice.
        Dim sql As New System.Text.StringBuilder
        sql.Append(" SELECT ICD10CD, BYONAME, BYOKANANAME, RESEDENCD, UPDDT, CHANGEKBN, IKO_ICD10CD, IKO_BYONAME ")
        sql.Append(" FROM MST_SYOBYO ")
        sql.Append(" WHERE ICD10CD LIKE ? || '%' AND BYONAME LIKE '%' || ? || '%' AND BYOKANANAME LIKE '%' || ? || '%' ")
        ' For example, CHANGEKBN "1" keeps only rows whose CHANGEKBN is '1', and an empty value
        ' keeps only rows where it is not '1'.
        sql.Append("   AND ((? = '1' AND CHANGEKBN = '1') OR (? <> '1' AND CHANGEKBN <> '1')) ")
        sql.Append(" ORDER BY ICD10CD, RESEDENCD ")
        Dim dt As New DataTable
        With JYOKEN
            ' Appending "" turns a Nothing field into empty text, so an unset criterion becomes
            ' the pattern '%' and does not filter.
            MdbAccess.Fill(sql.ToString, dt, .ICD10CD & "", .BYONAME & "", .BYOKANANAME & "", .CHANGEKBN & "", .CHANGEKBN & "")
        End With
        Return dt
    End Function

End Class
