' Stand-in for ComponentOne C1.Win.C1List (not obtainable here): a list and a combo filled in AddItem mode, each row
' given as one string whose columns are split at AddItemSeparator. Only the members InFoDat uses.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace C1.Win.C1List

    Public Enum DataModeEnum
        AddItem
    End Enum

    Public Enum LineStyleEnum
        [Single]
    End Enum

    Public Enum VisualStyle
        Office2010Blue
    End Enum

    Public Class RowDividerInfo
        Public Property Style As LineStyleEnum
    End Class

    Public Class PreviewInfoSettings
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    Public Class PrintInfoSettings
        Public Property PageSettings As PageSettings
    End Class

    ''' <summary>A list of rows under an optional caption; raises RowChange when the current row changes.</summary>
    Public Class C1List
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .BorderStyle = BorderStyle.None}
        Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .Height = 18, .Visible = False,
            .TextAlign = ContentAlignment.MiddleCenter, .BackColor = SystemColors.ControlDark, .ForeColor = SystemColors.ControlLightLight}
        Private ReadOnly _rows As New List(Of String())

        Public Event RowChange As EventHandler

        Public Sub New()
            Controls.Add(_list)
            Controls.Add(_caption)
            AddHandler _list.SelectedIndexChanged, AddressOf List_SelectedIndexChanged
        End Sub

        Public Property AddItemSeparator As Char = ";"c
        Public Property AlternatingRows As Boolean
        Public Property ColumnHeaders As Boolean
        Public Property DataMode As DataModeEnum
        Public Property DeadAreaBackColor As Color
        Public Property ExtendRightColumn As Boolean
        Public ReadOnly Property Images As New List(Of Image)
        Public Property MatchEntryTimeout As Long
        Public ReadOnly Property PreviewInfo As New PreviewInfoSettings
        Public ReadOnly Property PrintInfo As New PrintInfoSettings
        Public ReadOnly Property RowDivider As New RowDividerInfo
        Public Property RowSubDividerColor As Color
        Public Property VisualStyle As VisualStyle
        Public Property PropBag As String

        Public Property Caption As String
            Get
                Return _caption.Text
            End Get
            Set(value As String)
                _caption.Text = value
                _caption.Visible = Not String.IsNullOrEmpty(value)
            End Set
        End Property

        ''' <summary>Adds one row; its columns are the parts of text between AddItemSeparator.</summary>
        Public Sub AddItem(text As String)
            Dim columns As String() = text.Split(AddItemSeparator)
            _rows.Add(columns)
            ' Each row becomes one list line with its columns joined by two spaces. The library's
            ' list lays the columns out in a grid. There, ColumnHeaders, AlternatingRows,
            ' RowDivider and RowSubDividerColor style that grid; in this stub they are held and
            ' never read.
            _list.Items.Add(String.Join("  ", columns))
        End Sub

        Public Property SelectedIndex As Integer
            Get
                Return _list.SelectedIndex
            End Get
            Set(value As Integer)
                _list.SelectedIndex = value
            End Set
        End Property

        ''' <summary>Text of the current row's first column; "" when no row is current.</summary>
        Public ReadOnly Property SelectedText As String
            Get
                Return If(_list.SelectedIndex < 0, "", _rows(_list.SelectedIndex)(0))
            End Get
        End Property

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            _list.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            _list.ForeColor = ForeColor
        End Sub

        Private Sub List_SelectedIndexChanged(sender As Object, e As EventArgs)
            If _list.SelectedIndex >= 0 Then RaiseEvent RowChange(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>An editable drop-down of rows; Text may hold a value not in the list.</summary>
    Public Class C1Combo
        Inherits ComboBox
        Implements ISupportInitialize

        Public Property AddItemSeparator As Char = ";"c
        Public Property Caption As String
        Public Property DataMode As DataModeEnum
        Public Property DeadAreaBackColor As Color
        Public Property ExtendRightColumn As Boolean
        Public ReadOnly Property Images As New List(Of Image)
        Public Property MatchEntryTimeout As Long
        Public ReadOnly Property RowDivider As New RowDividerInfo
        Public Property RowSubDividerColor As Color
        Public Property VisualStyle As VisualStyle
        Public Property PropBag As String
        Public Property CharacterCasing As CharacterCasing
        ''' <summary>Caption of the list's column.</summary>
        Public Property ColumnTitle As String = ""

        Public Property EditorBackColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property MouseCursor As Cursor
            Get
                Return Cursor
            End Get
            Set(value As Cursor)
                Cursor = value
            End Set
        End Property

        ''' <summary>
        ''' The whole string is kept unsplit and shown nowhere, unlike the library's combo, which
        ''' splits it at AddItemSeparator into the captions of its columns.
        ''' </summary>
        Public Sub AddItemTitles(titles As String)
            ColumnTitle = titles
        End Sub

        ''' <summary>Adds one row; the list shows its first column.</summary>
        Public Sub AddItem(text As String)
            ' The other columns of the row are dropped, whereas the library's combo drops down
            ' every column of a row.
            Items.Add(text.Split(AddItemSeparator)(0))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
