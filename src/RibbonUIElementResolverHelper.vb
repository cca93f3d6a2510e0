' Maps C1 ribbon elements to and from the name-plus-parent form that UIElementInfo carries.
' ResolveControl records an element's parent and uses its ID as the name; when the ID is empty, it
' asks IndexOf for the element's position and stores that number as text. FindUIElement reverses
' this, reading numeric names as positions. Positions mark which collection of a parent holds the
' item by adding 1000 or 2000, so IndexOf and FindUIElement must keep the same offsets for each
' parent type. GetChildAtPoint hit-tests a ribbon at a screen point.
Imports C1.Win.C1Ribbon
Imports C1.Win.C1DynamicHelp

' UIElementResolver implementation for C1Ribbon control
Public Class RibbonUIElementResolverHelper
  ''' <summary>
  ''' Private constructor: every member is Shared, so the class cannot be instantiated from outside.
  ''' </summary>
  Private Sub New()
  End Sub

  ''' <summary>
  ''' Returns Nothing when the parent type is not handled, when a lookup throws, or when a combo box
  ''' or gallery gets a non-numeric name, since those branches handle only positions.
  ''' </summary>
  Public Shared Function FindUIElement(ByVal parent As Object, ByVal name As String) As Object
    Dim index As Integer
    Dim child As Object = Nothing

    ' A name that parses as an integer is treated as a position, so an element whose ID is all
    ' digits, say "12", is looked up as position 12 rather than by ID; anything else becomes -1,
    ' meaning look up by name.
    If Not Integer.TryParse(name, index) Then
      index = -1
    End If

    ' Any exception thrown inside, such as an index out of range or a failed cast, is caught and
    ' ignored, so the method returns Nothing instead of throwing.
    Try
      If TypeOf parent Is RibbonGroup Then
        If index <> -1 Then
          child = DirectCast(parent, RibbonGroup).Items(index)
        Else
          child = DirectCast(parent, RibbonGroup).Items(name)
        End If
      ElseIf TypeOf parent Is RibbonTab Then
        If index <> -1 Then
          child = DirectCast(parent, RibbonTab).Groups(index)
        Else
          child = DirectCast(parent, RibbonTab).Groups(name)
        End If
      ElseIf TypeOf parent Is RibbonDropDownBase Then
        ' really check the from the most specific to the most inclusive

        If TypeOf parent Is RibbonApplicationMenu Then
          Dim appMenu As RibbonApplicationMenu = DirectCast(parent, RibbonApplicationMenu)
          ' Decodes the offsets IndexOf writes: 0-999 is the bottom pane, 1000-1999 the left pane
          ' minus 1000, and 2000 and up the right pane minus 2000; for example, "1005" gives
          ' LeftPaneItems(5).
          If index <> -1 Then
            If index < 1000 Then
              child = appMenu.BottomPaneItems(index)
            ElseIf index < 2000 Then
              child = appMenu.LeftPaneItems(index - 1000)
            Else
              child = appMenu.RightPaneItems(index - 2000)
            End If
          Else
            ' Name lookup tries the bottom pane, then the left pane, and falls back to the right
            ' pane without checking it, the same order IndexOf searches.
            If appMenu.BottomPaneItems.Contains(name) Then
              child = appMenu.BottomPaneItems(name)
            ElseIf appMenu.LeftPaneItems.Contains(name) Then
              child = appMenu.LeftPaneItems(name)
            Else
              child = appMenu.RightPaneItems(name)
            End If
          End If
        ElseIf TypeOf parent Is RibbonComboBox Then
          ' find in top menu pane items then in main list
          If index <> -1 Then

            ' NOTE: C1.Ribbon added MenuItems to comboboxes in v4.3
            If index < 1000 Then
              ' Below 1000 is a MenuItems position and 1000 and up is an Items position offset by
              ' 1000, matching how IndexOf numbers combo-box children; a non-numeric name leaves
              ' child as Nothing.
              child = DirectCast(parent, RibbonComboBox).MenuItems(index)
            Else
              child = DirectCast(parent, RibbonComboBox).Items(index - 1000)
            End If
          End If
        ElseIf TypeOf parent Is RibbonGallery Then
          ' find in top menu pane items then in main list
          If index <> -1 Then
            ' NOTE: C1.Ribbon added MenuItems to comboboxes in v4.3
            If index < 1000 Then
              ' Same MenuItems and Items split as the combo box above.
              child = DirectCast(parent, RibbonGallery).MenuItems(index)
            Else
              child = DirectCast(parent, RibbonGallery).Items(index - 1000)
            End If
          End If
        Else
          ' Other drop-downs use only Items, with no offset, mirroring IndexOf.
          If index <> -1 Then
            child = DirectCast(parent, RibbonDropDownBase).Items(index)
          Else
            child = DirectCast(parent, RibbonDropDownBase).Items(name)
          End If
        End If

      ElseIf TypeOf parent Is RibbonItemContainer Then
        If index <> -1 Then
          ' IndexOf returns 1000 and up only for a RibbonQat parent, so the cast below expects a
          ' Qat; for another container type the cast throws and the catch yields Nothing.
          If index < 1000 Then
            child = DirectCast(parent, RibbonItemContainer).Items(index)
          Else
            ' try to find in QAT menu
            child = DirectCast(parent, RibbonQat).MenuItems(index - 1000)
          End If
        Else
          ' Falls back to the Qat menu when the container's own Items lacks the name.
          If DirectCast(parent, RibbonItemContainer).Items.Contains(name) Then
            child = DirectCast(parent, RibbonItemContainer).Items(name)
          Else
            child = DirectCast(parent, RibbonQat).MenuItems(name)
          End If
        End If

      ElseIf TypeOf parent Is RibbonListItem Then
        If index <> -1 Then
          child = DirectCast(parent, RibbonListItem).Items(index)
        Else
          child = DirectCast(parent, RibbonListItem).Items(name)
        End If
      ElseIf TypeOf parent Is C1Ribbon Then
        Dim ribbon As C1Ribbon = DirectCast(parent, C1Ribbon)
        If index <> -1 Then
          ' Positions 0, 1 and 2 name the application menu, the configuration toolbar and the Qat;
          ' tabs are stored at 1000 plus their tab index, so "1003" gives Tabs(3).
          If index = 0 Then
            child = ribbon.ApplicationMenu
          ElseIf index = 1 Then
            child = ribbon.ConfigToolBar
          ElseIf index = 2 Then
            child = ribbon.Qat
          Else
            child = ribbon.Tabs(index - 1000)
          End If
        Else
          child = ribbon.Tabs(name)
        End If
      ElseIf TypeOf parent Is C1StatusBar Then
        Dim sb As C1StatusBar = DirectCast(parent, C1StatusBar)
        If index <> -1 Then
          If index < 1000 Then
            child = sb.LeftPaneItems(index)
          Else
            child = sb.RightPaneItems(index - 1000)
          End If
        Else
          ' Name lookup tries the left pane first and uses the right pane only when the left one
          ' returns Nothing.
          child = sb.LeftPaneItems(name)
          If child Is Nothing Then
            child = sb.RightPaneItems(name)
          End If
        End If
      End If
    Catch ex As Exception

    End Try

    Return child
  End Function

  ''' <summary>
  ''' pt is in screen coordinates and is converted to ribbon client coordinates before the hit test;
  ''' only a C1Ribbon parent is handled, and any other parent returns Nothing.
  ''' </summary>
  Public Shared Function GetChildAtPoint(ByVal parent As Object, ByVal pt As Point) As Object
    Dim child As Object = Nothing

    If TypeOf parent Is C1Ribbon Then
      Dim ribbon As C1Ribbon = DirectCast(parent, C1Ribbon)
      child = ribbon.GetItemAt(ribbon.PointToClient(pt))
    End If

    Return child
  End Function

  ''' <summary>
  ''' Returns Nothing for element types it does not handle and for a TextBox not hosted in a ribbon
  ''' item; RibbonTab and RibbonGroup are tested before RibbonItem so they get their own parent
  ''' rules.
  ''' </summary>
  Public Shared Function ResolveControl(ByVal uiElement As Object) As UIElementInfo
    Dim info As UIElementInfo = New UIElementInfo(uiElement)

    ' process most specific first

    If TypeOf uiElement Is RibbonTab Then
      ' its the top level item
      Dim tab As RibbonTab = DirectCast(uiElement, RibbonTab)

      info.Name = tab.ID
      info.Parent = tab.Ribbon
    ElseIf TypeOf uiElement Is RibbonGroup Then
      ' top level item
      Dim grp As RibbonGroup = DirectCast(uiElement, RibbonGroup)

      info.Name = grp.ID
      If grp.Tab IsNot Nothing Then
        info.Parent = grp.Tab
      Else
        info.Parent = grp.Ribbon
      End If

    ElseIf TypeOf uiElement Is RibbonItem Then
      ' RibbonComboBox,RibbonGallery, RibbonSep, RibbonSpacer, All other RibbonItems
      Dim item As RibbonItem = DirectCast(uiElement, RibbonItem)
      ' The parent comes from the nearest container: the item's own Parent, else its tab, else the
      ' ribbon, and IndexOf later searches that parent's collections.
      info.Name = item.ID
      ' Note that CommandLink.Owner is set only when the item is part of the form's ribbon.
      ' So if you call ResolveControl( item.CommandLink.Owner ) will get you to your item
      ' when the owner control is contained in the form's ribbon.
      If item.Parent IsNot Nothing Then
        info.Parent = item.Parent
      Else
        If item.Tab IsNot Nothing Then
          info.Parent = item.Tab
        Else
          info.Parent = item.Ribbon
        End If
      End If

    ElseIf TypeOf uiElement Is System.Windows.Forms.TextBox Then
      Dim tb As System.Windows.Forms.TextBox = DirectCast(uiElement, System.Windows.Forms.TextBox)
      ' A TextBox counts only when the ribbon hosts it inside a ribbon item; that item becomes its
      ' parent and the control's Name becomes its name.
      Dim ri As RibbonItem = C1Ribbon.GetHostRibbonItem(tb)
      If ri IsNot Nothing Then
        info.Parent = ri
        info.Name = tb.Name
      Else
        Return Nothing
      End If
    Else
      Return Nothing  ' unknown type
    End If

    ' assign index if name is not found
    If info.Name = "" Then
      ' An empty ID, or a Nothing one since VB string comparison treats Nothing as equal to "",
      ' falls back to the position; if IndexOf finds none, the name stays empty.
      Dim i As Integer = IndexOf(info)
      If i <> -1 Then
        info.Name = i.ToString()
      End If
    End If

    Return info
  End Function

  ' get the index of the ui element in its parent collection
  Public Shared Function IndexOf(ByVal info As UIElementInfo) As Integer
    ' Stays -1 when the parent type is not handled.
    Dim index As Integer = -1

    ' start at the top level items
    ' find the parent
    Dim parent As Object = info.Parent
    If TypeOf parent Is RibbonGroup Then
      ' TryCast gives Nothing rather than throwing when the element is of another type.
      index = DirectCast(parent, RibbonGroup).Items.IndexOf(TryCast(info.UIElement, RibbonItem))
    ElseIf TypeOf parent Is RibbonTab Then
      index = DirectCast(parent, RibbonTab).Groups.IndexOf(TryCast(info.UIElement, RibbonGroup))
    ElseIf TypeOf parent Is RibbonDropDownBase Then
      If TypeOf parent Is RibbonApplicationMenu Then
        Dim appMenu As RibbonApplicationMenu = DirectCast(parent, RibbonApplicationMenu)
        ' Searches the bottom, left, then right pane and adds 0, 1000 or 2000 so FindUIElement can
        ' tell the panes apart; an item fourth in the left pane (index 3) becomes 1003.
        index = appMenu.BottomPaneItems.IndexOf(TryCast(info.UIElement, RibbonItem))
        If index < 0 Then
          index = appMenu.LeftPaneItems.IndexOf(TryCast(info.UIElement, RibbonItem))
          If index >= 0 Then
            index += 1000
          Else
            index = appMenu.RightPaneItems.IndexOf(TryCast(info.UIElement, RibbonItem))
            If index >= 0 Then
              index += 2000
            End If
          End If
        End If
      ElseIf TypeOf parent Is RibbonComboBox Then
        ' NOTE: C1.Ribbon added MenuItems to comboboxes in v4.3
        index = DirectCast(parent, RibbonComboBox).MenuItems.IndexOf(TryCast(info.UIElement, RibbonItem))
        ' Menu items keep their raw position and list items get +1000, the same split
        ' FindUIElement decodes.
        If index < 0 Then
          index = DirectCast(parent, RibbonComboBox).Items.IndexOf(TryCast(info.UIElement, RibbonItem))
          If index >= 0 Then
            index += 1000
          End If
        End If
      ElseIf TypeOf parent Is RibbonGallery Then
        ' NOTE: C1.Ribbon added MenuItems to gallery in v4.3
        index = DirectCast(parent, RibbonGallery).MenuItems.IndexOf(TryCast(info.UIElement, RibbonItem))
        If index < 0 Then
          index = DirectCast(parent, RibbonGallery).Items.IndexOf(TryCast(info.UIElement, RibbonItem))
          If index >= 0 Then
            index += 1000
          End If
        End If
      Else
        index = DirectCast(parent, RibbonDropDownBase).Items.IndexOf(TryCast(info.UIElement, RibbonItem))
        ' pass only LeftPaneItems in RibbonButton dropdownMenu
      End If
    ElseIf TypeOf parent Is RibbonItemContainer Then
      index = DirectCast(parent, RibbonItemContainer).Items.IndexOf(TryCast(info.UIElement, RibbonItem))
      ' Only a Qat parent gets the second search in MenuItems, offset by 1000.
      If TypeOf parent Is RibbonQat AndAlso index = -1 Then
        ' pass RibbonComboBox and RibbonGallery MenuItems
        index = DirectCast(parent, RibbonQat).MenuItems.IndexOf(TryCast(info.UIElement, RibbonItem))
        If index >= 0 Then
          index += 1000
        End If
      End If
    ElseIf TypeOf parent Is RibbonListItem Then
      index = DirectCast(parent, RibbonListItem).Items.IndexOf(TryCast(info.UIElement, RibbonItem))
    ElseIf TypeOf parent Is C1Ribbon Then
      Dim ribbon As C1Ribbon = DirectCast(parent, C1Ribbon)

      ' The ribbon's fixed parts take the reserved positions 0, 1 and 2; tabs start at 1000, so
      ' tab positions never clash with them.
      If ribbon.ApplicationMenu.Equals(info.UIElement) Then
        index = 0
      ElseIf ribbon.ConfigToolBar.Equals(info.UIElement) Then
        index = 1
      ElseIf ribbon.Qat.Equals(info.UIElement) Then
        index = 2
      Else
        index = ribbon.Tabs.IndexOf(TryCast(info.UIElement, RibbonTab))
        If index >= 0 Then
          index += 1000
        End If
      End If
    ElseIf TypeOf parent Is C1StatusBar Then
      Dim sb As C1StatusBar = DirectCast(parent, C1StatusBar)
      ' Left pane items keep their position; right pane items are offset by 1000.
      index = sb.LeftPaneItems.IndexOf(TryCast(info.UIElement, RibbonItem))
      If index < 0 Then
        index = sb.RightPaneItems.IndexOf(TryCast(info.UIElement, RibbonItem))
        If index >= 0 Then
          index += 1000
        End If
      End If
    End If
    ' Normalizes any negative result from a collection's IndexOf to -1, the value ResolveControl
    ' tests for.
    If index < 0 Then
      index = -1
    End If
    Return index
  End Function
End Class
