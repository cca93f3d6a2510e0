' Stand-in for System.Data.OleDb.OleDbConnection (Jet OLE DB is not available under Mono): opens the file named by the
' Jet connection string's Data Source as an SQLite database through Mono.Data.Sqlite. Open fails when the file does not exist.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = String.Empty
        Private _inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = If(value, String.Empty)
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return New OleDbConnectionStringBuilder(_connectionString).DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' ServerVersion is a fixed text here, even while the connection is closed, whereas
                ' OleDbConnection reports the provider's version and throws
                ' InvalidOperationException when the connection is not open.
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                ' Only Closed or Open is ever reported, so a connection whose SQLite file is lost
                ' still reads as Open.
                Return If(_inner Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Friend ReadOnly Property Inner As SqliteConnection
            Get
                If _inner Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
                Return _inner
            End Get
        End Property

        Public Overrides Sub Open()
            If _inner IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim file As String = ResolvePath(DataSource)
            If file.Length = 0 OrElse Not IO.File.Exists(file) Then
                Throw New InvalidOperationException(String.Format("Could not find file '{0}'.", DataSource))
            End If
            JetSql.RegisterFunctions()
            Dim builder As New SqliteConnectionStringBuilder()
            builder("Data Source") = file
            builder("FailIfMissing") = True
            Dim connection As New SqliteConnection(builder.ConnectionString)
            Try
                ' SQLite reads the file only on first use; a file that is no database fails here, as with Jet.
                connection.Open()
                Using probe As SqliteCommand = connection.CreateCommand()
                    probe.CommandText = "SELECT count(*) FROM sqlite_master"
                    probe.ExecuteScalar()
                End Using
            Catch
                connection.Dispose()
                Throw
            End Try
            _inner = connection
        End Sub

        Public Overrides Sub Close()
            If _inner IsNot Nothing Then _inner.Dispose()
            _inner = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand() With {.Connection = Me}
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' Transactions are refused here with NotSupportedException, unlike OleDbConnection,
            ' where BeginTransaction starts one on the open connection.
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        ' Windows paths keep working here: backslashes become the platform separator, and a relative path not found from the
        ' current folder is taken from the program's folder.
        Private Shared Function ResolvePath(dataSource As String) As String
            Dim file As String = If(dataSource, String.Empty).Trim()
            If file.Length = 0 Then Return file
            If Path.DirectorySeparatorChar <> "\"c Then file = file.Replace("\"c, Path.DirectorySeparatorChar)
            If Not Path.IsPathRooted(file) AndAlso Not IO.File.Exists(file) Then file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file)
            Return file
        End Function

        Public Overrides Function GetSchema(collectionName As String) As DataTable
            Return GetSchema(collectionName, Nothing)
        End Function

        ' "Tables", "Columns" and "DataTypes" in the shape of the OLE DB schema rowsets; restrictions are
        ' catalog, schema, table name and table type (Tables) or column name (Columns).
        Public Overrides Function GetSchema(collectionName As String, restrictionValues As String()) As DataTable
            ' Only Tables, Columns and DataTypes are served; OleDbConnection also answers
            ' MetaDataCollections, Restrictions, Indexes and other rowsets that here reach the
            ' ArgumentException below.
            Dim result As New DataTable(collectionName)
            Select Case collectionName.ToUpperInvariant()
                Case "TABLES"
                    For Each name As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                        result.Columns.Add(name)
                    Next
                    For Each table As String() In ListTables()
                        result.Rows.Add(Nothing, Nothing, table(0), table(1))
                    Next
                Case "COLUMNS"
                    For Each name As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME"}
                        result.Columns.Add(name)
                    Next
                    ' The Columns table has only these seven columns, while the OLE DB Columns
                    ' rowset also carries size, precision, default and other fields.
                    result.Columns.Add("ORDINAL_POSITION", GetType(Long))
                    result.Columns.Add("IS_NULLABLE", GetType(Boolean))
                    result.Columns.Add("DATA_TYPE", GetType(Integer))
                    For Each table As String() In ListTables()
                        Using command As SqliteCommand = Inner.CreateCommand()
                            command.CommandText = "PRAGMA table_info(""" & table(0).Replace("""", """""") & """)"
                            Using reader As SqliteDataReader = command.ExecuteReader()
                                While reader.Read()
                                    result.Rows.Add(Nothing, Nothing, table(0), reader.GetString(1), reader.GetInt64(0) + 1,
                                                    reader.GetInt64(3) = 0, JetSql.OleDbTypeCode(JetSql.TypeFor(reader.GetString(2))))
                                End While
                            End Using
                        End Using
                    Next
                Case "DATATYPES"
                    result.Columns.Add("TypeName")
                    result.Columns.Add("ProviderDbType", GetType(Integer))
                    result.Columns.Add("NativeDataType", GetType(Integer))
                    result.Columns.Add("DataType")
                    For Each declared As String In {"SMALLINT", "INTEGER", "REAL", "DOUBLE", "DATETIME", "YESNO", "GUID", "TEXT"}
                        Dim type As Type = JetSql.TypeFor(declared)
                        result.Rows.Add(declared, JetSql.OleDbTypeCode(type), JetSql.OleDbTypeCode(type), type.FullName)
                    Next
                Case Else
                    Throw New ArgumentException(String.Format("The requested collection ({0}) is not defined.", collectionName))
            End Select
            If restrictionValues IsNot Nothing Then
                For index As Integer = 0 To Math.Min(restrictionValues.Length, 4) - 1
                    Dim wanted As String = restrictionValues(index)
                    If wanted Is Nothing OrElse index >= result.Columns.Count Then Continue For
                    For Each row As DataRow In result.Select()
                        If Not String.Equals(row(index).ToString(), wanted, StringComparison.OrdinalIgnoreCase) Then row.Delete()
                    Next
                Next
                result.AcceptChanges()
            End If
            Return result
        End Function

        Private Function ListTables() As List(Of String())
            Dim tables As New List(Of String())
            Using command As SqliteCommand = Inner.CreateCommand()
                command.CommandText = "SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' ORDER BY name"
                Using reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        tables.Add({reader.GetString(0), reader.GetString(1)})
                    End While
                End Using
            End Using
            Return tables
        End Function

    End Class

End Namespace
