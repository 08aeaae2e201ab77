''' <summary>
''' Reads MST07_DISPOSE1, whose rows hold up to two disposal code and name pairs for an MDCCD and
''' MDCBUNRUICD. GetListData and GetDISPOSEData merge both pairs into one code list, and
''' GetDISPOSEAllData does the same while keeping the MDC pair. GetIcd10ListData and
''' GetDpcHanteiData return raw rows by MDC pair, and GetShikkanListData attaches an operation name
''' from MST06_OPE. Only GetDpcHanteiData requires a connection, and only GetShikkanListData accepts
''' one.
''' </summary>
Public Class MST07_DISPOSE1DA

#Region "一覧を取得する(メイン画面用)"
    ''' <summary>
    ''' 一覧を取得する
    ''' </summary>
    ''' <param name="JYOKEN">検索条件クラス</param>
    Public Function GetListData(ByVal JYOKEN As MST07_DISPOSE1Model) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT *  FROM (")
            SQL.Append(" SELECT ")
            SQL.Append(" DISPOSECD1 AS DISPOSECD1, ")
            SQL.Append(" MAX(DISPOSENAME1) AS DISPOSENAME1 ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE DISPOSECD1 <> '' ")
            SQL.Append(" GROUP BY DISPOSECD1 ")
            SQL.Append(" UNION ")
            SQL.Append(" SELECT ")
            SQL.Append(" DISPOSECD2 AS DISPOSECD1, ")
            SQL.Append(" MAX(DISPOSENAME2) AS DISPOSENAME1 ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE DISPOSECD2 <> '' ")
            SQL.Append(" GROUP BY DISPOSECD2 ")
            SQL.Append(" ) ")
            ' True for any non-null code, giving the optional filters a base to start with AND.
            SQL.Append(" WHERE DISPOSECD1 >= '' ")
            If JYOKEN.DISPOSECD1.ToString <> "" Then
                SQL.Append(" AND ")
                ' Only a trailing % is added, so the code is a prefix match.
                SQL.Append(" DISPOSECD1 LIKE " & MdbAccess.SqlChar(MdbAccess.SqlLike(JYOKEN.DISPOSECD1.ToString) & "%"))
            End If

            If JYOKEN.DISPOSENAME1.ToString <> "" Then
                SQL.Append(" AND ")
                ' This name filter sits in the outer query, after grouping. It therefore tests
                ' only the name that each branch's MAX kept, unlike the MST06_OPE list, which
                ' filters before grouping.
                SQL.Append(" DISPOSENAME1 LIKE " & MdbAccess.SqlChar("%" & MdbAccess.SqlLike(JYOKEN.DISPOSENAME1.ToString) & "%"))
            End If

            SQL.Append(" ORDER BY DISPOSECD1 ")
            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "一覧を取得する"
    ''' <summary>
    ''' 一覧を取得する
    ''' </summary>
    ''' <param name="JYOKEN">検索条件クラス</param>
    Public Function GetIcd10ListData(ByVal JYOKEN As MAINIcd10Model) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE ")
            SQL.Append(" MDCCD = '" & JYOKEN.MDCCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" AND ")
            SQL.Append(" MDCBUNRUICD = '" & JYOKEN.MDCBUNRUICD.ToString.Replace("'", "''") & "' ")
            ' Sorting by DISPOSECD1 then DISPOSECD2 keeps rows sharing a first code together.
            SQL.Append(" ORDER BY DISPOSECD1,DISPOSECD2 ")
            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "一覧を取得する"
    ''' <summary>
    ''' 一覧を取得する
    ''' </summary>
    Public Function GetDISPOSEData(ByVal DISPOSECD As String) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT *  FROM (")
            SQL.Append(" SELECT ")
            SQL.Append(" DISPOSECD1 AS DISPOSECD1, ")
            SQL.Append(" MAX(DISPOSENAME1) AS DISPOSENAME1 ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE DISPOSECD1 <> '' ")
            SQL.Append(" GROUP BY DISPOSECD1 ")
            SQL.Append(" UNION ")
            SQL.Append(" SELECT ")
            SQL.Append(" DISPOSECD2 AS DISPOSECD1, ")
            SQL.Append(" MAX(DISPOSENAME2) AS DISPOSENAME1 ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE DISPOSECD2 <> '' ")
            SQL.Append(" GROUP BY DISPOSECD2 ")
            SQL.Append(" ) ")
            ' This is the same merged list as GetListData with an exact match. The result has no
            ' row, one row, or two rows when the code's names differ between the two columns.
            SQL.Append(" WHERE DISPOSECD1 = '" & DISPOSECD.ToString.Replace("'", "''") & "' ")
            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "DPC判定を行うためのデータを用意する"
    ''' <summary>
    ''' DPC判定を行うためのデータを用意する
    ''' </summary>
    ''' <param name="JYOKEN">検索条件</param>
    ''' <returns>取得できたデータテーブル</returns>
    Public Function GetDpcHanteiData(ByVal JYOKEN As MST07_DISPOSE1Model, ByVal MdbConnection As OleDb.OleDbConnection) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE ")
            SQL.Append(" MDCCD = '" & JYOKEN.MDCCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" AND ")
            SQL.Append(" MDCBUNRUICD = '" & JYOKEN.MDCBUNRUICD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" AND ")
            ' Only the first code column is matched. A code stored only in DISPOSECD2 finds
            ' nothing here, although GetDISPOSEData would list it.
            SQL.Append(" DISPOSECD1 = '" & JYOKEN.DISPOSECD1.ToString.Replace("'", "''") & "' ")
            SQL.Append(" ORDER BY DISPOSECD1,DISPOSECD2 ")

            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt, MdbConnection)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "一覧を取得する"
    ''' <summary>
    ''' 一覧を取得する
    ''' </summary>
    Public Function GetDISPOSEAllData(ByVal DISPOSECD As String) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT *  FROM (")
            SQL.Append(" SELECT ")
            SQL.Append(" MDCCD AS MDCCD, ")
            SQL.Append(" MDCBUNRUICD AS MDCBUNRUICD, ")
            SQL.Append(" DISPOSECD1 AS DISPOSECD1, ")
            SQL.Append(" DISPOSENAME1 AS DISPOSENAME1 ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE DISPOSECD1 <> '' ")
            SQL.Append(" UNION ")
            SQL.Append(" SELECT ")
            SQL.Append(" MDCCD AS MDCCD, ")
            SQL.Append(" MDCBUNRUICD AS MDCBUNRUICD, ")
            SQL.Append(" DISPOSECD2 AS DISPOSECD1, ")
            SQL.Append(" DISPOSENAME2 AS DISPOSENAME1 ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            SQL.Append(" WHERE DISPOSECD2 <> '' ")
            SQL.Append(" ) ")
            SQL.Append(" WHERE DISPOSECD1 = '" & DISPOSECD.ToString.Replace("'", "''") & "' ")
            'データテーブルの取得
            MdbAccess.Fill(SQL.ToString, dt)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "院内コード検索一覧を取得する"
    ''' <summary>
    ''' 院内コード検索一覧を取得する
    ''' </summary>
    ''' <param name="JYOKEN">検索クラス</param>
    Public Function GetShikkanListData(ByVal JYOKEN As MST07_DISPOSE1Model, Optional ByVal MdbConnection As OleDb.OleDbConnection = Nothing) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT MST07_DISPOSE1.*, OPE.OPE1_TENSUNAME ")
            SQL.Append(" FROM MST07_DISPOSE1 ")
            ' Grouping with MAX keeps one row per code, so the join cannot multiply disposal rows.
            ' The LEFT JOIN keeps rows whose OPEJYOKEN is empty or unmatched, leaving their
            ' OPE1_TENSUNAME Null.
            SQL.Append("  LEFT JOIN (SELECT ")
            SQL.Append(" OPE1_KCD AS OPE1_KCD, ")
            SQL.Append(" MAX(OPE1_TENSUNAME) AS OPE1_TENSUNAME ")
            SQL.Append(" FROM MST06_OPE ")
            ' Both KKK0 and KKK1 are left out, so an OPEJYOKEN holding either gets a Null name.
            SQL.Append(" WHERE (OPE1_KCD <> 'KKK0' AND OPE1_KCD <> 'KKK1') ")
            SQL.Append(" GROUP BY OPE1_KCD ) OPE ")
            SQL.Append(" ON MST07_DISPOSE1.OPEJYOKEN = OPE.OPE1_KCD ")
            SQL.Append(" WHERE MST07_DISPOSE1.MDCCD = " & MdbAccess.SqlChar(JYOKEN.MDCCD.ToString) & "")
            SQL.Append(" AND ")
            SQL.Append(" MST07_DISPOSE1.MDCBUNRUICD= " & MdbAccess.SqlChar(JYOKEN.MDCBUNRUICD.ToString))
            ' TAIOCD sorts ascending here, whereas the MST06_OPE list sorts it descending.
            SQL.Append(" ORDER BY MST07_DISPOSE1.TAIOCD, MST07_DISPOSE1.DISPOSECD1, MST07_DISPOSE1.DISPOSECD2, MST07_DISPOSE1.OPEJYOKEN ")
            'データテーブルの取得
            If MdbConnection Is Nothing Then
                'データテーブルの取得
                MdbAccess.Fill(SQL.ToString, dt)
            Else
                'データテーブルの取得
                MdbAccess.Fill(SQL.ToString, dt, MdbConnection)
            End If
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
