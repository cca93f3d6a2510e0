''' <summary>
''' Marks the adapters the application factory creates; each list has its own adapter interface below.
''' </summary>
Public Interface IDomainObjectFactoryAdapter
End Interface

Public Interface IRegionListFactoryAdapter
    Inherits IDomainObjectFactoryAdapter
    Function FetchAllRegionList(ByVal childData As IDataReader) As IRegionList
    Function FetchAllRegionList(ByVal dalFactory As Bofrp.Core.Data.IDalFactory) As IRegionList
End Interface

Public Interface IReservationListFactoryAdapter
    Inherits IDomainObjectFactoryAdapter
    Function FetchReservationList(ByVal childData As IDataReader) As IReservationList
    Function FetchReservationList(ByVal dalFactory As Bofrp.Core.Data.IDalFactory, ByVal regionCode As String) As IReservationList
End Interface
