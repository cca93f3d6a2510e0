' Builds a read-only, bindable list of regions with one RegionListItem per reader row, through
' CSLA's child data portal. There are two entry points: one takes a reader that is already open,
' and the other takes a DAL factory that builds its own data provider. Either way, the list is
' unlocked and its events are silenced while it loads, then relocked afterward.
Imports System.Data.SqlClient
Imports Csla
Imports Csla.Data
Imports Csla.Validation
Imports Bofrp.Core.Data

<Serializable()> _
Public Class RegionList : Inherits ReadOnlyBindingListBase(Of RegionList, RegionListItem)
  Implements IRegionList

  Private Shared Sub AddObjectAuthorizationRules()    
  End Sub


  ''' <summary>
  ''' The argument is typed Object, so the portal picks the Child_Fetch overload from its runtime
  ''' type; an IDataReader reaches the reader overload.
  ''' </summary>
  Public Shared Function GetAllRegionsList(ByVal childData As Object) As RegionList
    Return (DataPortal.FetchChild(Of RegionList)(childData))
  End Function

  Public Shared Function GetAllRegionsList(ByVal dalFactory As IDalFactory) As RegionList
    Return (DataPortal.FetchChild(Of RegionList)(dalFactory))
  End Function


  Private Sub New()
    ' prevent direct creation
  End Sub
  Private Sub Child_Fetch(ByVal childData As System.Data.IDataReader)
    ' The list must be writable to Add rows, and silencing change events avoids one notification
    ' per added item.
    Me.RaiseListChangedEvents = False
    Me.IsReadOnly = False
    Using dr = New SafeDataReader(childData)
      Do While dr.Read
        Me.Add(RegionListItem.GetRegionListItem(dr))
      Loop
    End Using
    ' Restore the locked, notifying state only after every row has loaded.
    Me.IsReadOnly = True
    Me.RaiseListChangedEvents = True
  End Sub

  Private Sub Child_Fetch(ByVal dalFactory As IDalFactory)
    Me.RaiseListChangedEvents = False
    Me.IsReadOnly = False

    ' The factory supplies both the provider and its connection string.
    Dim dalManager As IRegionData = dalFactory.CreateDataProvider(Of IRegionData)(dalFactory.CreateConnectionStringBuilder().ConnectionString)
    Using (dalManager)
      ' Disposing this reader also closes the connection, because FetchInfoList opened the reader
      ' with CloseConnection.
      Using dr As New SafeDataReader(dalManager.FetchInfoList())
        While dr.Read
          Me.Add(RegionListItem.GetRegionListItem(dr))
        End While
      End Using
    End Using
    Me.IsReadOnly = True
    Me.RaiseListChangedEvents = True
  End Sub

End Class
