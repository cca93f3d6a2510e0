' Stand-in for the in-house Quarara libraries (not obtainable here): only what InFoDat uses.
Namespace Quarara.Core.Data
    Public Interface IDataProvider
        Inherits IDisposable
    End Interface
End Namespace

Namespace Quarara.DLMS.Engine.Library
    ' Imported by the program but nothing is used from it.
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
