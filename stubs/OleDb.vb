' Stand-in for the Access database engine: the Jet 4.0 and ACE 12.0 OLE DB providers are Windows
' components, and Mono does not implement System.Data.OleDb. It declares only the members that
' clsDatabase.vb calls and hands the work on to SQLite (Mono.Data.Sqlite). The connection string's
' Data Source is the database file, which must already exist; an empty file is an empty database.
' SQLite files have no password: Password, User ID and "Jet OLEDB:Database Password" are ignored.
' It is built only when not building on Windows, where the real providers serve.
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = Guid.NewGuid()
    End Class

    Public Class OleDbConnection
        Friend ReadOnly Engine As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim Parts As New Common.DbConnectionStringBuilder
            Parts.ConnectionString = connectionString
            Dim Target As New Mono.Data.Sqlite.SqliteConnectionStringBuilder
            Target.DataSource = CStr(Parts("Data Source")).Trim("'"c, """"c)
            Target.FailIfMissing = True
            Engine = New Mono.Data.Sqlite.SqliteConnection(Target.ToString)
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Engine.State
            End Get
        End Property

        Public Sub Open()
            Engine.Open()
        End Sub

        Public Sub Close()
            Engine.Close()
        End Sub

        Public Sub Dispose()
            Engine.Dispose()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Engine.BeginTransaction())
        End Function

        ''' <summary>
        ''' Only the Tables schema is served. The restrictions are catalog, schema, table name and
        ''' table type; type "TABLE" leaves out views and SQLite's own tables.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Return Engine.GetSchema("Tables", Array.ConvertAll(restrictions, Function(Value) CStr(Value)))
        End Function
    End Class

    Public Class OleDbTransaction
        Friend ReadOnly Engine As Mono.Data.Sqlite.SqliteTransaction

        Friend Sub New(ByVal engineTransaction As Mono.Data.Sqlite.SqliteTransaction)
            Engine = engineTransaction
        End Sub

        Public Sub Commit()
            Engine.Commit()
        End Sub

        Public Sub Rollback()
            Engine.Rollback()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Engine As New Mono.Data.Sqlite.SqliteCommand

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public WriteOnly Property CommandText() As String
            Set(ByVal Value As String)
                Engine.CommandText = Value
            End Set
        End Property

        Public WriteOnly Property Connection() As OleDbConnection
            Set(ByVal Value As OleDbConnection)
                Engine.Connection = Value.Engine
            End Set
        End Property

        Public WriteOnly Property Transaction() As OleDbTransaction
            Set(ByVal Value As OleDbTransaction)
                Engine.Transaction = Value.Engine
            End Set
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Engine.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Engine.ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Engine As Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(ByVal engineReader As Mono.Data.Sqlite.SqliteDataReader)
            Engine = engineReader
        End Sub

        Public Function Read() As Boolean
            Return Engine.Read()
        End Function

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return Engine.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Engine(name)
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Engine As Mono.Data.Sqlite.SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Engine = New Mono.Data.Sqlite.SqliteDataAdapter(selectCommandText, selectConnection.Engine)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Engine.Fill(dataSet)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Engine.Fill(dataSet, srcTable)
        End Function

        Public Function FillSchema(ByVal dataTable As DataTable, ByVal schemaType As SchemaType) As DataTable
            Return Engine.FillSchema(dataTable, schemaType)
        End Function

        Public Sub Dispose()
            Engine.Dispose()
        End Sub
    End Class

End Namespace
