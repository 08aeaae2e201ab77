' Stand-in for System.Data.OleDb and the Jet engine, which Mono does not have: the members
' DPCSearchNet calls, handing on to Mono.Data.Sqlite. Each .mdb file is an SQLite database.
' Compiled into DPCSearchNet itself, so these types take the place of System.Data's.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private _connectionString As String = String.Empty
        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
            End Get
        End Property

        ''' <summary>The file named by a Jet connection string's Data Source, with / for \.</summary>
        Friend Shared Function DataSource(ByVal connectionString As String) As String
            For Each part In connectionString.Split(";"c)
                Dim kv = part.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return kv(1).Trim().Replace("\"c, "/"c)
                End If
            Next
            Throw New ArgumentException("Data Source がありません: " & connectionString)
        End Function

        Public Sub Open()
            ' Opening a connection that is already open replaces Inner without closing the old one
            ' and throws nothing, unlike System.Data.OleDb, which throws
            ' InvalidOperationException.
            Inner = New SqliteConnection("Data Source=" & DataSource(_connectionString) & ";Version=3;FailIfMissing=True")
            Inner.Open()
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
            Inner = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            ' On a connection that was never opened or has been closed, Inner is Nothing and this
            ' throws NullReferenceException, where System.Data.OleDb throws
            ' InvalidOperationException.
            Return New OleDbTransaction(Me, Inner.BeginTransaction())
        End Function
    End Class

    Public Class OleDbTransaction
        Implements IDisposable
        Friend ReadOnly Connection As OleDbConnection
        Friend ReadOnly Inner As SqliteTransaction
        Friend Sub New(ByVal cn As OleDbConnection, ByVal tx As SqliteTransaction)
            Connection = cn
            Inner = tx
        End Sub
        Public Sub Commit()
            Inner.Commit()
        End Sub
        Public Sub Rollback()
            Inner.Rollback()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)
        ''' <summary>Values bind to the ? marks in order, as in OLE DB.</summary>
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            ' The name is ignored and nothing is returned, unlike System.Data.OleDb, whose
            ' AddWithValue returns the new OleDbParameter.
            Values.Add(If(value, DBNull.Value))
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal cn As OleDbConnection, Optional ByVal tx As OleDbTransaction = Nothing)
            CommandText = sql
            Connection = cn
            Transaction = tx
        End Sub

        Friend Function Build() As SqliteCommand
            Dim cmd As New SqliteCommand(CommandText, Connection.Inner)
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.Inner
            For Each v In Parameters.Values
                cmd.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd = Build()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd = Build()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Empty body, unlike System.Data.OleDb; each Execute call here builds its own
        ''' SqliteCommand and disposes it, so the command holds nothing to release.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly _command As OleDbCommand

        Public Sub New(ByVal command As OleDbCommand)
            _command = command
        End Sub

        ''' <summary>
        ''' Fills the table. As Jet does, a column name that two tables of the result share
        ''' comes back as Table.Column.
        ''' </summary>
        Public Function Fill(ByVal dt As DataTable) As Integer
            Using cmd = _command.Build(), reader = cmd.ExecuteReader()
                Dim schema = reader.GetSchemaTable()
                Dim names As New List(Of String)
                For i = 0 To reader.FieldCount - 1
                    names.Add(reader.GetName(i))
                Next
                Dim columns As New List(Of DataColumn)
                For i = 0 To names.Count - 1
                    Dim name = names(i)
                    If names.FindAll(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase)).Count > 1 Then
                        Dim table = CStr(schema.Rows(i)("BaseTableName") & "")
                        If table <> String.Empty Then name = table & "." & name
                    End If
                    Dim col = dt.Columns(name)
                    If col Is Nothing Then col = dt.Columns.Add(name, reader.GetFieldType(i))
                    columns.Add(col)
                Next
                Dim count = 0
                Dim values(reader.FieldCount - 1) As Object
                While reader.Read()
                    reader.GetValues(values)
                    Dim row = dt.NewRow()
                    For i = 0 To columns.Count - 1
                        row(columns(i)) = values(i)
                    Next
                    dt.Rows.Add(row)
                    count += 1
                End While
                Return count
            End Using
        End Function
    End Class

End Namespace

Namespace Global.JRO

    ''' <summary>
    ''' The Jet compaction reached through CreateObject("JRO.JetEngine"): copies the source
    ''' database, compacted, into the destination file, which must not exist.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("JRO.JetEngine")>
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal sourceConnection As String, ByVal destConnection As String)
            Dim dest = System.Data.OleDb.OleDbConnection.DataSource(destConnection)
            If IO.File.Exists(dest) Then Throw New IO.IOException("ファイルが既に存在します: " & dest)
            Using cn As New System.Data.OleDb.OleDbConnection(sourceConnection)
                cn.Open()
                Using cmd As New System.Data.OleDb.OleDbCommand("VACUUM INTO ?", cn)
                    cmd.Parameters.AddWithValue("dest", dest)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

End Namespace
