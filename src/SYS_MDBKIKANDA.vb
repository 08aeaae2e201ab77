''' <summary>
''' Reads SYS_MDBKIKAN, the period the year MDB is valid for.
''' </summary>
Public Class SYS_MDBKIKANDA

    ''' <summary>
    ''' 有効期間を取得する (YUKODTS, YUKODTE: yyyyMMdd)
    ''' </summary>
    Public Function GetData() As DataTable
        Dim dt As New DataTable
        MdbAccess.Fill(" SELECT YUKODTS, YUKODTE FROM SYS_MDBKIKAN ", dt)
        Return dt
    End Function

End Class
