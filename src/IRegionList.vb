''' <summary>
''' Marks the region list held by the application state; callers cast to RegionList.
''' </summary>
Public Interface IRegionList
End Interface
