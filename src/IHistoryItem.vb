''' <summary>
''' Contract for an item with an ID, a type code, edit-state flags, and Save and Remove operations.
''' </summary>
Public Interface IHistoryItem

    Property ForestName As String
    ReadOnly Property ItemID As Guid
    ReadOnly Property ItemType As Integer
    ReadOnly Property IsDeleted As Boolean
    ReadOnly Property IsDirty As Boolean
    ReadOnly Property IsNew As Boolean


    Sub Save()
    Sub [Remove]()

End Interface
