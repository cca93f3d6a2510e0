' Wraps one row of reservation data as a read-only CSLA object with three string properties.
' GetReservationListItem passes a data reader to DataPortal.FetchChild, which builds the object
' through the private constructor and runs Child_Fetch to copy the ReservationCode, ForestName and
' RegionCode columns. The setters are private and use LoadProperty, so values are set only while
' the row is fetched.
Imports Csla
Imports Csla.Data
Imports System.Text

''' <summary>
''' P3 Reservation
''' </summary>
<Serializable()>
Public Class ReservationListItem
    Inherits ReadOnlyBase(Of ReservationListItem)
    Implements IReservationListItem

#Region " Properties "

    ''' <summary>
    ''' Registering through the lambda gives CSLA the property name, and GetProperty and
    ''' LoadProperty use that to find the stored value.
    ''' </summary>
    Public Shared ReadOnly ReservationCodeProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(c) c.ReservationCode)
    Public Property ReservationCode() As String _
            Implements IReservationListItem.ReservationCode
        Get
            Return GetProperty(ReservationCodeProperty)
        End Get
        Private Set(ByVal value As String)
            ' LoadProperty stores the value directly without running authorization checks, which
            ' suits a read-only object.
            LoadProperty(ReservationCodeProperty, value)
        End Set
    End Property

    Public Shared ReadOnly ForestNameProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(c) c.ForestName)
    Public Property ForestName() As String _
            Implements IReservationListItem.ForestName
        Get
            Return GetProperty(ForestNameProperty)
        End Get
        Private Set(ByVal value As String)
            LoadProperty(ForestNameProperty, value)
        End Set
    End Property

    Public Shared ReadOnly RegionCodeProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(c) c.RegionCode)
    Public Property RegionCode() As String _
            Implements IReservationListItem.RegionCode
        Get
            Return GetProperty(RegionCodeProperty)
        End Get
        Private Set(ByVal value As String)
            LoadProperty(RegionCodeProperty, value)
        End Set
    End Property

#End Region

#Region " Client-side Business/Validation Rules "

    ''' <summary>
    ''' Adds the shared validation rules.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()

    End Sub

#End Region

#Region " Factory Methods "

    ''' <summary>
    ''' Adds the security rules.
    ''' </summary>
    Public Shared Sub AddObjectAuthorizationRules()

    End Sub

    ''' <summary>
    ''' The reader must be positioned on a row, and its runtime type must suit Child_Fetch's
    ''' SafeDataReader parameter.
    ''' </summary>
    Friend Shared Function GetReservationListItem(ByVal childData As IDataReader) As ReservationListItem

        ' FetchChild creates the instance and dispatches to the Child_Fetch overload that matches
        ' the argument.
        Return DataPortal.FetchChild(Of ReservationListItem)(childData)
    End Function

    ''' <summary>
    ''' The data portal creates instances through this private constructor, so callers must use the
    ''' factory.
    ''' </summary>
    Private Sub New()
        ' Prevent direct creation
    End Sub

#End Region

#Region " Data Access "

    ''' <summary>
    ''' Loads a ReservationListItem object from the given data reader.
    ''' </summary>
    ''' <param name="childData">The data reader.</param>
    Private Sub Child_Fetch(ByVal childData As SafeDataReader)

        ' SafeDataReader.GetString returns an empty string for a database null, so none of the
        ' three properties is loaded as Nothing.
        With childData
            LoadProperty(ReservationCodeProperty, .GetString("ReservationCode"))
            LoadProperty(ForestNameProperty, .GetString("ForestName"))
            LoadProperty(RegionCodeProperty, .GetString("RegionCode"))
        End With
    End Sub

#End Region

End Class
