''' <summary>
''' Describes the APIs for the model class object 
''' </summary>
''' <remarks>
''' Based on CSLA Readonly SafeDataReader sytle businmess object.
''' </remarks>
Public Interface IFDAnnualReportItem

    ''' <summary>
    ''' Same members as IHistoryItem, but neither interface inherits the other.
    ''' </summary>
    Property ForestName As String
    ReadOnly Property ItemID As Guid
    ReadOnly Property ItemType As Integer
    ReadOnly Property IsDeleted As Boolean
    ReadOnly Property IsDirty As Boolean
    ReadOnly Property IsNew As Boolean

    ''' <summary>
    ''' Save and Remove act on the item itself; IsNew, IsDirty and IsDeleted report its state.
    ''' </summary>
    Sub Save()
    Sub [Remove]()

End Interface
