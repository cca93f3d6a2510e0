''' <summary>
''' Picks an adapter by comparing the generic type argument: RegionList yields a
''' RegionListFactoryAdapter, ReservationList yields a ReservationListFactoryAdapter, and any other
''' type throws NotImplementedException, so callers may request only these two list types.
''' </summary>
Public Class InFoDatApplicationFactory

  Implements IApplicationFactory


#Region "Public Methods"


  ''' <summary>
  ''' Creates a new Domain object factory
  ''' </summary>
  ''' <returns>A Domain Object Factory.</returns>
  Public Function CreateDomainObjectFactoryAdapter(Of T)() As IDomainObjectFactoryAdapter Implements IApplicationFactory.CreateDomainObjectFactoryAdapter
    Dim factory As IDomainObjectFactoryAdapter = Nothing
    If GetType(RegionList) Is GetType(T) Then
      factory = New RegionListFactoryAdapter
    ElseIf GetType(ReservationList) Is GetType(T) Then
      factory = New ReservationListFactoryAdapter
    Else
      Throw New NotImplementedException
    End If
    Return factory
  End Function

#End Region

End Class
