' Represents one planned-project funding request row of the FD_ProposedProjects table in an Access
' (Jet/ACE) database reached over OLE DB, and tracks whether the row is new, changed or marked for
' removal. An item comes either from Load, which copies a data reader row into the fields through
' Fetch, or from the Friend constructor, which gives it a fresh Guid and marks it new. Property
' setters raise the dirty flag only when a value actually changes. Save then picks Delete, Insert
' or Update from the flags. Each of those opens a connection from CurrentDBConnection, which must
' be set first. Insert and Update share DoInsertUpdate to bind the remaining parameters in
' declaration order.
Imports System.Data.OleDb
Imports log4net
Imports Csla.Data
Imports System.Collections.Generic
Imports Csla.Core
Imports Csla

Public Class FDPlannedProjectsItem
    Implements IFDAnnualReportItem

    ''' <summary>
    ''' Obtained anew in each of Insert, Update and Delete from CurrentDBConnection. The False
    ''' argument makes CSLA treat that string as a connection string rather than a configuration
    ''' entry name, and each Using block disposes the manager once its statement is done.
    ''' </summary>
    Private DataConnectionManager As ConnectionManager(Of OleDbConnection)
    Private _CurrentDBConnection As String
    ''' <summary>
    ''' Connection string for every database call Save makes. No constructor sets it, so the owner
    ''' must assign it before calling Save.
    ''' </summary>
    Public Property CurrentDBConnection() As String
        Get
            Return _CurrentDBConnection
        End Get
        Set(value As String)
            _CurrentDBConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Key of the row. It is generated by the creation constructor or read by Fetch, and it is
    ''' bound as FDAnnualReportID in every insert, update and delete.
    ''' </summary>
    Private _Id As Guid
    Private _ReservationID As Guid
    Private _ReservationCode As String = String.Empty
    ''' <summary>
    ''' Set only by the creation constructor. Fetch does not read it, so loaded items report the
    ''' default instead.
    ''' </summary>
    Private _regionCode As String = String.Empty
    Private _forestName As String = String.Empty
    Private _fiscalYear As Short = 0

#Region " Public properties to access output values, * indicates write access"
    Private _FundingSource As String = ""
    Private _TotalFundsRequested As Double = 0.0
    Private _PlantingFundsRequested As Double = 0.0
    Private _PrecommercialThinFundsRequested As Double = 0.0
    Private _OtherProjectsFundsRequested As Double = 0.0
    Private _AdminCostsRequested As Double = 0.0
    Private _EstPlantingAcres As Double = 0.0
    Private _EstPrecommercialThinAcres As Double = 0.0
    Private _OtherProjectsType As String = ""
    Private _OtherProjectsEstAcres As Double = 0.0
    Private _Comments As String = String.Empty
    ''' <summary>
    ''' Fixed value returned by ItemType; nothing in this class changes it.
    ''' </summary>
    Private _itemType As Integer = 2
    Public ReadOnly Property ItemID As Guid Implements IFDAnnualReportItem.ItemID
        Get
            Return _Id
        End Get
    End Property
    Public Property ReservationID As Guid
        Get
            Return _ReservationID
        End Get
        Set(value As Guid)
            ' Every setter follows this pattern: assign the value and set _isDirty only when the
            ' new value differs. Re-setting the same value leaves the item clean, so Save skips
            ' Update.
            If Not (_ReservationID).Equals(value) Then
                _ReservationID = value
                _isDirty = True
            End If
        End Set
    End Property
    Public Property ReservationCode() As String
        Get
            Return _ReservationCode
        End Get
        Set(value As String)
            ' Nothing is turned into an empty string before comparing, which keeps the stored code
            ' non-null for the Equals call and for the parameter bound in DoInsertUpdate.
            If value Is Nothing Then
                value = String.Empty
            End If
            If Not (_ReservationCode).Equals(value) Then
                _ReservationCode = value
                _isDirty = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Read-only, with no setter, so it keeps whatever the creation constructor gave it.
    ''' </summary>
    Public ReadOnly Property RegionCode() As String
        Get
            Return _regionCode
        End Get
    End Property
    Public Property ForestName() As String Implements IFDAnnualReportItem.ForestName
        Get
            Return _forestName
        End Get
        Set(value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            If Not (_forestName).Equals(value) Then
                _forestName = value
                _isDirty = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short matches both the Short parameter declared in the SQL and the GetInt16 read in Fetch.
    ''' </summary>
    Public Property FiscalYear() As Short

        Get
            Return _fiscalYear
        End Get
        Set(value As Short)
            If Not (_fiscalYear).Equals(value) Then
                _fiscalYear = value
                _isDirty = True
            End If
        End Set
    End Property
    Public Property FundingSource() As String
        Get
            Return _FundingSource
        End Get
        Set(value As String)
            If Not (_FundingSource).Equals(value) Then
                _FundingSource = value
                _isDirty = True

            End If
        End Set
    End Property
    ''' <summary>
    ''' Amount and acreage properties are Doubles, matching the IEEEDouble parameters declared in
    ''' Insert and Update. Double.Equals compares exact values, so assigning 0.1 + 0.2 over a stored
    ''' 0.3 still counts as a change.
    ''' </summary>
    Public Property TotalFundsRequested() As Double
        Get
            Return _TotalFundsRequested
        End Get
        Set(value As Double)
            If Not (_TotalFundsRequested).Equals(value) Then
                _TotalFundsRequested = value
                _isDirty = True
            End If
        End Set
    End Property


    Public Property PlantingFundsRequested() As Double
        Get
            Return _PlantingFundsRequested
        End Get
        Set(value As Double)
            If Not (_PlantingFundsRequested).Equals(value) Then
                _PlantingFundsRequested = value
                _isDirty = True
            End If
        End Set
    End Property


    Public Property PrecommercialThinFundsRequested() As Double
        Get
            Return _PrecommercialThinFundsRequested
        End Get
        Set(value As Double)
            If Not (_PrecommercialThinFundsRequested).Equals(value) Then
                _PrecommercialThinFundsRequested = value
                _isDirty = True
            End If
        End Set
    End Property
    Public Property OtherProjectsFundsRequested() As Double

        Get
            Return _OtherProjectsFundsRequested
        End Get
        Set(value As Double)
            If Not (_OtherProjectsFundsRequested).Equals(value) Then
                _OtherProjectsFundsRequested = value
                _isDirty = True
            End If
        End Set


    End Property

    Public Property AdminCostsRequested() As Double
        Get
            Return _AdminCostsRequested
        End Get
        Set(value As Double)
            If Not (_AdminCostsRequested).Equals(value) Then
                _AdminCostsRequested = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property EstPlantingAcres() As Double
        Get
            Return _EstPlantingAcres
        End Get
        Set(value As Double)
            If Not (_EstPlantingAcres).Equals(value) Then
                _EstPlantingAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property EstPrecommercialThinAcres() As Double
        Get
            Return _EstPrecommercialThinAcres
        End Get
        Set(value As Double)
            If Not (_EstPrecommercialThinAcres).Equals(value) Then
                _EstPrecommercialThinAcres = value
                _isDirty = True
            End If
        End Set
    End Property

    Public Property OtherProjectsType() As String
        Get
            Return _OtherProjectsType
        End Get
        Set(value As String)
            If Not (_OtherProjectsType).Equals(value) Then
                _OtherProjectsType = value
                _isDirty = True
            End If
        End Set
    End Property
    Public Property OtherProjectsEstAcres() As Double
        Get
            Return _OtherProjectsEstAcres
        End Get
        Set(value As Double)
            If Not _OtherProjectsEstAcres.Equals(value) Then
                _OtherProjectsEstAcres = value
                _isDirty = True
            End If
        End Set
    End Property
    Public Property Comments() As String
        Get
            Return _Comments
        End Get

        Set(value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' The comparison is against the stored, already scrubbed text. Setting "it's" twice
            ' therefore marks the item dirty both times, because the stored "it s" never equals
            ' the raw input.
            If Not Comments.Equals(value) Then
                _Comments = value
                ' Double and single quotes are replaced with spaces before storing, so text sent
                ' through the Comments parameter never contains either character.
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

    ''' <summary>
    ''' Set only by Remove; Save never clears it.
    ''' </summary>
    Private _isDeleted As Boolean = False
#End Region

    Public ReadOnly Property IsDeleted() As Boolean Implements IFDAnnualReportItem.IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property
    ''' <summary>
    ''' Set by the creation constructor and by any setter that changes a value; cleared by Fetch and
    ''' at the end of Save.
    ''' </summary>
    Private _isDirty As Boolean = False
    Public ReadOnly Property IsDirty() As Boolean Implements IFDAnnualReportItem.IsDirty
        Get


            Return _isDirty

        End Get
    End Property
    ''' <summary>
    ''' True after the creation constructor; Fetch and Save turn it off, so an item reaches Insert
    ''' at most once unless an exception escapes first.
    ''' </summary>
    Private _isNew As Boolean = True
    Public ReadOnly Property IsNew() As Boolean Implements IFDAnnualReportItem.IsNew
        Get


            Return _isNew

        End Get
    End Property
    ''' <summary>
    ''' Kept private so items can be made only through Load or the Friend constructor.
    ''' </summary>
    Private Sub New()
        ' prevent direct creation
    End Sub


    ''' <summary>
    ''' Factory for existing rows. The reader must be positioned on a row that has every column
    ''' Fetch reads.
    ''' </summary>
    Friend Shared Function Load(ByVal dr As OleDbDataReader) As FDPlannedProjectsItem
        Return New FDPlannedProjectsItem(dr)
    End Function

    Private Sub New(ByVal dr As OleDbDataReader)
        Fetch(dr)
    End Sub


    ''' <summary>
    ''' Builds a new, unsaved item with a fresh Guid. It is marked dirty and new so the first Save
    ''' inserts it.
    ''' </summary>
    Friend Sub New(ByVal regioncode As String, ByVal reportingyear As Short)
        _Id = Guid.NewGuid()
        _regionCode = regioncode
        _fiscalYear = reportingyear
        _fiscalYear = reportingyear
        _isDirty = True
        _isNew = True
    End Sub
    ''' <summary>
    ''' Chooses by flags: a removed existing row is deleted, a new row that was not removed is
    ''' inserted, and an existing changed row is updated. A new item that was removed matches no
    ''' branch, so nothing is written. Example: a loaded item (IsNew False) whose FiscalYear changed
    ''' is dirty and goes to Update.
    ''' </summary>
    Friend Sub Save()
        If IsDeleted AndAlso Not IsNew Then
            Delete()
        ElseIf IsNew AndAlso Not IsDeleted Then
            Insert()

        ElseIf Not IsNew AndAlso IsDirty Then
            Update()
        End If
        ' The flags reset after whichever branch ran, or after none. If the database call throws,
        ' these lines are skipped and the item keeps its flags, so a retry takes the same branch.
        _isDirty = False
        _isNew = False
    End Sub
    ''' <summary>
    ''' Interface entry that forwards to the Friend Save.
    ''' </summary>
    Private Sub IFDAnnualReportItem_Save() Implements IFDAnnualReportItem.Save
        Save()
    End Sub

    ''' <summary>
    ''' Only marks the item. The row is removed when Save later calls Delete; an item that was never
    ''' saved is simply never written.
    ''' </summary>
    Friend Sub Remove()
        _isDeleted = True

    End Sub
    Private Sub IFDAnnualReportItem_Remove() Implements IFDAnnualReportItem.Remove
        Remove()
    End Sub
    ''' <summary>
    ''' Copies one reader row into the fields. Each column is looked up by name with GetOrdinal,
    ''' which throws if the column is absent, and a DBNull value leaves the field at its default.
    ''' The column types must match these typed getters (Guid, Int16, Double, String), or the getter
    ''' throws.
    ''' </summary>
    Private Sub Fetch(ByVal dr As OleDbDataReader)
        With dr

            If Not (.IsDBNull(.GetOrdinal("FDAnnualReportID"))) Then _Id = .GetGuid(.GetOrdinal("FDAnnualReportID"))
            If Not (.IsDBNull(.GetOrdinal("ReservationID"))) Then _ReservationID = .GetGuid(.GetOrdinal("ReservationID"))
            If Not (.IsDBNull(.GetOrdinal("ReservationCode"))) Then _ReservationCode = .GetString(.GetOrdinal("ReservationCode"))
            If Not (.IsDBNull(.GetOrdinal("ForestName"))) Then _forestName = .GetString(.GetOrdinal("ForestName"))
            If Not (.IsDBNull(.GetOrdinal("FiscalYear"))) Then _fiscalYear = .GetInt16(.GetOrdinal("FiscalYear"))
            If Not (.IsDBNull(.GetOrdinal("FundingSource"))) Then _FundingSource = .GetString(.GetOrdinal("FundingSource"))
            If Not (.IsDBNull(.GetOrdinal("TotalFundsRequested"))) Then _TotalFundsRequested = .GetDouble(.GetOrdinal("TotalFundsRequested"))
            If Not (.IsDBNull(.GetOrdinal("PlantingFundsRequested"))) Then _PlantingFundsRequested = .GetDouble(.GetOrdinal("PlantingFundsRequested"))
            If Not (.IsDBNull(.GetOrdinal("PrecommercialThinFundsRequested"))) Then _PrecommercialThinFundsRequested = .GetDouble(.GetOrdinal("PrecommercialThinFundsRequested"))
            If Not (.IsDBNull(.GetOrdinal("OtherProjectsFundsRequested"))) Then _OtherProjectsFundsRequested = .GetDouble(.GetOrdinal("OtherProjectsFundsRequested"))
            If Not (.IsDBNull(.GetOrdinal("AdminCostsRequested"))) Then _AdminCostsRequested = .GetDouble(.GetOrdinal("AdminCostsRequested"))
            If Not (.IsDBNull(.GetOrdinal("EstPlantingAcres"))) Then _EstPlantingAcres = .GetDouble(.GetOrdinal("EstPlantingAcres"))
            If Not (.IsDBNull(.GetOrdinal("EstPrecommercialThinAcres"))) Then _EstPrecommercialThinAcres = .GetDouble(.GetOrdinal("EstPrecommercialThinAcres"))
            If Not (.IsDBNull(.GetOrdinal("OtherProjectsType"))) Then _OtherProjectsType = .GetString(.GetOrdinal("OtherProjectsType"))
            If Not (.IsDBNull(.GetOrdinal("OtherProjectsEstAcres"))) Then _OtherProjectsEstAcres = .GetDouble(.GetOrdinal("OtherProjectsEstAcres"))
            If Not (.IsDBNull(.GetOrdinal("Comments"))) Then _Comments = .GetString(.GetOrdinal("Comments"))


        End With
        ' A freshly loaded item counts as clean and existing, so the next Save updates it only
        ' after a setter changes something.
        _isDirty = False
        _isNew = False
    End Sub
    ''' <summary>
    ''' Access SQL with a PARAMETERS header; the INSERT takes its values from a SELECT of the
    ''' declared parameters. ReservationID and ForestName are loaded by Fetch but are not among the
    ''' columns written here.
    ''' </summary>
    Private Sub Insert()
        Dim sql As String = "PARAMETERS " & _
        "  FDAnnualReportID Guid," & _
         "  ReservationCode Text ( 255 )," & _
        "  FiscalYear Short," & _
         "  FundingSource Text ( 255 )," & _
        "  TotalFundsRequested IEEEDouble," & _
          "  PlantingFundsRequested IEEEDouble," & _
        "  PrecommercialThinFundsRequested IEEEDouble," & _
        "  OtherProjectsFundsRequested IEEEDouble," & _
        "  AdminCostsRequested IEEEDouble," & _
         "  EstPlantingAcres IEEEDouble," & _
        "  EstPrecommercialThinAcres IEEEDouble," & _
         "  OtherProjectsType Text ( 255 )," & _
        "  OtherProjectsEstAcres IEEEDouble," & _
        "  Comments LongText; " & _
        "INSERT INTO FD_ProposedProjects (" & _
        "  FDAnnualReportID," & _
        "  ReservationCode," & _
        "  FiscalYear," & _
         "  FundingSource," & _
        "  TotalFundsRequested," & _
        "  PlantingFundsRequested," & _
        "  PrecommercialThinFundsRequested," & _
        "  OtherProjectsFundsRequested," & _
     "  AdminCostsRequested," & _
      "  EstPlantingAcres," & _
     "  EstPrecommercialThinAcres," & _
     "  OtherProjectsType," & _
     "  OtherProjectsEstAcres," & _
     "  Comments )" & _
    " SELECT  [FDAnnualReportID],  [ReservationCode],  [FiscalYear],  [FundingSource],  [TotalFundsRequested],  [PlantingFundsRequested],  [PrecommercialThinFundsRequested],  [OtherProjectsFundsRequested],  [AdminCostsRequested],  [EstPlantingAcres],  [EstPrecommercialThinAcres],  [OtherProjectsType],  [OtherProjectsEstAcres],  [Comments] "
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()

            cm.CommandText = sql
            ' OLE DB binds parameters by position, not by name. The key must therefore be added
            ' first, and DoInsertUpdate must add the rest in the same order as the PARAMETERS
            ' list.
            cm.Parameters.AddWithValue("FDAnnualReportID", _Id)

            DoInsertUpdate(cm)
        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Uses the same parameter list and order as Insert. Within a PARAMETERS query a name refers to
    ''' one parameter, so [FDAnnualReportID] in both SET and WHERE uses the single key value bound
    ''' first, and the SET just reassigns the key to itself.
    ''' </summary>
    Private Sub Update()
        Dim sql As String = "PARAMETERS" & _
           "  FDAnnualReportID Guid," & _
         "  ReservationCode Text ( 255 )," & _
        "  FiscalYear Short," & _
         "  FundingSource Text ( 255 )," & _
        "  TotalFundsRequested IEEEDouble," & _
          "  PlantingFundsRequested IEEEDouble," & _
        "  PrecommercialThinFundsRequested IEEEDouble," & _
        "  OtherProjectsFundsRequested IEEEDouble," & _
        "  AdminCostsRequested IEEEDouble," & _
        "  EstPlantingAcres IEEEDouble," & _
      "  EstPrecommercialThinAcres IEEEDouble," & _
        "  OtherProjectsType Text ( 255 )," & _
        "  OtherProjectsEstAcres IEEEDouble," & _
    "  Comments LongText; " & _
    "UPDATE FD_ProposedProjects" & _
        " SET  FD_ProposedProjects.FDAnnualReportID = [FDAnnualReportID]," & _
         "  FD_ProposedProjects.ReservationCode = [ReservationCode]," & _
         "  FD_ProposedProjects.FiscalYear = [FiscalYear]," & _
         "  FD_ProposedProjects.FundingSource = [FundingSource]," & _
        "  FD_ProposedProjects.TotalFundsRequested = [TotalFundsRequested]," & _
        "  FD_ProposedProjects.PlantingFundsRequested = [PlantingFundsRequested]," & _
         "  FD_ProposedProjects.PrecommercialThinFundsRequested = [PrecommercialThinFundsRequested]," & _
        "  FD_ProposedProjects.OtherProjectsFundsRequested = [OtherProjectsFundsRequested]," & _
      "  FD_ProposedProjects.AdminCostsRequested = [AdminCostsRequested]," & _
     "  FD_ProposedProjects.EstPlantingAcres = [EstPlantingAcres]," & _
     "  FD_ProposedProjects.EstPrecommercialThinAcres = [EstPrecommercialThinAcres]," & _
        "  FD_ProposedProjects.OtherProjectsType = [OtherProjectsType]," & _
     "  FD_ProposedProjects.OtherProjectsEstAcres = [OtherProjectsEstAcres]," & _
    "  FD_ProposedProjects.Comments = [Comments]" & _
     " WHERE (((FD_ProposedProjects.FDAnnualReportID)=[FDAnnualReportID]))"
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            cm.CommandText = sql
            cm.Parameters.AddWithValue("FDAnnualReportID", _Id)
            DoInsertUpdate(cm)
        End Using
        End Using
    End Sub
    ''' <summary>
    ''' Shared by Insert and Update. It sets the command type, binds the thirteen remaining fields
    ''' in PARAMETERS order and runs the statement. Reordering these lines would shift values into
    ''' the wrong columns, because OLE DB ignores the names.
    ''' </summary>
    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)
        With cm
            .CommandType = CommandType.Text
            .Parameters.AddWithValue("ReservationCode", ReservationCode)
            .Parameters.AddWithValue("FiscalYear", FiscalYear)
            .Parameters.AddWithValue("FundingSource", FundingSource)
            .Parameters.AddWithValue("TotalFundsRequested", TotalFundsRequested)
            .Parameters.AddWithValue("PlantingFundsRequested", PlantingFundsRequested)
            .Parameters.AddWithValue("PrecommercialThinFundsRequested", PrecommercialThinFundsRequested)
            .Parameters.AddWithValue("OtherProjectsFundsRequested", OtherProjectsFundsRequested)
            .Parameters.AddWithValue("AdminCostsRequested", AdminCostsRequested)
            .Parameters.AddWithValue("EstPlantingAcres", EstPlantingAcres)
            .Parameters.AddWithValue("EstPrecommercialThinAcres", EstPrecommercialThinAcres)
            .Parameters.AddWithValue("OtherProjectsType", OtherProjectsType)
            .Parameters.AddWithValue("OtherProjectsEstAcres", OtherProjectsEstAcres)
            .Parameters.AddWithValue("Comments", Comments)


            ' Writes each bound parameter's index, DbType and value to the console before
            ' execution.
            For I As Integer = 0 To cm.Parameters.Count - 1
                Console.WriteLine(I.ToString & "," & .Parameters(I).DbType & "," & .Parameters(I).Value.ToString)

            Next
            .ExecuteNonQuery()

        End With
    End Sub
    ''' <summary>
    ''' Deletes the single row whose key matches _Id, using the same connection handling as Insert
    ''' and Update.
    ''' </summary>
    Private Sub Delete()
        Dim sql As String = "PARAMETERS [FDAnnualReportID] Guid;" & _
        "DELETE Rows" & _
        " FROM (FD_ProposedProjects)" & _
        "WHERE (((FD_ProposedProjects.FDAnnualReportID) = [FDAnnualReportID]))"


        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager
        Using cm As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            cm.CommandText = sql
            ' This one value binds by position to the declared [FDAnnualReportID] parameter,
            ' because OLE DB does not match on the name given here.
            cm.Parameters.AddWithValue("DistributionRecordID", _Id)
            cm.ExecuteNonQuery()
        End Using
        End Using
    End Sub

End Class
