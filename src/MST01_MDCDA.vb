''' <summary>
''' Reads the whole MST01_MDC table into a DataTable and maps single rows onto MST01_MDCModel
''' objects. GetListData returns every row, unsorted, on the caller's connection when one is passed;
''' CastMST01_MDCModel turns a row from that result into a model whose six fields are all strings.
''' </summary>
Public Class MST01_MDCDA

#Region "部位一覧を取得する"
    ''' <summary>
    ''' 部位一覧を取得する
    ''' </summary>
    ''' <returns>取得できたデータテーブル</returns>
    Public Function GetListData(Optional ByVal MdbConnection As OleDb.OleDbConnection = Nothing) As DataTable
        Dim SQL As New System.Text.StringBuilder
        Dim dt As New DataTable
        Try
            'SQL文の構築
            SQL.Append(" SELECT * ")
            SQL.Append(" FROM MST01_MDC ")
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
#Region "DataRowをMST01_MDCModelへキャスト"
    Public Function CastMST01_MDCModel(ByVal row As DataRow) As MST01_MDCModel
        Dim retMST01_MDCModel As New MST01_MDCModel
        ' Appending "" turns a DBNull column into an empty string instead of failing the
        ' conversion; a row lacking any of the six columns throws, so rows should come from
        ' GetListData's SELECT *.
        retMST01_MDCModel.MDCCD = CStr(row.Item("MDCCD") & "")
        retMST01_MDCModel.MDCNAME = CStr(row.Item("MDCNAME") & "")
        retMST01_MDCModel.CHANGEKBN = CStr(row.Item("CHANGEKBN") & "")
        retMST01_MDCModel.YUKODTS = CStr(row.Item("YUKODTS") & "")
        retMST01_MDCModel.YUKODTE = CStr(row.Item("YUKODTE") & "")
        retMST01_MDCModel.UPDDT = CStr(row.Item("UPDDT") & "")
        Return retMST01_MDCModel
    End Function
#End Region
End Class
