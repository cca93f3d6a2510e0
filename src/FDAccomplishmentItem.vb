' Represents one accomplished-project row of an annual report, stored in the
' FD_AccomplishedProjects table of a Jet/Access database reached through OLE DB, and tracks
' whether the row is new, changed or marked for removal. Objects come from one of two paths. Load
' copies a reader row through Fetch and marks the item clean and existing. The Friend constructor
' gives the item a fresh Guid and marks it new and dirty. Property setters raise the shared dirty
' flag only when a value really changes. Save reads the three status flags to choose Delete,
' Insert or Update, and each of these opens a CSLA connection manager from CurrentDBConnection, so
' that property must be set before saving.
Imports Csla
Imports Csla.Data
Imports System.Data.OleDb
Public Class FDAccomplishmentItem
    Implements IFDAnnualReportItem

#Region " Private Declarations "
        ' Database connection

    Private DataConnectionManager As ConnectionManager(Of OleDb.OleDbConnection)
    ''' <summary>
    ''' Passed to GetManager with False as the second argument, so CSLA treats it as a full
    ''' connection string rather than a configuration name; nothing in this class assigns it, so the
    ''' owner must set it before Save reaches the database.
    ''' </summary>
    Private _CurrentDBConnection As String


    ' Variables Maps To Datatable Columns/Fields

    Private _Id As Guid

    Private _ReservationID As Guid

    Private _ReservationCode As String = String.Empty

    ''' <summary>
    ''' Set only by the Friend constructor; Fetch does not read a region column, so a loaded item
    ''' keeps String.Empty.
    ''' </summary>
    Private _regionCode As String = String.Empty

    ''' <summary>
    ''' Held as Integer, but read with GetInt16 and declared Short in the SQL parameter lists.
    ''' </summary>
    Private _fiscalYear As Integer = 0

    Private _forestName As String = String.Empty

    Private _projectName As String = String.Empty

    Private _Comments As String = String.Empty

    Private _itemType As Integer = 0

    Private _FDTSSegmentType As FDTSReportType

    Private _FundingSource As String = ""

    Private _FundingAllocation As Double = 0

    Private _PlantingAcres As Double = 0

    Private _PlantingCosts As Double = 0

    Private _PrecommercialThinAcres As Double = 0

    Private _PrecommercialThinCosts As Double = 0

    Private _OtherProjectDescription As String = ""

    Private _OtherProjectAcres As Double = 0

    Private _OtherProjectMetric As String = ""

    Private _OtherProjectCosts As Double = 0

    Private _AdminCosts As Double = 0

    Private _CarryoverFunds As Double = 0


    ' DB Status

    Private _isDeleted As Boolean = False
    ''' <summary>
    ''' Status flags that drive Save: _isNew selects Insert, _isDeleted selects Delete, and _isDirty
    ''' gates Update for existing rows.
    ''' </summary>
    Private _isDirty As Boolean = False
    ''' <summary>
    ''' Starts True, so an object built by any constructor counts as new until Fetch or Save clears
    ''' it.
    ''' </summary>
    Private _isNew As Boolean = True
#End Region
#Region " Public Properties & Methods "
    Public Property CurrentDBConnection() As String
        Get
            Return _CurrentDBConnection
        End Get
        Set(ByVal value As String)
            _CurrentDBConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Assigned only by the constructor or Fetch; it is also the key that the WHERE clauses of
    ''' Update and Delete match on.
    ''' </summary>
    Public ReadOnly Property ItemID() As Guid Implements IFDAnnualReportItem.ItemID
        Get
            Return _Id
        End Get
    End Property

    ''' <summary>
    ''' Every setter here follows one pattern: compare first, then assign and set _isDirty only on a
    ''' real change, so assigning the current value leaves a loaded item clean.
    ''' </summary>
    Public Property ReservationID() As Guid

        Get
            Return _ReservationID
        End Get
        Set(ByVal value As Guid)
            If Not _ReservationID.Equals(value) Then
                _ReservationID = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing is turned into String.Empty, so the Equals call below never runs on a null field and
    ''' the database receives an empty string rather than a null.
    ''' </summary>
    Public Property ReservationCode() As String

        Get
            Return _ReservationCode
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            If Not _ReservationCode.Equals(value) Then
                _ReservationCode = value
                _isDirty = True
            End If
        End Set
    End Property

    Public ReadOnly Property RegionCode() As String

        Get
            Return _regionCode
        End Get
    End Property

    Public Property FiscalYear() As Integer

        Get
            Return _fiscalYear
        End Get
        Set(ByVal value As Integer)
            If Not _fiscalYear.Equals(value) Then
                _fiscalYear = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property ForestName() As String Implements IFDAnnualReportItem.ForestName

        Get
            Return _forestName
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            If Not _forestName.Equals(value) Then
                _forestName = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property ProjectName() As String

        Get
            Return _projectName
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' The comparison uses the raw input while the field holds the cleaned text; for
            ' example, assigning "Oak's" stores "Oak s", and assigning "Oak's" again still differs
            ' and marks the item dirty again.
            If Not _projectName.Equals(value) Then
                _projectName = value
                ' Truncated to at most 125 characters before cleaning, so a 130-character name
                ' keeps its first 125.
                If value.Length > 125 Then
                    _projectName = value.Substring(0, 125)
                End If

                ' Double and single quotes become spaces, so the stored text never contains either
                ' character and its length is unchanged.
                _projectName = _projectName.Replace("""", " ")
                _projectName = _projectName.Replace("'", " ")
                _isDirty = True
            End If
        End Set
    End Property

    Public Property Comments() As String

        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Gets the same quote-to-space cleaning as ProjectName but no length limit; Fetch also
            ' goes through this setter, so text loaded from the database is cleaned as well.
            If Not Comments.Equals(value) Then
                _Comments = value
                _Comments = _Comments.Replace("""", " ")
                _Comments = _Comments.Replace("'", " ")
                _isDirty = True
            End If
        End Set
    End Property

    Public ReadOnly Property ItemType() As Integer Implements IFDAnnualReportItem.ItemType
        Get
            Return _itemType
        End Get
    End Property

    Friend Property FMIPSegment() As FDTSReportType

        Get
            Return _FDTSSegmentType
        End Get
        Set(ByVal value As FDTSReportType)
            If Not _FDTSSegmentType.Equals(value) Then
                _FDTSSegmentType = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property FundingSource() As String

        Get
            Return _FundingSource
        End Get
        Set(ByVal value As String)
            If Not _FundingSource.Equals(value) Then
                _FundingSource = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property FundingAllocation() As Double

        Get
            Return _FundingAllocation
        End Get
        Set(ByVal value As Double)
            If Not _FundingAllocation.Equals(value) Then
                _FundingAllocation = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property PlantingAcres() As Double

        Get
            Return _PlantingAcres
        End Get
        Set(ByVal value As Double)
            If Not _PlantingAcres.Equals(value) Then
                _PlantingAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property PlantingCosts() As Double

        Get
            Return _PlantingCosts
        End Get
        Set(ByVal value As Double)
            If Not _PlantingCosts.Equals(value) Then
                _PlantingCosts = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property PrecommercialThinAcres() As Double

        Get
            Return _PrecommercialThinAcres
        End Get
        Set(ByVal value As Double)
            If Not _PrecommercialThinAcres.Equals(value) Then
                _PrecommercialThinAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property PrecommercialThinCosts() As Double

        Get
            Return _PrecommercialThinCosts
        End Get
        Set(ByVal value As Double)
            If Not _PrecommercialThinCosts.Equals(value) Then
                _PrecommercialThinCosts = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property OtherProjectDescription() As String

        Get
            Return _OtherProjectDescription
        End Get
        Set(ByVal value As String)
            ' Null or empty input is ignored, so text here cannot be cleared through the property;
            ' for example, after "Fence repair" is stored, assigning "" keeps it and leaves
            ' _isDirty unchanged.
            If Not String.IsNullOrEmpty(value) AndAlso Not _OtherProjectDescription.Equals(value) Then
                _OtherProjectDescription = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property OtherProjectAcres() As Double

        Get
            Return _OtherProjectAcres
        End Get
        Set(ByVal value As Double)
            If Not _OtherProjectAcres.Equals(value) Then
                _OtherProjectAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property OtherProjectMetric() As String

        Get
            Return _OtherProjectMetric
        End Get
        Set(ByVal value As String)
            If Not _OtherProjectMetric.Equals(value) Then
                _OtherProjectMetric = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property OtherProjectCosts() As Double

        Get
            Return _OtherProjectCosts
        End Get
        Set(ByVal value As Double)
            If Not _OtherProjectCosts.Equals(value) Then
                _OtherProjectCosts = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property AdminCosts() As Double

        Get
            Return _AdminCosts
        End Get
        Set(ByVal value As Double)
            If Not _AdminCosts.Equals(value) Then
                _AdminCosts = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property CarryoverFunds() As Double

        Get
            Return _CarryoverFunds
        End Get
        Set(ByVal value As Double)
            If Not _CarryoverFunds.Equals(value) Then
                _CarryoverFunds = value
                _isDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set only by Remove; Save does not clear it.
    ''' </summary>
    Public ReadOnly Property IsDeleted() As Boolean Implements IFDAnnualReportItem.IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    ''' <summary>
    ''' Cleared by Fetch, and by Save whichever branch it took.
    ''' </summary>
    Public ReadOnly Property IsDirty() As Boolean Implements IFDAnnualReportItem.IsDirty
        Get
            Return _isDirty
        End Get
    End Property

    Public ReadOnly Property IsNew() As Boolean Implements IFDAnnualReportItem.IsNew
        Get
            Return _isNew
        End Get
    End Property

#End Region
#Region " Factory Interface "
        ''' <summary>
        ''' Kept private so that callers must go through Load or the Friend constructor; it would
        ''' leave _Id empty and _isNew True.
        ''' </summary>
        Private Sub New()
    End Sub

    ''' <summary>
    ''' Factory for existing rows. The caller owns the reader and must already have advanced it to
    ''' the row to copy.
    ''' </summary>
    Friend Shared Function Load(ByVal dr As OleDb.OleDbDataReader) As FDAccomplishmentItem
        Return New FDAccomplishmentItem(dr)
    End Function

    Private Sub New(ByVal dr As OleDb.OleDbDataReader)
        Fetch(dr)
    End Sub

    ''' <summary>
    ''' Builds an unsaved item: a new Guid becomes its key, and the dirty and new flags make its
    ''' first Save take the Insert branch.
    ''' </summary>
    Friend Sub New(ByVal regioncode As String, ByVal fiscalYear As Short)
        ' Insert a new item
        _Id = Guid.NewGuid()
        _regionCode = regioncode
        _fiscalYear = fiscalYear


        _fiscalYear = fiscalYear
        _isDirty = True
        _isNew = True
    End Sub

    ''' <summary>
    ''' Runs at most one database action: existing rows marked deleted are deleted, new rows not
    ''' marked deleted are inserted, and changed existing rows are updated. A new item removed
    ''' before its first save matches no branch, so nothing is written.
    ''' </summary>
    Friend Sub Save()
        If IsDeleted AndAlso Not IsNew Then
            Delete()
        ElseIf IsNew AndAlso Not IsDeleted Then
            Insert()
        ElseIf Not IsNew AndAlso IsDirty Then
            Update()
        End If

        ' If the chosen action throws, these lines are skipped and the flags keep their values, so
        ' Save can be retried. Otherwise they are cleared even when no branch ran.
        _isDirty = False
        _isNew = False
    End Sub

    ''' <summary>
    ''' Explicit interface member that forwards to the Friend Save, so code holding only
    ''' IFDAnnualReportItem can trigger persistence.
    ''' </summary>
    Private Sub IFDAnnualReportItem_Save() Implements IFDAnnualReportItem.Save
        Me.Save()
    End Sub
    ''' <summary>
    ''' Only marks the item; the row is deleted at the next Save, and only if the item is not new.
    ''' </summary>
    Friend Sub Remove()
        _isDeleted = True
    End Sub

    Private Sub IFDAnnualReportItem_Remove() Implements IFDAnnualReportItem.Remove
        Me.Remove()
    End Sub
#End Region
#Region " Data Access "
        ''' <summary>
        ''' Copies the current reader row into the fields. Every column named below must be in the
        ''' reader's result, or GetOrdinal throws. A null column leaves its field at the declared
        ''' default (empty string, zero or an empty Guid).
        ''' </summary>
        Private Sub Fetch(ByVal dr As OleDb.OleDbDataReader)

        ' Populate  object

        With dr

            If Not .IsDBNull(.GetOrdinal("FDAnnualReportID")) Then
                _Id = .GetGuid(.GetOrdinal("FDAnnualReportID"))
            End If

            If Not .IsDBNull(.GetOrdinal("ReservationID")) Then
                _ReservationID = .GetGuid(.GetOrdinal("ReservationID"))
            End If

            If Not .IsDBNull(.GetOrdinal("ReservationCode")) Then
                _ReservationCode = .GetString(.GetOrdinal("ReservationCode"))
            End If

            If Not .IsDBNull(.GetOrdinal("ForestName")) Then
                _forestName = .GetString(.GetOrdinal("ForestName"))
            End If

            If Not .IsDBNull(.GetOrdinal("FiscalYear")) Then
                ' GetInt16 requires a 16-bit integer column; the value widens into the Integer
                ' field.
                _fiscalYear = .GetInt16(.GetOrdinal("FiscalYear"))
            End If


            If Not .IsDBNull(.GetOrdinal("FundingSource")) Then
                _FundingSource = .GetString(.GetOrdinal("FundingSource"))
            End If

            If Not .IsDBNull(.GetOrdinal("FundingAllocation")) Then
                _FundingAllocation = .GetDouble(.GetOrdinal("FundingAllocation"))
            End If

            If Not .IsDBNull(.GetOrdinal("PlantingAcres")) Then
                _PlantingAcres = .GetDouble(.GetOrdinal("PlantingAcres"))
            End If

            If Not .IsDBNull(.GetOrdinal("PlantingCosts")) Then
                _PlantingCosts = .GetDouble(.GetOrdinal("PlantingCosts"))
            End If

            If Not .IsDBNull(.GetOrdinal("PrecommercialThinAcres")) Then
                _PrecommercialThinAcres = .GetDouble(.GetOrdinal("PrecommercialThinAcres"))
            End If

            If Not .IsDBNull(.GetOrdinal("PrecommercialThinCosts")) Then
                _PrecommercialThinCosts = .GetDouble(.GetOrdinal("PrecommercialThinCosts"))
            End If

            If Not .IsDBNull(.GetOrdinal("OtherProjectDescription")) Then
                _OtherProjectDescription = .GetString(.GetOrdinal("OtherProjectDescription"))
            End If

            If Not .IsDBNull(.GetOrdinal("OtherProjectAcres")) Then
                _OtherProjectAcres = .GetDouble(.GetOrdinal("OtherProjectAcres"))
            End If

            If Not .IsDBNull(.GetOrdinal("OtherProjectMetric")) Then
                _OtherProjectMetric = .GetString(.GetOrdinal("OtherProjectMetric"))
            End If

            If Not .IsDBNull(.GetOrdinal("OtherProjectCosts")) Then
                _OtherProjectCosts = .GetDouble(.GetOrdinal("OtherProjectCosts"))
            End If

            If Not .IsDBNull(.GetOrdinal("AdminCosts")) Then
                _AdminCosts = .GetDouble(.GetOrdinal("AdminCosts"))
            End If

            If Not .IsDBNull(.GetOrdinal("CarryoverFunds")) Then
                _CarryoverFunds = .GetDouble(.GetOrdinal("CarryoverFunds"))
            End If

            If Not .IsDBNull(.GetOrdinal("Comments")) Then
                ' Goes through the property setter rather than the field so that quotes are
                ' cleaned; the dirty mark this sets is undone by the status reset below.
                Me.Comments = .GetString(.GetOrdinal("Comments"))
            End If

        End With

        ' Set status fields
        _isDirty = False
        ' Must stay after all the field loads, so that the Comments setter call above does not
        ' leave a freshly loaded item dirty.
        _isNew = False

    End Sub

    Private Sub Insert()

        ' Jet/Access SQL: the PARAMETERS clause declares sixteen typed parameters, and INSERT ...
        ' SELECT with no FROM inserts exactly one row built from them. The OLE DB provider binds
        ' parameters by position, not by name, so this declaration order must match the order in
        ' which values are added here and in DoInsertUpdate.
        Dim sql As String = "PARAMETERS                             " & _
                                "FDAnnualReportID Guid,                 " & _
                                "ReservationCode Text ( 255 ),          " & _
                                "FiscalYear Short,                      " & _
                                "FundingSource   Text ( 255 ),          " & _
                                "FundingAllocation IEEEDouble,          " & _
                                "PlantingAcres IEEEDouble,        " & vbTab & vbTab & _
                                "PlantingCosts IEEEDouble,              " & _
                                "PrecommercialThinAcres IEEEDouble,     " & _
                                "PrecommercialThinCosts IEEEDouble,     " & _
                                "OtherProjectDescription Text ( 255 ),  " & _
                                "OtherProjectAcres IEEEDouble,          " & _
                                "OtherProjectMetric Text ( 255 ),       " & _
                                "OtherProjectCosts IEEEDouble,          " & _
                                "AdminCosts IEEEDouble,                 " & _
                                "CarryoverFunds IEEEDouble,             " & _
                                "Comments LongText;                     " & _
                            "INSERT INTO FD_AccomplishedProjects (  " & _
                                "FDAnnualReportID,                      " & _
                                "ReservationCode,                       " & _
                                "FiscalYear,                            " & _
                                "FundingSource,                         " & _
                                "FundingAllocation,                     " & _
                                "PlantingAcres,                         " & _
                                "PlantingCosts,                         " & _
                                "PrecommercialThinAcres,                " & _
                                "PrecommercialThinCosts,                " & _
                                "OtherProjectDescription,               " & _
                                "OtherProjectAcres,                     " & _
                                "OtherProjectMetric,                    " & _
                                "OtherProjectCosts,                     " & _
                                "AdminCosts,                            " & _
                                "CarryoverFunds,                        " & _
                                "Comments )                             " & _
                            "SELECT                                 " & _
                                "[FDAnnualReportID],                    " & _
                                "[ReservationCode],                     " & _
                                "[FiscalYear],                          " & _
                                "[FundingSource],                       " & _
                                "[FundingAllocation],                   " & _
                                "[PlantingAcres],                       " & _
                                "[PlantingCosts],                       " & _
                                "[PrecommercialThinAcres],              " & _
                                "[PrecommercialThinCosts],              " & _
                                "[OtherProjectDescription],             " & _
                                "[OtherProjectAcres],                   " & _
                                "[OtherProjectMetric],                  " & _
                                "[OtherProjectCosts],                   " & _
                                "[AdminCosts],                          " & _
                                "[CarryoverFunds],                      " & _
                                "[Comments]                             "
        ' Gets a CSLA-managed connection for the connection string; each GetManager call is paired
        ' with Dispose in Finally, so the managed reference is released even when the command
        ' fails.
        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDb.OleDbConnection).GetManager(CurrentDBConnection, False)
        Try
            Using cm As OleDb.OleDbCommand = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sql
                ' The key is added first because it is first in the PARAMETERS list;
                ' DoInsertUpdate then appends the other fifteen values in matching order.
                cm.Parameters.AddWithValue("FDAnnualReportID", _Id)
                DoInsertUpdate(cm)
            End Using
        Finally
            DataConnectionManager.Dispose()
        End Try
    End Sub

    Private Sub Update()

        ' Declares the same sixteen parameters in the same order as Insert, which lets both share
        ' DoInsertUpdate. The row is found by FDAnnualReportID, and the SET list also assigns that
        ' column from the parameter.
        Dim sql As String = "PARAMETERS FDAnnualReportID Guid, ReservationCode Text ( 255 ), FiscalYear " & _
                "Short, FundingSource Text ( 255 ), FundingAllocation IEEEDouble, PlantingAcres IEEEDouble, " & _
                vbTab & vbTab & "PlantingCosts IEEEDouble, PrecommercialThinAcres IEEEDouble, PrecommercialThinCosts " & _
                "IEEEDouble, OtherProjectDescription Text ( 255 ), OtherProjectAcres IEEEDouble, " & _
                "OtherProjectMetric Text ( 255 ), OtherProjectCosts IEEEDouble, AdminCosts IEEEDouble, " & _
                "CarryoverFunds IEEEDouble, Comments LongText; UPDATE FD_AccomplishedProjects SET " & _
                "FD_AccomplishedProjects.FDAnnualReportID = [FDAnnualReportID], FD_AccomplishedProjects." & _
                "ReservationCode = [ReservationCode], FD_AccomplishedProjects.FiscalYear = [FiscalYear], " & _
                "FD_AccomplishedProjects.FundingSource = [FundingSource], FD_AccomplishedProjects." & _
                "FundingAllocation = [FundingAllocation], FD_AccomplishedProjects.PlantingAcres = " & _
                "[PlantingAcres], FD_AccomplishedProjects.PlantingCosts = [PlantingCosts], " & _
                "FD_AccomplishedProjects.PrecommercialThinAcres = [PrecommercialThinAcres], " & _
                "FD_AccomplishedProjects.PrecommercialThinCosts = [PrecommercialThinCosts], " & _
                "FD_AccomplishedProjects.OtherProjectDescription = [OtherProjectDescription], " & _
                "FD_AccomplishedProjects.OtherProjectAcres = [OtherProjectAcres], FD_AccomplishedProjects." & _
                "OtherProjectMetric = [OtherProjectMetric], FD_AccomplishedProjects.OtherProjectCosts = " & _
                "[OtherProjectCosts], FD_AccomplishedProjects.AdminCosts = [AdminCosts], " & _
                "FD_AccomplishedProjects.CarryoverFunds = [CarryoverFunds], FD_AccomplishedProjects." & _
                "Comments = [Comments] WHERE " & _
                            "(((FD_AccomplishedProjects.FDAnnualReportID)=[FDAnnualReportID]))"
        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDb.OleDbConnection).GetManager(CurrentDBConnection, False)
        Try
            Using cm As OleDb.OleDbCommand = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sql
                ' Added first to line up with the first PARAMETERS entry, which the WHERE clause
                ' compares against.
                cm.Parameters.AddWithValue("FDAnnualReportID", _Id)
                DoInsertUpdate(cm)
            End Using
        Finally
            DataConnectionManager.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shared tail of Insert and Update: appends the fifteen non-key values after the key parameter
    ''' already on the command, then runs it. Values are read through the public properties, so they
    ''' carry the setters' cleaning.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDb.OleDbCommand)
        cm.CommandType = CommandType.Text
        With cm
            .Parameters.AddWithValue("ReservationCode", ReservationCode)
            .Parameters.AddWithValue("FiscalYear", FiscalYear)
            .Parameters.AddWithValue("FundingSource", FundingSource)
            .Parameters.AddWithValue("FundingAllocation", FundingAllocation)
            .Parameters.AddWithValue("PlantingAcres", PlantingAcres)
            .Parameters.AddWithValue("PlantingCosts", PlantingCosts)
            .Parameters.AddWithValue("PrecommercialThinAcres", PrecommercialThinAcres)
            .Parameters.AddWithValue("PrecommercialThinCosts", PrecommercialThinCosts)
            .Parameters.AddWithValue("OtherProjectDescription", OtherProjectDescription)
            .Parameters.AddWithValue("OtherProjectAcres", OtherProjectAcres)
            .Parameters.AddWithValue("OtherProjectMetric", OtherProjectMetric)
            .Parameters.AddWithValue("OtherProjectCosts", OtherProjectCosts)
            .Parameters.AddWithValue("AdminCosts", AdminCosts)
            .Parameters.AddWithValue("CarryoverFunds", CarryoverFunds)
            ' The name string is only a label; under positional OLE DB binding this value fills
            ' the last declared parameter, Comments.
            .Parameters.AddWithValue("Comments) ", Comments)
            ' The returned row count is not checked, so an Update that matches no row finishes
            ' without error.
            .ExecuteNonQuery()


        End With

    End Sub

    Private Sub Delete()

        ' Declares only the key parameter and deletes the row with that key; if no row has it,
        ' nothing is deleted.
        Dim sql As String = "" & _
            "PARAMETERS [FDAnnualReportID] Guid;" & _
            "DELETE(FD_AccomplishedProjects.FDAnnualReportID)" & _
            "FROM(FD_AccomplishedProjects)" & _
            "WHERE(((FD_AccomplishedProjects.FDAnnualReportID) = [FDAnnualReportID]))"
        DataConnectionManager = Csla.Data.ConnectionManager(Of OleDb.OleDbConnection).GetManager(CurrentDBConnection, False)
        Try
            Using cm As OleDb.OleDbCommand = DataConnectionManager.Connection.CreateCommand
                cm.CommandText = sql
                ' A single positional parameter, matching the one PARAMETERS entry.
                cm.Parameters.AddWithValue("FDAnnualReportID", _Id)
                cm.ExecuteNonQuery()
            End Using
        Finally
            DataConnectionManager.Dispose()
        End Try

    End Sub
#End Region

End Class
