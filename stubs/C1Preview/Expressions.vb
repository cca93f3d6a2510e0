' Stand-in for ComponentOne C1.C1Preview (not obtainable here): the expressions in bracketed cell text and in
' aggregates, limited to the forms the reports write: Fields!X.Value, Aggregates!X.Value, "text" and number
' literals, CInt, CDbl, Left, Right, Len, InStr, IIf, String.Format, .ToString("fmt"), and the operators + - &.
' Operators and conversions follow Visual Basic (late bound).
Imports System.Globalization
Imports System.Text
Imports C1.C1Preview.DataBinding

Namespace C1.C1Preview

    Friend Class EvalContext
        Public Record As DataRecord
        Public Document As C1PrintDocument
    End Class

    Friend Class Expression
        Private Shared ReadOnly Cache As New Dictionary(Of String, Func(Of EvalContext, Object))
        Private ReadOnly Source As String
        Private Pos As Integer

        Private Sub New(source As String)
            Me.Source = source
        End Sub

        Public Shared Function Compile(text As String) As Func(Of EvalContext, Object)
            Dim f As Func(Of EvalContext, Object) = Nothing
            If Cache.TryGetValue(text, f) Then Return f
            Dim parser As New Expression(text)
            f = parser.ParseConcat()
            If parser.Peek() <> ChrW(0) Then parser.Fail()
            Cache(text) = f
            Return f
        End Function

        ''' <summary>Replaces each [expression] in text with its value; [PageNo] and [PageCount] are left for paging.</summary>
        Public Shared Function Fill(text As String, context As EvalContext) As String
            If text Is Nothing OrElse Not text.Contains("[") Then Return text
            Dim sb As New StringBuilder
            Dim i = 0
            While i < text.Length
                Dim j = If(text(i) = "["c, ClosingBracket(text, i), -1)
                If j < 0 Then
                    sb.Append(text(i))
                    i += 1
                    Continue While
                End If
                Dim inner = text.Substring(i + 1, j - i - 1).Trim()
                If inner = "PageNo" OrElse inner = "PageCount" Then
                    sb.Append(text, i, j - i + 1)
                Else
                    Try
                        sb.Append(AsText(Compile(inner)(context)))
                    Catch ex As Exception
                        sb.Append("#Error")
                    End Try
                End If
                i = j + 1
            End While
            Return sb.ToString()
        End Function

        Public Shared Function AsText(value As Object) As String
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, "", CStr(value))
        End Function

        Private Shared Function ClosingBracket(text As String, start As Integer) As Integer
            Dim depth = 0, quoted = False
            For i = start To text.Length - 1
                Dim c = text(i)
                If c = """"c Then
                    quoted = Not quoted
                ElseIf Not quoted AndAlso c = "["c Then
                    depth += 1
                ElseIf Not quoted AndAlso c = "]"c Then
                    depth -= 1
                    If depth = 0 Then Return i
                End If
            Next
            Return -1
        End Function

        Private Function Peek() As Char
            While Pos < Source.Length AndAlso Char.IsWhiteSpace(Source(Pos))
                Pos += 1
            End While
            Return If(Pos < Source.Length, Source(Pos), ChrW(0))
        End Function

        Private Function Accept(token As String) As Boolean
            Peek()
            If String.Compare(Source, Pos, token, 0, token.Length, StringComparison.OrdinalIgnoreCase) <> 0 Then Return False
            Pos += token.Length
            Return True
        End Function

        Private Sub Expect(token As String)
            If Not Accept(token) Then Fail()
        End Sub

        Private Sub Fail()
            Throw New FormatException($"Cannot read expression ""{Source}"" at {Pos}")
        End Sub

        Private Function Word() As String
            Peek()
            Dim start = Pos
            While Pos < Source.Length AndAlso (Char.IsLetterOrDigit(Source(Pos)) OrElse Source(Pos) = "_"c)
                Pos += 1
            End While
            If Pos = start Then Fail()
            Return Source.Substring(start, Pos - start)
        End Function

        Private Function ParseConcat() As Func(Of EvalContext, Object)
            Dim left = ParseSum()
            While Accept("&")
                Dim l = left, r = ParseSum()
                left = Function(c) AsText(l(c)) & AsText(r(c))
            End While
            Return left
        End Function

        ''' <summary>
        ''' Only + and - are read between operands, with &amp; above them; there is no
        ''' multiplication, division or comparison, which ComponentOne's VBScript-style expressions
        ''' accept. Such text fails to parse here, and a bracketed cell then shows #Error.
        ''' </summary>
        Private Function ParseSum() As Func(Of EvalContext, Object)
            Dim left = ParseUnary()
            Do
                Dim l = left
                If Accept("+") Then
                    Dim r = ParseUnary()
                    left = Function(c) l(c) + r(c)
                ElseIf Accept("-") Then
                    Dim r = ParseUnary()
                    left = Function(c) l(c) - r(c)
                Else
                    Return left
                End If
            Loop
        End Function

        Private Function ParseUnary() As Func(Of EvalContext, Object)
            If Accept("-") Then
                Dim operand = ParseUnary()
                Return Function(c) -operand(c)
            End If
            Dim value = ParsePrimary()
            While Accept(".ToString")
                Dim target = value
                Dim args = ParseArguments()
                value = Function(c) FormatValue(target(c), If(args.Count > 0, AsText(args(0)(c)), Nothing))
            End While
            Return value
        End Function

        Private Function ParseArguments() As List(Of Func(Of EvalContext, Object))
            Dim args As New List(Of Func(Of EvalContext, Object))
            Expect("(")
            If Accept(")") Then Return args
            Do
                args.Add(ParseConcat())
            Loop While Accept(",")
            Expect(")")
            Return args
        End Function

        Private Function ParsePrimary() As Func(Of EvalContext, Object)
            Dim c = Peek()
            If c = "("c Then
                Pos += 1
                Dim inner = ParseConcat()
                Expect(")")
                Return inner
            End If
            If c = """"c Then Return ParseString()
            If Char.IsDigit(c) Then
                Dim start = Pos
                While Pos < Source.Length AndAlso (Char.IsDigit(Source(Pos)) OrElse Source(Pos) = "."c)
                    Pos += 1
                End While
                Dim text = Source.Substring(start, Pos - start)
                Dim number As Object = If(text.Contains("."), CObj(Double.Parse(text, CultureInfo.InvariantCulture)), CObj(Integer.Parse(text, CultureInfo.InvariantCulture)))
                Return Function(ctx) number
            End If
            Dim name = Word()
            If Accept("!") Then
                Dim member = Word()
                Expect(".Value")
                Select Case name.ToLowerInvariant()
                    Case "fields" : Return Function(ctx) If(ctx.Record Is Nothing, Nothing, ctx.Record(member))
                    Case "aggregates" : Return Function(ctx) ctx.Document.AggregateValue(member)
                End Select
                Fail()
            End If
            If name.Equals("String", StringComparison.OrdinalIgnoreCase) AndAlso Accept(".Format") Then
                Dim fargs = ParseArguments()
                Return Function(ctx) String.Format(CultureInfo.CurrentCulture, AsText(fargs(0)(ctx)),
                                                   fargs.Skip(1).Select(Function(arg) arg(ctx)).ToArray())
            End If
            Dim a = ParseArguments()
            ' Any other function name fails here, while ComponentOne's expression engine knows
            ' many more VBScript functions.
            Select Case name.ToLowerInvariant()
                Case "cint" : Return Function(ctx) CInt(a(0)(ctx))
                Case "cdbl" : Return Function(ctx) CDbl(a(0)(ctx))
                Case "left" : Return Function(ctx) Strings.Left(AsText(a(0)(ctx)), CInt(a(1)(ctx)))
                Case "right" : Return Function(ctx) Strings.Right(AsText(a(0)(ctx)), CInt(a(1)(ctx)))
                Case "len" : Return Function(ctx) Strings.Len(AsText(a(0)(ctx)))
                Case "instr" : Return Function(ctx) Strings.InStr(AsText(a(0)(ctx)), AsText(a(1)(ctx)))
                Case "iif" : Return Function(ctx) If(CBool(a(0)(ctx)), a(1)(ctx), a(2)(ctx))
            End Select
            Fail()
            Return Nothing
        End Function

        Private Function ParseString() As Func(Of EvalContext, Object)
            Dim sb As New StringBuilder
            Pos += 1
            Do
                If Pos >= Source.Length Then Fail()
                If Source(Pos) = """"c Then
                    If Pos + 1 < Source.Length AndAlso Source(Pos + 1) = """"c Then
                        sb.Append(""""c)
                        Pos += 2
                        Continue Do
                    End If
                    Pos += 1
                    Exit Do
                End If
                sb.Append(Source(Pos))
                Pos += 1
            Loop
            Dim text = sb.ToString()
            Return Function(ctx) text
        End Function

        Private Shared Function FormatValue(value As Object, format As String) As String
            Dim formattable = TryCast(value, IFormattable)
            If formattable IsNot Nothing Then Return formattable.ToString(format, CultureInfo.CurrentCulture)
            Return AsText(value)
        End Function
    End Class

End Namespace
