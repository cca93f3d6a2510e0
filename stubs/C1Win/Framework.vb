' Stand-in for ComponentOne C1.Framework (not obtainable here): the view interface the designer casts the ribbon,
' the status bar and the split containers to. The stand-in controls size themselves; the setting is kept only.
Namespace C1.Framework

    Public Enum AutoSizeElement
        Width
        WidthHeight
    End Enum

    Public Interface XView
        Property AutoSizeElement As AutoSizeElement
    End Interface

End Namespace
