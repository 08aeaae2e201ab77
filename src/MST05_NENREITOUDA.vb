''' <summary>
''' Fetches the MST05_NENREITOU rows for one MDCCD and MDCBUNRUICD pair, on a connection the caller
''' must supply.
''' </summary>
Public Class MST05_NENREITOUDA
#Region "DPC判定を行うためのデータを用意する"
    ''' <summary>
    ''' DPC判定を行うためのデータを用意する
    ''' </summary>
    ''' <param name="JYOKEN">検索条件</param>
    ''' <returns>取得できたデータテーブル</returns>
    Public Function GetDpcHanteiData(ByVal JYOKEN As MST05_NENREITOUModel, ByVal MdbConnection As OleDb.OleDbConnection) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST05_NENREITOU ")
            SQL.Append(" WHERE ")
            ' Single quotes are doubled so they stay inside the literal. No ORDER BY is added, so
            ' row order is whatever the database returns; an empty table means no rows for that
            ' pair.
            SQL.Append(" MDCCD = '" & JYOKEN.MDCCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" AND ")
            SQL.Append(" MDCBUNRUICD = '" & JYOKEN.MDCBUNRUICD.ToString.Replace("'", "''") & "' ")
            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt, MdbConnection)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
