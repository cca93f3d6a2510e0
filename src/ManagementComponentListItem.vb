''' <summary>
''' Holds a component code and its description as a pair that is set once by the constructor and
''' exposed only through read-only properties; neither value is checked for null.
''' </summary>
Public Class ManagementComponentListItem
    Private _ComponentCode As String
    Private _ComponentDescription As String

    Public Sub New(ByVal componentCode As String, ByVal componentDescription As String)
        _ComponentCode = componentCode
        _ComponentDescription = componentDescription
    End Sub
    Public ReadOnly Property ComponentCode() As String
        Get
            Return _ComponentCode
        End Get
    End Property
    Public ReadOnly Property ComponentDescription() As String
        Get
            Return _ComponentDescription
        End Get
    End Property
End Class
