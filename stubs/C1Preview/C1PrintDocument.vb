' Stand-in for ComponentOne C1.C1Preview.C1PrintDocument (not obtainable here): the print document the 20 reports
' inherit. Generate runs each data set's query, repeats the bound row groups per record or per group value,
' evaluates the bracketed expressions and lays the result out as plain text pages (title, tables with their
' column header repeated on each page, page footer with [PageNo] of [PageCount]). No printing engine.
Imports System.ComponentModel
Imports System.Text
Imports C1.C1Preview.DataBinding

Namespace C1.C1Preview

    Public Class C1PrintDocument
        Inherits Component

        ''' <summary>
        ''' Text is laid out on a fixed grid of 12 characters per inch and 72/14 lines per inch, so
        ''' the fonts and sizes in the styles never change column widths or page breaks here, unlike
        ''' ComponentOne's document, which measures the rendered text.
        ''' </summary>
        Private Const CharsPerInch As Double = 12
        Private Const LinesPerInch As Double = 72 / 14

        Private _body As New RenderArea
        Private _schema As New DataSchema
        Private _layout As New PageLayout
        Private _text As String = ""

        ' The table being expanded and where its rows go.
        Private _table As RenderTable
        Private _align As AlignHorzEnum
        Private _family As Object
        Private _header As List(Of Line)
        Private _lines As List(Of Line)

        Public Event LongOperation As EventHandler(Of LongOperationEventArgs)

        Public Sub New()
        End Sub

        Protected Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)
        End Sub

        Public ReadOnly Property Body As RenderArea
            Get
                Return _body
            End Get
        End Property

        Public ReadOnly Property DataSchema As DataSchema
            Get
                Return _schema
            End Get
        End Property

        Public ReadOnly Property PageLayout As PageLayout
            Get
                Return _layout
            End Get
        End Property

        ''' <summary>The generated document as plain text, page after page, each with its footer. Empty until Generate.</summary>
        Public ReadOnly Property GeneratedText As String
            Get
                Return _text
            End Get
        End Property

        ''' <summary>Empties the document: body, data schema, page layout and generated text.</summary>
        Public Sub Clear()
            _body = New RenderArea
            _schema = New DataSchema
            _layout = New PageLayout
            _text = ""
        End Sub

        ''' <summary>
        ''' Generate here produces only a plain text string in GeneratedText, with no pages that can
        ''' be drawn, printed or exported, as ComponentOne's Generate gives.
        ''' </summary>
        Public Sub Generate()
            Dim lines As New List(Of Line)
            Dim sets = DataSchema.DataSets
            For i = 0 To sets.Count - 1
                Try
                    sets(i).Load()
                Catch ex As Exception
                    lines.Add(New Line With {.Text = $"Data set {sets(i).Name}: {ex.Message}"})
                End Try
                Progress(0.5 * (i + 1) / sets.Count)
            Next
            Render(Body, AlignHorzEnum.Near, Nothing, Nothing, lines)
            Dim footer As New List(Of Line)
            If PageLayout.PageFooter IsNot Nothing Then Render(PageLayout.PageFooter, AlignHorzEnum.Near, Nothing, Nothing, footer)
            _text = Paginate(lines, footer)
            Progress(1)
        End Sub

        Private Sub Progress(complete As Double)
            RaiseEvent LongOperation(Me, New LongOperationEventArgs(complete))
        End Sub

        Friend Function AggregateValue(name As String) As Object
            Dim aggregate = DataSchema.Aggregates.Named(name)
            Dim f = Expression.Compile(aggregate.Expression)
            Dim context As New EvalContext With {.Document = Me}
            Dim sum As Double, count As Integer, max As Object = Nothing
            For Each record In aggregate.Records()
                context.Record = record
                Dim value = f(context)
                If value Is Nothing Then Continue For
                count += 1
                Select Case aggregate.Func
                    Case AggregateFuncEnum.Sum : sum += CDbl(value)
                    Case AggregateFuncEnum.Max : If max Is Nothing OrElse value > max Then max = value
                End Select
            Next
            Select Case aggregate.Func
                Case AggregateFuncEnum.Count : Return count
                Case AggregateFuncEnum.Max : Return max
                Case Else : Return sum
            End Select
        End Function

#Region "Expanding the document into lines"

        Private Class Line
            Public Text As String               ' a text line (Table is Nothing)
            Public Align As AlignHorzEnum
            Public Table As RenderTable         ' a table row, or a rule when Cells is Nothing
            Public Family As Object             ' tables sharing column widths: an area with its column header
            Public Cells As List(Of Cell)
            Public Header As List(Of Line)      ' column header to repeat when this line starts a page
            Public Output As String
        End Class

        Private Class Cell
            Public Col As Integer
            Public Span As Integer
            Public Text As String
            Public Align As AlignHorzEnum
        End Class

        Private Class Frame
            Public Parent As Frame
            Public Group As TableVectorGroup
            Public DataSet As DataSet
            Public Records As List(Of DataRecord)
        End Class

        Private Function Context(frame As Frame) As EvalContext
            Return New EvalContext With {.Document = Me, .Record = frame?.Records(0)}
        End Function

        Private Sub Render(item As RenderObject, align As AlignHorzEnum, family As Object, header As List(Of Line), lines As List(Of Line))
            align = item.Style.AlignOr(align)
            If TypeOf item Is RenderText Then
                lines.Add(New Line With {.Text = Expression.Fill(DirectCast(item, RenderText).Text, Context(Nothing)), .Align = align, .Header = header})
            ElseIf TypeOf item Is RenderTable Then
                _table = DirectCast(item, RenderTable)
                _align = align
                _family = If(family, item)
                _header = header
                _lines = lines
                Dim ruled = _table.Style.GridLines.All IsNot Nothing
                Dim last = lines.LastOrDefault()
                If ruled AndAlso Not (last IsNot Nothing AndAlso last.Table IsNot Nothing AndAlso last.Cells Is Nothing AndAlso last.Family Is _family) Then AddRule()
                ExpandRows(0, _table.RowCount - 1, Nothing)
                If ruled Then AddRule()
            ElseIf TypeOf item Is RenderArea Then
                Dim area = DirectCast(item, RenderArea)
                If area.HeaderVert IsNot Nothing Then
                    Dim heading As New List(Of Line)
                    Render(area.HeaderVert, align, area, Nothing, heading)
                    lines.AddRange(heading)
                    header = heading
                    family = area
                End If
                For Each child In area.Children
                    Render(child, align, family, header, lines)
                Next
            End If
            If item.Style.Spacing.Bottom.Value > 0 Then lines.Add(New Line With {.Text = "", .Header = header})
        End Sub

        Private Sub AddRule()
            _lines.Add(New Line With {.Table = _table, .Family = _family, .Header = _header})
        End Sub

        Private Sub ExpandRows(first As Integer, last As Integer, frame As Frame)
            Dim row = first
            While row <= last
                Dim group = BoundGroupAt(row, last, frame)
                If group Is Nothing Then
                    EmitRow(row, frame)
                    row += 1
                Else
                    ExpandGroup(group, frame)
                    row = group.Start + group.Count
                End If
            End While
        End Sub

        ''' <summary>The widest data-bound group starting at row, within last, not already being expanded.</summary>
        Private Function BoundGroupAt(row As Integer, last As Integer, frame As Frame) As TableVectorGroup
            Dim best As TableVectorGroup = Nothing
            For Each g In _table.RowGroups.Items.Values
                If g.Start <> row OrElse g.Start + g.Count - 1 > last OrElse TypeOf g.DataBinding.DataSource IsNot DataSet Then Continue For
                Dim f = frame
                While f IsNot Nothing AndAlso f.Group IsNot g
                    f = f.Parent
                End While
                If f Is Nothing AndAlso (best Is Nothing OrElse g.Count > best.Count) Then best = g
            Next
            Return best
        End Function

        ''' <summary>Repeats the group's rows once per record, or once per group value when it has Grouping expressions,
        ''' over its parent's records (all records at the top).</summary>
        Private Sub ExpandGroup(group As TableVectorGroup, parent As Frame)
            Dim binding = group.DataBinding
            Dim data = DirectCast(binding.DataSource, DataSet)
            Dim range = If(parent IsNot Nothing AndAlso parent.DataSet Is data, parent.Records, data.Rows)
            Dim instances As New List(Of List(Of DataRecord))
            Dim ends As New List(Of Integer)
            Dim keys = binding.Grouping.Expressions.Select(Function(e) Expression.Compile(e)).ToList()
            Dim byKey As New Dictionary(Of String, Integer)
            Dim context As New EvalContext With {.Document = Me}
            For i = 0 To range.Count - 1
                context.Record = range(i)
                Dim key = If(keys.Count = 0, i.ToString(), String.Join(ChrW(31), keys.Select(Function(k) Expression.AsText(k(context)))))
                Dim index As Integer
                If Not byKey.TryGetValue(key, index) Then
                    index = instances.Count
                    byKey(key) = index
                    instances.Add(New List(Of DataRecord))
                    ends.Add(i)
                End If
                instances(index).Add(range(i))
                ends(index) = i
            Next
            binding.Range = range
            For k = 0 To instances.Count - 1
                binding.Current = instances(k)
                binding.RunEnd = ends(k)
                ExpandRows(group.Start, group.Start + group.Count - 1,
                           New Frame With {.Parent = parent, .Group = group, .DataSet = data, .Records = instances(k)})
                If parent Is Nothing Then Progress(0.5 + 0.5 * (k + 1) / instances.Count)
            Next
            If keys.Count = 0 Then binding.Current = Nothing
            binding.RunEnd = range.Count - 1
        End Sub

        Private Sub EmitRow(row As Integer, frame As Frame)
            Dim context = Me.Context(frame)
            Dim cells As New List(Of Cell)
            For Each item In _table.Cells.Items.Where(Function(c) c.Key.Row = row).OrderBy(Function(c) c.Key.Col)
                Dim col As TableCol = Nothing
                Dim align = _table.Style.AlignOr(_align)
                If _table.Cols.Items.TryGetValue(item.Key.Col, col) Then align = col.Style.AlignOr(align)
                cells.Add(New Cell With {.Col = item.Key.Col, .Span = Math.Max(1, item.Value.SpanCols),
                                         .Text = Expression.Fill(item.Value.Text, context), .Align = item.Value.Style.AlignOr(align)})
            Next
            ' A row with no cell of its own and none spanning into it has nothing to show.
            If cells.Count = 0 AndAlso Not _table.Cells.Items.Any(Function(c) c.Key.Row < row AndAlso row < c.Key.Row + c.Value.SpanRows) Then Return
            _lines.Add(New Line With {.Table = _table, .Family = _family, .Cells = cells, .Header = _header})
        End Sub

#End Region

#Region "Laying out plain text pages"

        Private Function Paginate(lines As List(Of Line), footer As List(Of Line)) As String
            Dim settings = PageLayout.PageSettings
            ' Only Landscape and the margins are read from the page settings: the sheet is always
            ' taken as 8.5 by 11 inches, while ComponentOne takes the page size from the paper
            ' chosen in the settings.
            Dim widthInches = If(settings.Landscape, 11.0, 8.5) - settings.LeftMargin.Inches - settings.RightMargin.Inches
            Dim heightInches = If(settings.Landscape, 8.5, 11.0) - settings.TopMargin.Inches - settings.BottomMargin.Inches
            Dim widths = ColumnWidths(lines)
            For Each l In lines.Where(Function(x) x.Table IsNot Nothing)
                l.Output = FormatRow(l, widths(l.Family))
            Next
            Dim width = lines.Select(Function(x) If(x.Output?.Length, 0)).Concat({CInt(widthInches * CharsPerInch)}).Max()
            For Each l In lines.Where(Function(x) x.Table Is Nothing)
                l.Output = AlignText(l.Text, width, l.Align)
            Next

            Dim footerCount = footer.Count + If(PageLayout.PageFooter?.Style.Borders.Top IsNot Nothing, 1, 0)
            Dim capacity = Math.Max(5, CInt(Math.Floor(heightInches * LinesPerInch)) - footerCount)
            Dim pages As New List(Of List(Of String)) From {New List(Of String)}
            For Each l In lines
                Dim page = pages.Last()
                If page.Count >= capacity Then
                    page = New List(Of String)
                    pages.Add(page)
                    If l.Header IsNot Nothing Then page.AddRange(l.Header.Select(Function(h) h.Output))
                End If
                page.Add(l.Output)
            Next

            Dim sb As New StringBuilder
            For p = 0 To pages.Count - 1
                If p > 0 Then sb.Append(vbCrLf)
                For Each s In pages(p).Concat(FooterLines(footer, p + 1, pages.Count, width))
                    sb.Append(s.TrimEnd()).Append(vbCrLf)
                Next
            Next
            Return sb.ToString()
        End Function

        Private Function FooterLines(footer As List(Of Line), pageNo As Integer, pageCount As Integer, width As Integer) As List(Of String)
            Dim result As New List(Of String)
            If PageLayout.PageFooter?.Style.Borders.Top IsNot Nothing Then result.Add(New String("-"c, width))
            Dim numbered = Function(s As String) s.Replace("[PageNo]", pageNo.ToString()).Replace("[PageCount]", pageCount.ToString())
            Dim filled = footer.Select(Function(l) New Line With {
                .Text = If(l.Text Is Nothing, Nothing, numbered(l.Text)), .Align = l.Align, .Table = l.Table, .Family = l.Family,
                .Cells = l.Cells?.Select(Function(c) New Cell With {.Col = c.Col, .Span = c.Span, .Text = numbered(c.Text), .Align = c.Align}).ToList()}).ToList()
            Dim widths = ColumnWidths(filled)
            For Each w In widths.Values.Where(Function(x) x.Count > 0)
                Dim extra = width - (w.Sum() + 3 * (w.Count - 1))
                If extra > 0 Then w(w.Count - 1) += extra
            Next
            For Each l In filled
                result.Add(If(l.Table Is Nothing, AlignText(l.Text, width, l.Align), FormatRow(l, widths(l.Family))))
            Next
            Return result
        End Function

        ''' <summary>Column widths in characters per family of tables: the widest single-column text or the set column
        ''' width, widened where a spanning cell needs more.</summary>
        Private Shared Function ColumnWidths(lines As List(Of Line)) As Dictionary(Of Object, List(Of Integer))
            Dim result As New Dictionary(Of Object, List(Of Integer))
            Dim grow = Sub(w As List(Of Integer), n As Integer)
                           While w.Count < n
                               w.Add(0)
                           End While
                       End Sub
            For Each l In lines.Where(Function(x) x.Table IsNot Nothing)
                Dim w As List(Of Integer) = Nothing
                If Not result.TryGetValue(l.Family, w) Then
                    w = New List(Of Integer)
                    result(l.Family) = w
                End If
                For Each col In l.Table.Cols.Items
                    grow(w, col.Key + 1)
                    w(col.Key) = Math.Max(w(col.Key), CInt(col.Value.Width.Inches * CharsPerInch))
                Next
                For Each c In If(l.Cells, New List(Of Cell))
                    grow(w, c.Col + c.Span)
                    If c.Span = 1 Then w(c.Col) = Math.Max(w(c.Col), c.Text.Length)
                Next
            Next
            For Each l In lines.Where(Function(x) x.Cells IsNot Nothing)
                Dim w = result(l.Family)
                For Each c In l.Cells.Where(Function(x) x.Span > 1)
                    Dim have = SpanWidth(w, c.Col, c.Span)
                    If c.Text.Length > have Then w(c.Col + c.Span - 1) += c.Text.Length - have
                Next
            Next
            Return result
        End Function

        Private Shared Function SpanWidth(w As List(Of Integer), col As Integer, span As Integer) As Integer
            Return w.Skip(col).Take(span).Sum() + 3 * (span - 1)
        End Function

        Private Shared Function FormatRow(l As Line, w As List(Of Integer)) As String
            If l.Cells Is Nothing Then Return "+" & String.Join("+", w.Select(Function(x) New String("-"c, x + 2))) & "+"
            Dim ruled = l.Table.Style.GridLines.All IsNot Nothing
            Dim sb As New StringBuilder(If(ruled, "| ", ""))
            Dim col = 0
            While col < w.Count
                Dim at = col
                Dim cell = l.Cells.FirstOrDefault(Function(x) x.Col = at)
                Dim span = If(cell Is Nothing, 1, Math.Min(cell.Span, w.Count - col))
                If col > 0 Then sb.Append(If(ruled, " | ", "   "))
                sb.Append(AlignText(If(cell?.Text, ""), SpanWidth(w, col, span), If(cell?.Align, AlignHorzEnum.Near)))
                col += span
            End While
            If ruled Then sb.Append(" |")
            Return sb.ToString()
        End Function

        Private Shared Function AlignText(text As String, width As Integer, align As AlignHorzEnum) As String
            If text.Length >= width Then Return text
            Select Case align
                Case AlignHorzEnum.Far : Return text.PadLeft(width)
                Case AlignHorzEnum.Center : Return text.PadLeft(text.Length + (width - text.Length) \ 2).PadRight(width)
                Case Else : Return text.PadRight(width)
            End Select
        End Function

#End Region

    End Class

End Namespace
