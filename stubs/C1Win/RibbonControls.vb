' Stand-in for ComponentOne C1.Win.C1Ribbon (not obtainable here): the ribbon form, the ribbon and the status bar
' as plain WinForms controls. The ribbon shows a strip with the "File" button, the tab buttons and the toolbar
' items, and under it the groups of the selected tab, each a box of buttons, toggle buttons, lists and labels in
' columns of three. No theming engine.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Ribbon

    Public Enum VisualStyle
        Custom
    End Enum

    ''' <summary>Colour slot of a ribbon style; the stand-in has one colour for every slot.</summary>
    Public Enum StyleColor
        Background
    End Enum

    Public Class RibbonStyleSet
        Friend Sub New()
        End Sub

        Public Function ColorSet(color As StyleColor) As Color
            Return C1Ribbon.RibbonBackColor
        End Function
    End Class

    Public Class C1RibbonForm
        Inherits Form

        Private _visualStyle As VisualStyle

        Public Event VisualStyleChanged As EventHandler

        Public ReadOnly Property RibbonStyle As New RibbonStyleSet()

        ''' <summary>Setting the style (re)applies it and raises VisualStyleChanged.</summary>
        Public Property VisualStyleHolder As VisualStyle
            Get
                Return _visualStyle
            End Get
            Set(value As VisualStyle)
                _visualStyle = value
                RaiseEvent VisualStyleChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class C1Ribbon
        Inherits Control
        Implements ISupportInitialize, C1.Framework.XView

        Friend Shared ReadOnly RibbonBackColor As Color = Color.FromArgb(223, 233, 245)
        Private Const StripHeight As Integer = 28, GroupTop As Integer = 18, RowHeight As Integer = 26, Rows As Integer = 3
        Private Const GroupHeight As Integer = GroupTop + Rows * RowHeight + 6

        Private ReadOnly _strip As New Panel With {.Dock = DockStyle.Top, .Height = StripHeight, .BackColor = Color.FromArgb(200, 215, 235)}
        Private ReadOnly _body As New Panel With {.Dock = DockStyle.Fill, .BackColor = RibbonBackColor}
        Private ReadOnly _tips As New ToolTip()
        Private _appMenu As RibbonApplicationMenu, _qat As RibbonQat, _configToolBar As RibbonConfigToolBar
        Private _topToolBar As RibbonTopToolBar, _bottomToolBar As RibbonBottomToolBar
        Private _selected As RibbonTab
        Private _initializing As Boolean, _arranging As Boolean

        Public Sub New()
            Tabs = New RibbonTabCollection(Me)
            Dock = DockStyle.Top
            Controls.Add(_body)
            Controls.Add(_strip)
            ' The height is set once and never changes. This stub has no collapsed state, unlike
            ' the library's ribbon, which can be minimised to its tab strip.
            Height = StripHeight + GroupHeight + 6
        End Sub

        Public ReadOnly Property Tabs As RibbonTabCollection

        Private Property AutoSizeElement As C1.Framework.AutoSizeElement Implements C1.Framework.XView.AutoSizeElement

        Public Property ApplicationMenuHolder As RibbonApplicationMenu
            Get
                Return _appMenu
            End Get
            Set(value As RibbonApplicationMenu)
                _appMenu = Hold(_appMenu, value)
            End Set
        End Property

        Public Property QatHolder As RibbonQat
            Get
                Return _qat
            End Get
            Set(value As RibbonQat)
                _qat = Hold(_qat, value)
            End Set
        End Property

        Public Property ConfigToolBarHolder As RibbonConfigToolBar
            Get
                Return _configToolBar
            End Get
            Set(value As RibbonConfigToolBar)
                _configToolBar = Hold(_configToolBar, value)
            End Set
        End Property

        Public Property TopToolBarHolder As RibbonTopToolBar
            Get
                Return _topToolBar
            End Get
            Set(value As RibbonTopToolBar)
                _topToolBar = Hold(_topToolBar, value)
            End Set
        End Property

        Public Property BottomToolBarHolder As RibbonBottomToolBar
            Get
                Return _bottomToolBar
            End Get
            Set(value As RibbonBottomToolBar)
                _bottomToolBar = Hold(_bottomToolBar, value)
            End Set
        End Property

        Public ReadOnly Property ApplicationMenu As RibbonApplicationMenu
            Get
                Return _appMenu
            End Get
        End Property

        Public ReadOnly Property ConfigToolBar As RibbonConfigToolBar
            Get
                Return _configToolBar
            End Get
        End Property

        Public ReadOnly Property Qat As RibbonQat
            Get
                Return _qat
            End Get
        End Property

        ''' <summary>The ribbon element shown at a point in client coordinates, Nothing when none.</summary>
        Public Function GetItemAt(pt As Point) As Object
            Dim control As Control = Me
            Do
                Dim child As Control = control.GetChildAtPoint(pt, GetChildAtPointSkip.Invisible)
                If child Is Nothing Then Exit Do
                pt.Offset(-child.Left, -child.Top)
                control = child
            Loop
            Return HostItem(control)
        End Function

        ''' <summary>The ribbon element a text box is shown in, Nothing when it is not in one.</summary>
        Public Shared Function GetHostRibbonItem(textBox As TextBox) As RibbonItem
            Return HostItem(textBox)
        End Function

        Private Shared Function HostItem(control As Control) As RibbonItem
            While control IsNot Nothing
                If TypeOf control.Tag Is RibbonItem Then Return DirectCast(control.Tag, RibbonItem)
                control = control.Parent
            End While
            Return Nothing
        End Function

        Private Function Hold(Of T As RibbonItem)(old As T, value As T) As T
            If old IsNot Nothing Then old.Owner = Nothing
            If value IsNot Nothing Then value.Owner = Me
            Arrange()
            Return value
        End Function

        Friend Function TopItems() As IEnumerable(Of RibbonItem)
            Dim items As New List(Of RibbonItem)(Tabs)
            For Each holder As RibbonItem In New RibbonItem() {_appMenu, _qat, _configToolBar, _topToolBar, _bottomToolBar}
                If holder IsNot Nothing Then items.Add(holder)
            Next
            Return items
        End Function

        Friend Sub SelectTab(tab As RibbonTab)
            If tab Is _selected OrElse Not tab.Enabled OrElse Not tab.Visible Then Return
            _selected = tab
            Arrange()
            tab.RaiseSelect()
        End Sub

        ''' <summary>Places every element's control as the elements now are.</summary>
        Friend Sub Arrange()
            If _initializing OrElse _arranging Then Return
            _arranging = True
            Try
                If _selected Is Nothing OrElse Not _selected.Visible OrElse Not Tabs.Contains(_selected) Then
                    _selected = Tabs.FirstOrDefault(Function(t) t.Visible)
                End If
                Dim x As Integer = 2
                If _appMenu IsNot Nothing Then x = Place(_strip, _appMenu, x, 2, 24, _tips)
                For Each tab As RibbonTab In Tabs
                    Dim view As Button = DirectCast(tab.GetView(), Button)
                    view.BackColor = If(tab Is _selected, RibbonBackColor, _strip.BackColor)
                    view.FlatAppearance.BorderSize = If(tab Is _selected, 1, 0)
                    x = Place(_strip, tab, x, 2, 26)
                Next
                ' The quick access toolbar's items are placed at the right end of the tab strip,
                ' before the configuration toolbar's items. The library instead draws the quick
                ' access toolbar in the form's caption area.
                Dim tools As New List(Of RibbonItem)
                If _qat IsNot Nothing Then tools.AddRange(_qat.Items)
                If _configToolBar IsNot Nothing Then tools.AddRange(_configToolBar.Items)
                Dim right As Integer = _strip.ClientSize.Width - 2
                For Each tool As RibbonItem In Enumerable.Reverse(tools)
                    Dim view As Control = tool.GetView()
                    If view Is Nothing Then Continue For
                    right -= If(tool.Visible, tool.ViewSize().Width + 2, 0)
                    Place(_strip, tool, right, 2, 24, _tips)
                Next
                Dim groupX As Integer = 4
                For Each tab As RibbonTab In Tabs
                    For Each group As RibbonGroup In tab.Groups
                        Dim box As Control = group.GetView()
                        If box.Parent IsNot _body Then _body.Controls.Add(box)
                        Dim shown As Boolean = tab Is _selected AndAlso group.Visible
                        box.Visible = shown
                        If shown Then
                            box.Bounds = New Rectangle(groupX, 3, ArrangeGroup(group), GroupHeight)
                            groupX += box.Width + 4
                        End If
                    Next
                Next
                _body.Enabled = _selected IsNot Nothing AndAlso _selected.Enabled
            Finally
                _arranging = False
            End Try
        End Sub

        ''' <summary>Lays out a group's items in columns of three (a separator starts a column); returns its width.</summary>
        Private Function ArrangeGroup(group As RibbonGroup) As Integer
            Dim box As Control = group.View
            Dim x As Integer = 6, row As Integer = 0, columnWidth As Integer = 0
            For Each item As RibbonItem In group.Items
                Dim view As Control = item.GetView()
                If view Is Nothing Then Continue For
                If view.Parent IsNot box Then box.Controls.Add(view)
                view.Visible = item.Visible
                If Not item.Visible Then Continue For
                _tips.SetToolTip(view, item.ToolTip)
                If row = Rows OrElse (TypeOf item Is RibbonSeparator AndAlso row > 0) Then
                    x += columnWidth + 4
                    row = 0
                    columnWidth = 0
                End If
                If TypeOf item Is RibbonSeparator Then
                    view.SetBounds(x, GroupTop, 2, Rows * RowHeight - 4)
                    x += 6
                    Continue For
                End If
                ' Every item is placed at its own small size in one of the three rows. Nothing
                ' spans the group's full height the way the library's large buttons do.
                Dim size As Size = item.ViewSize()
                view.SetBounds(x, GroupTop + row * RowHeight + (RowHeight - size.Height) \ 2, size.Width, size.Height)
                columnWidth = Math.Max(columnWidth, size.Width)
                row += 1
            Next
            If row > 0 Then x += columnWidth + 4
            Return Math.Max(x + 2, TextRenderer.MeasureText(group.Text, box.Font).Width + 20)
        End Function

        ''' <summary>Shows an element's control at x (vertically centred in a row); returns the next free x.</summary>
        Friend Shared Function Place(container As Control, item As RibbonItem, x As Integer, y As Integer, rowHeight As Integer,
                                     Optional tips As ToolTip = Nothing) As Integer
            Dim view As Control = item.GetView()
            If view Is Nothing Then Return x
            If view.Parent IsNot container Then container.Controls.Add(view)
            view.Visible = item.Visible
            If Not item.Visible Then Return x
            tips?.SetToolTip(view, item.ToolTip)
            Dim size As Size = item.ViewSize()
            view.SetBounds(x, y + (rowHeight - size.Height) \ 2, size.Width, size.Height)
            Return x + size.Width + 2
        End Function

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Arrange()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Arrange()
        End Sub
    End Class

    ''' <summary>A bar at the bottom of the form showing its left pane items from the left, its right pane items
    ''' at the right.</summary>
    Public Class C1StatusBar
        Inherits Control
        Implements ISupportInitialize, C1.Framework.XView

        Private ReadOnly _tips As New ToolTip()
        Private _initializing As Boolean, _arranging As Boolean

        Public Sub New()
            LeftPaneItems = New RibbonItemCollection(Me)
            RightPaneItems = New RibbonItemCollection(Me)
            Dock = DockStyle.Bottom
            Height = 24
            BackColor = C1Ribbon.RibbonBackColor
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
        Public ReadOnly Property RightPaneItems As RibbonItemCollection

        Private Property AutoSizeElement As C1.Framework.AutoSizeElement Implements C1.Framework.XView.AutoSizeElement

        Friend Function TopItems() As IEnumerable(Of RibbonItem)
            Return LeftPaneItems.Concat(RightPaneItems)
        End Function

        Friend Sub Arrange()
            If _initializing OrElse _arranging Then Return
            _arranging = True
            Try
                Dim x As Integer = 4
                For Each item As RibbonItem In LeftPaneItems
                    x = C1Ribbon.Place(Me, item, x, 0, Height, _tips) + 4
                Next
                Dim width As Integer = 0
                For Each item As RibbonItem In RightPaneItems
                    If item.Visible AndAlso item.GetView() IsNot Nothing Then width += item.ViewSize().Width + 6
                Next
                x = ClientSize.Width - width
                For Each item As RibbonItem In RightPaneItems
                    x = C1Ribbon.Place(Me, item, x, 0, Height, _tips) + 4
                Next
            Finally
                _arranging = False
            End Try
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Arrange()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Arrange()
        End Sub
    End Class

End Namespace
