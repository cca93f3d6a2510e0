' Stand-in for CSLA .NET Csla.Data (not obtainable here): a null-safe data reader wrapper and a manager that
' shares one open connection per connection string.
Imports System.Configuration
Imports System.Data

Namespace Csla.Data

    ''' <summary>
    ''' Wraps a reader: database nulls read as "", Guid.Empty, 0, False; columns are found by name regardless of case.
    ''' Disposing it closes the wrapped reader.
    ''' </summary>
    Public Class SafeDataReader
        Implements IDataReader

        Private ReadOnly _reader As IDataReader
        Private _disposed As Boolean

        Public Sub New(dataReader As IDataReader)
            _reader = dataReader
        End Sub

        Public Function GetOrdinal(name As String) As Integer Implements IDataRecord.GetOrdinal
            For i = 0 To _reader.FieldCount - 1
                If String.Equals(_reader.GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return _reader.GetOrdinal(name)
        End Function

        Public Function IsDBNull(i As Integer) As Boolean Implements IDataRecord.IsDBNull
            Return _reader.IsDBNull(i)
        End Function

        Public Function GetString(i As Integer) As String Implements IDataRecord.GetString
            If _reader.IsDBNull(i) Then Return String.Empty
            Return _reader.GetString(i)
        End Function

        Public Function GetString(name As String) As String
            Return GetString(GetOrdinal(name))
        End Function

        ''' <summary>Also accepts a GUID stored as text or as 16 bytes.</summary>
        Public Function GetGuid(i As Integer) As Guid Implements IDataRecord.GetGuid
            ' CSLA's SafeDataReader returns Guid.Empty for a database null and otherwise calls the
            ' wrapped reader's GetGuid. A GUID stored as text or bytes that reads fine here may
            ' throw there.
            Dim value = _reader.GetValue(i)
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Guid.Empty
            If TypeOf value Is Guid Then Return DirectCast(value, Guid)
            If TypeOf value Is String Then Return If(CStr(value).Length = 0, Guid.Empty, Guid.Parse(CStr(value)))
            If TypeOf value Is Byte() AndAlso DirectCast(value, Byte()).Length = 16 Then Return New Guid(DirectCast(value, Byte()))
            Return _reader.GetGuid(i)
        End Function

        Public Function GetGuid(name As String) As Guid
            Return GetGuid(GetOrdinal(name))
        End Function

        Public Function GetInt16(i As Integer) As Short Implements IDataRecord.GetInt16
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetInt16(i)
        End Function

        Public Function GetInt16(name As String) As Short
            Return GetInt16(GetOrdinal(name))
        End Function

        Public Function GetInt32(i As Integer) As Integer Implements IDataRecord.GetInt32
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetInt32(i)
        End Function

        Public Function GetInt32(name As String) As Integer
            Return GetInt32(GetOrdinal(name))
        End Function

        Public Function GetInt64(i As Integer) As Long Implements IDataRecord.GetInt64
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetInt64(i)
        End Function

        Public Function GetDouble(i As Integer) As Double Implements IDataRecord.GetDouble
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetDouble(i)
        End Function

        Public Function GetDouble(name As String) As Double
            Return GetDouble(GetOrdinal(name))
        End Function

        Public Function GetFloat(i As Integer) As Single Implements IDataRecord.GetFloat
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetFloat(i)
        End Function

        Public Function GetDecimal(i As Integer) As Decimal Implements IDataRecord.GetDecimal
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetDecimal(i)
        End Function

        Public Function GetBoolean(i As Integer) As Boolean Implements IDataRecord.GetBoolean
            If _reader.IsDBNull(i) Then Return False
            Return _reader.GetBoolean(i)
        End Function

        Public Function GetBoolean(name As String) As Boolean
            Return GetBoolean(GetOrdinal(name))
        End Function

        Public Function GetByte(i As Integer) As Byte Implements IDataRecord.GetByte
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetByte(i)
        End Function

        Public Function GetChar(i As Integer) As Char Implements IDataRecord.GetChar
            If _reader.IsDBNull(i) Then Return Char.MinValue
            Return _reader.GetChar(i)
        End Function

        Public Function GetDateTime(i As Integer) As Date Implements IDataRecord.GetDateTime
            If _reader.IsDBNull(i) Then Return Date.MinValue
            Return _reader.GetDateTime(i)
        End Function

        Public Function GetBytes(i As Integer, fieldOffset As Long, buffer() As Byte, bufferoffset As Integer, length As Integer) As Long Implements IDataRecord.GetBytes
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetBytes(i, fieldOffset, buffer, bufferoffset, length)
        End Function

        Public Function GetChars(i As Integer, fieldoffset As Long, buffer() As Char, bufferoffset As Integer, length As Integer) As Long Implements IDataRecord.GetChars
            If _reader.IsDBNull(i) Then Return 0
            Return _reader.GetChars(i, fieldoffset, buffer, bufferoffset, length)
        End Function

        Public Function GetValue(i As Integer) As Object Implements IDataRecord.GetValue
            If _reader.IsDBNull(i) Then Return Nothing
            Return _reader.GetValue(i)
        End Function

        Public Function GetValues(values() As Object) As Integer Implements IDataRecord.GetValues
            Return _reader.GetValues(values)
        End Function

        Default Public ReadOnly Property Item(i As Integer) As Object Implements IDataRecord.Item
            Get
                Return GetValue(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object Implements IDataRecord.Item
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer Implements IDataRecord.FieldCount
            Get
                Return _reader.FieldCount
            End Get
        End Property

        Public Function GetName(i As Integer) As String Implements IDataRecord.GetName
            Return _reader.GetName(i)
        End Function

        Public Function GetDataTypeName(i As Integer) As String Implements IDataRecord.GetDataTypeName
            Return _reader.GetDataTypeName(i)
        End Function

        Public Function GetFieldType(i As Integer) As Type Implements IDataRecord.GetFieldType
            Return _reader.GetFieldType(i)
        End Function

        Public Function GetData(i As Integer) As IDataReader Implements IDataRecord.GetData
            Return _reader.GetData(i)
        End Function

        Public Function Read() As Boolean Implements IDataReader.Read
            Return _reader.Read()
        End Function

        Public Function NextResult() As Boolean Implements IDataReader.NextResult
            Return _reader.NextResult()
        End Function

        Public Function GetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
            Return _reader.GetSchemaTable()
        End Function

        Public ReadOnly Property Depth As Integer Implements IDataReader.Depth
            Get
                Return _reader.Depth
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean Implements IDataReader.IsClosed
            Get
                Return _reader.IsClosed
            End Get
        End Property

        Public ReadOnly Property RecordsAffected As Integer Implements IDataReader.RecordsAffected
            Get
                Return _reader.RecordsAffected
            End Get
        End Property

        Public Sub Close() Implements IDataReader.Close
            _reader.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If _disposed Then Return
            _disposed = True
            _reader.Close()
            _reader.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Hands out one open connection per connection string, shared by every caller and counted; the last
    ''' Dispose closes it. A shared connection found closed or broken is replaced by a newly opened one.
    ''' </summary>
    Public Class ConnectionManager(Of C As {IDbConnection, New})
        Implements IDisposable

        ''' <summary>
        ''' One manager per connection string for the whole process, shared by all threads. CSLA
        ''' keeps its managers in ApplicationContext.LocalContext, so there each context gets its
        ''' own connection.
        ''' </summary>
        Private Shared ReadOnly Managers As New Dictionary(Of String, ConnectionManager(Of C))
        Private ReadOnly _connectionString As String
        Private _connection As C
        Private _refCount As Integer

        Private Sub New(connectionString As String)
            _connectionString = connectionString
            _connection = OpenConnection()
        End Sub

        Private Function OpenConnection() As C
            Dim connection As New C()
            connection.ConnectionString = _connectionString
            connection.Open()
            Return connection
        End Function

        Public Shared Function GetManager(database As String, isDatabaseName As Boolean) As ConnectionManager(Of C)
            If isDatabaseName Then
                Dim setting = ConfigurationManager.ConnectionStrings(database)
                If setting Is Nothing Then Throw New ConfigurationErrorsException("Database name " & database & " not found in the configuration.")
                database = setting.ConnectionString
            End If
            SyncLock Managers
                Dim manager As ConnectionManager(Of C) = Nothing
                If Managers.TryGetValue(database, manager) Then
                    ' CSLA makes no state test at this point. It hands back the stored connection
                    ' as it is, even after that connection has been closed.
                    If (manager._connection.State And ConnectionState.Open) = 0 Then
                        manager._connection.Dispose()
                        manager._connection = manager.OpenConnection()
                    End If
                Else
                    manager = New ConnectionManager(Of C)(database)
                    Managers.Add(database, manager)
                End If
                manager._refCount += 1
                Return manager
            End SyncLock
        End Function

        Public ReadOnly Property Connection As C
            Get
                Return _connection
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            SyncLock Managers
                If _refCount = 0 Then Return
                _refCount -= 1
                If _refCount = 0 Then
                    Managers.Remove(_connectionString)
                    _connection.Close()
                    _connection.Dispose()
                End If
            End SyncLock
        End Sub
    End Class

End Namespace
