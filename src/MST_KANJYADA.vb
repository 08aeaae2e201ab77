''' <summary>
'''  DACクラス (患者 MST_KANJYA、データMDB)
''' </summary>
Public Class MST_KANJYADA

    ''' <summary>
    ''' 患者一覧を取得する (患者番号は前方一致、氏名は部分一致)
    ''' </summary>
    Public Function GetListData(ByVal JYOKEN As MST_KANJYAModel) As DataTable
        ' Empty PTNO and PTNAME become '%' patterns, which list every patient whose values are not
        ' null, in PTNO order.
        Return MdbAccess.FillData(" SELECT PTNO, PTNAME FROM MST_KANJYA WHERE PTNO LIKE ? || '%' AND PTNAME LIKE '%' || ? || '%' ORDER BY PTNO ",
                                  JYOKEN.PTNO, JYOKEN.PTNAME)
    End Function

    ''' <summary>
    ''' 患者番号の患者を取得する
    ''' </summary>
    Public Function GetPtData(ByVal JYOKEN As MST_KANJYAModel) As DataTable
        ' This is an exact match, so an unknown number returns an empty table rather than failing.
        Return MdbAccess.FillData(" SELECT PTNO, PTNAME FROM MST_KANJYA WHERE PTNO = ? ", JYOKEN.PTNO)
    End Function

End Class
