' Holds a read-only list of reservation items for one region, filled through the CSLA data portal.
' It fills either from a reader the caller already has, or by building a data provider from a DAL
' factory and querying by region code. DataPortal.Fetch picks the DataPortal_Fetch overload by
' argument type, an IDataReader or a ReservationListCriteria. Each overload unlocks the list, adds
' one item per row, then locks it again.
Imports Bofrp.Core.Data
Imports Csla
Imports Csla.Data

<Serializable>
Public Class ReservationList
    Inherits ReadOnlyBindingListBase(Of ReservationList, ReservationListItem)
    Implements IReservationList

#Region " Private Const & Variables "

    Private Shared Sub AddObjectAuthorizationRules()
    End Sub

#End Region

#Region " Public Business Methods "

    ''' <summary>
    ''' The reader is read to its end inside the fetch and is disposed along with the SafeDataReader
    ''' that wraps it.
    ''' </summary>
    Public Shared Function GetReservationListForRegionCode(childData As IDataReader) As ReservationList
        Return DataPortal.Fetch(Of ReservationList)(childData)
    End Function

    Public Shared Function GetReservationListForRegionCode(dalFactory As IDalFactory, regionCode As String) As ReservationList
        Return DataPortal.Fetch(Of ReservationList)(New ReservationListCriteria(dalFactory, regionCode))
    End Function

#End Region

    ''' <summary>
    ''' Private, so instances come only from the data portal through the shared factory methods.
    ''' </summary>
    Private Sub New()
    End Sub

#Region " Data Access "

    Private Sub DataPortal_Fetch(childData As IDataReader)
        ' Change notifications are off during the bulk load and are switched back on afterwards,
        ' whatever their earlier value.
        RaiseListChangedEvents = False
        ' Add is refused while IsReadOnly is true, so the list is opened only for the load.
        IsReadOnly = False
        Using dr As New SafeDataReader(childData)
            Do While dr.Read
                Add(ReservationListItem.GetReservationListItem(dr))
            Loop
        End Using
        IsReadOnly = True
        RaiseListChangedEvents = True
    End Sub

    Private Sub DataPortal_Fetch(criteria As ReservationListCriteria)
        Dim providerFactory As IDalFactory = criteria.ProviderFactory
        ' The provider gets the factory's connection string, and leaving this Using disposes the
        ' provider after the reader.
        Using dp As IReservationData = providerFactory.CreateDataProvider(Of IReservationData)(providerFactory.CreateConnectionStringBuilder().ConnectionString)

            Using dr As SafeDataReader = New SafeDataReader(dp.FetchReservationListForRegionCode(criteria.RegionCode))
                ' The current notification setting is saved here and put back unchanged once
                ' loading ends.
                Dim raiseEvents = RaiseListChangedEvents
                IsReadOnly = False
                Do While dr.Read()
                    Add(ReservationListItem.GetReservationListItem(dr))
                Loop
                IsReadOnly = True
                RaiseListChangedEvents = raiseEvents
            End Using
        End Using
    End Sub

#End Region

#Region " Criteria Class "

    ''' <summary>
    ''' Serializable so it can cross the data portal; its values are set once in the constructor
    ''' through private setters and stored in CSLA's registered properties.
    ''' </summary>
    <Serializable()>
    Public Class ReservationListCriteria
        Inherits CriteriaBase(Of ReservationListCriteria)

        Public Shared ReadOnly ProviderFactoryProperty As PropertyInfo(Of IDalFactory) = RegisterProperty(Of IDalFactory)(Function(c) c.ProviderFactory)
        Public Shared ReadOnly RegionCodeProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(c) c.RegionCode)

        Public Property ProviderFactory As IDalFactory
            Get
                Return ReadProperty(ProviderFactoryProperty)
            End Get
            Private Set(value As IDalFactory)
                LoadProperty(ProviderFactoryProperty, value)
            End Set
        End Property

        Public Property RegionCode As String
            Get
                Return ReadProperty(RegionCodeProperty)
            End Get
            Private Set(value As String)
                LoadProperty(RegionCodeProperty, value)
            End Set
        End Property

        Public Sub New(providerFactory As IDalFactory, regionCode As String)
            Me.ProviderFactory = providerFactory
            Me.RegionCode = regionCode
        End Sub

    End Class

#End Region

End Class
