''' <summary>
''' Holds an immutable pair of a short RepQtrID and its description text, both set once by the
''' constructor and exposed only through read-only properties.
''' </summary>
Public Class RepQuarterListItem
    Private _RepQtrID As Short
    Private _RepQtrDescription As String
    Public Sub New(ByVal repQtrID As Short, ByVal repQtrDescription As String)
        _RepQtrID = repQtrID
        _RepQtrDescription = repQtrDescription
    End Sub

    Public ReadOnly Property RepQtrID As Short
        Get
            Return _RepQtrID
        End Get
    End Property

    Public ReadOnly Property RepQtrDescription As String
        Get
            Return _RepQtrDescription
        End Get
    End Property
End Class
