' Stand-in for System.Data.OleDb (the Jet / UDL provider), which Mono does not implement: VB source
' compiled into ArchiverNET, so that its types win over System.Data's. The work is handed to
' Mono.Data.Sqlite: the Data Source of a Jet connection string, or of a .udl data link file, names
' an SQLite database file. Only the members the program calls.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>The schema rowsets GetOleDbSchemaTable returns.</summary>
    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Primary_Keys As New Guid("c8b522c5-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Friend ReadOnly Inner As New SqliteConnection
        Private connectionstring_ As String = ""
        Private provider_ As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>An OLE DB string, or "FILE NAME=x.udl" naming a data link file that holds one.</summary>
        Public Overrides Property ConnectionString As String
            Get
                Return connectionstring_
            End Get
            Set(ByVal value As String)
                connectionstring_ = value
                Dim settings As Dictionary(Of String, String) = Parse(value)
                If settings.ContainsKey("file name") Then settings = Parse(ReadUdl(settings("file name")))
                provider_ = If(settings.ContainsKey("provider"), settings("provider"), "")
                ' Only the data source survives into the inner connection string, so the provider
                ' name and every other keyword (user, password, Jet options) has no effect, unlike
                ' OleDbConnection, which hands them all to the named OLE DB provider.
                Inner.ConnectionString = "Data Source=" & If(settings.ContainsKey("data source"), settings("data source"), "") & ";FailIfMissing=True"
            End Set
        End Property

        ''' <summary>The provider the connection string names, e.g. Microsoft.Jet.OLEDB.4.0.</summary>
        Public ReadOnly Property Provider As String
            Get
                Return provider_
            End Get
        End Property

        ''' <summary>Read as OLE DB reads it: a quoted value may hold ";" and "=".</summary>
        Private Shared Function Parse(ByVal s As String) As Dictionary(Of String, String)
            Dim settings As New Dictionary(Of String, String)
            Dim builder As New DbConnectionStringBuilder() With {.ConnectionString = s}
            For Each key As String In builder.Keys
                settings(key.ToLower) = CStr(builder(key))
            Next
            Return settings
        End Function

        ''' <summary>A .udl file is UTF-16 text: "[oledb]", comment lines starting with ";", then the
        ''' connection string.</summary>
        Private Shared Function ReadUdl(ByVal filename As String) As String
            For Each line As String In File.ReadAllLines(filename, Text.Encoding.Unicode)
                If line.Trim <> "" And Not line.StartsWith(";") And Not line.StartsWith("[") Then Return line
            Next
            Return ""
        End Function

        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Inner.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>
        ''' The Tables, Primary_Keys and Columns rowsets, with the OLE DB rowsets' columns in their
        ''' documented order. restrictions: catalog, schema, table name (Nothing = any).
        ''' SQLite's own sqlite_ tables are left out, as Jet's MSys tables are system tables.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim table As String = Nothing
            ' Only the table-name restriction is honoured here; the table-type restriction at
            ' index 3, which OleDbConnection passes to the provider, is ignored.
            If restrictions IsNot Nothing AndAlso restrictions.Length > 2 AndAlso restrictions(2) IsNot Nothing Then table = restrictions(2).ToString
            Dim names As New List(Of String)
            ' Only SQLite tables are listed, so views never appear, unlike a Jet Tables rowset,
            ' which also returns VIEW and SYSTEM TABLE rows.
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name", Inner)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        If table Is Nothing OrElse String.Equals(table, r.GetString(0), StringComparison.OrdinalIgnoreCase) Then names.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Dim result As New DataTable(schema.ToString)
            If schema = OleDbSchemaGuid.Tables Then
                AddColumns(result, "TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE", "TABLE_GUID", "DESCRIPTION", "TABLE_PROPID", "DATE_CREATED", "DATE_MODIFIED")
                For Each n As String In names
                    result.Rows.Add(DBNull.Value, DBNull.Value, n, "TABLE")
                Next
            ElseIf schema = OleDbSchemaGuid.Primary_Keys Then
                AddColumns(result, "TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME", "COLUMN_GUID", "COLUMN_PROPID", "ORDINAL", "PK_NAME")
                For Each n As String In names
                    For Each c As Object() In TableInfo(n).Where(Function(col) CLng(col(5)) > 0).OrderBy(Function(col) CLng(col(5)))
                        result.Rows.Add(DBNull.Value, DBNull.Value, n, c(1), DBNull.Value, DBNull.Value, CInt(c(5)), "PrimaryKey")
                    Next
                Next
            ElseIf schema = OleDbSchemaGuid.Columns Then
                AddColumns(result, "TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME", "COLUMN_GUID", "COLUMN_PROPID", "ORDINAL_POSITION", "COLUMN_HASDEFAULT", "COLUMN_DEFAULT", "COLUMN_FLAGS", "IS_NULLABLE", "DATA_TYPE", "TYPE_GUID", "CHARACTER_MAXIMUM_LENGTH", "CHARACTER_OCTET_LENGTH", "NUMERIC_PRECISION", "NUMERIC_SCALE", "DATETIME_PRECISION", "CHARACTER_SET_CATALOG", "CHARACTER_SET_SCHEMA", "CHARACTER_SET_NAME", "COLLATION_CATALOG", "COLLATION_SCHEMA", "COLLATION_NAME", "DOMAIN_CATALOG", "DOMAIN_SCHEMA", "DOMAIN_NAME", "DESCRIPTION")
                For Each n As String In names
                    For Each c As Object() In TableInfo(n)
                        Dim declared As String = c(2).ToString.ToUpper
                        Dim length As Object = DBNull.Value
                        Dim open As Integer = declared.IndexOf("("c)
                        If open > 0 Then length = CLng(Val(declared.Substring(open + 1)))
                        ' COLUMN_FLAGS, NUMERIC_PRECISION and NUMERIC_SCALE are always null in
                        ' this stub, whereas OLE DB providers fill them; DATA_TYPE is guessed from
                        ' the SQLite declared type.
                        result.Rows.Add(DBNull.Value, DBNull.Value, n, c(1), DBNull.Value, DBNull.Value, CLng(c(0)) + 1, Not IsDBNull(c(4)), c(4), DBNull.Value, CLng(c(3)) = 0, OleDbType(declared), DBNull.Value,
                                        length, If(IsDBNull(length), length, CLng(length) * 2))
                    Next
                Next
            Else
                ' Only three rowsets exist here, so any other schema GUID throws, although
                ' OleDbConnection accepts many more rowsets, such as Indexes, Procedures and
                ' Views.
                Throw New ArgumentException("Schema rowset not supported: " & schema.ToString)
            End If
            Return result
        End Function

        Private Shared Sub AddColumns(ByVal table As DataTable, ByVal ParamArray names As String())
            For Each n As String In names
                ' Every rowset column is typed Object, unlike the OLE DB rowsets, whose columns
                ' carry their own types, such as String for names and Int64 for ordinals.
                table.Columns.Add(n, GetType(Object))
            Next
        End Sub

        ''' <summary>PRAGMA table_info rows: cid, name, type, notnull, dflt_value, pk.</summary>
        Private Function TableInfo(ByVal table As String) As List(Of Object())
            Dim rows As New List(Of Object())
            Using cmd As New SqliteCommand("PRAGMA table_info([" & table.Replace("]", "]]") & "])", Inner)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim values(r.FieldCount - 1) As Object
                        r.GetValues(values)
                        rows.Add(values)
                    End While
                End Using
            End Using
            Return rows
        End Function

        ''' <summary>The OLE DB type code (DBTYPE) for an SQLite declared type.</summary>
        Private Shared Function OleDbType(ByVal declared As String) As Integer
            If declared.Contains("INT") Then Return 3 'DBTYPE_I4
            If declared.Contains("CHAR") Or declared.Contains("TEXT") Or declared.Contains("CLOB") Then Return 130 'DBTYPE_WSTR
            If declared.Contains("REAL") Or declared.Contains("FLOA") Or declared.Contains("DOUB") Then Return 5 'DBTYPE_R8
            If declared.Contains("DATE") Or declared.Contains("TIME") Then Return 7 'DBTYPE_DATE
            If declared.Contains("BOOL") Or declared.Contains("BIT") Then Return 11 'DBTYPE_BOOL
            If declared.Contains("BLOB") Or declared = "" Then Return 128 'DBTYPE_BYTES
            Return 131 'DBTYPE_NUMERIC
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A command; parameters are positional ("?" in the SQL), as in OLE DB.</summary>
    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Friend ReadOnly Inner As SqliteCommand
        Private connection_ As OleDbConnection

        Public Sub New()
            Inner = New SqliteCommand
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.New()
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Friend Sub New(ByVal inner As SqliteCommand, ByVal connection As OleDbConnection)
            Me.Inner = inner
            connection_ = connection
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return connection_
            End Get
            Set(ByVal value As OleDbConnection)
                connection_ = value
                Inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return connection_
            End Get
            Set(ByVal value As DbConnection)
                Connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Inner.Transaction
            End Get
            Set(ByVal value As DbTransaction)
                Inner.Transaction = CType(value, SqliteTransaction)
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean
            Get
                Return Inner.DesignTimeVisible
            End Get
            Set(ByVal value As Boolean)
                Inner.DesignTimeVisible = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return Inner.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                Inner.UpdatedRowSource = value
            End Set
        End Property

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
            Inner.Prepare()
        End Sub

        ''' <summary>
        ''' This returns an SQLite parameter rather than an OleDbParameter as the real command does;
        ''' callers that cast it to OleDbParameter would fail.
        ''' </summary>
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Inner.CreateParameter()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return Inner.ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return CType(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return CType(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As OleDbCommand
            Get
                Return CType(MyBase.DeleteCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property
    End Class

    ''' <summary>Builds the insert, update and delete commands of an adapter's SELECT.</summary>
    Public NotInheritable Class OleDbCommandBuilder
        Private ReadOnly adapter As OleDbDataAdapter
        Private ReadOnly builder As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.adapter = adapter
            Dim selectcommand As OleDbCommand = adapter.SelectCommand
            ' The builder wraps a separate SQLite adapter and never attaches to the given adapter.
            ' Unlike OleDbCommandBuilder, it does not generate commands during Update on its own,
            ' so InsertCommand and the others must be set explicitly from GetInsertCommand and its
            ' siblings.
            builder = New SqliteCommandBuilder(New SqliteDataAdapter(selectcommand.Inner))
        End Sub

        Public Function GetInsertCommand() As OleDbCommand
            Return New OleDbCommand(builder.GetInsertCommand(), adapter.SelectCommand.Connection)
        End Function

        Public Function GetUpdateCommand() As OleDbCommand
            Return New OleDbCommand(builder.GetUpdateCommand(), adapter.SelectCommand.Connection)
        End Function

        Public Function GetDeleteCommand() As OleDbCommand
            Return New OleDbCommand(builder.GetDeleteCommand(), adapter.SelectCommand.Connection)
        End Function
    End Class
End Namespace
