Imports Csla.Data
Imports System.Data.OleDb
Imports log4net
Imports System.Windows.Forms
''' <summary>
''' This editor covers the FMIP_StatusDetails row and the FMIP_FundingNeeds items for one
''' reservation, forest class and fiscal year. Changes are held in memory until OK, or until Yes at
''' the close prompt.
''' </summary>
Public Class FMIPStatusEditView
    'Event raised when the view is closed, meaning that this view should no longer be visible
    Public Event FMIPStatusSaved As EventHandler
    ''' <summary>
    ''' Raised by both OK and Cancel. The view also handles this event itself, to offer saving
    ''' unsaved changes.
    ''' </summary>
    Public Event ViewClosed As ViewClosedEventHandler
    Public Delegate Sub ViewClosedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' UpdateGUI reloads the funding needs and refreshes the list after a save. NoGUIUpdate skips
    ''' that step for a view that is closing.
    ''' </summary>
    Private Enum GUIUpdateType
        UpdateGUI
        NoGUIUpdate
    End Enum

    'Constant for empty acre fields
    Private Const acreEmptyValue As Double = 0.0

    'Flag to indicate that the form is loading
    ' allows data edits to TextBoxes without saving data after each edit.
    ' by suppressing the dirty data flag
    Private flgFormIsLoading As Boolean = False

    ' The data edited here is spread over two data views
    ' This flag is set to true when the data is being loaded
    ' and is used suppress some of the TextBox TextChanged events.  This
    ' prevents the setting of the FMIP data Changed flag.
    Private blnFMIPDataIsLoading As Boolean = False

    ' Used to track if data has been changed
    Private blnFMIPDataChanged As Boolean = False

    ' The data edited here is spread over two data views
    ' This flag is set to true when the data is being cleared
    ' and is used suppress some of the TextBox TextChanged events.  This
    ' prevents the setting of the FMIP data Changed flag while the clear methods 
    ' are being run.
    Private blnFMIPDataIsClearing As Boolean = False

    'Track current agency being worked on.
    Private strAgKey As String

    'Collection of segment values for current Reservation and ForestType
    Private _segmentNeedList As Collection

    'Connection Manager used to maintain the connection
    Private DataConnectionManager As ConnectionManager(Of OleDbConnection)

    ' Set by LoadComponentVolumnData when the fiscal year has no FMIP_StatusDetails row yet.
    Private StatusRowIsNew As Boolean

    Private Logger As ILog

#Region "Public Properties"

    ''' <summary>
    ''' The connection string passed to ConnectionManager for every query. It must be set before the
    ''' view loads.
    ''' </summary>
    Public Property CurrentDBConnection As String

    ''' <summary>
    ''' This is the fiscal year used to filter every status and funding query and the status update.
    ''' It must be set before the view loads.
    ''' </summary>
    Public Property CurrentPlanYear As Integer

    ''' <summary>
    ''' This must be set before the view loads. LoadReservationData empties it when no matching
    ''' reservation is found.
    ''' </summary>
    Public Property ReservationCode As String

    Public Property ForestTypeCode As String

    Public Property ForestTypeName As String

    ''' <summary>
    ''' Method returning True if the text boxes have been changed since the 
    ''' data was loaded from the database
    ''' </summary>
    Public ReadOnly Property IsDirty() As Boolean
        Get
            ' The flag covers both text box edits and funding need adds, edits and removals.
            Return blnFMIPDataChanged
        End Get
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The logger is created before InitializeComponent, so designer-triggered code and Load can
    ''' already log.
    ''' </summary>
    Public Sub New()
        Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

        Logger.Debug("X---X New - Start")

        ' this call is required by the designer.
        InitializeComponent()
        Logger.Debug("X---X New - End")
        ' add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "View Events"

    Private Sub FMIPStatusEditView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Logger.Debug("X---X FMIPStatusEditView_Load - Start")
        ' Both loading flags stay set until every box is filled. Otherwise TextChanged would mark
        ' the data dirty and enable OK before the user types anything.
        flgFormIsLoading = True

        'Add each of the Status Segments to each of the listviews tab
        For Each segType As FMIPSegmentType In [Enum].GetValues(GetType(FMIPSegmentType))
            ' Add Group Items
            ' ---------------
            AllSegmentNeedsListView.Groups.Add(segType.ToString(), GetFMIPStatusTitleForType(segType))
        Next

        'Populate data
        blnFMIPDataIsLoading = True

        'No change has been made yet that requires that data be saved
        blnFMIPDataChanged = False
        FMIPStatusGroupBox.Enabled = True

        'Set the OK button based on a change in the data Changed flag
        OKButton.Enabled = blnFMIPDataChanged

        ' Clearing comes before loading, so fields that a query leaves unset show blanks or 0.00
        ' instead of the previous values.
        ClearFMIPInfo()
        LoadReservationData()
        ForestTypeLabel.Text = ForestTypeName
        ' This uses ReservationCode after LoadReservationData, which may have emptied it when the
        ' reservation was not found.
        LoadComponentVolumnData(ReservationCode, ForestTypeCode)

        '##########################################################################
        'Populate the Funding analysis tab on Edit Window 
        'Set Collection of segment values for current Reservation and ForestType
        Me._segmentNeedList = New Collection
        Me._segmentNeedList = GetSegmentNeedData(ReservationCode, ForestTypeCode)

        'Populate the Funding Analysis ListViews on the Form 
        RefreshSegmentView()

        'Reset data loading flag
        blnFMIPDataIsLoading = False
        flgFormIsLoading = False
        Logger.Debug("X---X FMIPStatusEditView_Load - End")
    End Sub

    ''' <summary>
    ''' Return the titles for the Listview tabs for each of the screens by Status Segment
    ''' </summary>
    ''' <param name="index"></param>
    Private Function GetFMIPStatusTitleForType(ByVal index As FMIPSegmentType) As String
        Logger.Debug("X---X GetFMIPStatusTitleForType - Start")
        ' The array is indexed by the numeric value of FMIPSegmentType. Its order must match the
        ' enum declaration, and a new enum member needs a new entry here, or the lookup throws
        ' IndexOutOfRangeException.
        Dim FMIPStatusTitles() As String = {"Remote Sensing",
                                      "Forest Mapping/Digitizing",
                                      "Field Inventory",
                                      "Inventory Analysis",
                                      "Forest History",
                                      "Integrated Resources Management Plan",
                                      "Forest Management Plan",
                                      "Environmental Assessment"}
        Logger.Debug("X---X GetFMIPStatusTitleForType - End")
        Return FMIPStatusTitles(index)
    End Function

    ''' <summary>
    ''' This handler is attached by Handles when the control is constructed. It therefore runs
    ''' before any handler the host adds to ViewClosed later, so the save prompt comes before the
    ''' host reacts to the close.
    ''' </summary>
    Private Sub FMIPStatusEditView_ViewClosed(sender As Object, e As EventArgs) Handles Me.ViewClosed
        Logger.Debug("X---X FMIPStatusEditView_ViewClosed - Start")
        'The view is about to be closed, so check for unsaved data and ask the user whether we should save
        If blnFMIPDataChanged Then
            UnsavedDataWarning(GUIUpdateType.NoGUIUpdate)
        End If

        Logger.Debug("X---X FMIPStatusEditView_ViewClosed - End")
        Logger.Info(String.Format("View of {0} FMIP Status entry closed", ReservationNameLabel.Text))
    End Sub

#End Region

#Region "Funding Analysis Tab on Form"

    ''' <summary>
    ''' Edit Button clicked on the Listview for Edit Window - Funding Analysis 
    ''' Allows editing of the selected items from the Funding Need Tab on the 
    ''' Edit Window
    ''' </summary>
    Private Sub FMIPNeedEditButton_Click(sender As Object, e As EventArgs) Handles FMIPNeedEditButton.Click
        Logger.Debug("X---X FMIPNeedEditButton_Click - Start")
        If AllSegmentNeedsListView.SelectedItems.Count > 0 Then
            ' The item text is the ItemID string that RefreshSegmentView writes. It is also the
            ' key used when needs are added to _segmentNeedList, so both must stay the same value.
            Dim myKey As String = AllSegmentNeedsListView.SelectedItems(0).Text
            Dim targetNeed As FMIPSegmentNeedItem = CType(Me._segmentNeedList(myKey), FMIPSegmentNeedItem)
            Dim SegmentNeedFundingView As FMIPNeedEdit = New FMIPNeedEdit(targetNeed)
            SegmentNeedFundingView.ShowDialog()

            'Update GUI
            RefreshSegmentView()

            If targetNeed.IsDirty Then
                ' The plan year is stamped only on needs that report a change.
                targetNeed.CurrentPlanYear = Me.CurrentPlanYear
                blnFMIPDataChanged = True
                OKButton.Enabled = blnFMIPDataChanged
            End If
        End If
        Logger.Debug("X---X FMIPNeedEditButton_Click - End")
    End Sub ' Edit

    ''' <summary>
    ''' Add Button clicked on the Listview for Edit Window - Funding Analysis 
    ''' Allows adding to the Funding Need Tab on the Edit Window
    ''' </summary>
    Private Sub FMIPNeedAddButton_Click(sender As Object, e As EventArgs) Handles FMIPNeedAddButton.Click
        Logger.Debug("X---X FMIPNeedAddButton_Click - Start")
        Dim segmentNeed As FMIPSegmentNeedItem
        Dim selectSegmentNeed As SelectNeedSegment = New SelectNeedSegment

        If selectSegmentNeed.ShowDialog() = DialogResult.OK Then
            ' SelectedCategory's text must be an FMIPSegmentType member name. Enum.Parse throws
            ' ArgumentException for any other text.
            Dim currentSegment As FMIPSegmentType = [Enum].Parse(GetType(FMIPSegmentType), selectSegmentNeed.SelectedCategory.ToString())
            segmentNeed = New FMIPSegmentNeedItem(ReservationCode, ForestTypeCode, currentSegment)
            ' The new item gets the connection string and plan year before the edit dialog opens.
            segmentNeed.CurrentDBConnection = Me.CurrentDBConnection
            segmentNeed.CurrentPlanYear = Me.CurrentPlanYear

            Dim SegmentNeedFundingView As FMIPNeedEdit = New FMIPNeedEdit(segmentNeed)

            Dim res As DialogResult = SegmentNeedFundingView.ShowDialog()

            'Check if the Need was saved or canceled on the FMIPNeedEdit window
            If res = DialogResult.OK Then
                'Add the new need to the collection
                _segmentNeedList.Add(segmentNeed, segmentNeed.ItemID.ToString)

                'Update GUI
                RefreshSegmentView()

                'We want to change the data Changed flag
                blnFMIPDataChanged = True
                OKButton.Enabled = blnFMIPDataChanged
            End If

        End If
        Logger.Debug("X---X FMIPNeedAddButton_Click - End")
    End Sub

    ''' <summary>
    ''' Remove Button clicked on the Listview for Edit Window - Funding Analysis 
    ''' Allows selected item to be removed from the Funding Need Tab on the Edit Window
    ''' </summary>
    Private Sub FMIPNeedRemoveButton_Click(sender As Object, e As EventArgs) Handles FMIPNeedRemoveButton.Click
        Logger.Debug("X---X FMIPNeedRemoveButton_Click - Start")
        If AllSegmentNeedsListView.SelectedItems.Count > 0 Then
            Dim myKey As String = AllSegmentNeedsListView.SelectedItems(0).Text
            Dim targetNeed As FMIPSegmentNeedItem = CType(Me._segmentNeedList(myKey), FMIPSegmentNeedItem)

            Dim myInfo As String = String.Format("Need Year: {0}" & Environment.NewLine &
                                                  "Available Funds: {1}" & Environment.NewLine &
                                                  "Needed Funds: {2}",
                                                  targetNeed.NeedYear.ToString(),
                                                  targetNeed.AvailableFunds.ToString(),
                                                  targetNeed.NeededFunds.ToString())
            ' The message box offers only OK, so the removal always goes ahead after it is shown.
            MessageBox.Show(myInfo, "Need Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)

            'Mark the need item as deleted
            targetNeed.Remove()

            'Update GUI
            RefreshSegmentView()

            'We want to change the data Changed flag
            blnFMIPDataChanged = True
            OKButton.Enabled = blnFMIPDataChanged

        End If
        Logger.Debug("X---X FMIPNeedRemoveButton_Click - End")
    End Sub

#End Region

#Region "Four View Button"

    ''' <summary>
    ''' OK button Clicked - Saves data and then closes view, returning to the Status Summary View window
    ''' </summary>
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Logger.Debug("X---X OKButton_Click - Start")
        SaveComponentData(GUIUpdateType.NoGUIUpdate)

        ' SaveComponentData has already cleared blnFMIPDataChanged, so the view's own ViewClosed
        ' handler does not ask again about saving. If this event were raised before the save, the
        ' user would be asked about unsaved data right after choosing OK.
        RaiseEvent ViewClosed(Me, New EventArgs)

        Logger.Debug("X---X OKButton_Click - End")

    End Sub

    ''' <summary>
    ''' Cancel Button Clicked - Closes current view without saving data,
    ''' returning to the Status Summary View window
    ''' </summary>
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton1.Click
        Logger.Debug("X---X CancelButton_Click - Start")
        ' Nothing is saved here. The view's own ViewClosed handler still sees blnFMIPDataChanged,
        ' so a Cancel after edits asks whether to save, and answering Yes saves anyway.
        RaiseEvent ViewClosed(Me, New EventArgs)

        Logger.Debug("X---X CancelButton_Click - End")

    End Sub

    ''' <summary>
    ''' Asks the user whether changed but unsaved data should be saved
    ''' </summary>
    Private Sub UnsavedDataWarning(ByVal updatetype As GUIUpdateType)
        'Data has been changed but not saved
        If MessageBox.Show("Data Changed but not saved. Do you want to save?", "Save Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The caller's update type is passed through. The close path uses NoGUIUpdate, because
            ' the view is going away.
            SaveComponentData(updatetype)
        Else
            'Cancel View
            Logger.Info(String.Format("Data edit canceled for {0} FMIP Status entry", ReservationNameLabel.Text))
        End If
    End Sub

#End Region

#Region "Mass Updates"

    ''' <summary>
    ''' Clears the FMIP data fields
    ''' </summary>
    Private Sub ClearFMIPInfo()
        ' This flag suppresses TextChanged on its own, so ClearFMIPInfo can be called outside Load
        ' without marking the data dirty.
        blnFMIPDataIsClearing = True
        AgencyCodeLabel.Text = String.Empty
        AgencyNameLabel.Text = String.Empty
        ReservationCodeLabel.Text = String.Empty
        ReservationNameLabel.Text = String.Empty
        PlanPeriodStartYearTextBox.Text = String.Empty
        PlanPeriodEndYearTextBox.Text = String.Empty
        ' Volume fields are reset to "0.00", not empty. A later save therefore writes 0 for them,
        ' not a blank.
        CommercialVolumeTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
        IndicatedAllowableCutTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
        RegularAllowableCutTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
        AnnualAllowableCutTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
        RemoteSensingTextBox.Text = String.Empty
        MappingDigitizingTextBox.Text = String.Empty
        FieldInventoryTextBox.Text = String.Empty
        InventoryAnalysisTextBox.Text = String.Empty
        ForestHistoryTextBox.Text = String.Empty
        IRMPPlanningTextBox.Text = String.Empty
        ForestManagementPlanTextBox.Text = String.Empty
        EnvironmentalAssessmentTextBox.Text = String.Empty
        AllSegmentNeedsListView.Items.Clear()
        blnFMIPDataIsClearing = False
    End Sub

#End Region


#Region "Reservation - FMIP"
    '-----Formatting Methods-----
    ''' <summary>
    ''' Convert numbers to a formatted string for acre fields
    ''' </summary>
    Private Function FormatAcreNumber(ByVal number As String) As String
        ' The value is rounded to two decimals with group separators. For example, "15234.567"
        ' becomes "15,234.57". A later save writes back the rounded 15234.57 even if the box was
        ' not touched. An empty or non-numeric string makes CDbl throw.
        Return String.Format("{0:N2}", CDbl(number))
    End Function

    ''' <summary>
    ''' Populate the Reservation data from the database into the control fields
    ''' </summary>
    Private Sub LoadReservationData()
        Logger.Debug("X---X LoadReservationData - Start")
        Dim myCommandText As String = "SELECT Reservations.ReservationCode, Reservations.ReservationName, " _
            & "       Agencies.AgencyCode, Agencies.AgencyName, " _
            & "        Regions.RegionName, Regions.AreaName " _
            & "FROM Regions " _
            & "        INNER JOIN (Agencies " _
            & "        INNER JOIN Reservations ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID" _
            & " WHERE   Reservations.ReservationCode = ?"

        ' The False argument makes CurrentDBConnection be used as the connection string itself,
        ' not looked up as a configuration name.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        'Get CurrentReservation Data
        Using myCommand As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            myCommand.CommandType = CommandType.Text
            myCommand.CommandText = myCommandText
            ' A Nothing property would leave the parameter without a value. An empty string still
            ' binds, and it simply matches no reservation.
            myCommand.Parameters.AddWithValue("ReservationCode", If(ReservationCode, String.Empty))

            'Create for query
            Using dr As OleDbDataReader = myCommand.ExecuteReader()
                If dr.HasRows Then
                    dr.Read()
                    ' AgencyCode and ReservationCode are read without a NULL check, so the query
                    ' assumes both columns are filled.
                    AgencyCodeLabel.Text = dr.GetString(dr.GetOrdinal("AgencyCode"))
                    ReservationCodeLabel.Text = dr.GetString(dr.GetOrdinal("ReservationCode"))
                    If Not dr.IsDBNull(dr.GetOrdinal("AgencyName")) Then
                        AgencyNameLabel.Text = dr.GetString(dr.GetOrdinal("AgencyName"))
                    Else
                        AgencyNameLabel.Text = String.Empty
                    End If
                    If Not dr.IsDBNull(dr.GetOrdinal("ReservationName")) Then
                        ReservationNameLabel.Text = dr.GetString(dr.GetOrdinal("ReservationName"))
                    Else
                        ReservationNameLabel.Text = String.Empty
                    End If
                    ' This key holds the same AgencyCode value shown in the label, and is empty
                    ' when the reservation is not found.
                    strAgKey = dr.GetString(dr.GetOrdinal("AgencyCode"))
                Else
                    ' Somehow the key does not exist so raise an error
                    MessageBox.Show("Reservation does not exist. Something is up", "Reservation Load Error",
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)

                    'And clear out current agency name data
                    AgencyNameLabel.Text = String.Empty
                    ReservationNameLabel.Text = String.Empty
                    ' Clearing ReservationCode makes the later status and funding queries in Load
                    ' run with an empty code.
                    ReservationCode = String.Empty
                    strAgKey = String.Empty
                End If    'rows chk
            End Using     'dr
        End Using         'command
        End Using
        Logger.Debug("X---X LoadReservationData - End")
    End Sub

    '-----FMIP components Methods-----

    ''' <summary>
    ''' Loads Fmip_status details for the reservation code and Forest Type code. 
    ''' Note: Only one record should exist for each Reservation Forest Type combination
    ''' </summary>
    ''' <param name="reservationCode"></param>
    ''' <param name="forestCode"></param>
    Private Sub LoadComponentVolumnData(ByVal reservationCode As String, forestCode As String)
        Logger.Debug("X---X LoadComponentVolumnData - Start")
        Dim myCommandText As String = "SELECT FMIP_StatusDetails.ReservationCode, " _
            & "ForestClass, CommVolume, IndAllowCut, RegAllowCut, AnnAllowCut, " _
            & "PlanPeriodStart, PlanPeriodEnd, RemSenCurrYear, ForMapCurrYear, " _
            & "FldInvCurrYear, InvAnlCurrYear, ForHisCurrYear, IntResCurrYear, " _
            & "MgtPlnCurrYear, EnvAsmCurrYear, FMIP_StatusDetails.ReservationCode, " _
            & "PlanningYear, FiscalYear " _
            & "FROM  FMIP_StatusDetails " _
            & "WHERE FMIP_StatusDetails.ReservationCode = ? AND " _
            & "      ForestClass = ? AND " _
            & "      FMIP_StatusDetails.FiscalYear = " & CurrentPlanYear & ";"

        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        'Get CurrentFMIP Data
        Using myCommand As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            myCommand.CommandType = CommandType.Text
            myCommand.CommandText = myCommandText
            myCommand.Parameters.AddWithValue("ReservationCode", If(reservationCode, String.Empty))
            myCommand.Parameters.AddWithValue("ForestClass", If(forestCode, String.Empty))

            'Create for query
            Using dr As OleDbDataReader = myCommand.ExecuteReader()
                ' Only the first row is shown. A year without a row keeps the cleared boxes, and
                ' UpdateComponentData adds the row before its UPDATE.
                If Not dr.Read() Then
                    StatusRowIsNew = True
                    Return
                End If
                'Capture Fields
                If Not dr.IsDBNull(dr.GetOrdinal("PlanPeriodStart")) Then
                    ' GetInt16 requires these year columns to be Short (Integer in Access). Any
                    ' other column type makes the reader throw.
                    PlanPeriodStartYearTextBox.Text = dr.GetInt16(dr.GetOrdinal("PlanPeriodStart")).ToString()
                Else
                    PlanPeriodStartYearTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("PlanPeriodEnd")) Then
                    PlanPeriodEndYearTextBox.Text = dr.GetInt16(dr.GetOrdinal("PlanPeriodEnd")).ToString()
                Else
                    PlanPeriodEndYearTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("CommVolume")) Then
                    CommercialVolumeTextBox.Text = GetAcreString(dr, dr.GetOrdinal("CommVolume"))
                Else
                    CommercialVolumeTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("IndAllowCut")) Then
                    IndicatedAllowableCutTextBox.Text = GetAcreString(dr, dr.GetOrdinal("IndAllowCut"))
                Else
                    IndicatedAllowableCutTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("RegAllowCut")) Then
                    RegularAllowableCutTextBox.Text = GetAcreString(dr, dr.GetOrdinal("RegAllowCut"))
                Else
                    RegularAllowableCutTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("AnnAllowCut")) Then
                    AnnualAllowableCutTextBox.Text = GetAcreString(dr, dr.GetOrdinal("AnnAllowCut"))
                Else
                    AnnualAllowableCutTextBox.Text = FormatAcreNumber(acreEmptyValue.ToString)
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("RemSenCurrYear")) Then
                    RemoteSensingTextBox.Text = dr.GetInt16(dr.GetOrdinal("RemSenCurrYear")).ToString()
                Else
                    RemoteSensingTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("ForMapCurrYear")) Then
                    MappingDigitizingTextBox.Text = dr.GetInt16(dr.GetOrdinal("ForMapCurrYear")).ToString()
                Else
                    MappingDigitizingTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("FldInvCurrYear")) Then
                    FieldInventoryTextBox.Text = dr.GetInt16(dr.GetOrdinal("FldInvCurrYear")).ToString()
                Else
                    FieldInventoryTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("InvAnlCurrYear")) Then
                    InventoryAnalysisTextBox.Text = dr.GetInt16(dr.GetOrdinal("InvAnlCurrYear")).ToString()
                Else
                    InventoryAnalysisTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("ForHisCurrYear")) Then
                    ForestHistoryTextBox.Text = dr.GetInt16(dr.GetOrdinal("ForHisCurrYear")).ToString()
                Else
                    ForestHistoryTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("IntResCurrYear")) Then
                    IRMPPlanningTextBox.Text = dr.GetInt16(dr.GetOrdinal("IntResCurrYear")).ToString()
                Else
                    IRMPPlanningTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("MgtPlnCurrYear")) Then
                    ForestManagementPlanTextBox.Text = dr.GetInt16(dr.GetOrdinal("MgtPlnCurrYear")).ToString()
                Else
                    ForestManagementPlanTextBox.Text = String.Empty
                End If
                If Not dr.IsDBNull(dr.GetOrdinal("EnvAsmCurrYear")) Then
                    EnvironmentalAssessmentTextBox.Text = dr.GetInt16(dr.GetOrdinal("EnvAsmCurrYear")).ToString()
                Else
                    EnvironmentalAssessmentTextBox.Text = String.Empty
                End If
            End Using     'dr
        End Using         'command
        End Using

        Logger.Debug("X---X LoadComponentVolumnData - End")
        Return
    End Sub

    ''' <summary>
    ''' Converts the Db value an Acre string if not null
    ''' </summary>
    ''' <param name="dr">Reader</param>
    ''' <param name="fieldordinal">Ordinal field</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetAcreString(ByVal dr As OleDbDataReader, ByVal fieldOrdinal As Integer) As String
        Logger.Debug("X---X GetAcreString - Start")
        If Not dr.IsDBNull(fieldOrdinal) Then
            ' GetDouble requires a Double column, which matches the IEEEDouble declarations used
            ' when saving.
            Return FormatAcreNumber(dr.GetDouble(fieldOrdinal).ToString)
        Else
            Return FormatAcreNumber(acreEmptyValue.ToString)
        End If
    End Function

#End Region

#Region "Funding Analysis"

    ''' <summary>
    ''' Retrieves the lists of Needs for each FMIP category and stores it in a collection.
    ''' </summary>
    ''' <param name="reservationCode"></param>
    ''' <param name="forestCode"></param>
    Private Function GetSegmentNeedData(ByVal reservationCode As String, ByVal forestCode As String) As Collection
        Logger.Debug("X---X GetSegmentNeedData - Start")
        'Add each of the Status Segments to each of the listviews tabs
        Dim segmentNeedList As Collection = New Collection

        ' One query runs per segment type. The collection therefore holds needs grouped in enum
        ' order, and sorted by StatusNeedYear within each segment.
        For Each segType As FMIPSegmentType In [Enum].GetValues(GetType(FMIPSegmentType))

            Dim myCommandText As String = "SELECT FMIP_FundingNeeds.FMIPFundingNeedRecordID, " _
                       & "       FMIP_FundingNeeds.ReservationCode, " _
                       & "        FMIP_FundingNeeds.ReservationID, " _
                       & "        FMIP_FundingNeeds.ForestClass, " _
                       & "        FMIP_FundingNeeds.StatusCategory, " _
                       & "        FMIP_FundingNeeds.StatusNeedYear, " _
                       & "        FMIP_FundingNeeds.StatusNeedAvail, " _
                       & "        FMIP_FundingNeeds.StatusNeedUnavail, " _
                       & "        FMIP_FundingNeeds.RptCategory, " _
                       & "        FMIP_FundingNeeds.UpdatedData, " _
                       & "        FMIP_FundingNeeds.DataLocked " _
                       & "FROM(FMIP_FundingNeeds) " _
                       & "WHERE ReservationCode = ? AND " _
                       & " ForestClass = ? AND " _
                       & "StatusCategory = """ & GetFMIPStatusStringForType(segType) & """ AND " _
                       & "FiscalYear = " & CurrentPlanYear & "  " _
                       & "ORDER By StatusNeedYear"

            DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
            Using DataConnectionManager

            'Get CurrentFMIP Data
            Using myCommand As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
                myCommand.CommandType = CommandType.Text
                myCommand.CommandText = myCommandText
                myCommand.Parameters.AddWithValue("ReservationCode", If(reservationCode, String.Empty))
                myCommand.Parameters.AddWithValue("ForestClass", If(forestCode, String.Empty))

                'Create for query
                Using dr As OleDbDataReader = myCommand.ExecuteReader()

                    'Add NeedItems to the FMIPNeedItems collection for the segmentNeed
                    While dr.Read()
                        Dim newNeed As FMIPSegmentNeedItem = FMIPSegmentNeedItem.Load(dr)
                        ' Load receives only the reader, so the connection string is set on each
                        ' item afterwards.
                        newNeed.CurrentDBConnection = Me.CurrentDBConnection
                        ' All segments share one Collection keyed by ItemID text. ItemIDs must be
                        ' unique across segments, because Collection.Add throws on a duplicate
                        ' key.
                        segmentNeedList.Add(newNeed, newNeed.ItemID.ToString)
                    End While
                End Using 'dr
            End Using     'cmd
            End Using
        Next
        Logger.Debug("X---X GetSegmentNeedData - End")
        Return segmentNeedList
    End Function

    Private Function GetFMIPStatusStringForType(ByVal index As FMIPSegmentType) As String
        Logger.Debug("X---X GetFMIPStatusStringForType - Start")
        ' These codes are indexed the same way as the titles in GetFMIPStatusTitleForType. Both
        ' arrays must keep the enum order and length.
        Dim FMIPStatusStrings() As String = {"Rem_Sen",
                                      "For_Map",
                                      "Fld_Inv",
                                      "Inv_Anl",
                                      "For_His",
                                      "Int_Res",
                                      "Mgt_Pln",
                                      "Env_Asm"}
        Logger.Debug("X---X GetFMIPStatusStringForType - End")
        Return FMIPStatusStrings(index)
    End Function

    Private Sub SaveComponentData(ByVal updatetype As GUIUpdateType)
        Logger.Debug("X---X SaveComponentData - Start")
        If blnFMIPDataChanged Then
            'Update the GUI with data
            Me.UpdateComponentData()

            'Update the database for the data for the segment needs
            For Each need As FMIPSegmentNeedItem In _segmentNeedList
                ' Every need in the collection is passed to Save, including ones that were not
                ' changed.
                need.Save()
            Next
        End If

        'Change has been saved so that no data edits are needed unless additional changes or made
        blnFMIPDataChanged = False

        'Update Components i.e. Funding Analysis
        If updatetype = GUIUpdateType.UpdateGUI Then
            'Create a new Segment Need collection and refresh the listview
            Me._segmentNeedList = New Collection
            ' After a save the list is read again from the database, so it shows what was stored
            ' instead of the in-memory new and deleted states.
            Me._segmentNeedList = GetSegmentNeedData(ReservationCode, ForestTypeCode)

            'Populate the Funding Analysis ListViews on the Form 
            RefreshSegmentView()

            OKButton.Enabled = blnFMIPDataChanged
        End If

        Logger.Info(String.Format("Data edit saved for {0} FMIP Status entry", ReservationNameLabel.Text))

        ' This event is raised on every call, even when no data changed and nothing was written.
        RaiseEvent FMIPStatusSaved(Me, New EventArgs) ' event informs listener that FMIP data is saved

        Logger.Debug("X---X SaveComponentData - End")
    End Sub

    ''' <summary>
    ''' Update the FMIP_StatusDetails table record with the new values.
    ''' Note: One record should exist for each Reservation-ForestType combination.
    ''' </summary>
    Private Sub UpdateComponentData()
        Logger.Debug("X---X UpdateComponentData - Start")
        'Modify this string if the number if fields is changed
        Dim myCommandText As String = "PARAMETERS ReservationCode Text ( 255 ), " &
                                                  "ForestClass Text ( 255 ), " &
                                                  "CommVolume IEEEDouble, " &
                                                  "IndAllowCut IEEEDouble, " &
                                                  "RegAllowCut IEEEDouble, " &
                                                  "AnnAllowCut IEEEDouble, " &
                                                  "PlanPeriodStart Short, " &
                                                  "PlanPeriodEnd Short, " &
                                                  "RemSenCurrYear Short, " &
                                                  "ForMapCurrYear Short, " &
                                                  "FldInvCurrYear Short, " &
                                                  "InvAnlCurrYear Short, " &
                                                  "ForHisCurrYear Short, " &
                                                  "IntResCurrYear Short, " &
                                                  "MgtPlnCurrYear Short, " &
                                                  "EnvAsmCurrYear Short;" &
                                              "UPDATE FMIP_StatusDetails " &
                                                  "SET FMIP_StatusDetails.CommVolume = [CommVolume], " &
                                                      "FMIP_StatusDetails.IndAllowCut = [IndAllowCut], " &
                                                      "FMIP_StatusDetails.RegAllowCut = [RegAllowCut], " &
                                                      "FMIP_StatusDetails.AnnAllowCut = [AnnAllowCut], " &
                                                      "FMIP_StatusDetails.PlanPeriodStart = [PlanPeriodStart], " &
                                                      "FMIP_StatusDetails.PlanPeriodEnd = [PlanPeriodEnd], " &
                                                      "FMIP_StatusDetails.RemSenCurrYear = [RemSenCurrYear], " &
                                                      "FMIP_StatusDetails.ForMapCurrYear = [ForMapCurrYear], " &
                                                      "FMIP_StatusDetails.FldInvCurrYear = [FldInvCurrYear], " &
                                                      "FMIP_StatusDetails.InvAnlCurrYear = [InvAnlCurrYear], " &
                                                      "FMIP_StatusDetails.ForHisCurrYear = [ForHisCurrYear], " &
                                                      "FMIP_StatusDetails.IntResCurrYear = [IntResCurrYear], " &
                                                      "FMIP_StatusDetails.MgtPlnCurrYear = [MgtPlnCurrYear], " &
                                                      "FMIP_StatusDetails.EnvAsmCurrYear = [EnvAsmCurrYear] " &
                                              "WHERE FMIP_StatusDetails.ReservationCode=[ReservationCode] AND " &
                                                    "      FMIP_StatusDetails.ForestClass=[ForestClass] AND " &
                                                    "      FMIP_StatusDetails.FiscalYear = " & CurrentPlanYear
        'Create new connection to CurrentDB
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        If StatusRowIsNew Then
            Using ins As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
                ins.CommandText = "INSERT INTO FMIP_StatusDetails (ReservationID, ReservationCode, ForestClass, FiscalYear, PlanningYear) SELECT ReservationID, ReservationCode, ?, ?, ? FROM Reservations WHERE ReservationCode=?"
                ins.Parameters.AddWithValue("ForestClass", ForestTypeCode)
                ins.Parameters.AddWithValue("FiscalYear", CurrentPlanYear)
                ins.Parameters.AddWithValue("PlanningYear", CurrentPlanYear)
                ins.Parameters.AddWithValue("ReservationCode", ReservationCode)
                ins.ExecuteNonQuery()
            End Using
            StatusRowIsNew = False
        End If

        'Get CurrentFMIP Data
        Using myCommand As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            myCommand.CommandText = myCommandText

            DoInsertUpdate(myCommand)
        End Using     'command
        End Using

        Logger.Debug("X---X UpdateComponentData - End")
        Return
    End Sub

    Private Sub DoInsertUpdate(ByVal cm As OleDbCommand)
        Logger.Debug("X---X DoInsertUpdate - Start")
        ' Runs the UPDATE; a row for a new year was added just before by UpdateComponentData.
        With cm
            .CommandType = CommandType.Text

            'Add the values
            .Parameters.AddWithValue("ReservationCode", Me.ReservationCode)

            .Parameters.AddWithValue("ForestClass", Me.ForestTypeCode)

            If Not String.IsNullOrEmpty(CommercialVolumeTextBox.Text) Then
                ' The box holds the N2 text written by FormatAcreNumber, such as "1,234.50".
                ' NumberInBox reads it back using the current culture, group separators included, and
                ' text that is not a number as 0.
                .Parameters.AddWithValue("CommVolume", NumberInBox(CommercialVolumeTextBox.Text))
            Else
                ' An empty box is stored as 0, not NULL. For example, clearing the Remote Sensing
                ' year and saving writes 0, and the next load shows "0" instead of an empty box.
                .Parameters.AddWithValue("CommVolume", 0)
            End If
            If Not String.IsNullOrEmpty(IndicatedAllowableCutTextBox.Text) Then
                .Parameters.AddWithValue("IndAllowCut", NumberInBox(IndicatedAllowableCutTextBox.Text))
            Else
                .Parameters.AddWithValue("IndAllowCut", 0)
            End If
            If Not String.IsNullOrEmpty(RegularAllowableCutTextBox.Text) Then
                .Parameters.AddWithValue("RegAllowCut", NumberInBox(RegularAllowableCutTextBox.Text))
            Else
                .Parameters.AddWithValue("RegAllowCut", 0)
            End If
            If Not String.IsNullOrEmpty(AnnualAllowableCutTextBox.Text) Then
                .Parameters.AddWithValue("AnnAllowCut", NumberInBox(AnnualAllowableCutTextBox.Text))
            Else
                .Parameters.AddWithValue("AnnAllowCut", 0)
            End If
            If Not String.IsNullOrEmpty(PlanPeriodStartYearTextBox.Text) Then
                ' Text that is not a number is stored as 0. CType to Short throws for values
                ' outside -32768 to 32767, which stops the save at this point, before
                ' ExecuteNonQuery and before any need is saved.
                .Parameters.AddWithValue("PlanPeriodStart", CType(NumberInBox(PlanPeriodStartYearTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("PlanPeriodStart", 0)
            End If
            If Not String.IsNullOrEmpty(PlanPeriodEndYearTextBox.Text) Then
                .Parameters.AddWithValue("PlanPeriodEnd", CType(NumberInBox(PlanPeriodEndYearTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("PlanPeriodEnd", 0)
            End If
            If Not String.IsNullOrEmpty(RemoteSensingTextBox.Text) Then
                .Parameters.AddWithValue("RemSenCurrYear", CType(NumberInBox(RemoteSensingTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("RemSenCurrYear", 0)
            End If
            If Not String.IsNullOrEmpty(MappingDigitizingTextBox.Text) Then
                .Parameters.AddWithValue("ForMapCurrYear", CType(NumberInBox(MappingDigitizingTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("ForMapCurrYear", 0)
            End If
            If Not String.IsNullOrEmpty(FieldInventoryTextBox.Text) Then
                .Parameters.AddWithValue("FldInvCurrYear", CType(NumberInBox(FieldInventoryTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("FldInvCurrYear", 0)
            End If

            If Not String.IsNullOrEmpty(InventoryAnalysisTextBox.Text) Then
                .Parameters.AddWithValue("InvAnlCurrYear", CType(NumberInBox(InventoryAnalysisTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("InvAnlCurrYear", 0)
            End If
            If Not String.IsNullOrEmpty(ForestHistoryTextBox.Text) Then
                .Parameters.AddWithValue("ForHisCurrYear", CType(NumberInBox(ForestHistoryTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("ForHisCurrYear", 0)
            End If
            If Not String.IsNullOrEmpty(IRMPPlanningTextBox.Text) Then
                .Parameters.AddWithValue("IntResCurrYear", CType(NumberInBox(IRMPPlanningTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("IntResCurrYear", 0)
            End If
            If Not String.IsNullOrEmpty(ForestManagementPlanTextBox.Text) Then
                .Parameters.AddWithValue("MgtPlnCurrYear", CType(NumberInBox(ForestManagementPlanTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("MgtPlnCurrYear", 0)
            End If
            If Not String.IsNullOrEmpty(EnvironmentalAssessmentTextBox.Text) Then
                .Parameters.AddWithValue("EnvAsmCurrYear", CType(NumberInBox(EnvironmentalAssessmentTextBox.Text), Short))
            Else
                .Parameters.AddWithValue("EnvAsmCurrYear", 0)
            End If

            .ExecuteNonQuery()

        End With 'command
        Logger.Debug("X---X DoInsertUpdate - End")

    End Sub

    ''' <summary>
    ''' Populates the Listview with all of the Needs for each Segment and sets
    ''' the group for each item in the list so that they are displayed in the 
    ''' proper tab.
    ''' </summary>
    Private Sub RefreshSegmentView()
        Logger.Debug("X---X RefreshSegmentView - Start")
        AllSegmentNeedsListView.Items.Clear()

        ' Every need is listed, including those marked deleted, which show the delete icon.
        For Each need As FMIPSegmentNeedItem In _segmentNeedList
            Dim item As ListViewItem = New ListViewItem(need.ItemID.ToString())
            ' The icon order is new, then deleted, then changed. A new need that was later removed
            ' still shows the Add icon. Indices 0, 1 and 2 are the pencil, add and delete images
            ' in SmallImageList.
            If need.IsNew Then
                item.ImageIndex = 1
            ElseIf need.IsDeleted Then
                item.ImageIndex = 2
            ElseIf need.IsDirty Then
                item.ImageIndex = 0
            End If

            item.Tag = need.ItemID
            item.SubItems.Add(need.NeedYear.ToString())
            ' Funds are shown unformatted. The list's column headers mark them as thousands of
            ' dollars.
            item.SubItems.Add(need.AvailableFunds.ToString())
            item.SubItems.Add(need.NeededFunds.ToString())

            ' The group key is the segment name, matching the keys added in
            ' FMIPStatusEditView_Load. Groups only exist after Load has run.
            item.Group = AllSegmentNeedsListView.Groups(need.FMIPSegment.ToString())
            AllSegmentNeedsListView.Items.Add(item)
        Next
        Logger.Debug("X---X RefreshSegmentView - End")
    End Sub

#End Region

#Region "Text Changed Events"

    ''' <summary>
    ''' This is the event handler for all of the textboxes.  Each time a 
    ''' textbox is edited, the fields is set to the dirty state. When the form
    ''' is about to be closed it is determined if the data should be saved.
    ''' </summary>
    Private Sub OnFMIPStatusTextBox_TextChanged(sender As Object, e As EventArgs) _
        Handles RemoteSensingTextBox.TextChanged, MappingDigitizingTextBox.TextChanged, FieldInventoryTextBox.TextChanged,
        InventoryAnalysisTextBox.TextChanged, ForestHistoryTextBox.TextChanged, IRMPPlanningTextBox.TextChanged,
        ForestManagementPlanTextBox.TextChanged, EnvironmentalAssessmentTextBox.TextChanged, PlanPeriodStartYearTextBox.TextChanged,
        PlanPeriodEndYearTextBox.TextChanged, CommercialVolumeTextBox.TextChanged, IndicatedAllowableCutTextBox.TextChanged,
        RegularAllowableCutTextBox.TextChanged, AnnualAllowableCutTextBox.TextChanged
        Logger.Debug("X---X OnFMIPStatusTextBox_TextChanged - Start")
        ' Any one of the three flags suppresses the change. Only typing after Load has finished
        ' marks the data dirty.
        If flgFormIsLoading OrElse blnFMIPDataIsLoading OrElse blnFMIPDataIsClearing Then
            'Form is loading so no data change
        Else
            'Something was typed in the window -- Mark data so that save will happen
            blnFMIPDataChanged = True
            OKButton.Enabled = blnFMIPDataChanged
        End If
        Logger.Debug("X---X OnFMIPStatusTextBox_TextChanged - End")
    End Sub

#End Region

End Class
