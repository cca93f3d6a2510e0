' Stand-in for ComponentOne C1.Win.C1Command (not obtainable here): commands, their holder, command links and a
' toolbar that shows the links as buttons. Only the members InFoDat uses.
' Binding contract: C1CommandHolder.SetC1Command(ribbonButton, command) subscribes to the RibbonButton's Click
' event and runs command.PerformClick(); the ribbon raises only its own Click and never calls PerformClick itself.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1Command

    Public Enum VisualStyle
        Office2010
    End Enum

    Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
        Image = 2
    End Enum

    <Flags>
    Public Enum CustomizeOptionsFlags
        None = 0
    End Enum

    Public Class ClickEventArgs
        Inherits EventArgs
    End Class

    Public Class CheckedChangedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ClickEventHandler(sender As Object, e As ClickEventArgs)
    Public Delegate Sub CheckedChangedEventHandler(sender As Object, e As CheckedChangedEventArgs)

    ''' <summary>An action with a look (text, image, tooltip) and a state (enabled, checked).</summary>
    Public Class C1Command
        Inherits Component

        Private _text As String = "", _toolTip As String = ""
        Private _image As Image, _icon As Icon
        Private _enabled As Boolean = True, _checked As Boolean

        Public Event Click As ClickEventHandler
        Public Event CheckedChanged As CheckedChangedEventHandler
        ''' <summary>Raised when anything a bound button shows changes.</summary>
        Friend Event LookChanged As EventHandler

        Public Property Name As String = ""
        Public Property ShortcutText As String = ""
        Public Property CheckAutoToggle As Boolean

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = value
                Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Changed()
            End Set
        End Property

        Public Property Icon As Icon
            Get
                Return _icon
            End Get
            Set(value As Icon)
                _icon = value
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

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                _checked = value
                Changed()
                RaiseEvent CheckedChanged(Me, New CheckedChangedEventArgs())
            End Set
        End Property

        ''' <summary>Image shown for the command: Image, else the Icon as a bitmap.</summary>
        Friend Function DisplayImage() As Image
            If _image IsNot Nothing Then Return _image
            If _icon IsNot Nothing Then Return _icon.ToBitmap()
            Return Nothing
        End Function

        ''' <summary>Runs the command as a user click does: nothing when disabled; toggles Checked first when
        ''' CheckAutoToggle is set; then raises Click.</summary>
        Public Sub PerformClick()
            If Not _enabled Then Return
            If CheckAutoToggle Then Checked = Not _checked
            RaiseEvent Click(Me, New ClickEventArgs())
        End Sub

        Private Sub Changed()
            RaiseEvent LookChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _bound As New Dictionary(Of C1.Win.C1Ribbon.RibbonButton, C1Command)

        Public ReadOnly Property Commands As New List(Of C1Command)
        Public Property Owner As Form

        ''' <summary>Links a ribbon button to a command: clicking the button performs the command.</summary>
        Public Sub SetC1Command(button As C1.Win.C1Ribbon.RibbonButton, command As C1Command)
            If Not _bound.ContainsKey(button) Then AddHandler button.Click, AddressOf BoundButton_Click
            _bound(button) = command
        End Sub

        Private Sub BoundButton_Click(sender As Object, e As EventArgs)
            Dim command As C1Command = Nothing
            If _bound.TryGetValue(DirectCast(sender, C1.Win.C1Ribbon.RibbonButton), command) AndAlso command IsNot Nothing Then
                command.PerformClick()
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1CommandLink
        Inherits Component

        Private _command As C1Command, _text As String = ""
        Private _sortOrder As Integer, _look As ButtonLookFlags
        Friend Owner As C1ToolBar

        Public Property Command As C1Command
            Get
                Return _command
            End Get
            Set(value As C1Command)
                If _command IsNot Nothing Then RemoveHandler _command.LookChanged, AddressOf Command_LookChanged
                _command = value
                If _command IsNot Nothing Then AddHandler _command.LookChanged, AddressOf Command_LookChanged
                Owner?.RebuildButtons()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Owner?.UpdateButton(Me)
            End Set
        End Property

        Public Property SortOrder As Integer
            Get
                Return _sortOrder
            End Get
            Set(value As Integer)
                _sortOrder = value
                Owner?.RebuildButtons()
            End Set
        End Property

        Public Property ButtonLook As ButtonLookFlags
            Get
                Return _look
            End Get
            Set(value As ButtonLookFlags)
                _look = value
                Owner?.UpdateButton(Me)
            End Set
        End Property

        Private Sub Command_LookChanged(sender As Object, e As EventArgs)
            Owner?.UpdateButton(Me)
        End Sub
    End Class

    Public Class C1CommandLinks
        Inherits System.Collections.ObjectModel.Collection(Of C1CommandLink)

        Private ReadOnly _toolBar As C1ToolBar

        Friend Sub New(toolBar As C1ToolBar)
            _toolBar = toolBar
        End Sub

        Public Sub AddRange(links As C1CommandLink())
            For Each link As C1CommandLink In links
                Add(link)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As C1CommandLink)
            MyBase.InsertItem(index, item)
            item.Owner = _toolBar
            _toolBar.RebuildButtons()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Item(index).Owner = Nothing
            MyBase.RemoveItem(index)
            _toolBar.RebuildButtons()
        End Sub
    End Class

    ''' <summary>A tool strip showing one button per command link, in SortOrder.</summary>
    Public Class C1ToolBar
        Inherits ToolStrip

        Private ReadOnly _buttons As New Dictionary(Of C1CommandLink, ToolStripButton)

        Public Sub New()
            MyBase.New()
            CommandLinks = New C1CommandLinks(Me)
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        Public ReadOnly Property CommandLinks As C1CommandLinks
        Public Property CommandHolder As C1CommandHolder
        Public Property CustomizeOptions As CustomizeOptionsFlags
        Public Property Movable As Boolean = True
        ''' <summary>
        ''' VisualStyle and VisualStyleBase are only stored in this stub, so the toolbar keeps the
        ''' plain ToolStrip look; the library's C1ToolBar draws itself in the chosen visual style.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Friend Sub RebuildButtons()
            Items.Clear()
            _buttons.Clear()
            For Each link As C1CommandLink In CommandLinks.OrderBy(Function(l) l.SortOrder)
                Dim button As New ToolStripButton With {.Tag = link}
                AddHandler button.Click, AddressOf Button_Click
                _buttons(link) = button
                Items.Add(button)
                UpdateButton(link)
            Next
        End Sub

        Friend Sub UpdateButton(link As C1CommandLink)
            Dim button As ToolStripButton = Nothing
            If Not _buttons.TryGetValue(link, button) Then Return
            Dim command As C1Command = link.Command
            Dim text As String = If(link.Text <> "", link.Text, If(command Is Nothing, "", command.Text))
            Dim image As Image = command?.DisplayImage()
            button.Text = text
            button.Image = image
            button.DisplayStyle = If(link.ButtonLook = ButtonLookFlags.Image AndAlso image IsNot Nothing,
                                     ToolStripItemDisplayStyle.Image, ToolStripItemDisplayStyle.ImageAndText)
            button.ToolTipText = If(command IsNot Nothing AndAlso command.ToolTipText <> "", command.ToolTipText, text)
            button.Enabled = command IsNot Nothing AndAlso command.Enabled
            button.Checked = command IsNot Nothing AndAlso command.Checked
        End Sub

        Private Sub Button_Click(sender As Object, e As EventArgs)
            DirectCast(DirectCast(sender, ToolStripItem).Tag, C1CommandLink).Command?.PerformClick()
        End Sub
    End Class

End Namespace
