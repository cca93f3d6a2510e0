' Part of the System.Data.OleDb stand-in (Jet OLE DB is not available under Mono): turns the program's Jet SQL into SQLite
' SQL and maps values and declared types between the two. Handled: PARAMETERS headers with [Name] references bound in
' declaration order, positional ?, "x" literals, Table.col targets in SET, the Jet DELETE forms, IsNull(x), & concatenation
' (JetCat), First (aggregate) and TRANSFORM ... PIVOT (SplitCrosstab; the pivot itself is done by the reader).
' IIf needs nothing: SQLite has iif with the same meaning.
Imports System.Globalization
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Sub New()
        End Sub

        Private Class Token
            Public Kind As Char      ' w word, b [bracketed], s string, n number, ? marker, o operator, " " blank
            Public Raw As String
            Public Text As String
            Public Value As String   ' name or string content
            Public Position As Integer
        End Class

        Private Shared ReadOnly OperandStops As String() = {"SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "ON", "WHEN", "THEN",
            "ELSE", "END", "HAVING", "BY", "AS", "IS", "LIKE", "BETWEEN", "IN", "SET", "TRANSFORM", "PIVOT", "DISTINCT", "GROUP",
            "ORDER", "UNION", "CASE"}

        Friend Shared Function ParameterName(index As Integer) As String
            Return "@p" & index.ToString(CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Tokenize(sql As String) As List(Of Token)
            Dim tokens As New List(Of Token)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                Dim kind As Char = "o"c
                Dim value As String = Nothing
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                    kind = " "c
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    End While
                    kind = "w"c
                ElseIf Char.IsDigit(c) Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    kind = "n"c
                ElseIf c = "["c Then
                    j = sql.IndexOf("]"c, i) + 1
                    If j = 0 Then j = sql.Length
                    kind = "b"c
                    value = sql.Substring(i + 1, Math.Max(0, j - i - 2))
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim content As New StringBuilder
                    While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                                content.Append(c)
                                j += 2
                                Continue While
                            End If
                            j += 1
                            Exit While
                        End If
                        content.Append(sql(j))
                        j += 1
                    End While
                    kind = "s"c
                    value = content.ToString()
                ElseIf c = "?"c Then
                    kind = "?"c
                ElseIf j < sql.Length AndAlso "<>|".IndexOf(c) >= 0 AndAlso "=>|".IndexOf(sql(j)) >= 0 Then
                    j += 1
                End If
                Dim raw As String = sql.Substring(i, j - i)
                tokens.Add(New Token With {.Kind = kind, .Raw = raw, .Text = raw, .Value = If(value, raw), .Position = tokens.Count})
                i = j
            End While
            Return tokens
        End Function

        Private Shared Function Significant(tokens As List(Of Token)) As List(Of Token)
            Return tokens.Where(Function(t) t.Kind <> " "c).ToList()
        End Function

        Private Shared Function IsWord(list As List(Of Token), index As Integer, ParamArray words As String()) As Boolean
            If index < 0 OrElse index >= list.Count Then Return False
            Dim t As Token = list(index)
            Return t.Kind = "w"c AndAlso words.Any(Function(w) String.Equals(w, t.Raw, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Shared Function IsRaw(list As List(Of Token), index As Integer, raw As String) As Boolean
            Return index >= 0 AndAlso index < list.Count AndAlso list(index).Kind = "o"c AndAlso list(index).Raw = raw
        End Function

        ' Index of the parenthesis matching the one at index (searching forward from "(" or backward from ")").
        Private Shared Function Matching(list As List(Of Token), index As Integer) As Integer
            Dim direction As Integer = If(list(index).Raw = "(", 1, -1)
            Dim depth As Integer = 0
            Dim k As Integer = index
            While k >= 0 AndAlso k < list.Count
                If IsRaw(list, k, "(") Then depth += direction
                If IsRaw(list, k, ")") Then depth -= direction
                If depth = 0 Then Return k
                k += direction
            End While
            Return If(direction > 0, list.Count - 1, 0)
        End Function

        ' Index of the first word (one of words) at parenthesis depth 0 from start on, or -1.
        Private Shared Function FindTop(list As List(Of Token), start As Integer, ParamArray words As String()) As Integer
            Dim depth As Integer = 0
            For k As Integer = start To list.Count - 1
                If IsRaw(list, k, "(") Then depth += 1
                If IsRaw(list, k, ")") Then depth -= 1
                If depth = 0 AndAlso IsWord(list, k, words) Then Return k
            Next
            Return -1
        End Function

        Private Shared Function Join(tokens As List(Of Token), list As List(Of Token), first As Integer, last As Integer) As String
            If first > last Then Return String.Empty
            Dim text As New StringBuilder
            For k As Integer = list(first).Position To list(last).Position
                text.Append(tokens(k).Text)
            Next
            Return text.ToString()
        End Function

        ' Last index of the operand next to the & at index, going in direction (-1 left, 1 right).
        Private Shared Function OperandEnd(list As List(Of Token), index As Integer, direction As Integer) As Integer
            Dim k As Integer = index + direction
            While k >= 0 AndAlso k < list.Count
                Dim t As Token = list(k)
                If t.Kind = "o"c Then
                    If t.Raw = If(direction > 0, "(", ")") Then
                        k = Matching(list, k) + direction
                        Continue While
                    End If
                    If {"(", ")", ",", ";", "=", "<>", "<", ">", "<=", ">=", "&"}.Contains(t.Raw) Then Exit While
                ElseIf IsWord(list, k, OperandStops) Then
                    Exit While
                End If
                k += direction
            End While
            Return k - direction
        End Function

        ' Jet SQL to SQLite SQL. Parameter k of the command is written @pk; used gets every k the text refers to.
        Friend Shared Function Translate(sql As String, used As ISet(Of Integer)) As String
            Dim tokens As List(Of Token) = Tokenize(sql)
            Dim list As List(Of Token) = Significant(tokens)
            Dim declared As New List(Of String)
            Dim start As Integer = 0
            If IsWord(list, 0, "PARAMETERS") Then
                Dim depth As Integer = 0
                Dim expectName As Boolean = True
                For start = 1 To list.Count - 1
                    Dim t As Token = list(start)
                    If expectName AndAlso (t.Kind = "w"c OrElse t.Kind = "b"c) Then declared.Add(t.Value)
                    expectName = False
                    If t.Raw = "(" Then depth += 1
                    If t.Raw = ")" Then depth -= 1
                    If depth = 0 AndAlso t.Raw = "," Then expectName = True
                    If depth = 0 AndAlso t.Raw = ";" Then Exit For
                Next
                start += 1
                For k As Integer = 0 To Math.Min(start, list.Count) - 1
                    list(k).Text = " "
                Next
            End If

            Dim nextMarker As Integer = declared.Count
            For k As Integer = start To list.Count - 1
                Dim t As Token = list(k)
                Select Case t.Kind
                    Case "?"c
                        t.Text = ParameterName(nextMarker)
                        used.Add(nextMarker)
                        nextMarker += 1
                    Case "s"c
                        t.Text = "'" & t.Value.Replace("'", "''") & "'"
                    Case "b"c
                        If IsRaw(list, k - 1, ".") OrElse IsRaw(list, k + 1, ".") Then Continue For
                        Dim index As Integer = declared.FindIndex(Function(name) String.Equals(name, t.Value, StringComparison.OrdinalIgnoreCase))
                        If index >= 0 Then
                            t.Text = " " & ParameterName(index) & " "
                            used.Add(index)
                        ElseIf declared.Count > 0 AndAlso Not IsWord(list, k - 1, "FROM", "JOIN", "INTO", "UPDATE", "AS", "TABLE") Then
                            ' An undeclared [Name] is a parameter to Jet, never the column of that name.
                            t.Text = " NULL "
                        End If
                    Case "w"c
                        If String.Equals(t.Raw, "IsNull", StringComparison.OrdinalIgnoreCase) AndAlso IsRaw(list, k + 1, "(") Then
                            t.Text = String.Empty
                            list(k + 1).Text = "(("
                            list(Matching(list, k + 1)).Text = ") IS NULL)"
                        End If
                End Select
            Next

            If IsWord(list, start, "UPDATE") Then
                ' SET T.col = ... becomes SET col = ...
                Dim setAt As Integer = FindTop(list, start, "SET")
                Dim whereAt As Integer = FindTop(list, start, "WHERE")
                If whereAt < 0 Then whereAt = list.Count
                For k As Integer = setAt + 1 To whereAt - 3
                    If (k = setAt + 1 OrElse IsRaw(list, k - 1, ",")) AndAlso IsRaw(list, k + 1, ".") AndAlso list(k + 2).Kind <> "o"c Then
                        list(k).Text = String.Empty
                        list(k + 1).Text = String.Empty
                    End If
                Next
            ElseIf IsWord(list, start, "DELETE") Then
                ' DELETE (T.x) FROM (T) WHERE / DELETE Rows FROM T WHERE become DELETE FROM T WHERE
                Dim fromAt As Integer = FindTop(list, start, "FROM")
                For k As Integer = start + 1 To fromAt - 1
                    list(k).Text = " "
                Next
                If fromAt > 0 AndAlso IsRaw(list, fromAt + 1, "(") Then
                    list(Matching(list, fromAt + 1)).Text = " "
                    list(fromAt + 1).Text = " "
                End If
            End If

            ' a & b & c becomes JetCat(a, b, c)
            For k As Integer = start To list.Count - 1
                If Not IsRaw(list, k, "&") OrElse list(k).Text <> "&" Then Continue For
                Dim first As Integer = OperandEnd(list, k, -1)
                Dim last As Integer = OperandEnd(list, k, 1)
                list(k).Text = ","
                While IsRaw(list, last + 1, "&")
                    list(last + 1).Text = ","
                    last = OperandEnd(list, last + 1, 1)
                End While
                list(first).Text = "JetCat(" & list(first).Text
                list(last).Text &= ")"
            Next

            Return String.Concat(tokens.Select(Function(t) t.Text))
        End Function

        ' For TRANSFORM value SELECT ... GROUP BY ... PIVOT expression [IN (values)]: returns the grouped SELECT whose last two
        ' columns are the pivot value and the cell value, and sets values to the IN list (Nothing without one).
        ' Any other statement returns Nothing.
        ' emptyCell is the value expression over no rows, which Jet shows in a cell with no data.
        Friend Shared Function SplitCrosstab(sql As String, ByRef values As List(Of String), ByRef emptyCell As String) As String
            Dim tokens As List(Of Token) = Tokenize(sql)
            Dim list As List(Of Token) = Significant(tokens)
            If Not IsWord(list, 0, "TRANSFORM") Then Return Nothing
            Dim selectAt As Integer = FindTop(list, 1, "SELECT")
            Dim fromAt As Integer = FindTop(list, selectAt, "FROM")
            Dim pivotAt As Integer = FindTop(list, selectAt, "PIVOT")
            Dim inAt As Integer = FindTop(list, pivotAt, "IN")
            Dim groupAt As Integer = FindTop(list, selectAt, "GROUP")
            Dim groupEnd As Integer = FindTop(list, selectAt, "HAVING", "ORDER", "PIVOT")
            Dim valueEnd As Integer = If(IsWord(list, selectAt - 2, "AS"), selectAt - 3, selectAt - 1)
            Dim pivotExpression As String = Join(tokens, list, pivotAt + 1, If(inAt < 0, list.Count - 1, inAt - 1)).TrimEnd(" "c, ";"c)
            values = Nothing
            If inAt >= 0 Then
                values = list.Skip(inAt + 1).Where(Function(t) t.Kind = "s"c OrElse t.Kind = "n"c).Select(Function(t) t.Value).ToList()
            End If
            Dim whereAt As Integer = FindTop(list, fromAt, "WHERE", "GROUP", "HAVING", "ORDER", "PIVOT")
            emptyCell = "SELECT " & Join(tokens, list, 1, valueEnd) & " " & Join(tokens, list, fromAt, whereAt - 1) & " WHERE 0"
            Dim grouped As New StringBuilder
            grouped.Append(Join(tokens, list, selectAt, fromAt - 1))
            grouped.Append(", ").Append(pivotExpression).Append(" AS JetPivotColumn, ")
            grouped.Append(Join(tokens, list, 1, valueEnd)).Append(" AS JetPivotValue ")
            grouped.Append(Join(tokens, list, fromAt, groupEnd - 1))
            If groupAt >= 0 Then grouped.Append(", ").Append(pivotExpression).Append(" ")
            grouped.Append(Join(tokens, list, groupEnd, pivotAt - 1))
            Return grouped.ToString()
        End Function

        ' The Jet type a declared column type stands for (the schema uses Jet's DDL names); Nothing for expressions.
        Friend Shared Function TypeFor(declared As String) As Type
            Dim name As String = If(declared, String.Empty).Trim().ToUpperInvariant()
            Dim cut As Integer = name.IndexOfAny({" "c, "("c})
            If cut > 0 Then name = name.Substring(0, cut)
            Select Case name
                Case "GUID", "UNIQUEIDENTIFIER" : Return GetType(Guid)
                Case "SMALLINT", "SHORT" : Return GetType(Short)
                Case "INTEGER", "INT", "LONG", "COUNTER", "AUTOINCREMENT" : Return GetType(Integer)
                Case "REAL", "SINGLE" : Return GetType(Single)
                Case "DOUBLE", "FLOAT", "NUMERIC" : Return GetType(Double)
                Case "YESNO", "BIT", "BOOLEAN", "LOGICAL" : Return GetType(Boolean)
                Case "DATETIME", "DATE" : Return GetType(Date)
                Case "TEXT", "LONGTEXT", "MEMO", "CHAR", "VARCHAR" : Return GetType(String)
            End Select
            Return Nothing
        End Function

        ' OLE DB type code (DBTYPE_*) of a Jet type, as the schema rowsets report it.
        Friend Shared Function OleDbTypeCode(type As Type) As Integer
            If type Is GetType(Short) Then Return 2
            If type Is GetType(Integer) Then Return 3
            If type Is GetType(Single) Then Return 4
            If type Is GetType(Double) Then Return 5
            If type Is GetType(Date) Then Return 7
            If type Is GetType(Boolean) Then Return 11
            If type Is GetType(Guid) Then Return 72
            Return 130
        End Function

        ' A stored SQLite value as the column's Jet type; left as it is when it does not convert.
        Friend Shared Function Coerce(value As Object, type As Type) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            If value.GetType() Is type Then Return value
            Try
                If type Is GetType(Guid) Then
                    If TypeOf value Is Byte() Then Return New Guid(DirectCast(value, Byte()))
                    Return New Guid(value.ToString())
                End If
                Return Convert.ChangeType(value, type, CultureInfo.InvariantCulture)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return value
            End Try
        End Function

        ' A parameter value in the form the database stores: GUIDs as lower-case text, Yes/No as 1/0, dates as ISO text,
        ' Singles as the Double they print as.
        Friend Shared Function ToStored(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            If TypeOf value Is Guid Then Return DirectCast(value, Guid).ToString("D")
            If TypeOf value Is Boolean Then Return If(DirectCast(value, Boolean), 1L, 0L)
            If TypeOf value Is Date Then Return DirectCast(value, Date).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            If TypeOf value Is Single Then Return Double.Parse(DirectCast(value, Single).ToString("R", CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
            If TypeOf value Is Decimal Then Return Convert.ToDouble(value, CultureInfo.InvariantCulture)
            Select Case Convert.GetTypeCode(value)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64
                    Return Convert.ToInt64(value, CultureInfo.InvariantCulture)
            End Select
            Return value
        End Function

        Private Shared _functionsRegistered As Boolean

        Friend Shared Sub RegisterFunctions()
            If _functionsRegistered Then Return
            SqliteFunction.RegisterFunction(GetType(JetFirst))
            SqliteFunction.RegisterFunction(GetType(JetCat))
            _functionsRegistered = True
        End Sub

    End Class

    ' Jet's First aggregate: the value of the group's first row.
    <SqliteFunction(Name:="First", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend NotInheritable Class JetFirst
        Inherits SqliteFunction

        Public Overrides Sub [Step](args As Object(), stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = New Object() {args(0)}
        End Sub

        Public Overrides Function Final(contextData As Object) As Object
            If contextData Is Nothing Then Return DBNull.Value
            Return DirectCast(contextData, Object())(0)
        End Function

    End Class

    ' Jet's & operator: Null operands count as empty text, the result is Null only when all are; numbers print as Jet prints them.
    <SqliteFunction(Name:="JetCat", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCat
        Inherits SqliteFunction

        Public Overrides Function Invoke(args As Object()) As Object
            Dim text As New StringBuilder
            Dim anyValue As Boolean = False
            For Each value As Object In args
                If value Is Nothing OrElse TypeOf value Is DBNull Then Continue For
                anyValue = True
                text.Append(Convert.ToString(value, CultureInfo.InvariantCulture))
            Next
            If anyValue Then Return text.ToString()
            Return DBNull.Value
        End Function

    End Class

End Namespace
