Imports System.Data.OleDb

''' <summary>
''' Access to the MDB files: the chosen year MDB (masters) and the data MDB (patients and
''' cases), both open for use at once.
''' </summary>
Public Module MdbAccess

    Private _connectionString As String = String.Empty
    Private _dataConnectionString As String = String.Empty

    Private Function JetConnectionString(ByVal path As String, ByVal password As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Jet OLEDB:Database Password=" & password
    End Function

    ''' <summary>
    ''' The year MDB's connection string. Until one is set it follows GlobalInfo, since start-up
    ''' reads the first masters before any setDataSource call.
    ''' </summary>
    Public Property ConnectionString As String
        Get
            If _connectionString = String.Empty Then
                Return JetConnectionString(GlobalInfo.MdbFullPath, GlobalInfo.MdbPW)
            End If
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property

    ''' <summary>The data MDB's connection string.</summary>
    Public ReadOnly Property DataConnectionString As String
        Get
            Return _dataConnectionString
        End Get
    End Property

    ''' <summary>Points the masters at the year MDB that GlobalInfo now names.</summary>
    Public Sub setDataSource()
        _connectionString = JetConnectionString(GlobalInfo.MdbFullPath, GlobalInfo.MdbPW)
    End Sub

    ''' <summary>Points the patient and case classes at the data MDB that GlobalInfo names.</summary>
    Public Sub setDataSource_DataMdb()
        _dataConnectionString = JetConnectionString(GlobalInfo.MdbFullPath_DataMdb, GlobalInfo.MdbPW_DataMdb)
    End Sub

    ''' <summary>A new, closed connection to the year MDB.</summary>
    Public Function CreateConnection() As OleDbConnection
        Return New OleDbConnection(ConnectionString)
    End Function

    ''' <summary>A new, closed connection to the data MDB.</summary>
    Public Function CreateDataConnection() As OleDbConnection
        Return New OleDbConnection(DataConnectionString)
    End Function

    ''' <summary>Runs a query on the year MDB into the given table.</summary>
    Public Sub Fill(ByVal sql As String, ByVal dt As DataTable, ParamArray ByVal values() As Object)
        Using cn = CreateConnection()
            cn.Open()
            Fill(sql, dt, cn, values)
        End Using
    End Sub

    ''' <summary>Runs a query on an open connection into the given table; the connection stays open.</summary>
    Public Sub Fill(ByVal sql As String, ByVal dt As DataTable, ByVal cn As OleDbConnection, ParamArray ByVal values() As Object)
        Using cmd As New OleDbCommand(sql, cn)
            For Each v In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
    End Sub

    ''' <summary>Runs a query with ? values on the data MDB into a new table.</summary>
    Public Function FillData(ByVal sql As String, ParamArray ByVal values() As Object) As DataTable
        Dim dt As New DataTable
        Using cn = CreateDataConnection()
            cn.Open()
            Fill(sql, dt, cn, values)
        End Using
        Return dt
    End Function

    ''' <summary>A model whose properties take the row's columns of the same names.</summary>
    Public Function CastModel(Of T As New)(ByVal row As DataRow) As T
        Dim item As New T
        For Each prop In GetType(T).GetProperties()
            If row.Table.Columns.Contains(prop.Name) AndAlso prop.CanWrite Then
                prop.SetValue(item, CTypeDynamic(row.Item(prop.Name) & "", prop.PropertyType))
            End If
        Next
        Return item
    End Function

    ''' <summary>A text as an SQL string literal.</summary>
    Public Function SqlChar(ByVal value As String) As String
        Return "'" & Replace(value & "", "'", "''") & "'"
    End Function

    ''' <summary>
    ''' User text for a LIKE pattern. The SQLite files take no escape without an ESCAPE clause,
    ''' which the callers do not write, so the text passes as it is.
    ''' </summary>
    Public Function SqlLike(ByVal value As String) As String
        Return value & ""
    End Function

End Module
