' Looks up MST09_FUKUSYOBYO rows for one MDCCD/MDCBUNRUICD pair. One method matches them against a
' single ICD10 code on a caller-supplied connection. The other summarises them per flag and
' TAIOCD, with the MDC classification of each row's ICD10 code. Both methods build SQL text, fill
' a new DataTable through MdbAccess.Fill and rethrow failures unchanged.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars

''' <summary>
''' DB処理クラス
''' </summary>
''' <remarks></remarks>
Public Class MST09_FUKUSYOBYODA

    ''' <summary>
    ''' Matches the stored ICD10CD against the given code and against shortened forms ending in '$'.
    ''' For "I6390" (length 5) the accepted values are I6390, I639$, I6390$ and I63$; for the
    ''' four-character "I639" they are I639, I63$ and I639$. The code must not be empty, because Mid
    ''' would then get a length of -1 and throw.
    ''' </summary>
    Public Function GetDpcHanteiData(ByVal JYOKEN As MST09_FUKUSYOBYOModel, ByRef MdbConnection As System.Data.OleDb.OleDbConnection) As DataTable
        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try


            sql.Append(" SELECT * ")
            sql.Append(" FROM MST09_FUKUSYOBYO ")
            sql.Append(" WHERE ")
            sql.Append(" MDCCD = '" & Replace(JYOKEN.MDCCD.ToString, "'", "''") & "' ")
            sql.Append(" AND ")
            sql.Append(" MDCBUNRUICD = '" & Replace(JYOKEN.MDCBUNRUICD.ToString, "'", "''") & "' ")
            sql.Append(" AND ")
            sql.Append(" (ICD10CD = '" & Replace(JYOKEN.ICD10CD.ToString, "'", "''") & "' ")
            sql.Append(" OR ")
            sql.Append(" ICD10CD = '" & Replace(Mid(JYOKEN.ICD10CD.ToString, 1, Len(JYOKEN.ICD10CD.ToString) - 1), "'", "''") & "$' ")
            sql.Append(" OR ")
            sql.Append(" ICD10CD = '" & Replace(JYOKEN.ICD10CD.ToString, "'", "''") & "$' ")
            If Len(JYOKEN.ICD10CD.ToString) = 5 Then
                sql.Append(" OR ")
                sql.Append(" ICD10CD = '" & Replace(Mid(JYOKEN.ICD10CD.ToString, 1, 3), "'", "''") & "$' ")
            End If
            sql.Append(" ) ")
            MdbAccess.Fill(sql.ToString, dt, MdbConnection)

            Return dt

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' 副傷病名に関するデータを取得
    ''' </summary>
    ''' <param name="JYOKEN">検索条件</param>
    ''' <remarks></remarks>
    Public Function GetShikkanListData(ByVal JYOKEN As MST09_FUKUSYOBYOModel, Optional ByVal MdbConnection As OleDbConnection = Nothing) As DataTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try


            ' Joins each row to MST04_ICD10 by ICD10CD, then to MST02_MDCBUNRUI on both MDC
            ' columns; the inner joins drop rows with no match at either step. GROUP BY without
            ' aggregates returns each distinct flag, TAIOCD and ICD10-side classification once.
            ' HAVING can filter on MST09's own MDC columns because they are among the grouped
            ' columns.
            sql.Append(" SELECT ")
            sql.Append(" MST09_FUKUSYOBYO.FUKUSYOBYOFLG ")
            sql.Append(" , MST09_FUKUSYOBYO.TAIOCD ")
            sql.Append(" , MST04_ICD10.MDCCD ")
            sql.Append(" , MST04_ICD10.MDCBUNRUICD ")
            sql.Append(" , MST02_MDCBUNRUI.MDCBUNRUINAME ")
            sql.Append(" FROM (MST09_FUKUSYOBYO ")
            sql.Append(" INNER JOIN MST04_ICD10 ON MST09_FUKUSYOBYO.ICD10CD = MST04_ICD10.ICD10CD) ")
            sql.Append(" INNER JOIN MST02_MDCBUNRUI ON MST04_ICD10.MDCBUNRUICD = MST02_MDCBUNRUI.MDCBUNRUICD AND MST04_ICD10.MDCCD = MST02_MDCBUNRUI.MDCCD ")
            sql.Append(" GROUP BY MST09_FUKUSYOBYO.MDCCD, MST09_FUKUSYOBYO.MDCBUNRUICD, MST09_FUKUSYOBYO.FUKUSYOBYOFLG, MST09_FUKUSYOBYO.TAIOCD, MST04_ICD10.MDCCD, MST04_ICD10.MDCBUNRUICD, MST02_MDCBUNRUI.MDCBUNRUINAME ")
            sql.Append(" HAVING MST09_FUKUSYOBYO.MDCCD = " & SqlChar(JYOKEN.MDCCD.ToString))
            sql.Append(" AND MST09_FUKUSYOBYO.MDCBUNRUICD = " & SqlChar(JYOKEN.MDCBUNRUICD.ToString))
            sql.Append(" ORDER BY MST09_FUKUSYOBYO.FUKUSYOBYOFLG,MST09_FUKUSYOBYO.TAIOCD ")

            ' Without a connection, the two-argument Fill is used; otherwise the supplied
            ' connection is passed on.
            If MdbConnection Is Nothing Then
                '関数呼び出し（SELECT文用）
                MdbAccess.Fill(sql.ToString, dt)
            Else
                MdbAccess.Fill(sql.ToString, dt, MdbConnection)
            End If
            Return dt

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
