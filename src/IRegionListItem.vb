''' <summary>
''' Defines the behavior for a class that acts as a object level representation of a region list item.
''' </summary>
Public Interface IRegionListItem
    ''' <summary>
    ''' Id is a Guid, while reservation lookups take the string RegionCode.
    ''' </summary>
    Property Id() As Guid
    Property RegionCode() As String
    Property Name() As String
End Interface
