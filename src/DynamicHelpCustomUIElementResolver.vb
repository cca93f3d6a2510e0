''' <summary>
''' Resolver for the task guide: ribbon tabs, groups and items (and TextBoxes hosted in ribbon items) are
''' resolved through RibbonUIElementResolverHelper; anything the helper does not know falls back to the
''' default control resolution.
''' </summary>
Public Class DynamicHelpCustomUIElementResolver
    Inherits C1.Win.C1DynamicHelp.UIElementResolver

    Public Overrides Function ResolveControl(ByVal uiElement As Object) As C1.Win.C1DynamicHelp.UIElementInfo
        Dim info As C1.Win.C1DynamicHelp.UIElementInfo = RibbonUIElementResolverHelper.ResolveControl(uiElement)
        If info Is Nothing Then
            info = MyBase.ResolveControl(uiElement)
        End If
        Return info
    End Function

    Public Overrides Function FindUIElement(ByVal parent As Object, ByVal name As String) As Object
        Dim child As Object = RibbonUIElementResolverHelper.FindUIElement(parent, name)
        If child Is Nothing Then
            child = MyBase.FindUIElement(parent, name)
        End If
        Return child
    End Function

    Public Overrides Function GetChildAtPoint(ByVal parent As Object, ByVal pt As System.Drawing.Point) As Object
        Dim child As Object = RibbonUIElementResolverHelper.GetChildAtPoint(parent, pt)
        If child Is Nothing Then
            child = MyBase.GetChildAtPoint(parent, pt)
        End If
        Return child
    End Function
End Class
