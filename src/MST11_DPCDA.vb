' Fetches the MST11_DPC row for one DPC code, together with HOKATSUFLG from MST12_CHANGE, on the
' caller's connection, and returns it in a new DataTable. Because the join is inner, a code with
' no MST12_CHANGE row returns an empty table. A code with several change rows returns one row per
' match, and failures are rethrown unchanged.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars


''' <summary>
'''  DACクラス (DPC情報取得)
''' </summary>
''' <remarks>
''' </remarks>
Public Class MST11_DPCDA
    ''' <summary>
    ''' データ取得処理
    ''' </summary>
    ''' <param name="DPCCD">DPCコード</param>
    ''' <param name="MdbConnection">OleDbConnection</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetData(ByVal DPCCD As String, ByVal MdbConnection As System.Data.OleDb.OleDbConnection) As DataTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try
            sql.Append(" SELECT MST11_DPC.*, MST12_CHANGE.HOKATSUFLG ")
            sql.Append(" FROM MST11_DPC ")
            sql.Append(" INNER JOIN MST12_CHANGE ON  MST11_DPC.DPCCD = MST12_CHANGE.DPCCD ")
            sql.Append(" WHERE ")
            sql.Append(" MST11_DPC.DPCCD = " & SqlChar(DPCCD.ToString))

            MdbAccess.Fill(sql.ToString, dt, MdbConnection)

            Return dt

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
