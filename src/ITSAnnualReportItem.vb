''' <summary>
''' Annual report item with an editable forest name, read-only Guid ID, integer type, change-state
''' flags, and Save and Remove.
''' </summary>
Public Interface ITSAnnualReportItem
    Property ForestName() As String

    ReadOnly Property ItemID() As Guid
    ReadOnly Property ItemType() As Integer
    ReadOnly Property IsDeleted() As Boolean
    ReadOnly Property IsDirty() As Boolean
    ReadOnly Property IsNew() As Boolean

    Sub Save()
    Sub Remove()

End Interface
