Imports Bofrp.Core.Data

''' <summary>
''' Adapter that sends both region-list fetches to RegionList.GetAllRegionsList: one reads from an
''' open data reader, the other goes through an IDalFactory.
''' </summary>
Public Class RegionListFactoryAdapter

  Implements IRegionListFactoryAdapter


#Region "Public Methods"


  ''' <summary>
  ''' Fetches the appropriate region list using the IDataReader object.
  ''' </summary>
  ''' <param name="childData">An IDataReader object used to retrieve the
  ''' RegionList object.</param>
  ''' <returns>A RegionList object.</returns>
  Public Function FetchAllRegionList(ByVal childData As System.Data.IDataReader) As IRegionList _
        Implements IRegionListFactoryAdapter.FetchAllRegionList
    Return RegionList.GetAllRegionsList(childData)
  End Function

  Public Function FetchAllRegionList(ByVal dalFactory As IDalFactory) As IRegionList _
    Implements IRegionListFactoryAdapter.FetchAllRegionList
    Return RegionList.GetAllRegionsList(dalFactory)
  End Function


#End Region

End Class
