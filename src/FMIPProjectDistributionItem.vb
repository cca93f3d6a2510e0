' Represents one row of the FMIP_ProjectDistributions table and keeps it in step with the database
' through IHistoryItem. An instance comes either from Load, which copies a data reader row and
' ends clean and not new, or from the Friend constructor, which assigns a fresh Guid and starts
' dirty and new. Property setters raise the dirty flag and Remove only flags the item. Save then
' chooses Delete, Insert or Update from those flags. Each of those three opens its own connection
' from CurrentDBConnection, so that property has to be set before Save is called.
Imports System.Data.OleDb
Imports Csla.Data

Public Class FMIPProjectDistributionItem
    Implements IHistoryItem

    ''' <summary>
    ''' Reassigned at the start of every Insert, Update and Delete and disposed by their Using
    ''' blocks, so its value only matters within one of those calls.
    ''' </summary>
    Dim DataConnectionManager As ConnectionManager(Of OleDbConnection)

#Region " Business Methods "

    ''' <summary>
    ''' Connection string passed to the Csla ConnectionManager by every data call; neither Fetch nor
    ''' the constructors set it, so it must be assigned on loaded and new items alike before Save.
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
    ''' Record key: read from DistributionRecordID by Fetch or made by Guid.NewGuid in the Friend
    ''' constructor, and bound as the first parameter of every insert, update and delete.
    ''' </summary>
    Private _Id As Guid
    Public ReadOnly Property ItemID As Guid Implements IHistoryItem.ItemID
        Get
            Return _Id
        End Get

    End Property

    ''' <summary>
    ''' Like the other string setters, Nothing becomes an empty string and only a real change raises
    ''' the dirty flag, so assigning the current value keeps an unchanged item out of Update.
    ''' </summary>
    Private _ReservationCode As String = String.Empty
    Public Property ReservationCode As String
        Get
            Return _ReservationCode
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            If Not _ReservationCode.Equals(value) Then
                _ReservationCode = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set only by the constructor or Fetch, and not among the columns Insert or Update write.
    ''' </summary>
    Private _regionCode As String = String.Empty
    Public ReadOnly Property RegionCode As String
        Get
            Return _regionCode
        End Get

    End Property
    ''' <summary>
    ''' The constructor also copies this into _fiscalYear as the starting fiscal year; like
    ''' RegionCode it is not sent by Insert or Update.
    ''' </summary>
    Private _reportingYear As Short = 0
    Public ReadOnly Property ReportingYear As Short
        Get
            Return _reportingYear
        End Get

    End Property
    Private _forestName As String = String.Empty
    Public Property ForestName As String Implements IHistoryItem.ForestName
        Get
            Return _forestName

        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            If Not _forestName.Equals(value) Then
                _forestName = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _forestClass As String = String.Empty
    Public Property ForestClass As String
        Get
            Return _forestClass

        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            If Not _forestClass.Equals(value) Then
                _forestClass = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Held as an enum but written to the FMIPCategory column as a short code through
    ''' GetFMIPStatusStringForType, and read back through GetFMIPStatusTypeForString.
    ''' </summary>
    Private _fmipSegment As FMIPSegmentType
    Friend Property FMIPSegment As FMIPSegmentType
        Get
            Return _fmipSegment
        End Get
        Set(ByVal value As FMIPSegmentType)
            If Not _fmipSegment.Equals(value) Then
                _fmipSegment = value
                _isDirty = True
            End If
        End Set
    End Property

    Private _projectName As String = String.Empty
    Public Property ProjectName As String
        Get
            Return _projectName
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            ' The change test compares the incoming text before it is cut and cleaned, so
            ' reassigning a value longer than 125 characters or one containing quotes raises the
            ' dirty flag again even when the stored text comes out the same.
            If Not _projectName.Equals(value) Then
                _projectName = value
                ' Keeps the first 125 characters; for example a 130-character name keeps
                ' characters 0 to 124 and drops the last five.
                If value.Length > 125 Then
                    _projectName = value.Substring(0, 125)
                End If
                ' Double and single quotes become spaces, so O'Neil Road is stored as O Neil Road;
                ' this runs after the cut, and a one-for-one replacement keeps the length at 125
                ' or less.
                _projectName = _projectName.Replace("""", " ")
                _projectName = _projectName.Replace("'", " ")
                _isDirty = True
            End If
        End Set
    End Property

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
    ''' <summary>
    ''' The three fund amounts are Single, matching the IEEESingle parameter types in the SQL and
    ''' the GetFloat reads in Fetch.
    ''' </summary>
    Private _availableFunds As Single = 0.0
    Public Property AvailableFunds As Single
        Get
            Return _availableFunds
        End Get
        Set(ByVal value As Single)
            If Not _availableFunds.Equals(value) Then
                _availableFunds = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _unavailableFunds As Single = 0.0
    Public Property UnavailableFunds As Single
        Get
            Return _unavailableFunds
        End Get
        Set(ByVal value As Single)
            If Not _unavailableFunds.Equals(value) Then
                _unavailableFunds = value
                _isDirty = True
            End If
        End Set
    End Property
    Private _actualFunds As Single = 0.0
    Public Property ActualFunds As Single
        Get
            Return _actualFunds
        End Get
        Set(ByVal value As Single)
            If Not _actualFunds.Equals(value) Then
                _actualFunds = value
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
            ' Compares through the getter, which returns _Comments, so as with ProjectName, text
            ' containing quotes never equals its cleaned stored form and raises the dirty flag on
            ' every assignment.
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
    Private _itemType As Integer = 0
    ''' <summary>
    ''' Fixed at 0 in this class, while FMIPRegionDistributionItem uses 1.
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

    ''' <summary>
    ''' Starts True; Fetch and Save are the only places that clear it.
    ''' </summary>
    Private _isNew As Boolean = True
    Public ReadOnly Property IsNew As Boolean Implements IHistoryItem.IsNew
        Get
            Return _isNew
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Private, so instances come only from Load or the Friend constructor.
    ''' </summary>
    Private Sub New()


    End Sub
    ''' <summary>
    ''' Reads the reader's current row, so the caller must already have advanced it with Read; the
    ''' result is marked stored and clean.
    ''' </summary>
    Friend Shared Function Load(ByVal dr As OleDbDataReader) As FMIPProjectDistributionItem
        Return New FMIPProjectDistributionItem(dr)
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
        ' A new item starts dirty and new, so its first Save runs Insert with this Guid as the
        ' key.
        _Id = System.Guid.NewGuid
        _regionCode = regioncode
        _reportingYear = reportingyear
        _fiscalYear = reportingyear
        _isDirty = True
        _isNew = True
    End Sub


#End Region

#Region "Business Methods"
    Friend Sub Save()
        ' A deleted, stored item goes to Delete, a new, undeleted item to Insert, and a stored,
        ' dirty item to Update. A new item that was removed matches none of these, so Remove on a
        ' fresh item followed by Save writes nothing.
        If Me.IsDeleted AndAlso Not Me.IsNew Then
            Me.Delete()
        ElseIf Me.IsNew AndAlso Not Me.IsDeleted Then
            Me.Insert()
        ElseIf Not Me.IsNew AndAlso Me.IsDirty Then
            Me.Update()
        Else
            ' object is in sync with db - nothing to do ...
        End If
        ' The flags are cleared after every branch, including the empty one, so a second Save on
        ' an unchanged item does nothing; if a database call throws, these lines are skipped and
        ' the flags keep their values. _isDeleted is never reset, so saving a deleted item again
        ' runs Delete again.
        _isDirty = False
        _isNew = False
    End Sub
    Private Sub IHistoryItem_Save() Implements IHistoryItem.Save
        Save()
    End Sub

    ''' <summary>
    ''' Only marks the item; the row is removed on the next Save, and only if it is already stored.
    ''' </summary>
    Friend Sub Remove()
        _isDeleted = True
    End Sub
    Private Sub IHistoryItem_Remove() Implements IHistoryItem.Remove
        Remove()
    End Sub

#End Region

#Region "DataAccess"
    Private Sub Fetch(ByVal dr As OleDbDataReader)
        ' Each column is looked up by name, so a reader without one of these columns makes
        ' GetOrdinal throw, while a NULL value leaves the field at its default, such as an empty
        ' string or 0.
        If Not dr.IsDBNull(dr.GetOrdinal("DistributionRecordID")) Then Me._Id = dr.GetGuid(dr.GetOrdinal("DistributionRecordID"))
        If Not dr.IsDBNull(dr.GetOrdinal("ReservationCode")) Then Me._ReservationCode = dr.GetString(dr.GetOrdinal("ReservationCode"))
        If Not dr.IsDBNull(dr.GetOrdinal("RegionCode")) Then Me._regionCode = dr.GetString(dr.GetOrdinal("RegionCode"))
        ' The reader's names (RPT_YEAR, CLASS, PROJCAT, FISCYEAR, AVAIL and so on) differ from the
        ' table columns Insert and Update write, so the query feeding Load has to supply exactly
        ' these names.
        If Not dr.IsDBNull(dr.GetOrdinal("RPT_YEAR")) Then Me._reportingYear = dr.GetInt16(dr.GetOrdinal("RPT_YEAR"))
        If Not dr.IsDBNull(dr.GetOrdinal("ForestName")) Then Me._forestName = dr.GetString(dr.GetOrdinal("ForestName"))
        If Not dr.IsDBNull(dr.GetOrdinal("CLASS")) Then Me._forestClass = dr.GetString(dr.GetOrdinal("CLASS"))
        If Not dr.IsDBNull(dr.GetOrdinal("PROJCAT")) Then Me._fmipSegment = GetFMIPStatusTypeForString(dr.GetString(dr.GetOrdinal("PROJCAT")))
        If Not dr.IsDBNull(dr.GetOrdinal("PROJNAME")) Then Me._projectName = dr.GetString(dr.GetOrdinal("PROJNAME"))
        If Not dr.IsDBNull(dr.GetOrdinal("FISCYEAR")) Then Me._fiscalYear = dr.GetInt16(dr.GetOrdinal("FISCYEAR"))
        If Not dr.IsDBNull(dr.GetOrdinal("AVAIL")) Then Me._availableFunds = dr.GetFloat(dr.GetOrdinal("AVAIL"))
        If Not dr.IsDBNull(dr.GetOrdinal("UNAVAIL")) Then Me._unavailableFunds = dr.GetFloat(dr.GetOrdinal("UNAVAIL"))
        If Not dr.IsDBNull(dr.GetOrdinal("ACTUAL")) Then Me._actualFunds = dr.GetFloat(dr.GetOrdinal("ACTUAL"))
        ' Unlike the other fields, this goes through the Comments setter, so quotes become spaces
        ' and the dirty flag is raised; the reset that follows is what leaves a loaded item clean.
        If Not dr.IsDBNull(dr.GetOrdinal("COMMENTS")) Then Me.Comments = dr.GetString(dr.GetOrdinal("COMMENTS"))
        ' Other values left as defaults
        _isDirty = False
        _isNew = False

    End Sub
    ''' <summary>
    ''' Maps stored category codes to enum members; any other string falls to Case Else and returns
    ''' Nothing, which becomes the enum's zero value.
    ''' </summary>
    Private Function GetFMIPStatusTypeForString(ByVal typestring As String) As FMIPSegmentType
        Select Case typestring
            Case "Rem_Sen"
                Return FMIPSegmentType.RemoteSensing
            Case "For_Map"
                Return FMIPSegmentType.ForestMapping
            Case "Fld_Inv"
                Return FMIPSegmentType.FieldInventory
            Case "Inv_Anl"
                Return FMIPSegmentType.InventoryAnalysis
            Case "For_His"
                Return FMIPSegmentType.ForestHistory
            Case "Int_Res"
                Return FMIPSegmentType.IRMP
            Case "Mgt_Pln"
                Return FMIPSegmentType.ManagementPlanning
            Case "Env_Asm"
                Return FMIPSegmentType.EnvironmentalAssessment
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Access-style query: the PARAMETERS clause names and types the inputs, and INSERT with a
    ''' SELECT and no FROM writes one row from them. OleDb binds parameters by position, not by
    ''' name, so the key must be added first and DoInsertUpdate must add the other nine in the
    ''' declared order.
    ''' </summary>
    Private Sub Insert()
        Dim sql As String = String.Empty

        'build sql
        sql = "PARAMETERS DistributionRecordID Guid, ReservationCode Text ( 255 ), ForestClass Text ( 255 ), FMIPCategory Text ( 255 ), FiscalYear Short, NeedAvail IEEESingle, NeedUnavail IEEESingle, ActualDistribution IEEESingle, ProjectName Text ( 255 ), DistributionComments Text ( 255 ); " &
                "INSERT INTO FMIP_ProjectDistributions ( " &
                "DistributionRecordID,                      ReservationCode, ForestClass, FMIPCategory, FiscalYear, NeedAvail, NeedUnavail, ActualDistribution, ProjectName, DistributionComments) " &
                        "SELECT [DistributionRecordID], [ReservationCode], [ForestClass], [FMIPCategory], [FiscalYear], [NeedAvail], [NeedUnavail], [ActualDistribution], [ProjectName], [DistributionComments] "

        ' False tells the Csla ConnectionManager that CurrentDBConnection is a connection string
        ' rather than a configuration name; the outer Using disposes the manager when the insert
        ' ends.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            ' tell the database what to do
            cm.CommandText = sql

            ' update command parameters
            cm.Parameters.AddWithValue("DistributionRecordID", _Id)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''DO UPDATE
            DoInsertUpdate(cm)

        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Declares the key first although it is used only in the WHERE clause, so under positional
    ''' binding it is added first, ahead of the nine values from DoInsertUpdate. The SET list writes
    ''' the same nine columns that Insert writes besides the key.
    ''' </summary>
    Private Sub Update()
        Dim sql = "PARAMETERS " &
                "DistributionRecordID Guid, ReservationCode Text( 255), ForestClass Text ( 255 ), FMIPCategory Text ( 255 ), FiscalYear Short, NeedAvail IEEESingle, NeedUnavail IEEESingle, ActualDistribution IEEESingle, ProjectName Text ( 255 ), DistributionComments Text ( 255 ); " &
                "UPDATE FMIP_ProjectDistributions SET " &
                    "FMIP_ProjectDistributions.ReservationCode = [ReservationCode], " &
                    "FMIP_ProjectDistributions.ForestClass = [ForestClass], " &
                    "FMIP_ProjectDistributions.FMIPCategory = [FMIPCategory], " &
                    "FMIP_ProjectDistributions.FiscalYear = [FiscalYear], " &
                    "FMIP_ProjectDistributions.NeedAvail = [NeedAvail], " &
                    "FMIP_ProjectDistributions.NeedUnavail = [NeedUnavail], " &
                    "FMIP_ProjectDistributions.ActualDistribution = [ActualDistribution], " &
                    "FMIP_ProjectDistributions.ProjectName = [ProjectName], " &
                    "FMIP_ProjectDistributions.DistributionComments = [DistributionComments]  " &
                "WHERE (((FMIP_ProjectDistributions.DistributionRecordID)=[DistributionRecordID]))"

        ' Opened as in Insert, with CurrentDBConnection taken as a connection string.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            ' tell the database what to do
            cm.CommandText = sql

            ' update command parameters
            cm.Parameters.AddWithValue("DistributionRecordID", _Id)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''DO UPDATE
            DoInsertUpdate(cm)
        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Shared tail of Insert and Update: the caller has already set CommandText and added the key,
    ''' and this adds the remaining values in PARAMETERS order and runs the command. Reordering
    ''' these lines would put values into the wrong columns, because OleDb ignores the names when
    ''' binding.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)
        With cm
            .CommandType = CommandType.Text

            With .Parameters
                .AddWithValue("ReservationCode", Me.ReservationCode)
                .AddWithValue("ForestClass", Me.ForestClass)
                ' Turns the enum back into the short code that Fetch decodes.
                .AddWithValue("FMIPCategory", GetFMIPStatusStringForType(_fmipSegment))
                .AddWithValue("FiscalYear", Me.FiscalYear)
                .AddWithValue("NeedAvail", Me.AvailableFunds)
                .AddWithValue("NeedUnavail", Me.UnavailableFunds)
                .AddWithValue("ActualDistribution", Me.ActualFunds)
                .AddWithValue("ProjectName", Me.ProjectName)
                .AddWithValue("DistributionComments", Me.Comments)
            End With

            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Uses the enum's numeric value as the array index, so the codes must be listed in the enum's
    ''' numeric order starting at 0, and a value outside 0 to 7 throws IndexOutOfRangeException. For
    ''' example, a value of 2 gives Fld_Inv.
    ''' </summary>
    Private Function GetFMIPStatusStringForType(ByVal index As FMIPSegmentType) As String
        Dim status As String() = {"Rem_Sen", "For_Map", "Fld_Inv", "Inv_Anl", "For_His", "Int_Res", "Mgt_Pln", "Env_Asm"}
        Return status(index)
    End Function
    ''' <summary>
    ''' Deletes the single row whose DistributionRecordID equals _Id, using Access DELETE syntax
    ''' with the key as its only parameter.
    ''' </summary>
    Private Sub Delete()
        Dim sql = "PARAMETERS [DistributionRecordID] Guid;DELETE(FMIP_ProjectDistributions.DistributionRecordID)FROM(FMIP_ProjectDistributions)WHERE(((FMIP_ProjectDistributions.DistributionRecordID) = [DistributionRecordID]))"

        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            ' tell the database what to do
            cm.CommandText = sql
            cm.Parameters.AddWithValue("DistributionRecordID", _Id)

            cm.ExecuteNonQuery()
        End Using
        End Using

    End Sub
#End Region

End Class
