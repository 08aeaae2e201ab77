''' <summary>
''' Queries the MST02_MDCBUNRUI table in two ways. GetData looks up rows by a combined code whose
''' first two characters are the MDCCD and next four the MDCBUNRUICD, or returns the whole table
''' when that code is empty. GetListData filters by an exact MDCCD and a partial MDCBUNRUINAME and
''' sorts by both codes. Both use the caller's connection when one is given.
''' </summary>
Public Class MST02_MDCBUNRUIDA

#Region "分類一覧を取得する"
    ''' <summary>
    ''' 分類一覧を取得する
    ''' </summary>
    Public Function GetData(ByVal ShikkanCd As String, Optional ByVal MdbConnection As OleDb.OleDbConnection = Nothing) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST02_MDCBUNRUI ")
            ' Nothing also compares equal to an empty string in VB, so it skips the filter too.
            ' Example: "040100" splits into MDCCD "04" and MDCBUNRUICD "0100"; a shorter code
            ' yields a shorter or empty second part.
            If ShikkanCd <> String.Empty Then
                '検索指定
                SQL.Append(" WHERE ")
                SQL.Append(" MDCCD = " & MdbAccess.SqlChar(Mid(ShikkanCd, 1, 2)))
                SQL.Append(" AND ")
                SQL.Append(" MDCBUNRUICD = " & MdbAccess.SqlChar(Mid(ShikkanCd, 3, 4)))
            End If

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

#Region "一覧を取得する"
    ''' <summary>
    ''' 一覧を取得する
    ''' </summary>
    ''' <param name="JYOKEN">検索条件クラス</param>
    Public Function GetListData(ByVal JYOKEN As MST02_MDCBUNRUIModel, Optional ByVal MdbConnection As OleDb.OleDbConnection = Nothing) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST02_MDCBUNRUI ")
            ' True for any non-null code, so each optional condition can begin with AND; rows with
            ' a Null MDCCD are left out.
            SQL.Append(" WHERE MDCCD >= '' ")
            If JYOKEN.MDCCD <> String.Empty Then
                SQL.Append(" AND ")
                SQL.Append(" MDCCD = " & MdbAccess.SqlChar(JYOKEN.MDCCD))
            End If

            If JYOKEN.MDCBUNRUINAME <> String.Empty Then
                SQL.Append(" AND ")
                ' Wildcards on both sides make this a contains match on the name, while MDCCD
                ' above must match exactly.
                SQL.Append(" MDCBUNRUINAME LIKE " & MdbAccess.SqlChar("%" & MdbAccess.SqlLike(JYOKEN.MDCBUNRUINAME.ToString()) & "%"))
            End If

            SQL.Append(" ORDER BY MDCCD,MDCBUNRUICD ")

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
