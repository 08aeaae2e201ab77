''' <summary>
''' Reads MST04_ICD10 rows either by an ICD10 code together with its "$"-suffixed variants, or by
''' the MDC pair taken from a combined code, each through the two-argument Fill.
''' </summary>
Public Class MST04_ICD10DA

#Region "疾患一覧を取得する"
    ''' <summary>
    ''' 疾患一覧を取得する
    ''' </summary>
    ''' <returns>取得できたデータテーブル</returns>
    Public Function GetIcd10Data(ByVal ICD10CD As String) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST04_ICD10 ")
            SQL.Append(" WHERE ")
            SQL.Append(" ICD10CD = " & MdbAccess.SqlChar(ICD10CD.ToString))
            SQL.Append(" OR ")
            ' Matches the exact code, the code minus its last character plus "$", and the full
            ' code plus "$". For five-character codes it also matches the first three plus "$".
            ' Example: "K2900" matches K2900, K290$, K2900$ and K29$. For an empty code, Math.Max
            ' keeps the length at zero, so this term becomes "$". The ToString calls mean ICD10CD
            ' must not be Nothing.
            SQL.Append(" ICD10CD = " & MdbAccess.SqlChar(Mid(ICD10CD.ToString, 1, Math.Max(Len(ICD10CD.ToString) - 1, 0)) & "$"))
            SQL.Append(" OR ")
            SQL.Append(" ICD10CD = " & MdbAccess.SqlChar(ICD10CD.ToString & "$"))
            If Len(ICD10CD.ToString) = 5 Then
                SQL.Append(" OR ")
                SQL.Append(" ICD10CD = " & MdbAccess.SqlChar(Mid(ICD10CD.ToString, 1, 3) & "$"))
            End If


            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "疾患一覧を取得する"
    ''' <summary>
    ''' 疾患一覧を取得する
    ''' </summary>
    ''' <returns>取得できたデータテーブル</returns>
    Public Function GetShikkanCdData(ByVal SHIKKANCD As String, Optional ByVal strOrder As String = "") As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST04_ICD10 ")
            SQL.Append(" WHERE ")
            ' Example: "040100" gives MDCCD "04" and MDCBUNRUICD "0100". strOrder is appended as
            ' given, so it must already be a column list fit for ORDER BY.
            SQL.Append(" MDCCD = " & MdbAccess.SqlChar(Mid(SHIKKANCD.ToString, 1, 2)))
            SQL.Append(" AND ")
            SQL.Append(" MDCBUNRUICD = " & MdbAccess.SqlChar(Mid(SHIKKANCD.ToString, 3, 4)))
            If strOrder <> "" Then
                SQL.Append(" ORDER BY  " & strOrder)
            End If

            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region


End Class
