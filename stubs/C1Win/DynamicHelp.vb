' Stand-in for ComponentOne C1.Win.C1DynamicHelp (not obtainable here): a plain pane that keeps help topics per
' UI element and opens the external help file. No help engine: no topic is ever shown, so the browser history
' stays empty. Only the members InFoDat uses.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace C1.Win.C1DynamicHelp

    Public Enum HelpTab
        Contents
        Index
        Search
    End Enum

    ''' <summary>A UI element with the name and parent by which it is found again.</summary>
    Public Class UIElementInfo
        Public Sub New(uiElement As Object)
            Me.UIElement = uiElement
        End Sub

        Public ReadOnly Property UIElement As Object
        Public Property Name As String = ""
        Public Property Parent As Object
    End Class

    ''' <summary>Maps UI elements to names and back. Resolves plain controls; subclasses add other elements.</summary>
    Public Class UIElementResolver
        Public Overridable Function ResolveControl(uiElement As Object) As UIElementInfo
            Dim control As Control = TryCast(uiElement, Control)
            If control Is Nothing Then Return Nothing
            Return New UIElementInfo(control) With {.Name = control.Name, .Parent = control.Parent}
        End Function

        Public Overridable Function FindUIElement(parent As Object, name As String) As Object
            Dim control As Control = TryCast(parent, Control)
            If control Is Nothing Then Return Nothing
            Dim found As Control() = control.Controls.Find(name, False)
            Return If(found.Length > 0, found(0), Nothing)
        End Function

        Public Overridable Function GetChildAtPoint(parent As Object, pt As Point) As Object
            Dim control As Control = TryCast(parent, Control)
            If control Is Nothing Then Return Nothing
            Return control.GetChildAtPoint(control.PointToClient(pt))
        End Function
    End Class

    ''' <summary>Back/forward history of the topics shown.</summary>
    Public Class HelpBrowser
        Private ReadOnly _history As New List(Of String)
        Private _position As Integer = -1

        Public Event CanGoBackChanged As EventHandler
        Public Event CanGoForwardChanged As EventHandler

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return _position > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return _position < _history.Count - 1
            End Get
        End Property

        Public Sub GoBack()
            If CanGoBack Then MoveTo(_position - 1)
        End Sub

        Public Sub GoForward()
            If CanGoForward Then MoveTo(_position + 1)
        End Sub

        Private Sub MoveTo(position As Integer)
            Dim back As Boolean = CanGoBack, forward As Boolean = CanGoForward
            _position = position
            If back <> CanGoBack Then RaiseEvent CanGoBackChanged(Me, EventArgs.Empty)
            If forward <> CanGoForward Then RaiseEvent CanGoForwardChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Topics assigned to UI elements. The stand-in keeps no map file beside the help file, so
    ''' Load and Refresh leave the topics set in code as they are (a missing help file is no error).</summary>
    Public Class HelpTopicMap
        Friend ReadOnly Topics As New Dictionary(Of Object, String)

        Public Sub Load()
        End Sub

        Public Sub Refresh()
        End Sub
    End Class

    Public Class C1DynamicHelp
        Inherits Panel

        Public Event CurrentTopicChanged As EventHandler

        Public ReadOnly Property Browser As New HelpBrowser
        Public ReadOnly Property TopicMap As New HelpTopicMap
        Public Property HelpSource As String = ""
        Public Property Resolver As UIElementResolver = New UIElementResolver
        Public Property IsPinnedDown As Boolean
        Public Property AuthoringMode As Boolean

        Public Sub SetHelpTopic(uiElement As Object, topic As String)
            If uiElement IsNot Nothing Then TopicMap.Topics(uiElement) = topic
        End Sub

        ''' <summary>Opens the help file at the given tab; throws FileNotFoundException when it is missing.</summary>
        Public Sub ShowExternalHelp(tab As HelpTab)
            If String.IsNullOrEmpty(HelpSource) OrElse Not File.Exists(HelpSource) Then
                Throw New FileNotFoundException("Help file not found.", HelpSource)
            End If
            Dim navigator As HelpNavigator = HelpNavigator.TableOfContents
            If tab = HelpTab.Index Then navigator = HelpNavigator.Index
            If tab = HelpTab.Search Then navigator = HelpNavigator.Find
            Help.ShowHelp(Me, HelpSource, navigator, "")
        End Sub
    End Class

End Namespace
