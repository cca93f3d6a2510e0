' Stand-in for ComponentOne C1.Win.C1Sizer (not obtainable here): a panel that lays its children out on a grid of
' rows and columns (GridDefinition gives each band's percent of the sizer), with a gradient background and
' draggable column splitters. Grid.Columns(i).Size reads and sets a column's width in pixels; a set width stays
' fixed and the other columns share the rest. Only the members InFoDat uses.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Windows.Forms

Namespace C1.Win.C1Sizer

    Public Enum GradientMode
        None
        ForwardDiagonal
    End Enum

    Public Class SizerGradient
        Private ReadOnly _owner As Control
        Private _backColor2 As Color, _blend As Blend, _mode As GradientMode

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property BackColor2 As Color
            Get
                Return _backColor2
            End Get
            Set(value As Color)
                _backColor2 = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property Blend As Blend
            Get
                Return _blend
            End Get
            Set(value As Blend)
                _blend = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property Mode As GradientMode
            Get
                Return _mode
            End Get
            Set(value As GradientMode)
                _mode = value
                _owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>A row or column of the grid.</summary>
    Public Class SizerBand
        Private ReadOnly _owner As C1Sizer, _isColumn As Boolean
        Friend ReadOnly Percent As Double
        Friend FixedSize As Integer = -1

        Friend Sub New(owner As C1Sizer, isColumn As Boolean, percent As Double)
            _owner = owner
            _isColumn = isColumn
            Me.Percent = percent
        End Sub

        ''' <summary>Width (column) or height (row) in pixels.</summary>
        Public Property Size As Integer
            Get
                Dim bands As List(Of SizerBand) = If(_isColumn, _owner.Grid.Columns, _owner.Grid.Rows)
                Return _owner.BandSizes(_isColumn)(bands.IndexOf(Me))
            End Get
            Set(value As Integer)
                FixedSize = Math.Max(0, value)
                _owner.PerformLayout()
            End Set
        End Property
    End Class

    Public Class SizerGrid
        Public ReadOnly Property Rows As New List(Of SizerBand)
        Public ReadOnly Property Columns As New List(Of SizerBand)
    End Class

    Public Class C1Sizer
        Inherits Panel
        Implements ISupportInitialize

        Private Const SplitterWidth As Integer = 4
        Private _gridDefinition As String = ""
        Private _initializing As Boolean
        Private ReadOnly _cells As New Dictionary(Of Control, Rectangle)
        Private _dragColumn As Integer = -1

        Public Sub New()
            Gradient = New SizerGradient(Me)
            Grid = New SizerGrid
            Padding = New Padding(4)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public ReadOnly Property Gradient As SizerGradient
        Public ReadOnly Property Grid As SizerGrid

        ''' <summary>"percent:flag:flag;..." for the rows, a TAB, then the same for the columns.</summary>
        Public Property GridDefinition As String
            Get
                Return _gridDefinition
            End Get
            Set(value As String)
                _gridDefinition = If(value, "")
                Dim parts As String() = _gridDefinition.Split(ControlChars.Tab)
                Grid.Rows.Clear()
                Grid.Columns.Clear()
                If parts.Length = 2 Then
                    ParseBands(parts(0), Grid.Rows, False)
                    ParseBands(parts(1), Grid.Columns, True)
                End If
                _cells.Clear()
                PerformLayout()
            End Set
        End Property

        Private Sub ParseBands(text As String, bands As List(Of SizerBand), isColumn As Boolean)
            For Each band As String In text.Split(";"c)
                Dim percent As Double
                ' Only the percent before the first colon is read, and the flags after it are
                ' ignored in this stub. In C1Sizer those flags mark a band as fixed-size or as a
                ' splitter, so here no band starts fixed, and every band shares the space by
                ' percent until its Size is set in code.
                If Double.TryParse(band.Split(":"c)(0), NumberStyles.Float, CultureInfo.InvariantCulture, percent) Then
                    bands.Add(New SizerBand(Me, isColumn, percent))
                End If
            Next
        End Sub

        ''' <summary>Pixel sizes of the columns or rows: fixed bands keep their size, the others share the rest by percent.</summary>
        Friend Function BandSizes(columns As Boolean) As Integer()
            Dim bands As List(Of SizerBand) = If(columns, Grid.Columns, Grid.Rows)
            Dim result(bands.Count - 1) As Integer
            If bands.Count = 0 Then Return result
            Dim total As Integer = If(columns, ClientSize.Width - Padding.Horizontal, ClientSize.Height - Padding.Vertical)
            Dim rest As Integer = Math.Max(0, total - SplitterWidth * (bands.Count - 1))
            Dim free As New List(Of Integer)
            For i As Integer = 0 To bands.Count - 1
                If bands(i).FixedSize >= 0 Then
                    result(i) = bands(i).FixedSize
                    rest -= result(i)
                Else
                    free.Add(i)
                End If
            Next
            rest = Math.Max(0, rest)
            Dim percentSum As Double = free.Sum(Function(i) bands(i).Percent)
            Dim given As Integer = 0
            For n As Integer = 0 To free.Count - 1
                Dim share As Integer = If(n = free.Count - 1, rest - given,
                    CInt(If(percentSum > 0, rest * bands(free(n)).Percent / percentSum, rest / free.Count)))
                result(free(n)) = Math.Max(0, share)
                given += result(free(n))
            Next
            Return result
        End Function

        Private Shared Function Starts(origin As Integer, sizes As Integer()) As Integer()
            Dim result(sizes.Length - 1) As Integer
            For i As Integer = 0 To sizes.Length - 1
                result(i) = origin
                origin += sizes(i) + SplitterWidth
            Next
            Return result
        End Function

        ''' <summary>The bands a child covers: from the one its near edge falls in to the one its far edge falls in.</summary>
        Private Shared Function Span(low As Integer, high As Integer, starts As Integer(), sizes As Integer()) As Point
            Dim first As Integer = 0, last As Integer = 0
            For i As Integer = 0 To starts.Length - 1
                If low >= starts(i) Then first = i
                If high > starts(i) Then last = i
            Next
            Return New Point(first, Math.Max(first, last))
        End Function

        ''' <summary>Places each child not yet placed in the cells its current bounds cover.</summary>
        Private Sub AssignCells(lefts As Integer(), widths As Integer(), tops As Integer(), heights As Integer())
            For Each child As Control In Controls
                If _cells.ContainsKey(child) Then Continue For
                Dim cols As Point = Span(child.Left, child.Right, lefts, widths)
                Dim rows As Point = Span(child.Top, child.Bottom, tops, heights)
                _cells(child) = Rectangle.FromLTRB(cols.X, rows.X, cols.Y, rows.Y)
            Next
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If _initializing OrElse Grid.Columns.Count = 0 OrElse Grid.Rows.Count = 0 Then Return
            Dim widths As Integer() = BandSizes(True), heights As Integer() = BandSizes(False)
            Dim lefts As Integer() = Starts(Padding.Left, widths), tops As Integer() = Starts(Padding.Top, heights)
            AssignCells(lefts, widths, tops, heights)
            For Each child As Control In Controls
                Dim cell As Rectangle = _cells(child)
                Dim right As Integer = lefts(cell.Right) + widths(cell.Right), bottom As Integer = tops(cell.Bottom) + heights(cell.Bottom)
                child.SetBounds(lefts(cell.Left), tops(cell.Top), Math.Max(0, right - lefts(cell.Left)), Math.Max(0, bottom - tops(cell.Top)))
            Next
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            _cells.Remove(e.Control)
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Gradient.Mode = GradientMode.None OrElse ClientSize.Width <= 0 OrElse ClientSize.Height <= 0 Then
                MyBase.OnPaintBackground(e)
                Return
            End If
            Using brush As New LinearGradientBrush(ClientRectangle, BackColor, Gradient.BackColor2, LinearGradientMode.ForwardDiagonal)
                If Gradient.Blend IsNot Nothing Then brush.Blend = Gradient.Blend
                e.Graphics.FillRectangle(brush, ClientRectangle)
            End Using
        End Sub

        ''' <summary>Index of the column whose right-hand splitter lies under x, or -1.</summary>
        Private Function SplitterAt(x As Integer) As Integer
            ' In this stub, every boundary between two columns acts as a draggable splitter,
            ' whatever the grid definition says, and rows get no splitter at all. In C1Sizer only
            ' bands marked as splitters can be dragged, and that covers rows as well as columns.
            Dim widths As Integer() = BandSizes(True), lefts As Integer() = Starts(Padding.Left, widths)
            For i As Integer = 0 To widths.Length - 2
                Dim edge As Integer = lefts(i) + widths(i)
                If x >= edge AndAlso x < edge + SplitterWidth Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            _dragColumn = SplitterAt(e.X)
        End Sub

        ''' <summary>Dragging a splitter fixes the width of the column after it (and of the one before, if fixed).</summary>
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Cursor = If(_dragColumn >= 0 OrElse SplitterAt(e.X) >= 0, Cursors.VSplit, Cursors.Default)
            If _dragColumn < 0 Then Return
            Dim widths As Integer() = BandSizes(True), lefts As Integer() = Starts(Padding.Left, widths)
            Dim i As Integer = _dragColumn
            Dim x As Integer = Math.Max(lefts(i), Math.Min(e.X, lefts(i + 1) + widths(i + 1) - SplitterWidth))
            If Grid.Columns(i).FixedSize >= 0 Then Grid.Columns(i).FixedSize = x - lefts(i)
            Grid.Columns(i + 1).Size = lefts(i + 1) + widths(i + 1) - x - SplitterWidth
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _dragColumn = -1
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        ''' <summary>Children are placed by their designed bounds, taken here before any layout moves them.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            If Grid.Columns.Count > 0 AndAlso Grid.Rows.Count > 0 Then
                Dim widths As Integer() = BandSizes(True), heights As Integer() = BandSizes(False)
                AssignCells(Starts(Padding.Left, widths), widths, Starts(Padding.Top, heights), heights)
            End If
            PerformLayout()
        End Sub
    End Class

End Namespace
