' Stand-in for System.Data.OleDb.OleDbCommand (Jet OLE DB is not available under Mono): runs the program's Jet SQL on
' SQLite after JetSql translates the dialect; parameters bind by position; readers are read to the end at once, so they
' stay usable after the command is disposed. A TRANSFORM ... PIVOT crosstab runs as a grouped query and is pivoted here.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Inherits DbCommand

        Private _connection As OleDbConnection
        Private ReadOnly _parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Overrides Property CommandText As String = String.Empty
        ''' <summary>
        ''' Stored but never passed to the SQLite command, so unlike OleDbCommand no timeout
        ''' applies.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' Ignored: every command runs as text, unlike OleDbCommand, which honors StoredProcedure
        ''' and TableDirect.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        ''' <summary>
        ''' Starts as None here, where OleDbCommand starts as Both.
        ''' </summary>
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        ''' <summary>
        ''' Kept but never given to the SQLite command.
        ''' </summary>
        Protected Overrides Property DbTransaction As DbTransaction

        ''' <summary>
        ''' Does nothing, where OleDbCommand tries to cancel a running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Dim pivotValues As List(Of String) = Nothing
            Dim emptyCell As String = Nothing
            Dim grouped As String = JetSql.SplitCrosstab(CommandText, pivotValues, emptyCell)
            Dim result As OleDbDataReader
            Using command As SqliteCommand = CreateSqliteCommand(If(grouped, CommandText))
                Using reader As SqliteDataReader = command.ExecuteReader()
                    result = New OleDbDataReader(reader)
                End Using
            End Using
            If grouped IsNot Nothing Then
                Using command As SqliteCommand = CreateSqliteCommand(emptyCell)
                    result = result.Pivot(pivotValues, command.ExecuteScalar())
                End Using
            End If
            ' Only CloseConnection is honored; the other behavior flags are ignored.
            If (behavior And CommandBehavior.CloseConnection) <> 0 Then result.ConnectionToClose = _connection
            Return result
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = CreateSqliteCommand(CommandText)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using reader As OleDbDataReader = ExecuteReader()
                If reader.Read() AndAlso reader.FieldCount > 0 Then Return reader.GetValue(0)
            End Using
            Return Nothing
        End Function

        ' Parameters missing from the collection bind as NULL; extra ones are ignored.
        Private Function CreateSqliteCommand(jetText As String) As SqliteCommand
            If _connection Is Nothing OrElse _connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open connection.")
            End If
            Dim used As New SortedSet(Of Integer)
            Dim command As SqliteCommand = _connection.Inner.CreateCommand()
            command.CommandText = JetSql.Translate(jetText, used)
            For Each index As Integer In used
                Dim value As Object = If(index < _parameters.Count, JetSql.ToStored(_parameters(index).Value), DBNull.Value)
                command.Parameters.Add(New SqliteParameter(JetSql.ParameterName(index), value))
            Next
            Return command
        End Function

    End Class

End Namespace
