''' <summary>
''' Marks the reservation list held by the application state; callers cast to ReservationList.
''' </summary>
Public Interface IReservationList
End Interface
