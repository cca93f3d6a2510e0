' Stand-in for System.Data.OleDb.OleDbDataReader (Jet OLE DB is not available under Mono): holds the rows SQLite returned,
' converted to the Jet type of each column (declared type of the column; for expressions, the kind of the values), so the
' typed getters narrow SQLite's Int64/Double as Jet would, Yes/No reads as Boolean and GUIDs as Guid.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _names As String()
        Private ReadOnly _types As Type()
        Private ReadOnly _rows As List(Of Object())
        Private _position As Integer = -1
        Private _closed As Boolean
        Friend ConnectionToClose As OleDbConnection

        Friend Sub New(names As String(), types As Type(), rows As List(Of Object()))
            _names = names
            _types = types
            _rows = rows
        End Sub

        Friend Sub New(reader As SqliteDataReader)
            Dim count As Integer = reader.FieldCount
            _names = New String(count - 1) {}
            _types = New Type(count - 1) {}
            _rows = New List(Of Object())
            For index As Integer = 0 To count - 1
                ' SQLite names a column of a parenthesized join "Name:1" when the join holds two columns of that name.
                _names(index) = Regex.Replace(reader.GetName(index), ":[0-9]+$", String.Empty)
                _types(index) = JetSql.TypeFor(reader.GetDataTypeName(index))
            Next
            While reader.Read()
                Dim row(count - 1) As Object
                reader.GetValues(row)
                _rows.Add(row)
            End While
            For index As Integer = 0 To count - 1
                If _types(index) Is Nothing Then _types(index) = ExpressionType(index)
                For Each row As Object() In _rows
                    row(index) = JetSql.Coerce(row(index), _types(index))
                Next
            Next
        End Sub

        ' The type of an expression column: text if any value is text, else Double if any is, else Long (Jet has no Int64).
        Private Function ExpressionType(index As Integer) As Type
            Dim values = _rows.Select(Function(row) row(index)).Where(Function(value) Not TypeOf value Is DBNull).ToList()
            If values.Count = 0 OrElse values.Any(Function(value) TypeOf value Is String) Then Return GetType(String)
            If values.Any(Function(value) TypeOf value Is Byte()) Then Return GetType(Byte())
            If values.Any(Function(value) TypeOf value Is Double OrElse TypeOf value Is Single) Then Return GetType(Double)
            If values.All(Function(value) Math.Abs(Convert.ToDouble(value)) <= Integer.MaxValue) Then Return GetType(Integer)
            Return GetType(Long)
        End Function

        ' Rows of a grouped crosstab (heading columns, pivot value, cell value) become one row per heading with a column per
        ' pivot value; cells with no data hold emptyCell.
        Friend Function Pivot(columnValues As List(Of String), emptyCell As Object) As OleDbDataReader
            Dim headings As Integer = _names.Length - 2
            If columnValues Is Nothing Then
                columnValues = _rows.Where(Function(row) Not TypeOf row(headings) Is DBNull).
                    Select(Function(row) Convert.ToString(row(headings), CultureInfo.InvariantCulture)).
                    Distinct(StringComparer.OrdinalIgnoreCase).OrderBy(Function(value) value, StringComparer.OrdinalIgnoreCase).ToList()
            End If
            Dim names As String() = _names.Take(headings).Concat(columnValues).ToArray()
            Dim types As Type() = _types.Take(headings).Concat(Enumerable.Repeat(_types(headings + 1), columnValues.Count)).ToArray()
            Dim rows As New List(Of Object())
            Dim byHeading As New Dictionary(Of String, Object())(StringComparer.OrdinalIgnoreCase)
            For Each row As Object() In _rows
                Dim key As String = String.Join(ChrW(1), row.Take(headings).Select(Function(value) Convert.ToString(value, CultureInfo.InvariantCulture)))
                Dim target As Object() = Nothing
                If Not byHeading.TryGetValue(key, target) Then
                    target = row.Take(headings).Concat(Enumerable.Repeat(If(emptyCell, DBNull.Value), columnValues.Count)).ToArray()
                    byHeading.Add(key, target)
                    rows.Add(target)
                End If
                Dim pivotValue As String = Convert.ToString(row(headings), CultureInfo.InvariantCulture)
                Dim column As Integer = columnValues.FindIndex(Function(value) String.Equals(value, pivotValue, StringComparison.OrdinalIgnoreCase))
                If column >= 0 AndAlso Not TypeOf row(headings) Is DBNull Then target(headings + column) = row(headings + 1)
            Next
            Return New OleDbDataReader(names, types, rows)
        End Function

        Private ReadOnly Property CurrentRow As Object()
            Get
                If _closed Then Throw New InvalidOperationException("Invalid attempt to read when the reader is closed.")
                If _position < 0 OrElse _position >= _rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return _rows(_position)
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Invalid attempt to read when the reader is closed.")
            ' All rows were copied out of SQLite in the constructor, so unlike a streaming
            ' OleDbDataReader this moves over a list in memory and never reads the database again.
            If _position < _rows.Count Then _position += 1
            Return _position < _rows.Count
        End Function

        Public Overrides Function NextResult() As Boolean
            Return False
        End Function

        Public Overrides Sub Close()
            _closed = True
            If ConnectionToClose IsNot Nothing Then ConnectionToClose.Close()
            ConnectionToClose = Nothing
        End Sub

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _names.Length
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return -1
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _names(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim index As Integer = Array.IndexOf(_names, name)
            If index < 0 Then index = Array.FindIndex(_names, Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If index < 0 Then Throw New IndexOutOfRangeException(name)
            Return index
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return _types(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            ' This gives the .NET type name such as Int32 or String, unlike OleDbDataReader, which
            ' returns the provider type name such as DBTYPE_I4.
            Return _types(ordinal).Name
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return CurrentRow(ordinal)
        End Function

        Public Overrides Function GetValues(values As Object()) As Integer
            Dim count As Integer = Math.Min(values.Length, _names.Length)
            Array.Copy(CurrentRow, values, count)
            Return count
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            ' These typed getters go through Convert.To..., so reading an Integer column with
            ' GetInt64 or GetDouble succeeds here, while OleDbDataReader does no conversion and
            ' throws InvalidCastException when the stored type differs.
            Return Convert.ToBoolean(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Dim value As Object = GetValue(ordinal)
            If TypeOf value Is DBNull Then Throw New InvalidCastException("The value is Null.")
            ' Any non-null value is turned into text here, whereas OleDbDataReader.GetString
            ' throws InvalidCastException unless the column already holds a String.
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Dim value As Object = GetValue(ordinal)
            If TypeOf value Is Guid Then Return DirectCast(value, Guid)
            If TypeOf value Is DBNull Then Throw New InvalidCastException("The value is Null.")
            ' A text value that holds a GUID is parsed here instead of raising
            ' InvalidCastException as OleDbDataReader does.
            Return New Guid(value.ToString())
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer As Byte(), bufferOffset As Integer, length As Integer) As Long
            ' GetBytes and GetChars throw NotSupportedException in this stub, unlike
            ' OleDbDataReader, which copies the requested slice of a binary or text column into
            ' the buffer.
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer As Char(), bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim schema As New DataTable("SchemaTable")
            schema.Columns.Add("ColumnName", GetType(String))
            schema.Columns.Add("ColumnOrdinal", GetType(Integer))
            schema.Columns.Add("ColumnSize", GetType(Integer))
            schema.Columns.Add("DataType", GetType(Type))
            schema.Columns.Add("AllowDBNull", GetType(Boolean))
            schema.Columns.Add("IsKey", GetType(Boolean))
            schema.Columns.Add("IsUnique", GetType(Boolean))
            schema.Columns.Add("IsReadOnly", GetType(Boolean))
            For index As Integer = 0 To _names.Length - 1
                ' Every column gets ColumnSize -1 and AllowDBNull True, with IsKey, IsUnique and
                ' IsReadOnly False, whatever the table holds; OleDbDataReader fills these from the
                ' provider and adds many more schema columns.
                schema.Rows.Add(_names(index), index, -1, _types(index), True, False, False, False)
            Next
            Return schema
        End Function

    End Class

End Namespace
