' Stand-in for ComponentOne C1.C1Preview (not obtainable here): the document model the 20 reports build
' (areas, texts, tables with cells, columns and row groups, styles, units, lines, page settings).
' Only the members the reports call; the values are kept as plain data for C1PrintDocument.Generate.
Imports System.Drawing
Imports C1.C1Preview.DataBinding

Namespace C1.C1Preview

    Public Enum AlignHorzEnum
        Near
        Center
        Far
        Left = Near
        Right = Far
    End Enum

    Public Enum AlignVertEnum
        Near
        Center
        Far
        Top = Near
        Bottom = Far
    End Enum

    Public Enum UnitTypeEnum
        Inch
        Point
        Pica
        Pixel
        Twip
        Twips = Twip
    End Enum

    ''' <summary>How a row group may break across pages. Kept as set; the plain-text pages do not act on it.</summary>
    Public Enum SplitBehaviorEnum
        Never
        Avoid
        Split
        SplitIfNeeded
        SplitIfNecessary
        SplitIfLarge
        SplitNewPage
        SplitBefore
        SplitAfterDetail
        KeepTogether
        KeepWithGroup
        Stick
        Repeat
        TopToBottom
    End Enum

    Public Structure Unit
        Public ReadOnly Value As Double
        Public ReadOnly UnitType As UnitTypeEnum

        Public Sub New(value As Double, unitType As UnitTypeEnum)
            Me.Value = value
            Me.UnitType = unitType
        End Sub

        ''' <summary>Reads "0.5in", "2in", "12pt".</summary>
        Public Shared Widening Operator CType(text As String) As Unit
            ' Only the "in" and "pt" suffixes are read. Any other text, such as "2cm" or "5mm",
            ' throws FormatException in this stub, whereas C1Preview's Unit also parses other
            ' units such as centimetres and millimetres.
            Dim t = text.Trim().ToLowerInvariant()
            Dim number = Function(n As Integer) Double.Parse(t.Substring(0, t.Length - n).Trim(), Globalization.CultureInfo.InvariantCulture)
            If t.EndsWith("in") Then Return New Unit(number(2), UnitTypeEnum.Inch)
            If t.EndsWith("pt") Then Return New Unit(number(2), UnitTypeEnum.Point)
            Throw New FormatException("Unknown unit: " & text)
        End Operator

        Friend ReadOnly Property Inches As Double
            Get
                Select Case UnitType
                    Case UnitTypeEnum.Point : Return Value / 72
                    Case UnitTypeEnum.Pica : Return Value / 6
                    Case UnitTypeEnum.Pixel : Return Value / 96
                    Case UnitTypeEnum.Twip : Return Value / 1440
                    Case Else : Return Value
                End Select
            End Get
        End Property
    End Structure

    Public Class LineDef
        Public ReadOnly Property Width As Unit
        Public ReadOnly Property Color As Color

        Public Sub New(width As Unit, color As Color)
            Me.Width = width
            Me.Color = color
        End Sub

        Public Shared ReadOnly Property [Default] As New LineDef(New Unit(0.5, UnitTypeEnum.Point), Color.Black)
    End Class

    Public Class Offsets
        Public Property All As Unit
        Public Property Bottom As Unit
    End Class

    Public Class GridLines
        Public Property All As LineDef
    End Class

    Public Class Borders
        Public Property Top As LineDef
    End Class

    Public Class Style
        Private Horz As AlignHorzEnum?

        Public Property Font As Font
        Public Property FontSize As Single
        Public Property TextAlignVert As AlignVertEnum
        Public Property BackColor As Color
        Public ReadOnly Property Spacing As New Offsets
        Public ReadOnly Property Padding As New Offsets
        Public ReadOnly Property GridLines As New GridLines
        Public ReadOnly Property Borders As New Borders

        Public Property TextAlignHorz As AlignHorzEnum
            Get
                Return Horz.GetValueOrDefault()
            End Get
            Set(value As AlignHorzEnum)
                Horz = value
            End Set
        End Property

        ''' <summary>This style's own alignment, else the one it inherits.</summary>
        Friend Function AlignOr(inherited As AlignHorzEnum) As AlignHorzEnum
            Return If(Horz, inherited)
        End Function
    End Class

    Public Class RenderObject
        Public ReadOnly Property Style As New Style
    End Class

    Public Class RenderObjectCollection
        Inherits List(Of RenderObject)
    End Class

    Public Class RenderArea
        Inherits RenderObject
        Public ReadOnly Property Children As New RenderObjectCollection
        ''' <summary>Printed above the area's content on every page the content spans.</summary>
        Public Property HeaderVert As RenderObject
    End Class

    Public Class RenderText
        Inherits RenderObject
        Public Property Text As String = ""

        Public Sub New()
        End Sub

        Public Sub New(text As String, font As Font, textAlignHorz As AlignHorzEnum)
            Me.Text = text
            Style.Font = font
            Style.TextAlignHorz = textAlignHorz
        End Sub
    End Class

    Public Class TableCell
        Public ReadOnly Property Style As New Style
        Public Property Text As String = ""
        Public Property SpanCols As Integer = 1
        Public Property SpanRows As Integer = 1
    End Class

    Public Class TableCellCollection
        Friend ReadOnly Items As New Dictionary(Of (Row As Integer, Col As Integer), TableCell)

        Default Public ReadOnly Property Item(row As Integer, col As Integer) As TableCell
            Get
                Dim cell As TableCell = Nothing
                If Not Items.TryGetValue((row, col), cell) Then
                    cell = New TableCell
                    Items((row, col)) = cell
                End If
                Return cell
            End Get
        End Property
    End Class

    Public Class TableVector
        Public ReadOnly Property Style As New Style
    End Class

    Public Class TableCol
        Inherits TableVector
        Public Property Width As Unit
    End Class

    Public Class TableColCollection
        Friend ReadOnly Items As New Dictionary(Of Integer, TableCol)

        Default Public ReadOnly Property Item(index As Integer) As TableCol
            Get
                Dim col As TableCol = Nothing
                If Not Items.TryGetValue(index, col) Then
                    col = New TableCol
                    Items(index) = col
                End If
                Return col
            End Get
        End Property
    End Class

    ''' <summary>Rows Start to Start + Count - 1; bound to a data set they repeat per record or per group value.</summary>
    Public Class TableVectorGroup
        Friend ReadOnly Start As Integer
        Friend ReadOnly Count As Integer
        Public ReadOnly Property DataBinding As New C1DataBinding
        Public Property SplitBehavior As SplitBehaviorEnum

        Friend Sub New(start As Integer, count As Integer)
            Me.Start = start
            Me.Count = count
        End Sub
    End Class

    Public Class TableVectorGroupCollection
        Friend ReadOnly Items As New Dictionary(Of (Start As Integer, Count As Integer), TableVectorGroup)

        ''' <summary>The same group object for the same rows, so settings made through one call are seen by the next.</summary>
        Default Public ReadOnly Property Item(start As Integer, count As Integer) As TableVectorGroup
            Get
                Dim group As TableVectorGroup = Nothing
                If Not Items.TryGetValue((start, count), group) Then
                    group = New TableVectorGroup(start, count)
                    Items((start, count)) = group
                End If
                Return group
            End Get
        End Property
    End Class

    Public Class RenderTable
        Inherits RenderObject
        Public ReadOnly Property Cells As New TableCellCollection
        Public ReadOnly Property Cols As New TableColCollection
        Public ReadOnly Property RowGroups As New TableVectorGroupCollection
        Public ReadOnly Property CellStyle As New Style

        Friend ReadOnly Property RowCount As Integer
            Get
                Dim n = 0
                For Each c In Cells.Items
                    n = Math.Max(n, c.Key.Row + Math.Max(1, c.Value.SpanRows))
                Next
                For Each g In RowGroups.Items.Values
                    n = Math.Max(n, g.Start + g.Count)
                Next
                Return n
            End Get
        End Property
    End Class

    Public Class C1PageSettings
        Public Property Landscape As Boolean
        Public Property LeftMargin As New Unit(1, UnitTypeEnum.Inch)
        Public Property RightMargin As New Unit(1, UnitTypeEnum.Inch)
        Public Property TopMargin As New Unit(1, UnitTypeEnum.Inch)
        Public Property BottomMargin As New Unit(1, UnitTypeEnum.Inch)
    End Class

    Public Class PageLayout
        Public ReadOnly Property PageSettings As New C1PageSettings
        ''' <summary>Printed at the foot of every page; [PageNo] and [PageCount] are filled in per page.</summary>
        Public Property PageFooter As RenderObject
    End Class

    Public Class LongOperationEventArgs
        Inherits EventArgs
        ''' <summary>Fraction of the work done, 0 to 1.</summary>
        Public ReadOnly Property Complete As Double

        Public Sub New(complete As Double)
            Me.Complete = complete
        End Sub
    End Class

End Namespace
