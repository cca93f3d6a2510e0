' Stand-in for ComponentOne C1.Win.C1SplitContainer (not obtainable here): a container that stacks its panels
' top to bottom, each under a caption bar showing its Text, sized by SizeRatio, with draggable splitters between
' them; hidden panels give their room to the others. Only the members InFoDat uses.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1SplitContainer

    Public Enum ToolTipGradient
        Office2010
    End Enum

    Public Class C1SplitterPanel
        Inherits Panel

        Private _sizeRatio As Double
        ''' <summary>The Visible the code asked for (Control.Visible also reads False while the parent is hidden).</summary>
        Friend Shown As Boolean = True

        ''' <summary>Percent of the container's height (captions included) this panel takes; 0 = an even share.</summary>
        Public Property SizeRatio As Double
            Get
                Return _sizeRatio
            End Get
            Set(value As Double)
                _sizeRatio = value
                Parent?.PerformLayout()
            End Set
        End Property

        Protected Overrides Sub SetVisibleCore(value As Boolean)
            Shown = value
            MyBase.SetVisibleCore(value)
            Parent?.PerformLayout()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Parent?.Invalidate()
        End Sub
    End Class

    Public Class C1SplitContainer
        Inherits Control
        Implements ISupportInitialize, C1.Framework.XView

        Private Const CaptionHeight As Integer = 21, SplitterWidth As Integer = 4
        Private _dragIndex As Integer = -1

        Public Sub New()
            Panels = New PanelList(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public ReadOnly Property Panels As PanelList
        Public Property CollapsingAreaColor As Color = SystemColors.ControlLight
        Public Property FixedLineColor As Color = SystemColors.ControlDark
        Public Property SplitterColor As Color = SystemColors.ControlDark
        Public Property ToolTipGradient As ToolTipGradient
        Public Property UseParentVisualStyle As Boolean = True
        Public Property AutoSizeElement As C1.Framework.AutoSizeElement Implements C1.Framework.XView.AutoSizeElement

        Public Class PanelList
            Inherits System.Collections.ObjectModel.Collection(Of C1SplitterPanel)
            Private ReadOnly _owner As C1SplitContainer
            Friend Sub New(owner As C1SplitContainer)
                _owner = owner
            End Sub
            Protected Overrides Sub InsertItem(index As Integer, item As C1SplitterPanel)
                MyBase.InsertItem(index, item)
                _owner.Controls.Add(item)
                _owner.PerformLayout()
            End Sub
        End Class

        Private Function ShownPanels() As List(Of C1SplitterPanel)
            Return Panels.Where(Function(p) p.Shown).ToList()
        End Function

        ''' <summary>Outer heights (caption included) of the shown panels; the last one takes what is left.</summary>
        Private Function Heights(shown As List(Of C1SplitterPanel)) As Integer()
            Dim available As Integer = Math.Max(0, ClientSize.Height - SplitterWidth * (shown.Count - 1))
            Dim result(shown.Count - 1) As Integer, used As Integer = 0
            For i As Integer = 0 To shown.Count - 2
                Dim ratio As Double = If(shown(i).SizeRatio > 0, shown(i).SizeRatio, 100.0 / shown.Count)
                result(i) = Math.Min(available - used, CInt(available * ratio / 100))
                used += result(i)
            Next
            If shown.Count > 0 Then result(shown.Count - 1) = available - used
            Return result
        End Function

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim shown As List(Of C1SplitterPanel) = ShownPanels()
            Dim h As Integer() = Heights(shown), y As Integer = 0
            For i As Integer = 0 To shown.Count - 1
                shown(i).SetBounds(0, y + CaptionHeight, ClientSize.Width, Math.Max(0, h(i) - CaptionHeight))
                y += h(i) + SplitterWidth
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim shown As List(Of C1SplitterPanel) = ShownPanels()
            Dim h As Integer() = Heights(shown), y As Integer = 0
            Using caption As New SolidBrush(BackColor), text As New SolidBrush(ForeColor), line As New Pen(FixedLineColor),
                  splitter As New SolidBrush(SplitterColor)
                For i As Integer = 0 To shown.Count - 1
                    Dim bar As New Rectangle(0, y, ClientSize.Width, CaptionHeight)
                    e.Graphics.FillRectangle(caption, bar)
                    e.Graphics.DrawLine(line, 0, bar.Bottom - 1, bar.Right, bar.Bottom - 1)
                    TextRenderer.DrawText(e.Graphics, shown(i).Text, Font, New Rectangle(4, y, bar.Width - 8, CaptionHeight), ForeColor,
                                          TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    y += h(i)
                    If i < shown.Count - 1 Then e.Graphics.FillRectangle(splitter, 0, y, ClientSize.Width, SplitterWidth)
                    y += SplitterWidth
                Next
            End Using
        End Sub

        ''' <summary>Index of the shown panel whose lower splitter lies under y, or -1.</summary>
        Private Function SplitterAt(y As Integer) As Integer
            Dim shown As List(Of C1SplitterPanel) = ShownPanels()
            Dim h As Integer() = Heights(shown), top As Integer = 0
            For i As Integer = 0 To shown.Count - 2
                top += h(i)
                If y >= top AndAlso y < top + SplitterWidth Then Return i
                top += SplitterWidth
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            _dragIndex = SplitterAt(e.Y)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Cursor = If(_dragIndex >= 0 OrElse SplitterAt(e.Y) >= 0, Cursors.HSplit, Cursors.Default)
            If _dragIndex < 0 Then Return
            Dim shown As List(Of C1SplitterPanel) = ShownPanels()
            Dim h As Integer() = Heights(shown), top As Integer = 0
            For i As Integer = 0 To _dragIndex - 1
                top += h(i) + SplitterWidth
            Next
            Dim available As Integer = Math.Max(1, ClientSize.Height - SplitterWidth * (shown.Count - 1))
            Dim newHeight As Integer = Math.Max(CaptionHeight, Math.Min(e.Y - top, h(_dragIndex) + h(_dragIndex + 1) - CaptionHeight))
            If _dragIndex + 1 < shown.Count - 1 Then
                shown(_dragIndex + 1).SizeRatio = (h(_dragIndex) + h(_dragIndex + 1) - newHeight) * 100.0 / available
            End If
            shown(_dragIndex).SizeRatio = newHeight * 100.0 / available
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _dragIndex = -1
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub
    End Class

End Namespace
