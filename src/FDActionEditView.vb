' Windows Forms editor for one annual report item of four kinds (accomplishments, inventory,
' requests, timber sales), reusing one set of generic value boxes and a comments box whose labels
' change with the report mode. On load it fills the forest list for the region and the funding
' source list from the OleDb data store, then copies the item's values into the boxes, and only
' then clears the loading flag so that later edits are written back. After loading, each text
' change or combo selection pushes every box value into the same item, so the item's dirty state
' tracks the screen. OK collects once more and saves if dirty; OK and Cancel both raise
' ViewClosed, and this class's own handler for it offers to save anything still dirty. ReportMode
' picks the labels, while the item's ItemType picks the field mapping.
Imports System.Data.OleDb
Imports Csla
Imports Csla.Data
Imports System.ComponentModel
Imports System.Reflection
Imports log4net

Public Class FDActionEditView

    ''' <summary>
    ''' One log4net logger for the class, named after the declaring type; each method logs Start and
    ''' End at Debug level, and saves, cancelled edits and closes are logged at Info level.
    ''' </summary>
    Private Logger As ILog = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType)

    ''' <summary>
    ''' Raised by SaveHistoryItem after the item's Save call returns, whether the save came from OK
    ''' or from the unsaved-data prompt, so a listener can refresh its own copy.
    ''' </summary>
    Public Event ActionItemSaved As EventHandler
    ''' <summary>
    ''' Raised by both OK and Cancel; this class also handles it to prompt for unsaved edits, and
    ''' the caller's handlers receive it as well.
    ''' </summary>
    Public Event ViewClosed(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Reassigned on every GetFundingSourceList call and disposed at the end of that call's Using
    ''' block, so it holds no connection between calls.
    ''' </summary>
    Private DataConnectionManager As ConnectionManager(Of OleDbConnection)

    ''' <summary>
    ''' True only while FDActionEditView_Load runs; the change handlers test it so that binding
    ''' lists and filling boxes from the item does not write those same values straight back into
    ''' it.
    ''' </summary>
    Private flgFormIsLoading As Boolean = False
    Private Enum GUIUpdateType
        UpdateGUI
        NoGUIUpdate
    End Enum
    ''' <summary>
    ''' Set around the funding source rebind in ForestComboBox_SelectedValueChanged so that the
    ''' funding handler skips its own collect while the list is being replaced.
    ''' </summary>
    Private blnForestIsChanging As Boolean = False
    ''' <summary>
    ''' Raised only for the span of LoadFDTSHistoryData, which always runs inside the wider
    ''' flgFormIsLoading window.
    ''' </summary>
    Private blnHistoryDataIsLoading As Boolean = False
    ''' <summary>
    ''' The single item this view edits; every load, collect, save and dirty check goes through this
    ''' reference, and its ItemType decides which field mapping applies.
    ''' </summary>
    Private ViewHistoryItem As IFDAnnualReportItem

    ''' <summary>
    ''' The item is kept by reference and every edit is written straight into it. When the view
    ''' closes, the caller rebuilds its list from the data store, so a declined save leaves no trace.
    ''' </summary>
    Public Sub New(ByVal historyItem As IFDAnnualReportItem)
        ' This call is required by the Windows Form Designer.
        Logger.Debug("X---X New - Start")
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ViewHistoryItem = historyItem
        Logger.Debug("X---X New - End")

    End Sub
    ''' <summary>
    ''' Connection string used for the reservation lookup and the funding source query, and handed
    ''' to the item by each Load method; it must be set before the form loads.
    ''' </summary>
    Public Property CurrentDBConnection As String
        Get
            Return _CurrentDBConnection
        End Get
        Set(value As String)
            _CurrentDBConnection = value
        End Set
    End Property
    ''' <summary>
    ''' Written into the item's FiscalYear on every collect, so it replaces whatever year the item
    ''' carried.
    ''' </summary>
    Public Property CurrentPlanYear As Short
        Get
            Return _CurrentPlanYear
        End Get
        Set(value As Short)
            _CurrentPlanYear = value
        End Set
    End Property
    ''' <summary>
    ''' Region filter for the forest list built when the form loads.
    ''' </summary>
    Public Property RegionCode As String
        Get
            Return _RegionCode
        End Get
        Set(value As String)
            _RegionCode = value
        End Set
    End Property
    Private _CurrentDBConnection As String
    Private _CurrentPlanYear As Short
    Private _RegionCode As String

    ''' <summary>
    ''' Chooses the labels, the visible panels and the Value6 check; the field mapping is chosen
    ''' separately by the item's ItemType, so the two are expected to agree.
    ''' </summary>
    Public Property ReportMode() As FDTSModeType
        Get
            Return _ReportMode
        End Get
        Set(value As FDTSModeType)
            _ReportMode = value
        End Set
    End Property

    Private _ReportMode As FDTSModeType

    ''' <summary>
    ''' Pass-through to the edited item, so callers can read its state without holding the item.
    ''' </summary>
    ReadOnly Property ForestName() As String
        Get
            Return ViewHistoryItem.ForestName
        End Get
    End Property
    ''' <summary>
    ''' Reflects every edit since load, because each change is collected into the item as it
    ''' happens.
    ''' </summary>
    ReadOnly Property IsDirty() As Boolean
        Get
            Return ViewHistoryItem.IsDirty
        End Get
    End Property

    ''' <summary>
    ''' Order matters: labels first, then both combo lists, then the item's values, with the loading
    ''' flag raised the whole time so that the change events fired by DataSource and Text
    ''' assignments are ignored.
    ''' </summary>
    Private Sub FDActionEditView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Logger.Debug("X---X FDActionEditView_Load - Start")
        flgFormIsLoading = True

        SetFormLabels(ReportMode)

        ' ReservationData is disposed right after the fetch; the list object built from its result
        ' stays bound to the combo.
        Using myReservationData As New ReservationData(CurrentDBConnection)
            ForestComboBox.DataSource = ReservationList.GetReservationListForRegionCode(myReservationData.FetchReservationListForRegionCode(RegionCode))
        End Using
        ' ValueMember supplies the reservation code the Collect methods store; DisplayMember
        ' supplies the forest name they copy from Text.
        ForestComboBox.ValueMember = "ReservationCode"
        ForestComboBox.DisplayMember = "ForestName"

        ' Loaded here for every mode; the Accomplishments, Requests and TimberSales load methods
        ' reload it again before setting values.
        LoadFundingSourceComboBox()

        LoadFDTSHistoryData(ViewHistoryItem)

        ' Runs after SetFormLabels, so it overrides the forest combo visibility set there: an
        ' existing item always shows a fixed label, and only a new item can pick its forest.
        ForestComboBox.Visible = ViewHistoryItem.IsNew
        LabelForestNameValue.Visible = Not ViewHistoryItem.IsNew

        ' Cleared only after all loading, so from here on each change event writes into the item.
        flgFormIsLoading = False
        Logger.Debug("X---X FDActionEditView_Load - End")
    End Sub
    ''' <summary>
    ''' Changing forest reloads the funding list and selects its first entry, then collects all
    ''' boxes. Example: the user picks another forest; the rebind fires the funding handler, which
    ''' skips because blnForestIsChanging is set; setting SelectedIndex to 0 after the flag drops
    ''' may fire it again, and the final collect covers the case where the index was already 0 and
    ''' no event fired.
    ''' </summary>
    Private Sub ForestComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles ForestComboBox.SelectedValueChanged
        Logger.Debug("X---X ForestComboBox_SelectedValueChanged - Start")
        If Not flgFormIsLoading Then
            blnForestIsChanging = True
            LoadFundingSourceComboBox()
            blnForestIsChanging = False
            ' With no funding sources the box is disabled rather than left empty and selectable.
            If FundingSourceComboBox.Items.Count > 0 Then
                FundingSourceComboBox.Enabled = True
                FundingSourceComboBox.SelectedIndex = 0
            Else
                FundingSourceComboBox.Enabled = False
            End If

            CollectFDTSData(ViewHistoryItem)

        End If
        Logger.Debug("X---X ForestComboBox_SelectedValueChanged - End")
    End Sub
    ''' <summary>
    ''' Collects only after load and outside a forest change; during a forest change the forest
    ''' handler does the collect itself once the new list is in place.
    ''' </summary>
    Private Sub FundingSourceComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles FundingSourceComboBox.SelectedValueChanged
        Logger.Debug("X---X FundingSourceComboBox_SelectedValueChanged - Start")
        If Not flgFormIsLoading Then
            If Not blnForestIsChanging Then
                CollectFDTSData(ViewHistoryItem)
            End If
        End If
        Logger.Debug("X---X FundingSourceComboBox_SelectedValueChanged - End")
    End Sub
    ''' <summary>
    ''' Collects once more before testing IsDirty, so the last edit is included even if no change
    ''' event fired for it; ViewClosed is raised whether or not a save happened.
    ''' </summary>
    Private Sub OKEntryButton_Click(sender As Object, e As EventArgs) Handles OKEntryButton.Click
        Logger.Debug("X---X OKEntryButton_Click - Start")
        CollectFDTSData(ViewHistoryItem)

        If ViewHistoryItem.IsDirty Then
            SaveHistoryItem()
        End If
        RaiseEvent ViewClosed(Me, New EventArgs())
        Logger.Debug("X---X OKEntryButton_Click - End")

    End Sub
    ''' <summary>
    ''' Neither collects nor reverts: edits already written by the change handlers stay in the item,
    ''' so the ViewClosed handler still offers to save them if the item is dirty.
    ''' </summary>
    Private Sub CancelEntryButton_Click(sender As Object, e As EventArgs) Handles CancelEntryButton.Click
        Logger.Debug("X---X CancelEntryButton_Click - Start")
        ' Cancel Entry
        RaiseEvent ViewClosed(Me, New EventArgs())
        Logger.Debug("X---X CancelEntryButton_Click - End")
    End Sub
    ''' <summary>
    ''' Runs for every ViewClosed raised by OK or Cancel; after a save on OK, the prompt appears
    ''' only if the item still reports dirty.
    ''' </summary>
    Private Sub FDActionEditView_ViewClosed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ViewClosed
        Logger.Debug("X---X FDActionEditView_ViewClosed - Start")
        If ViewHistoryItem.IsDirty Then
            UnsavedDataWarning(ReportMode)
        End If
        Logger.Debug("X---X FDActionEditView_ViewClosed - End")
        ' Enum.GetName returns Nothing for a value with no matching name, which String.Format
        ' renders as empty text.
        Logger.Info(String.Format("View of {0} {1} item closed", ViewHistoryItem.ForestName, System.Enum.GetName(GetType(FDTSModeType), ViewHistoryItem.ItemType)))
    End Sub
    ''' <summary>
    ''' One handler for all eleven value boxes and the comments box; each keystroke copies every box
    ''' into the item, not just the one that changed.
    ''' </summary>
    Private Sub OnTextBoxTextChanged(sender As Object, e As EventArgs) Handles Value9TextBox.TextChanged, Value8TextBox.TextChanged, Value7TextBox.TextChanged, Value6TextBox.TextChanged, Value5TextBox.TextChanged, Value4TextBox.TextChanged, Value3TextBox.TextChanged, Value2TextBox.TextChanged, Value1TextBox.TextChanged, Value11TextBox.TextChanged, Value10TextBox.TextChanged, CommentsTextBox.TextChanged
        Logger.Debug("X---X OnTextBoxTextChanged - Start")
        If Not flgFormIsLoading Then
            CollectFDTSData(ViewHistoryItem)
        End If
        Logger.Debug("X---X OnTextBoxTextChanged - End")
    End Sub
    ''' <summary>
    ''' Empty text passes, and anything IsNumeric rejects, such as "12a", is cleared with focus
    ''' returned to the box. Clearing fires TextChanged, so the emptied value reaches the item
    ''' through the usual collect.
    ''' </summary>
    Private Sub Value1TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value1TextBox.LostFocus
        Logger.Debug("X---X Value1TextBox_LostFocus - Start")
        If Value1TextBox.Text <> "" AndAlso Not IsNumeric(Value1TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value1TextBox.Text = ""
            Value1TextBox.Focus()
        End If
        Logger.Debug("X---X Value1TextBox_LostFocus - End")
    End Sub
    ''' <summary>
    ''' Same numeric check as Value1TextBox, applied to the second box.
    ''' </summary>
    Private Sub Value2TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value2TextBox.LostFocus
        Logger.Debug("X---X Value2TextBox_LostFocus - Start")
        If Value2TextBox.Text <> "" AndAlso Not IsNumeric(Value2TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value2TextBox.Text = ""
            Value2TextBox.Focus()
        End If
        Logger.Debug("X---X Value2TextBox_LostFocus - End")
    End Sub
    Private Sub Value3TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value3TextBox.LostFocus
        Logger.Debug("X---X Value3TextBox_LostFocus - Start")
        If Value3TextBox.Text <> "" AndAlso Not IsNumeric(Value3TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value3TextBox.Text = ""
            Value3TextBox.Focus()
        End If
        Logger.Debug("X---X Value3TextBox_LostFocus - End")
    End Sub
    Private Sub Value4TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value4TextBox.LostFocus
        Logger.Debug("X---X Value4TextBox_LostFocus - Start")
        If Value4TextBox.Text <> "" AndAlso Not IsNumeric(Value4TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value4TextBox.Text = ""
            Value4TextBox.Focus()
        End If
        Logger.Debug("X---X Value4TextBox_LostFocus - End")
    End Sub
    Private Sub Value5TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value5TextBox.LostFocus
        Logger.Debug("X---X Value5TextBox_LostFocus - Start")
        If Value5TextBox.Text <> "" AndAlso Not IsNumeric(Value5TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value5TextBox.Text = ""
            Value5TextBox.Focus()
        End If
        Logger.Debug("X---X Value5TextBox_LostFocus - End")
    End Sub
    ''' <summary>
    ''' Value6 is the only box whose check depends on ReportMode: Accomplishments stores it as text,
    ''' and the other three modes store it as a number.
    ''' </summary>
    Private Sub Value6TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value6TextBox.LostFocus
        Logger.Debug("X---X Value6TextBox_LostFocus - Start")
        Dim dataType As String = ""
        Dim flgPassCheck As Boolean
        Dim checkMessage As String = "Value not numeric. Valued cleared"
        ' Value6 holds text only in Accomplishments (Other Projects Type).
        Select Case ReportMode
            Case FDTSModeType.Accomplishments
                dataType = "String"
            Case FDTSModeType.Inventory
                dataType = "Numeric"
            Case FDTSModeType.Requests
                dataType = "Numeric"
            Case FDTSModeType.TimberSales
                dataType = "Numeric"
        End Select

        ' If dataType stays empty, as for a mode not listed above, no Case matches in
        ' checkBoxValue and the check passes.
        checkBoxValue(dataType, Value6TextBox.Text, flgPassCheck, checkMessage)
        If Not flgPassCheck Then
            MsgBox(checkMessage)
            Value6TextBox.Text = ""
            Value6TextBox.Focus()
        End If

        Logger.Debug("X---X Value6TextBox_LostFocus - End")
    End Sub
    Private Sub Value7TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value7TextBox.LostFocus
        Logger.Debug("X---X Value7TextBox_LostFocus - Start")
        If Value7TextBox.Text <> "" AndAlso Not IsNumeric(Value7TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value7TextBox.Text = ""
            Value7TextBox.Focus()
        End If
        Logger.Debug("X---X Value7TextBox_LostFocus - End")
    End Sub
    ''' <summary>
    ''' Value8TextBox has no focus check, so it accepts free text in every mode; Accomplishments and
    ''' Requests store it as text, while the other modes pass it through NumberInBox.
    ''' </summary>
    Private Sub Value9TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value9TextBox.LostFocus
        Logger.Debug("X---X Value9TextBox_LostFocus - Start")
        If Value9TextBox.Text <> "" AndAlso Not IsNumeric(Value9TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value9TextBox.Text = ""
            Value9TextBox.Focus()
        End If
        Logger.Debug("X---X Value9TextBox_LostFocus - End")
    End Sub
    Private Sub Value10TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value10TextBox.LostFocus
        Logger.Debug("X---X Value10TextBox_LostFocus - Start")
        If Value10TextBox.Text <> "" AndAlso Not IsNumeric(Value10TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value10TextBox.Text = ""
            Value10TextBox.Focus()
        End If
        Logger.Debug("X---X Value10TextBox_LostFocus - End")
    End Sub
    Private Sub Value11TextBox_LostFocus(sender As Object, e As EventArgs) Handles Value11TextBox.LostFocus
        Logger.Debug("X---X Value11TextBox_LostFocus - Start")
        If Value11TextBox.Text <> "" AndAlso Not IsNumeric(Value11TextBox.Text) Then
            MsgBox("Value not numeric. Valued cleared")
            Value11TextBox.Text = ""
            Value11TextBox.Focus()
        End If
        Logger.Debug("X---X Value11TextBox_LostFocus - End")
    End Sub
    ''' <summary>
    ''' Sets PassCheck, and replaces CheckMessage only for range failures, so otherwise the caller's
    ''' default message stands. "String" always passes; "Numeric" allows empty text; "Dollars" and
    ''' "Acres" reject empty text because IsNumeric is False for it. Example: "Dollars" with "1200"
    ''' gives Val 1200 &gt; 1000, so the check fails with the range message, while "abc" fails the
    ''' IsNumeric test and keeps the default message.
    ''' </summary>
    Private Sub checkBoxValue(DataType As String, TextBoxValue As String, ByRef PassCheck As Boolean, ByRef CheckMessage As String)
        Logger.Debug("X---X checkBoxValue - Start")
        PassCheck = True
        Select Case DataType
            Case "String"
            Case "Numeric"
                If TextBoxValue <> "" AndAlso Not IsNumeric(TextBoxValue) Then PassCheck = False
            Case "Dollars"
                If Not IsNumeric(TextBoxValue) Then
                    PassCheck = False
                Else
                    ' The bounds are inclusive: 0 and 1000 pass, while -1 and 1000.01 fail.
                    If Val(TextBoxValue) < 0 Or Val(TextBoxValue) > 1000 Then
                        PassCheck = False
                        CheckMessage = "Dollar Value outside of range of 0 to 1000"
                    End If
                End If
            Case "Acres"
                If Not IsNumeric(TextBoxValue) Then
                    PassCheck = False
                Else
                    ' Same inclusive rule with an upper bound of 5000: 5000 passes and 5001 fails.
                    If Val(TextBoxValue) < 0 Or Val(TextBoxValue) > 5000 Then
                        PassCheck = False
                        CheckMessage = "Acre Value outside of range of 0 to 5000"
                    End If
                End If
        End Select
        Logger.Debug("X---X checkBoxValue - End")

    End Sub
    ''' <summary>
    ''' Relabels the generic boxes by mode; each label's position must match the property the Load
    ''' and Collect methods map to that box, for example Label2 with Value2TextBox and PlantingAcres
    ''' in Accomplishments.
    ''' </summary>
    Private Sub SetFormLabels(mode As FDTSModeType)
        Logger.Debug("X---X SetFormLabels - Start")
        Select Case mode
            Case FDTSModeType.Accomplishments
                Me.Text = "Forest Development Program Accomplished Projects/Activities"
                LabelFundingSource.Text = "Funding Source"
                Label1.Text = "Funding Allocation ($M)"
                Label2.Text = "Planting Acres"
                Label3.Text = "Planting Expenses ($M)"
                Label4.Text = "Precommercial Thinning Acres"
                Label5.Text = "Precommercial Thinning Costs ($M)"
                Label6.Text = "Other Projects Type"
                Label7.Text = "Other Projects Accomplished Acres"
                Label8.Text = "Other Projects Metric"
                Label9.Text = "Other Projects Costs ($M)"
                Label10.Text = "Administrative Costs ($M)"
                Label11.Text = "Carryover ($M)"
            ' Panel1 and Panel12 are hidden in this mode, and only Label1 to Label10 are set,
            ' matching the ten values the Inventory methods map.
            Case FDTSModeType.Inventory
                ForestNameLabel.Visible = True
                ForestComboBox.Visible = True
                Panel1.Visible = False
                Me.Text = "Forest Development - Inventory Calculation of Reforestation and CFSI Needs"
                Panel12.Visible = False
                Label1.Text = "Inventory Beginning - Reforest (Acres)"
                Label2.Text = "Inventory Beginning - CFSI (Acres)"
                Label3.Text = "Accomplished - Reforest (Acres)"
                Label4.Text = "Accomplished - CFSI (Acres)"
                Label5.Text = "Administrative Reduction - Reforest (Acres)"
                Label6.Text = "Administrative Reduction - CFSI (Acres)"
                Label7.Text = "Accruals - Reforestation (Acres)"
                Label8.Text = "Accruals - CFSI (Acres)"
                Label9.Text = "Ending Inventory - Reforest (Acres)"
                Label10.Text = "Ending Inventory - CFSI (Acres)"
            ' Only Label1 to Label9 are set, matching the nine values the Requests load and
            ' collect methods map; Panel11 and Panel12 are hidden.
            Case FDTSModeType.Requests
                Panel11.Visible = False
                Panel12.Visible = False
                ForestNameLabel.Visible = True
                ForestComboBox.Visible = True
                Me.Text = "Forest Development Program Planned Projects/Activities Request"
                LabelFundingSource.Text = "Funding Source"
                Label1.Text = "Total Request Amount ($M)"
                Label2.Text = "Planting Amount ($M)"
                Label3.Text = "Precommercial Thinning Amount ($M)"
                Label4.Text = "Other Projects Amount ($M)"
                Label5.Text = "Administrative Amount ($M)"
                Label6.Text = "Planting Acres"
                Label7.Text = "Precommercial Thinning Acres"
                Label8.Text = "Other Projects Description"
                Label9.Text = "Other Project Accomplished (Acres)"

            ' Label10 and Value10TextBox are shown and enabled explicitly because Value10 carries
            ' ValueFreeUsePermits in this mode.
            Case FDTSModeType.TimberSales
                Panel1.Visible = False
                Panel12.Visible = False
                Label10.Enabled = True
                Label10.Visible = True
                Value10TextBox.Visible = True
                TSaleData.Text = "Timber Sales Annual Report Data"
                Me.Text = "Annual Timber Sales Report"
                Label1.Text = "Gross Volume Actually Harvested (MBM)"
                Label2.Text = "Value Actually Harvested ($)"
                Label3.Text = "Acres Actually Harvested"
                Label4.Text = "Net Volume Offered (MBM)"
                Label5.Text = "Net Volume Sold (MBM)"
                Label6.Text = "Value Products NOT Converted to MBM"
                Label7.Text = "Volume Cut in Trespass (MBM)"
                Label8.Text = "Value Cut in Trespass ($)"
                Label9.Text = "Volume Harvested as Free Use (MBM)"
                Label10.Text = "Value of Free Use ($)"
        End Select
        Logger.Debug("X---X SetFormLabels - End")

    End Sub
    ''' <summary>
    ''' Clearing DataSource first drops the old binding; an empty query result leaves the box
    ''' unbound and empty. Rebinding fires SelectedValueChanged, which the callers suppress with the
    ''' loading flag or the forest-changing flag.
    ''' </summary>
    Private Sub LoadFundingSourceComboBox()
        Logger.Debug("X---X LoadFundingSourceComboBox - Start")
        Dim allSourceList As ArrayList = GetFundingSourceList()
        FundingSourceComboBox.DataSource = Nothing
        If allSourceList.Count > 0 Then
            FundingSourceComboBox.DataSource = allSourceList
            FundingSourceComboBox.DisplayMember = "FundingSourceDesc"
            FundingSourceComboBox.ValueMember = "FundingSource"
        End If
        Logger.Debug("X---X LoadFundingSourceComboBox - End")
    End Sub
    ''' <summary>
    ''' Reads every funding source row, ordered by code, into FundingSourceListItem objects; the
    ''' query has no forest filter, so reloading on a forest change returns the same rows. Both
    ''' columns are read with GetString, so each must hold a non-null string.
    ''' </summary>
    Private Function GetFundingSourceList() As ArrayList
        Logger.Debug("X---X GetFundingSourceList - Start")
        Dim rv As New ArrayList()

        Dim SQL As String = "SELECT FD_FundingSourceListData.FundingSource, " & _
                            "       FD_FundingSourceListData.FundingSourceDescription " & _
                            "FROM FD_FundingSourceListData " & _
                            "ORDER BY FD_FundingSourceListData.FundingSource;"

        ' The False argument makes Csla treat CurrentDBConnection as a connection string rather
        ' than a configuration name; the outer Using disposes the manager when the read is done.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        Using cmd As OleDbCommand = DataConnectionManager.Connection.CreateCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = SQL
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                While dr.Read
                    rv.Add(New FundingSourceListItem(dr.GetString(dr.GetOrdinal("FundingSource")), _
                                                    dr.GetString(dr.GetOrdinal("FundingSourceDescription"))))
                End While
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetFundingSourceList - End")
        Return rv
    End Function
    ''' <summary>
    ''' Yes saves through SaveHistoryItem, which also raises ActionItemSaved; No leaves the edited
    ''' values in the item and only logs.
    ''' </summary>
    Private Sub UnsavedDataWarning(mode As FDTSModeType)
        Logger.Debug("X---X UnsavedDataWarning - Start")
        Dim caption As String
        caption = "Save Changes"
        ' Answering No only logs; the list is rebuilt from the data store when the view closes.
        If System.Windows.Forms.MessageBox.Show("Data Changed but not saved. Do you want to save?", caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SaveHistoryItem()
        Else
            Logger.Info(String.Format("Data edit canceled for {0} {1} item", ViewHistoryItem.ForestName, System.Enum.GetName(GetType(FDTSModeType), ViewHistoryItem.ItemType)))
        End If
        Logger.Debug("X---X UnsavedDataWarning - End")
    End Sub
    ''' <summary>
    ''' If Save throws, the log line and ActionItemSaved are skipped and the exception reaches the
    ''' handler that called this method.
    ''' </summary>
    Private Sub SaveHistoryItem()
        Logger.Debug("X---X SaveHistoryItem - Start")
        ViewHistoryItem.Save()
        Logger.Info(String.Format("Data edit saved for {0} {1} item", ViewHistoryItem.ForestName, System.Enum.GetName(GetType(FDTSModeType), ViewHistoryItem.ItemType)))
        RaiseEvent ActionItemSaved(Me, New EventArgs())
        Logger.Debug("X---X SaveHistoryItem - End")
    End Sub
    ''' <summary>
    ''' Dispatches on the item's ItemType and casts to the matching concrete class; an item whose
    ''' ItemType disagrees with its class makes CType throw InvalidCastException.
    ''' </summary>
    Private Sub LoadFDTSHistoryData(historyitem As IFDAnnualReportItem)
        Logger.Debug("X---X LoadFDTSHistoryData - Start")

        blnHistoryDataIsLoading = True
        Select Case CType(historyitem.ItemType, FDTSModeType)
            Case FDTSModeType.Accomplishments
                LoadFDAccomplishmentData(CType(historyitem, FDAccomplishmentItem))
            Case FDTSModeType.Inventory
                LoadFDInventoryData(CType(historyitem, FDInventoryItem))
            Case FDTSModeType.Requests
                LoadFDPlannedProjectsData(CType(historyitem, FDPlannedProjectsItem))
            Case FDTSModeType.TimberSales
                LoadTSAnnualReportData(CType(historyitem, TSAnnualReportItem))
        End Select
        blnHistoryDataIsLoading = False
        Logger.Debug("X---X LoadFDTSHistoryData - End")
    End Sub
    ''' <summary>
    ''' Each Load method copies item properties into the boxes by position and hands the connection
    ''' string to the item; these methods run inside the loading window, so none of these
    ''' assignments is collected back.
    ''' </summary>
    Private Sub LoadFDAccomplishmentData(distributionitem As FDAccomplishmentItem)
        Logger.Debug("X---X LoadFDAccomplishmentData - Start")
        LoadFundingSourceComboBox()
        With distributionitem
            .CurrentDBConnection = CurrentDBConnection
            ' SelectedValue is set only for a non-empty code, so otherwise the funding box keeps
            ' the entry the fresh binding selected.
            If Not String.IsNullOrEmpty(.FundingSource) Then FundingSourceComboBox.SelectedValue = .FundingSource
            ' Setting Text selects the forest whose display text matches, and LabelForestNameValue
            ' shows the same name for existing items.
            ForestComboBox.Text = .ForestName
            LabelForestNameValue.Text = .ForestName
            Value1TextBox.Text = .FundingAllocation.ToString
            Value2TextBox.Text = .PlantingAcres.ToString
            Value3TextBox.Text = .PlantingCosts.ToString
            Value4TextBox.Text = .PrecommercialThinAcres.ToString
            Value5TextBox.Text = .PrecommercialThinCosts.ToString
            ' Value6 and Comments are left untouched when the item's text is empty, so those boxes
            ' keep whatever text they already had.
            If Not String.IsNullOrEmpty(.OtherProjectDescription) Then Value6TextBox.Text = .OtherProjectDescription.ToString()
            Value7TextBox.Text = .OtherProjectAcres.ToString
            Value8TextBox.Text = .OtherProjectMetric.ToString
            Value9TextBox.Text = .OtherProjectCosts.ToString
            Value10TextBox.Text = .AdminCosts.ToString
            Value11TextBox.Text = .CarryoverFunds.ToString
            If Not String.IsNullOrEmpty(.Comments) Then CommentsTextBox.Text = .Comments
        End With
        Logger.Debug("X---X LoadFDAccomplishmentData - End")
    End Sub
    ''' <summary>
    ''' Inventory skips the funding reload and the funding selection, and Value11TextBox is not
    ''' filled in this mode.
    ''' </summary>
    Private Sub LoadFDInventoryData(distributionitem As FDInventoryItem)
        Logger.Debug("X---X LoadFDInventoryData - Start")
        With distributionitem
            .CurrentDBConnection = CurrentDBConnection
            ForestComboBox.Text = .ForestName
            LabelForestNameValue.Text = .ForestName
            Value1TextBox.Text = .BeginningReforestAcres.ToString
            Value2TextBox.Text = .BeginningCFSIAcres.ToString
            Value3TextBox.Text = .AccomplishedReforestAcres.ToString
            Value4TextBox.Text = .AccomplishedCFSIAcres.ToString
            Value5TextBox.Text = .AdminReductionReforestAcres.ToString
            Value6TextBox.Text = .AdminReductionCFSIAcres.ToString
            Value7TextBox.Text = .AccruedReforestAcres.ToString
            Value8TextBox.Text = .AccruedCFSIAcres.ToString
            Value9TextBox.Text = .EndingReforestAcres.ToString
            Value10TextBox.Text = .EndingCFSIAcres.ToString
            If Not String.IsNullOrEmpty(.Comments) Then CommentsTextBox.Text = .Comments
        End With
        Logger.Debug("X---X LoadFDInventoryData - End")
    End Sub
    ''' <summary>
    ''' Value8 receives the text OtherProjectsType here, and Value10 and Value11 are not filled in
    ''' this mode.
    ''' </summary>
    Private Sub LoadFDPlannedProjectsData(distributionitem As FDPlannedProjectsItem)
        Logger.Debug("X---X LoadFDPlannedProjectsData - Start")
        LoadFundingSourceComboBox()
        With distributionitem
            .CurrentDBConnection = CurrentDBConnection
            If Not String.IsNullOrEmpty(.FundingSource) Then FundingSourceComboBox.SelectedValue = .FundingSource
            ForestComboBox.Text = .ForestName
            LabelForestNameValue.Text = .ForestName
            Value1TextBox.Text = .TotalFundsRequested.ToString
            Value2TextBox.Text = .PlantingFundsRequested.ToString
            Value3TextBox.Text = .PrecommercialThinFundsRequested.ToString
            Value4TextBox.Text = .OtherProjectsFundsRequested.ToString
            Value5TextBox.Text = .AdminCostsRequested.ToString
            Value6TextBox.Text = .EstPlantingAcres.ToString
            Value7TextBox.Text = .EstPrecommercialThinAcres.ToString
            If Not String.IsNullOrEmpty(.OtherProjectsType) Then Value8TextBox.Text = .OtherProjectsType
            Value9TextBox.Text = .OtherProjectsEstAcres.ToString
            If Not String.IsNullOrEmpty(.Comments) Then CommentsTextBox.Text = .Comments
        End With
        Logger.Debug("X---X LoadFDPlannedProjectsData - End")
    End Sub
    ''' <summary>
    ''' The funding list is reloaded, but no funding value is selected, because this load sets none.
    ''' </summary>
    Private Sub LoadTSAnnualReportData(distributionitem As TSAnnualReportItem)
        Logger.Debug("X---X LoadTSAnnualReportData - Start")
        LoadFundingSourceComboBox()
        With distributionitem
            .CurrentDBConnection = CurrentDBConnection
            ForestComboBox.Text = .ForestName
            LabelForestNameValue.Text = .ForestName
            Value1TextBox.Text = .GrossTimberVolumeHarvested_MBM.ToString
            Value2TextBox.Text = .TimberValueHarvested.ToString
            Value3TextBox.Text = .TimberAcresHarvested.ToString
            Value4TextBox.Text = .NetTimberVolumeOffered_MBM.ToString
            Value5TextBox.Text = .NetTimberVolumeSold_MBM.ToString
            Value6TextBox.Text = .NonTimberValueHarvested_NotMBM.ToString
            Value7TextBox.Text = .VolumeCutInTrespass_MBM.ToString
            Value8TextBox.Text = .ValueCutInTrespass.ToString
            Value9TextBox.Text = .VolumeFreeUsePermits_MBM.ToString
            Value10TextBox.Text = .ValueFreeUsePermits.ToString
            If Not String.IsNullOrEmpty(.Comments) Then CommentsTextBox.Text = .Comments
        End With
        Logger.Debug("X---X LoadTSAnnualReportData - End")
    End Sub


    ''' <summary>
    ''' Mirror of LoadFDTSHistoryData, with the same ItemType dispatch and the same cast rule, but
    ''' it writes the boxes into the item instead of reading from it.
    ''' </summary>
    Private Sub CollectFDTSData(FDTSitem As IFDAnnualReportItem)
        Logger.Debug("X---X CollectFDTSData - Start")
        Select Case CType(FDTSitem.ItemType, FDTSModeType)
            Case FDTSModeType.Accomplishments
                CollectFDAccomplishmentData(CType(FDTSitem, FDAccomplishmentItem))
            Case FDTSModeType.Inventory
                CollectFDInventoryData(CType(FDTSitem, FDInventoryItem))
            Case FDTSModeType.Requests
                CollectFDPlannedProjectsData(CType(FDTSitem, FDPlannedProjectsItem))
            Case FDTSModeType.TimberSales
                CollectTSAnnualReportData(CType(FDTSitem, TSAnnualReportItem))
        End Select
        Logger.Debug("X---X CollectFDTSData - End")
    End Sub
    ''' <summary>
    ''' Overwrites every mapped property on each call, so the item always matches the whole screen.
    ''' ReservationCode and FundingSource come from SelectedValue, FiscalYear comes from
    ''' CurrentPlanYear, and numeric boxes go through NumberInBox.
    ''' </summary>
    Private Sub CollectFDAccomplishmentData(ByVal FDTSitem As FDAccomplishmentItem)
        Logger.Debug("X---X CollectFDAccomplishmentData - Start")
        FDTSitem.ForestName = ForestComboBox.Text
        ' ForestName takes the display text and ReservationCode the bound value, so both come from
        ' the same selected forest.
        FDTSitem.ReservationCode = ForestComboBox.SelectedValue.ToString()
        FDTSitem.FiscalYear = CurrentPlanYear
        FDTSitem.FundingSource = FundingSourceComboBox.SelectedValue.ToString()
        FDTSitem.FundingAllocation = NumberInBox(Value1TextBox.Text)
        FDTSitem.PlantingAcres = NumberInBox(Value2TextBox.Text)
        FDTSitem.PlantingCosts = NumberInBox(Value3TextBox.Text)
        FDTSitem.PrecommercialThinAcres = NumberInBox(Value4TextBox.Text)
        FDTSitem.PrecommercialThinCosts = NumberInBox(Value5TextBox.Text)
        ' Value6 and Value8 are stored as raw text in this mode, matching their text labels.
        FDTSitem.OtherProjectDescription = Value6TextBox.Text
        FDTSitem.OtherProjectAcres = NumberInBox(Value7TextBox.Text)
        FDTSitem.OtherProjectMetric = Value8TextBox.Text
        FDTSitem.OtherProjectCosts = NumberInBox(Value9TextBox.Text)
        FDTSitem.AdminCosts = NumberInBox(Value10TextBox.Text)
        FDTSitem.CarryoverFunds = NumberInBox(Value11TextBox.Text)
        FDTSitem.Comments = CommentsTextBox.Text
        Logger.Debug("X---X CollectFDAccomplishmentData - End")
    End Sub
    ''' <summary>
    ''' Same shape as the Accomplishments collect, but with no funding source and only Value1 to
    ''' Value10.
    ''' </summary>
    Private Sub CollectFDInventoryData(ByVal FDTSitem As FDInventoryItem)
        Logger.Debug("X---X CollectFDInventoryData - Start")
        FDTSitem.ForestName = ForestComboBox.Text
        FDTSitem.ReservationCode = ForestComboBox.SelectedValue.ToString()
        FDTSitem.FiscalYear = CurrentPlanYear
        ' InventoryItems do not have funding source type

        FDTSitem.BeginningReforestAcres = NumberInBox(Value1TextBox.Text)
        FDTSitem.BeginningCFSIAcres = NumberInBox(Value2TextBox.Text)
        FDTSitem.AccomplishedReforestAcres = NumberInBox(Value3TextBox.Text)
        FDTSitem.AccomplishedCFSIAcres = NumberInBox(Value4TextBox.Text)
        FDTSitem.AdminReductionReforestAcres = NumberInBox(Value5TextBox.Text)
        FDTSitem.AdminReductionCFSIAcres = NumberInBox(Value6TextBox.Text)
        FDTSitem.AccruedReforestAcres = NumberInBox(Value7TextBox.Text)
        FDTSitem.AccruedCFSIAcres = NumberInBox(Value8TextBox.Text)
        FDTSitem.EndingReforestAcres = NumberInBox(Value9TextBox.Text)
        FDTSitem.EndingCFSIAcres = NumberInBox(Value10TextBox.Text)
        FDTSitem.Comments = CommentsTextBox.Text
        Logger.Debug("X---X CollectFDInventoryData - End")
    End Sub
    ''' <summary>
    ''' Value8 is stored as text here, and Value10 and Value11 are not collected, matching the nine
    ''' labels set for Requests.
    ''' </summary>
    Private Sub CollectFDPlannedProjectsData(ByVal FDTSitem As FDPlannedProjectsItem)
        Logger.Debug("X---X CollectFDPlannedProjectsData - Start")
        FDTSitem.ForestName = ForestComboBox.Text
        FDTSitem.ReservationCode = ForestComboBox.SelectedValue.ToString()
        FDTSitem.FiscalYear = CurrentPlanYear
        FDTSitem.FundingSource = FundingSourceComboBox.SelectedValue.ToString()

        FDTSitem.TotalFundsRequested = NumberInBox(Value1TextBox.Text)
        FDTSitem.PlantingFundsRequested = NumberInBox(Value2TextBox.Text)
        FDTSitem.PrecommercialThinFundsRequested = NumberInBox(Value3TextBox.Text)
        FDTSitem.OtherProjectsFundsRequested = NumberInBox(Value4TextBox.Text)
        FDTSitem.AdminCostsRequested = NumberInBox(Value5TextBox.Text)
        FDTSitem.EstPlantingAcres = NumberInBox(Value6TextBox.Text)
        FDTSitem.EstPrecommercialThinAcres = NumberInBox(Value7TextBox.Text)
        FDTSitem.OtherProjectsType = Value8TextBox.Text
        FDTSitem.OtherProjectsEstAcres = NumberInBox(Value9TextBox.Text)
        FDTSitem.Comments = CommentsTextBox.Text
        Logger.Debug("X---X CollectFDPlannedProjectsData - End")
    End Sub
    ''' <summary>
    ''' Ten numeric values plus comments and no funding source, matching the ten labels
    ''' SetFormLabels sets for timber sales.
    ''' </summary>
    Private Sub CollectTSAnnualReportData(ByVal FDTSitem As TSAnnualReportItem)
        Logger.Debug("X---X CollectTSAnnualReportData - Start")
        FDTSitem.ForestName = ForestComboBox.Text
        FDTSitem.ReservationCode = ForestComboBox.SelectedValue.ToString()
        FDTSitem.FiscalYear = CurrentPlanYear
        ' TSItems do not have funding source type

        FDTSitem.GrossTimberVolumeHarvested_MBM = NumberInBox(Value1TextBox.Text)
        FDTSitem.TimberValueHarvested = NumberInBox(Value2TextBox.Text)
        FDTSitem.TimberAcresHarvested = NumberInBox(Value3TextBox.Text)
        FDTSitem.NetTimberVolumeOffered_MBM = NumberInBox(Value4TextBox.Text)
        FDTSitem.NetTimberVolumeSold_MBM = NumberInBox(Value5TextBox.Text)
        FDTSitem.NonTimberValueHarvested_NotMBM = NumberInBox(Value6TextBox.Text)
        FDTSitem.VolumeCutInTrespass_MBM = NumberInBox(Value7TextBox.Text)
        FDTSitem.ValueCutInTrespass = NumberInBox(Value8TextBox.Text)
        FDTSitem.VolumeFreeUsePermits_MBM = NumberInBox(Value9TextBox.Text)
        FDTSitem.ValueFreeUsePermits = NumberInBox(Value10TextBox.Text)
        FDTSitem.Comments = CommentsTextBox.Text
        Logger.Debug("X---X CollectTSAnnualReportData - End")
    End Sub


End Class
