''' <summary>
''' One reservation entry, held as editable code, forest name and region code.
''' </summary>
Public Interface IReservationListItem

    Property ReservationCode() As String
    Property ForestName() As String
    Property RegionCode() As String
End Interface
