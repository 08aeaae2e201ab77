''' <summary>
''' Reads the MST06_OPE table, whose rows carry up to five procedure code and name pairs for an
''' MDCCD and MDCBUNRUICD. GetListData and GetOpeData fold the five pairs into one list of distinct
''' codes. GetIcd10ListData, GetDpcHanteiData and GetOpeAllData return whole rows filtered by the
''' MDC pair, the first code, or a code in any slot. GetShikkanListData adds the DPC code and name
''' found through MST12_CHANGE and MST11_DPC. Only GetDpcHanteiData requires a connection,
''' GetShikkanListData accepts one, and the rest use the two-argument Fill.
''' </summary>
Public Class MST06_OPEDA
#Region "一覧を取得する"
    ''' <summary>
    ''' 一覧を取得する
    ''' </summary>
    ''' <param name="JYOKEN">検索条件クラス</param>
    Public Function GetListData(ByVal JYOKEN As MST06_OPEModel) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT ")
            SQL.Append("   OPE_KCD AS OPE1_KCD ")
            SQL.Append(" , MAX(OPE_TENSUNAME) AS OPE1_TENSUNAME ")
            SQL.Append(" FROM ")
            SQL.Append(" ( ")
            ' Each UNION ALL branch turns one slot into code and name rows and skips empty codes.
            ' Duplicates are kept here and collapsed later by the GROUP BY. Example: a row with
            ' OPE1_KCD "K001" and OPE2_KCD "K002" adds one entry for each code.
            SQL.Append("  SELECT ")
            SQL.Append("    OPE1_KCD AS OPE_KCD ")
            SQL.Append("  , OPE1_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE1_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE2_KCD AS OPE_KCD ")
            SQL.Append("  , OPE2_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE2_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE3_KCD AS OPE_KCD ")
            SQL.Append("  , OPE3_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE3_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE4_KCD AS OPE_KCD ")
            SQL.Append("  , OPE4_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE4_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE5_KCD AS OPE_KCD ")
            SQL.Append("  , OPE5_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE5_KCD <> '' ")
            SQL.Append(" ) ")
            ' WHERE 1 = 1 lets every following condition begin with AND.
            SQL.Append(" WHERE 1 = 1 ")
            'キャンセル分類と手術なし分類は一覧に表示しない。
            SQL.Append("   AND OPE_KCD <> 'KKK0' ")

            'サーチ時は名前でも検索する
            If JYOKEN.OPE1_KCD.ToString <> "" Then
                SQL.Append(" AND ")
                ' Only a trailing % is added, so this is a prefix match: "K00" finds K001 and
                ' K002.
                SQL.Append(" OPE_KCD LIKE " & MdbAccess.SqlChar(MdbAccess.SqlLike(JYOKEN.OPE1_KCD.ToString) & "%"))
            End If

            If JYOKEN.OPE1_TENSUNAME.ToString <> "" Then
                SQL.Append(" AND ")
                ' This filter runs before GROUP BY. A code is therefore listed if any of its names
                ' contains the text, and MAX is taken only over those matching names.
                SQL.Append(" OPE_TENSUNAME LIKE " & MdbAccess.SqlChar("%" & MdbAccess.SqlLike(JYOKEN.OPE1_TENSUNAME.ToString) & "%"))
            End If

            SQL.Append(" GROUP BY OPE_KCD ")
            SQL.Append(" ORDER BY OPE_KCD ")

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
            SQL.Append(" FROM MST06_OPE ")
            SQL.Append(" WHERE (OPE1_KCD <> 'KKK0' ) ")
            SQL.Append(" AND ")
            ' Only the first slot is checked against KKK0, so a row holding that code in slots two
            ' to five is still returned. Quotes are doubled inline here rather than passed through
            ' SqlChar.
            SQL.Append(" MDCCD = '" & JYOKEN.MDCCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" AND ")
            SQL.Append(" MDCBUNRUICD = '" & JYOKEN.MDCBUNRUICD.ToString.Replace("'", "''") & "' ")
            ' Sorting on all five slots keeps rows sharing a first code together, ordered by their
            ' later codes.
            SQL.Append(" ORDER BY OPE1_KCD,OPE2_KCD,OPE3_KCD,OPE4_KCD,OPE5_KCD ")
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
    Public Function GetOpeData(ByVal KCD As String) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT ")
            ' Same folding as GetListData but with an exact code match. Because the result is
            ' grouped by OPE_KCD, it holds one row when the code appears in any slot and none
            ' otherwise.
            SQL.Append("   OPE_KCD AS OPE1_KCD ")
            SQL.Append(" , MAX(OPE_TENSUNAME) AS OPE1_TENSUNAME ")
            SQL.Append(" FROM ")
            SQL.Append(" ( ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE1_KCD AS OPE_KCD ")
            SQL.Append("  , OPE1_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE1_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE2_KCD AS OPE_KCD ")
            SQL.Append("  , OPE2_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE2_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE3_KCD AS OPE_KCD ")
            SQL.Append("  , OPE3_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE3_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE4_KCD AS OPE_KCD ")
            SQL.Append("  , OPE4_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE4_KCD <> '' ")
            SQL.Append("  UNION ALL ")
            SQL.Append("  SELECT ")
            SQL.Append("    OPE5_KCD AS OPE_KCD ")
            SQL.Append("  , OPE5_TENSUNAME AS OPE_TENSUNAME ")
            SQL.Append("  FROM MST06_OPE ")
            SQL.Append("  WHERE OPE5_KCD <> '' ")
            SQL.Append(" ) ")
            SQL.Append(" WHERE 1 = 1 ")
            'キャンセル分類と手術なし分類は一覧に表示しない。
            SQL.Append("   AND OPE_KCD <> 'KKK0' ")
            SQL.Append("   AND OPE_KCD = " & MdbAccess.SqlChar(KCD.ToString))
            SQL.Append(" GROUP BY OPE_KCD ")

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
    Public Function GetDpcHanteiData(ByVal JYOKEN As MST06_OPEModel, ByVal MdbConnection As OleDb.OleDbConnection) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST06_OPE ")
            SQL.Append(" WHERE ")
            SQL.Append(" MDCCD = '" & JYOKEN.MDCCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" AND ")
            SQL.Append(" MDCBUNRUICD = '" & JYOKEN.MDCBUNRUICD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" AND ")
            ' Only the first slot is matched here, unlike GetOpeAllData; the required connection
            ' goes straight to Fill.
            SQL.Append(" OPE1_KCD = '" & JYOKEN.OPE1_KCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" ORDER BY OPE1_KCD,OPE2_KCD,OPE3_KCD,OPE4_KCD,OPE5_KCD ")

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
    Public Function GetOpeAllData(ByVal KCD As String) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST06_OPE ")
            SQL.Append(" WHERE (OPE1_KCD <> 'KKK0' ) ")
            ' The parentheses group the five OR tests. AND binds tighter than OR, so without them
            ' a row holding KCD in slots two to five would be returned even when its OPE1_KCD is
            ' KKK0.
            SQL.Append(" AND (")
            SQL.Append(" OPE1_KCD = '" & KCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" OR ")
            SQL.Append(" OPE2_KCD = '" & KCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" OR ")
            SQL.Append(" OPE3_KCD = '" & KCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" OR ")
            SQL.Append(" OPE4_KCD = '" & KCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" OR ")
            SQL.Append(" OPE5_KCD = '" & KCD.ToString.Replace("'", "''") & "' ")
            SQL.Append(" ) ")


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
    Public Function GetShikkanListData(ByVal JYOKEN As MST06_OPEModel, Optional ByVal MdbConnection As OleDb.OleDbConnection = Nothing) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT ")
            SQL.Append(" MST06_OPE.* ")
            SQL.Append(" , OPEGROUP.DPCCD ")
            SQL.Append(" , MST11_DPC.DPCSEQNO ")
            SQL.Append(" , MST11_DPC.DPCOPENAME ")
            ' The first join is wrapped in parentheses, as Access SQL requires when more than two
            ' tables are joined.
            SQL.Append(" FROM (MST06_OPE ")
            SQL.Append(" INNER JOIN ")
            SQL.Append(" (SELECT ")
            SQL.Append("  MST12_CHANGE.MDCCD AS MDCCD ")
            SQL.Append(" , MST12_CHANGE.MDCBUNRUICD AS MDCBUNRUICD ")
            SQL.Append(" , MST12_CHANGE.BUNKI_OPE AS BUNKI_OPE ")
            ' Grouping by the MDC pair and BUNKI_OPE with MIN leaves one DPC code per branch, the
            ' lowest-sorting one. Each operation row therefore matches at most one grouped row.
            SQL.Append(" , MIN(MST12_CHANGE.DPCCD) AS DPCCD ")
            SQL.Append(" FROM MST12_CHANGE ")
            SQL.Append(" GROUP BY MST12_CHANGE.MDCCD, MST12_CHANGE.MDCBUNRUICD, MST12_CHANGE.BUNKI_OPE ")
            ' HAVING on grouping columns limits the subquery to the requested pair before the
            ' join.
            SQL.Append(" HAVING  MST12_CHANGE.MDCCD = " & MdbAccess.SqlChar(JYOKEN.MDCCD.ToString))
            SQL.Append(" AND ")
            SQL.Append(" MST12_CHANGE.MDCBUNRUICD= " & MdbAccess.SqlChar(JYOKEN.MDCBUNRUICD.ToString))
            SQL.Append(" ) OPEGROUP ON MST06_OPE.MDCCD = OPEGROUP.MDCCD  AND MST06_OPE.MDCBUNRUICD = OPEGROUP.MDCBUNRUICD AND MST06_OPE.TAIOCD = OPEGROUP.BUNKI_OPE ) ")
            ' Both joins are inner. A row whose TAIOCD has no MST12_CHANGE branch is dropped, and
            ' so is a row whose DPC code is missing from MST11_DPC.
            SQL.Append(" INNER JOIN MST11_DPC ON OPEGROUP.DPCCD = MST11_DPC.DPCCD ")
            SQL.Append(" WHERE MST06_OPE.TAIOCD <> '99' ")
            SQL.Append(" AND MST06_OPE.MDCCD = " & MdbAccess.SqlChar(JYOKEN.MDCCD.ToString) & "")
            SQL.Append(" AND ")
            SQL.Append(" MST06_OPE.MDCBUNRUICD= " & MdbAccess.SqlChar(JYOKEN.MDCBUNRUICD.ToString))
            ' TAIOCD sorts descending here, so higher values come first; the five code columns
            ' break ties.
            SQL.Append(" ORDER BY MST06_OPE.TAIOCD DESC, MST06_OPE.OPE1_KCD, MST06_OPE.OPE2_KCD, MST06_OPE.OPE3_KCD, MST06_OPE.OPE4_KCD, MST06_OPE.OPE5_KCD")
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
