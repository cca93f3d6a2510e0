' Represents one row of FMIP_RegionalDistributions and keeps it in step through IHistoryItem in
' the same way as the project item. Load copies a reader row as stored and clean, and the Friend
' constructor builds a new, dirty item with a fresh Guid. Setters raise the dirty flag, Remove
' flags deletion, and Save picks Delete, Insert or Update. Each of those calls opens its own
' connection from CurrentDBConnection, which has to be set first.
Imports System.Data.OleDb
Imports Csla.Data

Public Class FMIPRegionDistributionItem
    Implements IHistoryItem

    ''' <summary>
    ''' Reassigned by every Insert, Update and Delete and disposed by their Using blocks, so it only
    ''' matters within one call.
    ''' </summary>
    Dim DataConnectionManager As ConnectionManager(Of OleDbConnection)

#Region " Business Methods "
    ''' <summary>
    ''' Connection string given to the Csla ConnectionManager; nothing in the class sets it, so
    ''' callers assign it before Save.
    ''' </summary>
    Private _CurrentDBConnection As String
    Public Property CurrentDBConnection As String
        Get
            Return _CurrentDBConnection
        End Get
        Set(value As String)
            _CurrentDBConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Fixed label returned through IHistoryItem.ForestName; it is never read from or written to
    ''' the table, and setting it does not raise the dirty flag.
    ''' </summary>
    Public Property ForestName As String = "Regional" Implements IHistoryItem.ForestName

    Private _Id As Guid
    Public ReadOnly Property ItemID As Guid Implements IHistoryItem.ItemID
        Get
            Return _Id
        End Get

    End Property

    ''' <summary>
    ''' Only the constructor and Fetch change it, but unlike in the project item, Insert and Update
    ''' write it.
    ''' </summary>
    Private _regionCode As String = String.Empty
    Public ReadOnly Property RegionCode As String
        Get
            Return _regionCode
        End Get

    End Property

    ''' <summary>
    ''' The constructor stores its reportingyear argument here; this class keeps no separate
    ''' reporting year.
    ''' </summary>
    Private _fiscalYear As Short = 0
    Public Property FiscalYear As Short
        Get
            Return _fiscalYear
        End Get
        Set(ByVal value As Short)
            If Not _fiscalYear.Equals(value) Then
                _fiscalYear = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _distributionNumber As Short = 0
    Public Property DistributionNumber As Short
        Get
            Return _distributionNumber
        End Get
        Set(ByVal value As Short)
            If Not _distributionNumber.Equals(value) Then
                _distributionNumber = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer matches the Long parameter type in the SQL, which is a 32-bit integer in Access, and
    ''' the GetInt32 read in Fetch.
    ''' </summary>
    Private _distributionAmount As Integer = 0
    Public Property DistributionAmount As Integer
        Get
            Return _distributionAmount
        End Get
        Set(ByVal value As Integer)
            If Not _distributionAmount.Equals(value) Then
                _distributionAmount = value
                _isDirty = True
            End If

        End Set
    End Property

    Private _Comments As String = String.Empty
    Public Property Comments As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            ' The change test uses the raw incoming text, so any value containing quotes differs
            ' from its cleaned stored form and raises the dirty flag each time it is assigned.
            If Not Comments.Equals(value) Then
                _Comments = value
                _Comments = _Comments.Replace("""", " ")
                _Comments = _Comments.Replace("'", " ")
                _isDirty = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a place filling for when changes are implemented to database.
    ''' </summary>
    Private _itemType As Integer = 1
    ''' <summary>
    ''' Fixed at 1 here, while FMIPProjectDistributionItem uses 0.
    ''' </summary>
    Public ReadOnly Property ItemType As Integer Implements IHistoryItem.ItemType
        Get
            Return _itemType
        End Get
    End Property
    Private _isDeleted As Boolean = False
    Public ReadOnly Property IsDeleted As Boolean Implements IHistoryItem.IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    Private _isDirty As Boolean = False
    Public ReadOnly Property IsDirty As Boolean Implements IHistoryItem.IsDirty
        Get
            Return _isDirty
        End Get
    End Property

    Private _isNew As Boolean = True
    Public ReadOnly Property IsNew As Boolean Implements IHistoryItem.IsNew
        Get
            Return _isNew
        End Get
    End Property

#End Region

#Region "Constructors"

    Private Sub New()


    End Sub
    Friend Shared Function Load(ByVal dr As OleDbDataReader) As FMIPRegionDistributionItem
        Return New FMIPRegionDistributionItem(dr)
    End Function

    Private Sub New(ByVal dr As OleDbDataReader)
        Fetch(dr)

    End Sub
    ''' <summary>
    ''' Creates a new one for the specified reporting year and region codes, also assigns a unique id for new object.
    ''' </summary>
    ''' <param name="regioncode"></param>
    ''' <param name="reportingyear"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal regioncode As String, ByVal reportingyear As Short)
        _Id = System.Guid.NewGuid
        _regionCode = regioncode
        _fiscalYear = reportingyear
        _isDirty = True
        _isNew = True
    End Sub


#End Region

#Region "Business Methods"
    ''' <summary>
    ''' Same decision table as the project item: a removed item that was never stored is neither
    ''' inserted nor deleted, and the flags are cleared after any branch that does not throw.
    ''' </summary>
    Friend Sub Save()
        If Me.IsDeleted AndAlso Not Me.IsNew Then
            Me.Delete()
        ElseIf Me.IsNew AndAlso Not Me.IsDeleted Then
            Me.Insert()
        ElseIf Not Me.IsNew AndAlso Me.IsDirty Then
            Me.Update()
        Else
            ' object is in sync with db - nothing to do ...
        End If
        _isDirty = False
        _isNew = False
    End Sub
    Private Sub IHistoryItem_Save() Implements IHistoryItem.Save
        Save()
    End Sub
    ''' <summary>
    ''' Only flags the item; the next Save deletes the row if it is already stored.
    ''' </summary>
    Friend Sub Remove()
        _isDeleted = True
    End Sub
    Private Sub IHistoryItem_Remove() Implements IHistoryItem.Remove
        Remove()
    End Sub

#End Region

#Region "DataAccess"
    ''' <summary>
    ''' These reader names match the table columns that Insert and Update write. A missing column
    ''' makes GetOrdinal throw, while a NULL leaves the default.
    ''' </summary>
    Private Sub Fetch(ByVal dr As OleDbDataReader)
        If Not dr.IsDBNull(dr.GetOrdinal("RegionalDistRecordID")) Then Me._Id = dr.GetGuid(dr.GetOrdinal("RegionalDistRecordID"))
        If Not dr.IsDBNull(dr.GetOrdinal("RegionCode")) Then Me._regionCode = dr.GetString(dr.GetOrdinal("RegionCode"))
        If Not dr.IsDBNull(dr.GetOrdinal("FiscalYear")) Then Me._fiscalYear = dr.GetInt16(dr.GetOrdinal("FiscalYear"))
        If Not dr.IsDBNull(dr.GetOrdinal("DistributionNumber")) Then Me._distributionNumber = dr.GetInt16(dr.GetOrdinal("DistributionNumber"))
        If Not dr.IsDBNull(dr.GetOrdinal("DistributionAmount")) Then Me._distributionAmount = dr.GetInt32(dr.GetOrdinal("DistributionAmount"))
        ' Goes through the setter, so quotes become spaces; the dirty flag this raises is cleared
        ' by the reset below.
        If Not dr.IsDBNull(dr.GetOrdinal("DistributionComments")) Then Me.Comments = dr.GetString(dr.GetOrdinal("DistributionComments"))
        ' Other values left as defaults
        _isDirty = False
        _isNew = False

    End Sub

    ''' <summary>
    ''' Parameters are bound by position: RegionalDistRecordID first, then the five values
    ''' DoInsertUpdate adds in the declared order.
    ''' </summary>
    Private Sub Insert()
        Dim sql As String = String.Empty

        'build sql
        sql = "PARAMETERS RegionalDistRecordID Guid,RegionCode Text ( 255 ), FiscalYear Short, DistributionNumber Short, DistributionAmount Long, DistributionComments Text ( 255 ); " &
                    "INSERT INTO FMIP_RegionalDistributions ( " &
                        "RegionalDistRecordID, RegionCode, FiscalYear, DistributionNumber, DistributionAmount, DistributionComments " &
                    ") " &
                    "SELECT    [RegionalDistRecordID], [RegionCode], [FiscalYear], [DistributionNumber], [DistributionAmount], [DistributionComments]"

        ' False makes the Csla ConnectionManager treat CurrentDBConnection as a connection string;
        ' the outer Using disposes the manager afterwards.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            ' tell the database what to do
            cm.CommandText = sql

            ' update command parameters
            cm.Parameters.AddWithValue("RegionalDistRecordID", _Id)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''DO UPDATE
            DoInsertUpdate(cm)

        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Writes RegionCode back from the value the item was loaded or built with, alongside the other
    ''' four columns; the key is declared, and so added, first.
    ''' </summary>
    Private Sub Update()
        Dim sql As String
        sql = "PARAMETERS RegionalDistRecordID Guid,RegionCode Text ( 255 ), FiscalYear Short, DistributionNumber Short, DistributionAmount Long, DistributionComments Text ( 255 ); " &
                "UPDATE FMIP_RegionalDistributions SET " &
                    "FMIP_RegionalDistributions.RegionCode = [RegionCode], " &
                    "FMIP_RegionalDistributions.FiscalYear = [FiscalYear], " &
                    "FMIP_RegionalDistributions.DistributionNumber = [DistributionNumber], " &
                    "FMIP_RegionalDistributions.DistributionAmount = [DistributionAmount], " &
                    "FMIP_RegionalDistributions.DistributionComments = [DistributionComments] " &
                "WHERE (((FMIP_RegionalDistributions.RegionalDistRecordID)=[RegionalDistRecordID]))"

        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            ' tell the database what to do
            cm.CommandText = sql

            ' update command parameters
            cm.Parameters.AddWithValue("RegionalDistRecordID", _Id)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''DO UPDATE
            DoInsertUpdate(cm)
        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Adds the five non-key values after the key the caller added, matching the PARAMETERS order,
    ''' then runs the command.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)
        With cm
            .CommandType = CommandType.Text

            With .Parameters
                .AddWithValue("RegionCode", Me.RegionCode)
                .AddWithValue("FiscalYear", Me.FiscalYear)
                .AddWithValue("DistributionNumber", Me.DistributionNumber)
                .AddWithValue("DistributionAmount", Me.DistributionAmount)
                .AddWithValue("DistributionComments", Me.Comments)
            End With

            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Deletes the single row whose RegionalDistRecordID equals _Id.
    ''' </summary>
    Private Sub Delete()
        Dim sql = "PARAMETERS [RegionalDistRecordID] Guid;DELETE(FMIP_RegionalDistributions.RegionalDistRecordID)FROM(FMIP_RegionalDistributions)WHERE(((FMIP_RegionalDistributions.RegionalDistRecordID) = [RegionalDistRecordID]))"

        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            ' tell the database what to do
            cm.CommandText = sql
            cm.Parameters.AddWithValue("RegionalDistRecordID", _Id)

            cm.ExecuteNonQuery()
        End Using
        End Using

    End Sub
#End Region

End Class
