Imports Quarara.Core.Data


''' <summary>
''' Provides access to persisted data stored in a data store.
''' </summary>
Public Interface IReservationData
  Inherits IDataProvider
  ''' <summary>
  ''' Filters by the string region code, not the region's Guid; the caller disposes the reader.
  ''' </summary>
  Function FetchReservationListForRegionCode(ByVal regionCode As String) As IDataReader
End Interface
