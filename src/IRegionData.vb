Imports Quarara.Core.Data

''' <summary>
''' Describes the APIs for providing access to persisted data stored in a data store
''' </summary>
Public Interface IRegionData
  Inherits IDataProvider
  ''' <summary>
  ''' The caller owns the returned reader and should dispose it when done.
  ''' </summary>
  Function FetchInfoList() As IDataReader
End Interface
