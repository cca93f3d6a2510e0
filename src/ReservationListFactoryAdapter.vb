Imports Bofrp.Core.Data

''' <summary>
''' Adapter that sends both reservation-list fetches to
''' ReservationList.GetReservationListForRegionCode.
''' </summary>
Public Class ReservationListFactoryAdapter

  Implements IReservationListFactoryAdapter


#Region "Public Methods"


  ''' <summary>
  ''' Fetches the appropriate reservation list using the
  ''' IDataReader object.
  ''' </summary>
  ''' <param name="childData">An IDataReader object used to retrieve the
  ''' ReservationList object.</param>
  ''' <returns>A ReservationList object.</returns>
  Public Function FetchReservationList(ByVal childData As System.Data.IDataReader) _
          As IReservationList Implements IReservationListFactoryAdapter.FetchReservationList
    ' No region code is passed on this path; only childData is handed over.
    Return ReservationList.GetReservationListForRegionCode(childData)
  End Function

  Public Function FetchReservationList(ByVal dalFactory As IDalFactory, _
          ByVal regionCode As String) As IReservationList Implements IReservationListFactoryAdapter.FetchReservationList
    Return ReservationList.GetReservationListForRegionCode( _
            dalFactory, regionCode)
  End Function

#End Region

End Class
