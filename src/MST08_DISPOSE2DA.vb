' Reads the MST08_DISPOSE2 table through MdbAccess.Fill and returns each result as a new
' DataTable. Each table row holds two code/name pairs (DISPOSECD1/DISPOSENAME1 and
' DISPOSECD2/DISPOSENAME2) under an MDCCD and MDCBUNRUICD. The list and single-code lookups use
' UNION to merge both pairs into one DISPOSECD1/DISPOSENAME1 column, while the other methods
' filter raw rows by MDC codes. Methods with a connection parameter run on the caller's
' OleDbConnection, and the others use the two-argument Fill. No state is kept between calls, and
' every method rethrows any failure unchanged.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars

''' <summary>
''' DB処理クラス
''' </summary>
''' <remarks></remarks>
Public Class MST08_DISPOSE2DA

    ''' <summary>
    ''' Builds a distinct code list across both code columns, narrowed by the optional code and name
    ''' conditions in JYOKEN; an empty string in either condition skips that filter. For example,
    ''' DISPOSECD1 "K6" adds a LIKE on the SqlLike form of "K6" followed by %, so only codes
    ''' starting with it match. A name gets % on both sides and matches anywhere in DISPOSENAME1.
    ''' </summary>
    Public Function GetListData(ByVal JYOKEN As MST08_DISPOSE2Model) As DataTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable


        Try
            ' MAX picks one name per code inside each half, so a code repeated on many rows yields
            ' one row per half. UNION then drops rows that are identical across the halves, but
            ' the same code with different names in the two columns still comes back twice.
            sql.Append(" SELECT *  FROM (")
            sql.Append(" SELECT ")
            sql.Append(" DISPOSECD1 AS DISPOSECD1, ")
            sql.Append(" MAX(DISPOSENAME1) AS DISPOSENAME1 ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE DISPOSECD1 <> '' ")
            sql.Append(" GROUP BY DISPOSECD1 ")

            sql.Append(" UNION ")

            sql.Append(" SELECT ")
            sql.Append(" DISPOSECD2 AS DISPOSECD1, ")
            sql.Append(" MAX(DISPOSENAME2) AS DISPOSENAME1 ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE DISPOSECD2 <> '' ")
            sql.Append(" GROUP BY DISPOSECD2 ")
            sql.Append(" ) ")
            ' This condition gives the optional filters below a WHERE to attach to, so each of
            ' them can begin with AND whether or not an earlier one was added.
            sql.Append(" WHERE DISPOSECD1 >= '' ")

            If JYOKEN.DISPOSECD1.ToString <> "" Then
                sql.Append(" AND ")
                sql.Append(" DISPOSECD1 LIKE " & SqlChar(SqlLike(JYOKEN.DISPOSECD1.ToString) & "%"))
            End If

            If JYOKEN.DISPOSENAME1.ToString <> "" Then
                sql.Append(" AND ")
                sql.Append(" DISPOSENAME1 LIKE " & SqlChar("%" & SqlLike(JYOKEN.DISPOSENAME1.ToString) & "%"))
            End If
            sql.Append(" ORDER BY DISPOSECD1 ")

            MdbAccess.Fill(sql.ToString, dt)

            Return dt

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns raw rows for one MDCCD/MDCBUNRUICD pair, ordered by both code columns. Each value is
    ''' embedded as a literal with every apostrophe doubled, so a quote inside a code cannot end the
    ''' literal early. Unlike the other methods here, it takes a MAINIcd10Model as its condition.
    ''' </summary>
    Public Function GetIcd10ListData(ByVal JYOKEN As MAINIcd10Model) As DataTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try
            sql.Append(" SELECT * ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE ")
            sql.Append(" MDCCD = '" & Replace(JYOKEN.MDCCD.ToString, "'", "''") & "' ")
            sql.Append(" AND ")
            sql.Append(" MDCBUNRUICD = '" & Replace(JYOKEN.MDCBUNRUICD.ToString, "'", "''") & "' ")
            sql.Append(" ORDER BY DISPOSECD1,DISPOSECD2 ")

            MdbAccess.Fill(sql.ToString, dt)

            Return dt

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Runs the same merged, grouped list as GetListData but limits it to one exact code. The
    ''' result has a row for each distinct name the code carries across the two columns, and no rows
    ''' when the code is absent.
    ''' </summary>
    Public Function GetDISPOSEData(ByVal DISPOSECD As String) As DataTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try
            sql.Append(" SELECT *  FROM (")
            sql.Append(" SELECT ")
            sql.Append(" DISPOSECD1 AS DISPOSECD1, ")
            sql.Append(" MAX(DISPOSENAME1) AS DISPOSENAME1 ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE DISPOSECD1 <> '' ")
            sql.Append(" GROUP BY DISPOSECD1 ")
            sql.Append(" UNION ")
            sql.Append(" SELECT ")
            sql.Append(" DISPOSECD2 AS DISPOSECD1, ")
            sql.Append(" MAX(DISPOSENAME2) AS DISPOSENAME1 ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE DISPOSECD2 <> '' ")
            sql.Append(" GROUP BY DISPOSECD2 ")
            sql.Append(" ) ")

            sql.Append(" WHERE DISPOSECD1 = '" & Replace(DISPOSECD.ToString, "'", "''") & "' ")

            MdbAccess.Fill(sql.ToString, dt)

            Return dt

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Narrows the raw rows to one MDC pair and one value of DISPOSECD1 (DISPOSECD2 is not
    ''' searched). The query runs on the connection passed in.
    ''' </summary>
    Public Function GetDpcHanteiData(ByVal JYOKEN As MST08_DISPOSE2Model, ByVal MdbConnection As System.Data.OleDb.OleDbConnection) As DataTable
        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try

            sql.Append(" SELECT * ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE ")
            sql.Append(" MDCCD = '" & Replace(JYOKEN.MDCCD.ToString, "'", "''") & "' ")
            sql.Append(" AND ")
            sql.Append(" MDCBUNRUICD = '" & Replace(JYOKEN.MDCBUNRUICD.ToString, "'", "''") & "' ")
            sql.Append(" AND ")
            sql.Append(" DISPOSECD1 = '" & Replace(JYOKEN.DISPOSECD1.ToString, "'", "''") & "' ")
            sql.Append(" ORDER BY DISPOSECD1,DISPOSECD2 ")

            MdbAccess.Fill(sql.ToString, dt, MdbConnection)

            Return dt

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' DISPOSEテーブルから情報を取得
    ''' </summary>
    ''' <param name="DISPOSECD">DISPOSE検索コード</param>
    ''' <returns>DISPOSEテーブル情報</returns>
    ''' <remarks>DISPOSEマスタから行為一覧データを取得</remarks>
    Public Function GetDISPOSEAllData(ByVal DISPOSECD As String) As DataTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try

            ' Unlike GetDISPOSEData, this query has no GROUP BY. Each table row where the code
            ' appears in either column gives one row with its MDCCD and MDCBUNRUICD, so the caller
            ' sees every MDC pair that uses the code; UNION still removes exact duplicates.
            sql.Append(" SELECT *  FROM (")
            sql.Append(" SELECT ")
            sql.Append(" MDCCD AS MDCCD, ")
            sql.Append(" MDCBUNRUICD AS MDCBUNRUICD, ")
            sql.Append(" DISPOSECD1 AS DISPOSECD1, ")
            sql.Append(" DISPOSENAME1 AS DISPOSENAME1 ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE DISPOSECD1 <> '' ")

            sql.Append(" UNION ")

            sql.Append(" SELECT ")
            sql.Append(" MDCCD AS MDCCD, ")
            sql.Append(" MDCBUNRUICD AS MDCBUNRUICD, ")
            sql.Append(" DISPOSECD2 AS DISPOSECD1, ")
            sql.Append(" DISPOSENAME2 AS DISPOSENAME1 ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE DISPOSECD2 <> '' ")
            sql.Append(" ) ")
            sql.Append(" WHERE DISPOSECD1 = '" & Replace(DISPOSECD.ToString, "'", "''") & "' ")

            MdbAccess.Fill(sql.ToString, dt)

            Return dt

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' MST08_DISPOSE2テーブルから情報を取得
    ''' </summary>
    ''' <param name="JYOKEN">検索条件</param>
    ''' <remarks>指定MDCの処置データを取得</remarks>
    Public Function GetShikkanListData(ByVal JYOKEN As MST08_DISPOSE2Model, Optional ByVal MdbConnection As OleDbConnection = Nothing) As DataTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
        dt = New DataTable

        Try
            ' Takes every column for one MDC pair, ordered by TAIOCD first and then by the two
            ' codes.
            sql.Append(" SELECT MST08_DISPOSE2.* ")
            sql.Append(" FROM MST08_DISPOSE2 ")
            sql.Append(" WHERE MST08_DISPOSE2.MDCCD = " & SqlChar(JYOKEN.MDCCD.ToString))
            sql.Append(" AND ")
            sql.Append(" MST08_DISPOSE2.MDCBUNRUICD= " & SqlChar(JYOKEN.MDCBUNRUICD.ToString))
            sql.Append(" ORDER BY MST08_DISPOSE2.TAIOCD, MST08_DISPOSE2.DISPOSECD1, MST08_DISPOSE2.DISPOSECD2 ")

            ' Without a connection, the two-argument Fill is used; otherwise the query runs on the
            ' supplied connection.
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
