' Returns every MST10_JYUSYO2OPE row for one MDCCD/MDCBUNRUICD pair, read on the caller's
' OleDbConnection into a new DataTable. Each value becomes a quoted literal with apostrophes
' doubled. No ORDER BY is given, so row order is whatever the database returns, and failures are
' rethrown unchanged.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars

''' <summary>
''' DB処理クラス
''' </summary>
''' <remarks></remarks>
Public Class MST10_JYUSYO2OPEDA

    Public Function GetDpcHanteiData(ByVal JYOKEN As MST10_JYUSYO2OPEModel, ByVal MdbConnection As System.Data.OleDb.OleDbConnection) As DataTable
        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try


            sql.Append(" SELECT * ")
            sql.Append(" FROM MST10_JYUSYO2OPE ")
            sql.Append(" WHERE ")
            sql.Append(" MDCCD = '" & Replace(JYOKEN.MDCCD.ToString, "'", "''") & "' ")
            sql.Append(" AND ")
            sql.Append(" MDCBUNRUICD = '" & Replace(JYOKEN.MDCBUNRUICD.ToString, "'", "''") & "' ")

            MdbAccess.Fill(sql.ToString, dt, MdbConnection)

            Return dt

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
