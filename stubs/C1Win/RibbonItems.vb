' Stand-in for ComponentOne C1.Win.C1Ribbon (not obtainable here): the ribbon elements (tabs, groups, buttons,
' toggle buttons, combo boxes, labels, progress bar, menus, toolbars) and their collections. Each element shows
' itself through a plain WinForms control that C1Ribbon / C1StatusBar place (RibbonControls.vb).
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Ribbon

    Public Enum RibbonComboBoxStyle
        DropDownList
    End Enum

    ''' <summary>Element list; items are also found by ID (Nothing when absent).</summary>
    Public Class RibbonCollection(Of T As RibbonItem)
        Inherits Collection(Of T)

        Private ReadOnly _owner As Object

        Friend Sub New(owner As Object)
            _owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(id As String) As T
            Get
                For Each element As T In Me
                    If element.ID = id Then Return element
                Next
                Return Nothing
            End Get
        End Property

        Public Overloads Function Contains(id As String) As Boolean
            Return Item(id) IsNot Nothing
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            Notify(index, item, Nothing)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim old As T = Me(index)
            MyBase.RemoveItem(index)
            old.Owner = Nothing
            Notify(index, Nothing, old)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            Me(index).Owner = Nothing
            MyBase.SetItem(index, item)
            item.Owner = _owner
            Notify(-1, Nothing, Nothing)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each element As T In Me
                element.Owner = Nothing
            Next
            MyBase.ClearItems()
            Notify(-1, Nothing, Nothing)
        End Sub

        Private Sub Notify(index As Integer, inserted As RibbonItem, removed As RibbonItem)
            If TypeOf _owner Is RibbonItem Then
                DirectCast(_owner, RibbonItem).OnItemsChanged(Me, index, inserted, removed)
            Else
                RibbonItem.NotifyOwner(_owner)
            End If
        End Sub
    End Class

    Public Class RibbonItemCollection
        Inherits RibbonCollection(Of RibbonItem)

        Friend Sub New(owner As Object)
            MyBase.New(owner)
        End Sub

        ''' <summary>Adds a button showing the text (a combo box list entry) and returns it.</summary>
        Public Overloads Function Add(text As String) As RibbonButton
            Dim button As New RibbonButton With {.Text = text}
            Add(button)
            Return button
        End Function
    End Class

    Public Class RibbonTabCollection
        Inherits RibbonCollection(Of RibbonTab)

        Friend Sub New(owner As Object)
            MyBase.New(owner)
        End Sub
    End Class

    ''' <summary>
    ''' Base of all ribbon elements. Owner is the containing element, C1Ribbon or C1StatusBar; a change of what
    ''' the element shows updates its view and asks the hosting control to lay out again.
    ''' </summary>
    Public Class RibbonItem
        Inherits Component

        Private _text As String = "", _toolTip As String = ""
        Private _enabled As Boolean = True, _visible As Boolean = True
        Private _smallImage As Image, _largeImage As Image, _icon As Image
        Friend Owner As Object
        Friend View As Control

        Public Property Name As String = ""
        Public Property Tag As Object

        Public ReadOnly Property ID As String
            Get
                Return Name
            End Get
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return _smallImage
            End Get
            Set(value As Image)
                _smallImage = value
                _icon = Nothing
                Changed()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _largeImage
            End Get
            Set(value As Image)
                _largeImage = value
                _icon = Nothing
                Changed()
            End Set
        End Property

        Public ReadOnly Property Parent As Object
            Get
                Return Owner
            End Get
        End Property

        Public ReadOnly Property Tab As RibbonTab
            Get
                Dim o As Object = Owner
                While TypeOf o Is RibbonItem
                    If TypeOf o Is RibbonTab Then Return DirectCast(o, RibbonTab)
                    o = DirectCast(o, RibbonItem).Owner
                End While
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Ribbon As C1Ribbon
            Get
                Dim o As Object = Owner
                While TypeOf o Is RibbonItem
                    o = DirectCast(o, RibbonItem).Owner
                End While
                Return TryCast(o, C1Ribbon)
            End Get
        End Property

        ''' <summary>Text shown: Text, else the tooltip (toolbar buttons carry only a tooltip).</summary>
        Friend ReadOnly Property DisplayText As String
            Get
                Return If(_text <> "", _text, _toolTip)
            End Get
        End Property

        ''' <summary>The small (else large) image at 16x16.</summary>
        Friend Function Icon() As Image
            ' A LargeImage is only ever shown shrunk to 16x16 here, while the library shows it at
            ' full size on a large button.
            Dim source As Image = If(_smallImage, _largeImage)
            If _icon Is Nothing AndAlso source IsNot Nothing Then _icon = New Bitmap(source, 16, 16)
            Return _icon
        End Function

        ''' <summary>Items contained, for the search of toggle-group members.</summary>
        Friend Overridable Function Children() As IEnumerable(Of RibbonItem)
            Return New RibbonItem() {}
        End Function

        Friend Function GetView() As Control
            If View Is Nothing Then
                View = CreateView()
                If View IsNot Nothing Then
                    View.Tag = Me
                    UpdateView()
                End If
            End If
            Return View
        End Function

        Friend Overridable Function CreateView() As Control
            Return Nothing
        End Function

        Friend Overridable Sub UpdateView()
            View.Text = DisplayText
            View.Enabled = _enabled
        End Sub

        Friend Overridable Function ViewSize() As Size
            Return View.GetPreferredSize(Size.Empty)
        End Function

        Friend Sub Changed()
            If View IsNot Nothing Then UpdateView()
            NotifyOwner(Owner)
        End Sub

        Friend Overridable Sub OnChildChanged(child As RibbonItem)
            NotifyOwner(Owner)
        End Sub

        Friend Overridable Sub OnItemsChanged(items As Object, index As Integer, inserted As RibbonItem, removed As RibbonItem)
            OnChildChanged(Nothing)
        End Sub

        Friend Shared Sub NotifyOwner(owner As Object)
            If TypeOf owner Is RibbonItem Then
                DirectCast(owner, RibbonItem).OnChildChanged(Nothing)
            ElseIf TypeOf owner Is C1Ribbon Then
                DirectCast(owner, C1Ribbon).Arrange()
            ElseIf TypeOf owner Is C1StatusBar Then
                DirectCast(owner, C1StatusBar).Arrange()
            End If
        End Sub

        Friend Shared Function ButtonSize(view As Control, text As String, withImage As Boolean) As Size
            Dim width As Integer = TextRenderer.MeasureText(text, view.Font).Width + 14 + If(withImage, 20, 0)
            Return New Size(Math.Max(width, 26), 24)
        End Function
    End Class

    Public Class RibbonButton
        Inherits RibbonItem

        Public Event Click As EventHandler

        ''' <summary>What a click on the shown button does: raise Click (a bound C1Command subscribes to it).</summary>
        Friend Overridable Sub PerformUserClick()
            If Enabled Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Overrides Function CreateView() As Control
            Dim button As New Button With {.TextImageRelation = TextImageRelation.ImageBeforeText, .UseVisualStyleBackColor = True}
            AddHandler button.Click, Sub() PerformUserClick()
            Return button
        End Function

        Friend Overrides Sub UpdateView()
            MyBase.UpdateView()
            DirectCast(View, ButtonBase).Image = Icon()
        End Sub

        Friend Overrides Function ViewSize() As Size
            Return ButtonSize(View, DisplayText, Icon() IsNot Nothing)
        End Function
    End Class

    ''' <summary>
    ''' A button that stays pressed. Buttons with the same ToggleGroupName on one ribbon release each other, and
    ''' every member of the group raises PressedButtonChanged when the group's pressed button changes.
    ''' </summary>
    Public Class RibbonToggleButton
        Inherits RibbonButton

        Private _pressed As Boolean

        Public Event PressedChanged As EventHandler
        Public Event PressedButtonChanged As EventHandler

        Public Property ToggleGroupName As String = ""
        Public Property CanDepress As Boolean = True

        Public Property Pressed As Boolean
            Get
                Return _pressed
            End Get
            Set(value As Boolean)
                If value = _pressed Then Return
                Dim members As List(Of RibbonToggleButton) = GroupMembers()
                _pressed = value
                Changed()
                If value Then
                    For Each other As RibbonToggleButton In members
                        If other IsNot Me AndAlso other._pressed Then
                            other._pressed = False
                            other.Changed()
                            other.RaisePressedChanged()
                        End If
                    Next
                End If
                RaisePressedChanged()
                If ToggleGroupName <> "" Then
                    For Each member As RibbonToggleButton In members
                        member.RaisePressedButtonChanged()
                    Next
                End If
            End Set
        End Property

        ''' <summary>The pressed member of this button's toggle group, Nothing when none is pressed.</summary>
        Public ReadOnly Property PressedButton As RibbonToggleButton
            Get
                Return GroupMembers().FirstOrDefault(Function(m) m._pressed)
            End Get
        End Property

        Private Sub RaisePressedChanged()
            RaiseEvent PressedChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub RaisePressedButtonChanged()
            RaiseEvent PressedButtonChanged(Me, EventArgs.Empty)
        End Sub

        Private Function GroupMembers() As List(Of RibbonToggleButton)
            Dim members As New List(Of RibbonToggleButton)
            If ToggleGroupName <> "" Then
                Dim root As Object = Me
                While TypeOf root Is RibbonItem AndAlso DirectCast(root, RibbonItem).Owner IsNot Nothing
                    root = DirectCast(root, RibbonItem).Owner
                End While
                Dim tops As IEnumerable(Of RibbonItem) =
                    If(TypeOf root Is C1Ribbon, DirectCast(root, C1Ribbon).TopItems(),
                       If(TypeOf root Is C1StatusBar, DirectCast(root, C1StatusBar).TopItems(), {DirectCast(root, RibbonItem)}))
                Collect(tops, members)
            End If
            If Not members.Contains(Me) Then members.Add(Me)
            Return members
        End Function

        Private Sub Collect(items As IEnumerable(Of RibbonItem), members As List(Of RibbonToggleButton))
            For Each element As RibbonItem In items
                Dim toggle As RibbonToggleButton = TryCast(element, RibbonToggleButton)
                If toggle IsNot Nothing AndAlso toggle.ToggleGroupName = ToggleGroupName Then members.Add(toggle)
                Collect(element.Children(), members)
            Next
        End Sub

        Friend Overrides Sub PerformUserClick()
            If Not Enabled Then Return
            If _pressed AndAlso Not CanDepress Then
                Changed()
            Else
                Pressed = Not _pressed
            End If
        End Sub

        Friend Overrides Function CreateView() As Control
            Dim box As New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False,
                .TextImageRelation = TextImageRelation.ImageBeforeText, .TextAlign = ContentAlignment.MiddleCenter}
            AddHandler box.Click, Sub() PerformUserClick()
            Return box
        End Function

        Friend Overrides Sub UpdateView()
            MyBase.UpdateView()
            Dim box As CheckBox = DirectCast(View, CheckBox)
            box.Checked = _pressed
            box.BackColor = If(_pressed, Color.FromArgb(255, 214, 120), SystemColors.Control)
        End Sub
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem

        Friend Overrides Function CreateView() As Control
            Return New System.Windows.Forms.Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft, .BackColor = Color.Transparent}
        End Function

        Friend Overrides Function ViewSize() As Size
            Return New Size(TextRenderer.MeasureText(DisplayText, View.Font).Width + 4, 18)
        End Function
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem

        Friend Overrides Function CreateView() As Control
            Return New System.Windows.Forms.Label With {.AutoSize = False, .BorderStyle = BorderStyle.Fixed3D}
        End Function

        Friend Overrides Function ViewSize() As Size
            Return New Size(2, 18)
        End Function
    End Class

    Public Class RibbonProgressBar
        Inherits RibbonItem

        Private _value As Integer

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                _value = value
                Changed()
            End Set
        End Property

        Friend Overrides Function CreateView() As Control
            Return New ProgressBar With {.Minimum = 0, .Maximum = 100}
        End Function

        Friend Overrides Sub UpdateView()
            MyBase.UpdateView()
            DirectCast(View, ProgressBar).Value = Math.Max(0, Math.Min(100, _value))
        End Sub

        Friend Overrides Function ViewSize() As Size
            Return New Size(100, 16)
        End Function
    End Class

    Public Class RibbonTab
        Inherits RibbonItem

        Public Event [Select] As EventHandler

        Public Sub New()
            Groups = New RibbonCollection(Of RibbonGroup)(Me)
        End Sub

        Public ReadOnly Property Groups As RibbonCollection(Of RibbonGroup)

        Friend Sub RaiseSelect()
            RaiseEvent Select(Me, EventArgs.Empty)
        End Sub

        Friend Overrides Function Children() As IEnumerable(Of RibbonItem)
            Return Groups
        End Function

        Friend Overrides Function CreateView() As Control
            Dim button As New Button With {.FlatStyle = FlatStyle.Flat}
            button.FlatAppearance.BorderSize = 0
            AddHandler button.Click, Sub() Ribbon?.SelectTab(Me)
            Return button
        End Function

        Friend Overrides Function ViewSize() As Size
            Return ButtonSize(View, DisplayText, False)
        End Function
    End Class

    Public Class RibbonGroup
        Inherits RibbonItem

        Public Sub New()
            Items = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection

        Friend Overrides Function Children() As IEnumerable(Of RibbonItem)
            Return Items
        End Function

        Friend Overrides Function CreateView() As Control
            Return New GroupBox With {.BackColor = Color.Transparent}
        End Function
    End Class

    Public Class RibbonDropDownBase
        Inherits RibbonItem

        Private _menu As ContextMenuStrip

        Public Sub New()
            Items = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection

        Friend Overrides Function Children() As IEnumerable(Of RibbonItem)
            Return Items
        End Function

        ''' <summary>What the drop-down menu lists.</summary>
        Friend Overridable Function MenuEntries() As IEnumerable(Of RibbonItem)
            Return Items
        End Function

        Friend Overrides Function CreateView() As Control
            Dim button As New Button With {.TextImageRelation = TextImageRelation.ImageBeforeText, .UseVisualStyleBackColor = True}
            AddHandler button.Click, Sub() ShowMenu(button)
            Return button
        End Function

        Friend Overrides Function ViewSize() As Size
            Return ButtonSize(View, DisplayText, False)
        End Function

        ''' <summary>Drops down a menu of the entries as they are now, under the given control.</summary>
        Friend Sub ShowMenu(anchor As Control)
            If _menu IsNot Nothing Then _menu.Dispose()
            _menu = New ContextMenuStrip()
            FillMenu(_menu.Items, MenuEntries(), anchor)
            _menu.Show(anchor, New Point(0, anchor.Height))
        End Sub

        Private Shared Sub FillMenu(target As ToolStripItemCollection, entries As IEnumerable(Of RibbonItem), anchor As Control)
            For Each entry As RibbonItem In entries
                If Not entry.Visible Then Continue For
                If TypeOf entry Is RibbonSeparator Then
                    target.Add(New ToolStripSeparator())
                ElseIf TypeOf entry Is RibbonLabel Then
                    target.Add(New ToolStripLabel(entry.DisplayText))
                ElseIf TypeOf entry Is RibbonButton OrElse TypeOf entry Is RibbonDropDownBase Then
                    Dim menuItem As New ToolStripMenuItem(entry.DisplayText, entry.Icon()) With {.Enabled = entry.Enabled, .ToolTipText = entry.ToolTip}
                    Dim button As RibbonButton = TryCast(entry, RibbonButton)
                    If TypeOf entry Is RibbonToggleButton Then menuItem.Checked = DirectCast(entry, RibbonToggleButton).Pressed
                    If button IsNot Nothing Then
                        ' Run after the menu has closed, so dialogs opened by the click get the input.
                        AddHandler menuItem.Click, Sub() anchor.BeginInvoke(New MethodInvoker(AddressOf button.PerformUserClick))
                    Else
                        FillMenu(menuItem.DropDownItems, DirectCast(entry, RibbonDropDownBase).MenuEntries(), anchor)
                    End If
                    target.Add(menuItem)
                End If
            Next
        End Sub
    End Class

    Public Class RibbonMenu
        Inherits RibbonDropDownBase
    End Class

    ''' <summary>The "File" button of the ribbon; its menu lists the left, right and bottom panes.</summary>
    Public Class RibbonApplicationMenu
        Inherits RibbonDropDownBase

        Public Sub New()
            LeftPaneItems = New RibbonItemCollection(Me)
            RightPaneItems = New RibbonItemCollection(Me)
            BottomPaneItems = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property LeftPaneItems As RibbonItemCollection
        Public ReadOnly Property RightPaneItems As RibbonItemCollection
        Public ReadOnly Property BottomPaneItems As RibbonItemCollection

        Friend Overrides Function Children() As IEnumerable(Of RibbonItem)
            Return Items.Concat(LeftPaneItems).Concat(RightPaneItems).Concat(BottomPaneItems)
        End Function

        ''' <summary>
        ''' The panes become one flat menu, with a separator only when the bottom pane follows other
        ''' entries. The library shows the left and right panes side by side in a panel above the
        ''' bottom pane.
        ''' </summary>
        Friend Overrides Function MenuEntries() As IEnumerable(Of RibbonItem)
            Dim entries As New List(Of RibbonItem)(LeftPaneItems.Concat(RightPaneItems))
            If entries.Count > 0 AndAlso BottomPaneItems.Count > 0 Then entries.Add(New RibbonSeparator())
            entries.AddRange(BottomPaneItems)
            Return entries
        End Function

        Friend Overrides Function CreateView() As Control
            Dim button As Control = MyBase.CreateView()
            DirectCast(button, Button).FlatStyle = FlatStyle.Flat
            button.BackColor = Color.FromArgb(43, 87, 154)
            button.ForeColor = Color.White
            Return button
        End Function
    End Class

    Public Class RibbonGallery
        Inherits RibbonDropDownBase

        Public Sub New()
            ' MenuItems are held only. The gallery shows as a button whose drop-down menu lists
            ' Items, unlike the library's gallery, which shows its items inline in the group as a
            ' scrollable grid.
            MenuItems = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property MenuItems As RibbonItemCollection
    End Class

    ''' <summary>
    ''' A labelled drop-down list. Items.Add(text) returns the entry (a RibbonButton); SelectedIndexChanged is
    ''' raised whenever SelectedItem changes, by the user's pick, by code, or because the entry left the list.
    ''' </summary>
    Public Class RibbonComboBox
        Inherits RibbonDropDownBase

        Private _selected As RibbonItem
        Private _label As String = ""
        Private _labelWidth As Integer, _textAreaWidth As Integer
        Private _caption As System.Windows.Forms.Label, _list As ComboBox
        Private _syncing As Boolean

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            MenuItems = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property MenuItems As RibbonItemCollection
        ''' <summary>
        ''' The setting is held only: the shown list is always a pick-only DropDownList whatever is
        ''' set. The library's combo box lets text be typed unless this style is chosen.
        ''' </summary>
        Public Property DropDownStyle As RibbonComboBoxStyle

        Public Property Label As String
            Get
                Return _label
            End Get
            Set(value As String)
                _label = If(value, "")
                Changed()
            End Set
        End Property

        Public Property LabelWidth As Integer
            Get
                Return _labelWidth
            End Get
            Set(value As Integer)
                _labelWidth = value
                Changed()
            End Set
        End Property

        Public Property TextAreaWidth As Integer
            Get
                Return _textAreaWidth
            End Get
            Set(value As Integer)
                _textAreaWidth = value
                Changed()
            End Set
        End Property

        Public Property SelectedItem As RibbonItem
            Get
                Return _selected
            End Get
            Set(value As RibbonItem)
                If value IsNot Nothing AndAlso Not Items.Contains(value) Then Return
                If value Is _selected Then Return
                _selected = value
                ShowSelection()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Overrides Function CreateView() As Control
            Dim panel As New Panel With {.BackColor = Color.Transparent}
            _caption = New System.Windows.Forms.Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}
            _list = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
            panel.Controls.Add(_caption)
            panel.Controls.Add(_list)
            AddHandler _list.SelectedIndexChanged, AddressOf List_SelectedIndexChanged
            ShowList()
            Return panel
        End Function

        Friend Overrides Sub UpdateView()
            View.Enabled = Enabled
            _caption.Text = _label
            Dim size As Size = ViewSize()
            Dim captionWidth As Integer = size.Width - ListWidth()
            _caption.SetBounds(0, 0, captionWidth, size.Height)
            _list.SetBounds(captionWidth, 0, ListWidth(), size.Height)
        End Sub

        Friend Overrides Function ViewSize() As Size
            Dim captionWidth As Integer = 0
            If _label <> "" Then captionWidth = Math.Max(_labelWidth, TextRenderer.MeasureText(_label, _caption.Font).Width + 4)
            Return New Size(captionWidth + ListWidth(), _list.PreferredHeight)
        End Function

        Private Function ListWidth() As Integer
            Return If(_textAreaWidth > 0, _textAreaWidth, 150)
        End Function

        Private Sub ShowList()
            _syncing = True
            Try
                _list.BeginUpdate()
                _list.Items.Clear()
                For Each entry As RibbonItem In Items
                    _list.Items.Add(entry.Text)
                Next
                _list.EndUpdate()
            Finally
                _syncing = False
            End Try
            ShowSelection()
        End Sub

        Private Sub ShowSelection()
            If _list Is Nothing Then Return
            _syncing = True
            Try
                _list.SelectedIndex = If(_selected Is Nothing, -1, Items.IndexOf(_selected))
            Finally
                _syncing = False
            End Try
        End Sub

        Private Sub List_SelectedIndexChanged(sender As Object, e As EventArgs)
            If _syncing Then Return
            Dim index As Integer = _list.SelectedIndex
            Dim picked As RibbonItem = If(index >= 0 AndAlso index < Items.Count, Items(index), Nothing)
            ' Applied after the drop-down has closed, so a dialog opened by a handler gets the input.
            _list.BeginInvoke(New MethodInvoker(Sub() SelectedItem = picked))
        End Sub

        Friend Overrides Sub OnItemsChanged(items As Object, index As Integer, inserted As RibbonItem, removed As RibbonItem)
            If items IsNot Me.Items Then Return
            If _list IsNot Nothing Then
                _syncing = True
                Try
                    If inserted IsNot Nothing Then
                        _list.Items.Insert(index, inserted.Text)
                    ElseIf removed IsNot Nothing Then
                        _list.Items.RemoveAt(index)
                    End If
                Finally
                    _syncing = False
                End Try
                If inserted Is Nothing AndAlso removed Is Nothing Then ShowList()
            End If
            If _selected IsNot Nothing AndAlso Not Me.Items.Contains(_selected) Then
                _selected = Nothing
                ShowSelection()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            Else
                ShowSelection()
            End If
        End Sub

        Friend Overrides Sub OnChildChanged(child As RibbonItem)
            If _list IsNot Nothing Then ShowList()
        End Sub
    End Class

    Public Class RibbonItemContainer
        Inherits RibbonItem

        ''' <summary>
        ''' A container creates no view, so its items never show when it sits in a group. The
        ''' library lays them out there as a row or column. Only the quick access and configuration
        ''' toolbars' items are shown, because C1Ribbon places them itself.
        ''' </summary>
        Public Sub New()
            Items = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection

        Friend Overrides Function Children() As IEnumerable(Of RibbonItem)
            Return Items
        End Function
    End Class

    Public Class RibbonQat
        Inherits RibbonItemContainer

        Public Sub New()
            MenuItems = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property MenuItems As RibbonItemCollection
    End Class

    Public Class RibbonConfigToolBar
        Inherits RibbonItemContainer
    End Class

    Public Class RibbonTopToolBar
        Inherits RibbonItem
    End Class

    Public Class RibbonBottomToolBar
        Inherits RibbonItem
    End Class

    Public Class RibbonListItem
        Inherits RibbonItem

        Public Sub New()
            Items = New RibbonItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As RibbonItemCollection

        Friend Overrides Function Children() As IEnumerable(Of RibbonItem)
            Return Items
        End Function
    End Class

End Namespace
