' Edits one history item in a form whose four numeric boxes and their labels are reused for each
' item type: a project distribution, a region distribution or an accomplishment. Load binds the
' forest and category lists, lays out the labels for ViewMode and copies the item into the
' controls. After that, every text or selection change copies the whole form back into the item,
' and OK is enabled only while the item reports changes. Two flags, one set during Load and one
' during a forest change, keep the change handlers from collecting half-built state. OK and Cancel
' both raise ViewClosed, which this class also handles to offer to save unsaved changes, and
' saving raises HistoryItemSaved.
Imports System.Data.OleDb
Imports System.Text
Imports Csla.Data
Imports log4net

''' <summary>
''' User interface component to provide editing of FMI&amp;P history records
''' </summary>
Public Class FMIPHistoryEditView
    Private Enum GUIUpdateType
        UpdateGUI
        NoGUIUpdate
    End Enum

    ''' <summary>
    ''' A log4net logger named after this class's type, used by every method for start and end
    ''' tracing and for Info records of saves, cancels and closes.
    ''' </summary>
    Private Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
    ''' <summary>
    ''' Raised by SaveHistoryItem after the item's Save returns, whether the save came from OK or
    ''' from the unsaved-data prompt.
    ''' </summary>
    Public Event HistoryItemSaved As EventHandler
    ''' <summary>
    ''' Raised by the OK and Cancel buttons; this class also handles it itself to run the
    ''' unsaved-data check.
    ''' </summary>
    Public Event ViewClosed(ByVal sender As Object, ByVal e As EventArgs)
    Private DataConnectionManager As ConnectionManager(Of OleDbConnection)
    ''' <summary>
    ''' True only while Load runs, so TextChanged and SelectedValueChanged events fired during
    ''' binding and filling do not copy partial form state into the item or mark it dirty.
    ''' </summary>
    Private flgFormIsLoading As Boolean = False
    ''' <summary>
    ''' True only while the forest handler rebuilds the management list; binding a new DataSource
    ''' fires SelectedValueChanged on that combo, and this flag turns that event into a no-op.
    ''' </summary>
    Private blnForestIsChanging As Boolean = False

    ''' <summary>
    ''' The item is kept by reference and edited in place. Nothing is read from it until Load, so
    ''' CurrentDBConnection, RegionCode and ViewMode may be set after construction but must be set
    ''' before the form loads.
    ''' </summary>
    Public Sub New(ByVal historyItem As IHistoryItem)
        Logger.Debug("X---X New - Start")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ViewHistoryItem = historyItem
        Logger.Debug("X---X New - End")
    End Sub

#Region " Public Properties "
    ''' <summary>
    ''' The one item this view reads from and writes to; its IsDirty drives the OK button and the
    ''' close-time prompt.
    ''' </summary>
    Private ViewHistoryItem As IHistoryItem

    ''' <summary>
    ''' Connection string for the reservation lookup and the management-class query, read during
    ''' Load and on each forest change.
    ''' </summary>
    Property CurrentDBConnection As String

    ''' <summary>
    ''' Limits the forest list bound in Load to reservations for this region.
    ''' </summary>
    Property RegionCode As String

    ''' <summary>
    ''' Chooses the caption, labels and layout in SetFormLabels, while loading and collecting
    ''' dispatch on the item's own ItemType, so the two should agree.
    ''' </summary>
    Property ViewMode As FMIPHistoryContentType

    Public ReadOnly Property ForestName() As String
        Get
            Return ViewHistoryItem.ForestName
        End Get
    End Property

    Public ReadOnly Property IsDirty() As Boolean
        Get
            Return ViewHistoryItem.IsDirty
        End Get
    End Property

#End Region

#Region "Private Subroutines"

    ''' <summary>
    ''' Handles this class's own ViewClosed, so closing by OK or Cancel passes through here; if the
    ''' item still reports changes, the user is asked whether to save.
    ''' </summary>
    Private Sub FMIPHistoryEditView_ViewClosed(ByVal sender As Object, ByVal e As EventArgs) Handles MyClass.ViewClosed
        Logger.Debug("X---X FMIPHistoryEditView_ViewClosed - Start")
        If ViewHistoryItem.IsDirty Then
            UnsavedDataWarning()
        End If

        Logger.Debug("X---X FMIPHistoryEditView_ViewClosed - End")
        Logger.Info(String.Format("View of {0} {1} item closed", ViewHistoryItem.ForestName, [Enum].GetName(GetType(FMIPHistoryContentType), ViewHistoryItem.ItemType)))
    End Sub

    Private Sub FMIPHistoryEdit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Logger.Debug("X---X FMIPHistoryEdit_Load - Start")

        ' Set before any binding, because assigning DataSource, Text and SelectedValue below fires
        ' the change handlers, which check this flag.
        flgFormIsLoading = True

        ' OK starts enabled only if the item already has changes; after that, the change handlers
        ' update it.
        OKEntryButton.Enabled = ViewHistoryItem.IsDirty
        SetFormLabels(ViewMode)

        ' The data object is disposed right after the list is fetched; the combo keeps the
        ' returned list.
        Using dbData As New ReservationData(CurrentDBConnection)
            ForestComboBox.DataSource = ReservationList.GetReservationListForRegionCode(dbData.FetchReservationListForRegionCode(RegionCode))
        End Using

        ' ReservationCode becomes SelectedValue, which is read on forest change and when
        ' collecting; the forest name is what the user sees and what loading matches through Text.
        ForestComboBox.ValueMember = "ReservationCode"
        ForestComboBox.DisplayMember = "ForestName"

        ' Each entry is a KeyValuePair whose Key is the short segment code and whose Value is the
        ' title, so SelectedValue yields the code that GetFMIPStatusTypeForString maps back.
        CategoryComboBox.DataSource = GetFMIPSegmentList()
        CategoryComboBox.DisplayMember = "Value"
        CategoryComboBox.ValueMember = "Key"

        ' Runs after both lists are bound, because loading selects the forest and category by
        ' their text and the management class by its value.
        LoadHistoryData(ViewHistoryItem)

        ' Cleared only at the end, so the first real edit is the first collect.
        flgFormIsLoading = False
        Logger.Debug("X---X FMIPHistoryEdit_Load - End")
    End Sub

    ''' <summary>
    ''' Builds the category entries by walking every FMIPSegmentType value and pairing its code with
    ''' its title.
    ''' </summary>
    Private Function GetFMIPSegmentList() As ArrayList
        Logger.Debug("X---X GetFMIPSegmentList - Start")
        Static FMIPSegmentList As New ArrayList

        For Each value As FMIPSegmentType In [Enum].GetValues(GetType(FMIPSegmentType))
            Dim kvpStatus As New KeyValuePair(Of String, String)(GetFMIPStatusStringForType(value), GetFMIPStatusTitleForType(value))
            FMIPSegmentList.Add(kvpStatus)
        Next

        Logger.Debug("X---X GetFMIPSegmentList - End")
        Return FMIPSegmentList
    End Function

    ''' <summary>
    ''' Maps a segment to its short code by using the enum's numeric value as an array index; a
    ''' value of 2, for example, gives "Fld_Inv". The array order must match the enum values and
    ''' GetFMIPStatusTypeForString, and a value outside 0 to 7 throws IndexOutOfRangeException.
    ''' </summary>
    Private Function GetFMIPStatusStringForType(ByVal index As FMIPSegmentType) As String
        Logger.Debug("X---X GetFMIPStatusStringForType - Start")
        Dim arr As String() = {"Rem_Sen", "For_Map", "Fld_Inv", "Inv_Anl", "For_His", "Int_Res", "Mgt_Pln", "Env_Asm"}
        Logger.Debug("X---X GetFMIPStatusStringForType - End")
        Return arr(CInt(index))
    End Function

    ''' <summary>
    ''' Collects the form first so the latest control values are in the item, then saves only if the
    ''' item reports changes. Raising ViewClosed afterwards also runs this class's own close
    ''' handler, which checks IsDirty again.
    ''' </summary>
    Private Sub OKEntryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKEntryButton.Click
        Logger.Debug("X---X OKEntryButton_Click - Start")
        CollectHistoryData(ViewHistoryItem)

        If ViewHistoryItem.IsDirty Then
            SaveHistoryItem()
        End If

        RaiseEvent ViewClosed(Me, New EventArgs)
        Logger.Debug("X---X OKEntryButton_Click - End")
    End Sub

    ''' <summary>
    ''' Saves nothing here, but edits already collected keep the item dirty, so the ViewClosed
    ''' handler still offers to save them.
    ''' </summary>
    Private Sub CancelEntryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelEntryButton.Click
        Logger.Debug("X---X CancelEntryButton_Click - Start")
        RaiseEvent ViewClosed(Me, New EventArgs)
        Logger.Debug("X---X CancelEntryButton_Click - End")
    End Sub

    ''' <summary>
    ''' The forest combo is shown only for new items so a forest can be chosen, while existing items
    ''' show the name as a fixed label. Region distributions override both settings below.
    ''' </summary>
    Private Sub SetFormLabels(ByVal mode As FMIPHistoryContentType)
        Logger.Debug("X---X SetFormLabels - Start")
        ForestComboBox.Visible = ViewHistoryItem.IsNew
        LabelForestNameValue.Visible = Not ViewHistoryItem.IsNew

        Select Case mode
            Case FMIPHistoryContentType.ProjectDistribution
                Me.Text = "FMI&P Project Distributions"
                FMIPDollarsLabel.Visible = True
                Value1Label.Text = "Fiscal Yr"
                Value2Label.Text = "Avail"
                Value3Label.Text = "Unavail"
                Value4Label.Text = "Actual"
            Case FMIPHistoryContentType.RegionDistribution
                Me.Text = "FMI&P Region Distributions"
                ' Region distributions have no forest, management class, category, project or
                ' first value, so those controls are hidden and the remaining three boxes are
                ' rearranged into one row.
                ForestNameLabel.Visible = False
                ForestComboBox.Visible = False
                LabelForestNameValue.Visible = False
                ManagementLabel.Visible = False
                ManagementComboBox.Visible = False
                CategoryLabel.Visible = False
                CategoryComboBox.Visible = False
                FMIPDollarsLabel.Visible = False
                Value1Label.Visible = False
                Value1TextBox.Visible = False
                ProjectNameLabel.Visible = False
                ProjectNameTextBox.Visible = False

                Value2Label.Text = "Fiscal Year"
                ' Anchoring to left and top keeps the explicit Left positions set here from
                ' shifting when the form is resized.
                Value2Label.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                Value2Label.Left = ForestNameLabel.Left
                Value2TextBox.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                Value2TextBox.Left = ForestComboBox.Left
                Value3Label.Text = "Distribution Number"
                Value3TextBox.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                ' Each box sits to the right of the previous one: Value3 starts 25 pixels past
                ' Value2's right edge, and Value4 starts 100 pixels past Value3's. Each label is
                ' aligned with its box. With Value2 at 100 and 80 wide, Value3 starts at 205.
                Value3TextBox.Left = Value2TextBox.Left + Value2TextBox.Width + 25
                Value3Label.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                Value3Label.Left = Value3TextBox.Left
                Value4Label.Text = "Amount"
                Value4TextBox.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                Value4TextBox.Left = Value3TextBox.Left + Value3TextBox.Width + 100
                Value4Label.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                Value4Label.Left = Value4TextBox.Left

                ' The comments move up into the freed project-name row, and the box grows by the
                ' project box height, the comments label height and 6 pixels, for example 60 + 20
                ' + 13 + 6 = 99.
                CommentsLabel.Top = ProjectNameLabel.Top
                CommentsTextBox.Top = ProjectNameTextBox.Top
                CommentsTextBox.Height = CommentsTextBox.Height + ProjectNameTextBox.Height + CommentsLabel.Height + 6

            Case FMIPHistoryContentType.Accomplishment
                Me.Text = "FMI&P Accomplishments"
                FMIPDollarsLabel.Visible = False
                Value1Label.Text = "Start Yr"
                Value2Label.Text = "Comp Yr"
                Value3Label.Text = "FMIP $"
                Value4Label.Text = "Local $"
        End Select

        Logger.Debug("X---X SetFormLabels - End")
    End Sub

    ''' <summary>
    ''' Yes saves through SaveHistoryItem, which raises HistoryItemSaved; the dialog offers only Yes
    ''' and No.
    ''' </summary>
    Private Sub UnsavedDataWarning()
        Logger.Debug("X---X UnsavedDataWarning - Start")
        ' Answering No only logs; the list is rebuilt from the data store when the view closes.
        If MessageBox.Show("Data Changed but not saved. Do you want to save?", "Save Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            SaveHistoryItem()
        Else
            Logger.Info(String.Format("Data edit canceled for {0} {1} item", ViewHistoryItem.ForestName, [Enum].GetName(GetType(FMIPHistoryContentType), ViewHistoryItem.ItemType)))
        End If
        Logger.Debug("X---X UnsavedDataWarning - End")
    End Sub

    ''' <summary>
    ''' When the user changes the forest, the management classes are reloaded for the new
    ''' reservation code, and the management combo is enabled only if that reservation has any.
    ''' Collecting afterwards stores the new forest, code and class in one pass.
    ''' </summary>
    Private Sub ForestComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ForestComboBox.SelectedValueChanged
        Logger.Debug("X---X ForestComboBox_SelectedValueChanged - Start")
        If Not flgFormIsLoading Then
            blnForestIsChanging = True
            LoadManagementComponentComboBox(ForestComboBox.SelectedValue.ToString)
            blnForestIsChanging = False
            If ManagementComboBox.Items.Count > 0 Then
                ManagementComboBox.Enabled = True
            Else
                ManagementComboBox.Enabled = False
            End If
            CollectHistoryData(ViewHistoryItem)
            OKEntryButton.Enabled = ViewHistoryItem.IsDirty
        End If
        Logger.Debug("X---X ForestComboBox_SelectedValueChanged - End")
    End Sub

    ''' <summary>
    ''' DataSource is cleared first so that an empty result leaves no classes from the previous
    ''' forest; with no DataSource the combo has no items, which the forest handler uses to disable
    ''' it.
    ''' </summary>
    Private Sub LoadManagementComponentComboBox(ByVal ReservationCode As String)
        Logger.Debug("X---X LoadManagementComponentComboBox - Start")
        Dim listData = GetManagementComponentListData(ReservationCode)

        ManagementComboBox.DataSource = Nothing
        If listData.Count > 0 Then
            ManagementComboBox.DataSource = listData
            ManagementComboBox.DisplayMember = "ComponentDescription"
            ManagementComboBox.ValueMember = "ComponentCode"
        End If
        Logger.Debug("X---X LoadManagementComponentComboBox - End")
    End Sub

    ''' <summary>
    ''' Returns the distinct forest classes, with descriptions, that appear in status details for
    ''' one reservation, excluding class "F" and ordered by description. An empty list means no row
    ''' matched.
    ''' </summary>
    Private Function GetManagementComponentListData(ByVal reservationID As String) As List(Of ManagementComponentListItem)
        Logger.Debug("X---X GetManagementComponentListData - Start")
        Dim resultList As New List(Of ManagementComponentListItem)
        Dim sql As New StringBuilder

        With sql
            .AppendLine("SELECT DISTINCT ")
            .AppendLine("FMIP_ForestClassDescriptions.ForestClass, ")
            .AppendLine("FMIP_ForestClassDescriptions.ForestClassDescription ")
            .AppendLine("FROM FMIP_ForestClassDescriptions ")
            .AppendLine("INNER JOIN FMIP_StatusDetails ")
            .AppendLine("ON FMIP_ForestClassDescriptions.ForestClass = FMIP_StatusDetails.ForestClass ")
            ' The "?" is OleDb's positional placeholder. OleDb binds parameters by order, not by
            ' the name given to AddWithValue, so added parameters must follow the placeholder
            ' order.
            .Append("WHERE (FMIP_ForestClassDescriptions.ForestClass <> ""F"") AND (FMIP_StatusDetails.ReservationCode=?) ")
            .AppendLine()
            .AppendLine("ORDER BY FMIP_ForestClassDescriptions.ForestClassDescription;")
        End With

        ' The outer Using disposes the manager after the command and reader are done.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        Using cmd As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sql.ToString
            ' A Nothing code is sent as an empty string, so the query compares against an empty
            ' string instead of a null parameter.
            cmd.Parameters.AddWithValue("@ReservationCode", If(reservationID, String.Empty))
            Using reader As OleDbDataReader = cmd.ExecuteReader()
                Do While reader.Read
                    ' Each row becomes a list item built from the class code and its description;
                    ' GetString requires both columns to hold non-null text.
                    resultList.Add(New ManagementComponentListItem(reader.GetString(reader.GetOrdinal("ForestClass")), reader.GetString(reader.GetOrdinal("ForestClassDescription"))))
                Loop
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetManagementComponentListData - End")
        Return resultList
    End Function

    ''' <summary>
    ''' Shared by the management and category combos; each user selection copies the whole form into
    ''' the item and refreshes OK.
    ''' </summary>
    Private Sub OnComboBoxSelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ManagementComboBox.SelectedValueChanged, CategoryComboBox.SelectedValueChanged
        Logger.Debug("X---X OnComboBoxSelectedValueChanged - Start")
        ' Not while a forest change rebuilds the class list: that handler collects once it is done.
        If Not flgFormIsLoading AndAlso Not blnForestIsChanging Then
            CollectHistoryData(ViewHistoryItem)
            OKEntryButton.Enabled = ViewHistoryItem.IsDirty
        End If
        Logger.Debug("X---X OnComboBoxSelectedValueChanged - End")
    End Sub

    ''' <summary>
    ''' Every keystroke in any edit box collects the whole form, so the item's IsDirty and the OK
    ''' button track the text as it is typed.
    ''' </summary>
    Private Sub OnTextBoxTextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ProjectNameTextBox.TextChanged, _
    CommentsTextBox.TextChanged, _
    Value1TextBox.TextChanged, _
    Value2TextBox.TextChanged, _
    Value3TextBox.TextChanged, _
    Value4TextBox.TextChanged
        Logger.Debug("X---X OnTextBoxTextChanged - Start")
        If Not flgFormIsLoading Then
            CollectHistoryData(ViewHistoryItem)
            OKEntryButton.Enabled = ViewHistoryItem.IsDirty
        End If
        Logger.Debug("X---X OnTextBoxTextChanged - End")
    End Sub

    ''' <summary>
    ''' Dispatches on the item's own ItemType, and the item is converted to the matching concrete
    ''' class on the call, which throws InvalidCastException if the object is not that class. An
    ''' unlisted type loads nothing.
    ''' </summary>
    Private Sub LoadHistoryData(ByVal historyitem As IHistoryItem)
        Logger.Debug("X---X LoadHistoryData - Start")
        Select Case historyitem.ItemType
            Case FMIPHistoryContentType.ProjectDistribution
                LoadProjectDistributionData(historyitem)
            Case FMIPHistoryContentType.RegionDistribution
                LoadRegionDistributionData(historyitem)
            Case FMIPHistoryContentType.Accomplishment
                LoadAccomplishmentData(historyitem)
        End Select
        Logger.Debug("X---X LoadHistoryData - End")
    End Sub

    ''' <summary>
    ''' The management list is loaded for the item's reservation first, so that setting
    ''' SelectedValue can find the class. The forest and category are selected by display text,
    ''' which picks the matching bound entry.
    ''' </summary>
    Private Sub LoadProjectDistributionData(ByVal distributionitem As FMIPProjectDistributionItem)
        Logger.Debug("X---X LoadProjectDistributionData - Start")
        LoadManagementComponentComboBox(distributionitem.ReservationCode)

        With distributionitem
            ForestComboBox.Text = .ForestName
            LabelForestNameValue.Text = .ForestName
            ManagementComboBox.SelectedValue = .ForestClass
            ' Category titles are the combo's display text, so the item's segment is turned into
            ' its title to select it.
            CategoryComboBox.Text = GetFMIPStatusTitleForType(.FMIPSegment)
            Value1TextBox.Text = .FiscalYear.ToString
            Value2TextBox.Text = .AvailableFunds.ToString
            Value3TextBox.Text = .UnavailableFunds.ToString
            Value4TextBox.Text = .ActualFunds.ToString
            ProjectNameTextBox.Text = .ProjectName
            CommentsTextBox.Text = .Comments
        End With
        Logger.Debug("X---X LoadProjectDistributionData - End")
    End Sub

    ''' <summary>
    ''' Only the three rearranged boxes and the comments are filled, since this layout has no
    ''' forest, class or category.
    ''' </summary>
    Private Sub LoadRegionDistributionData(ByVal distributionitem As FMIPRegionDistributionItem)
        Logger.Debug("X---X LoadRegionDistributionData - Start")
        With distributionitem
            Value2TextBox.Text = .FiscalYear.ToString
            Value3TextBox.Text = .DistributionNumber.ToString
            Value4TextBox.Text = .DistributionAmount.ToString
            CommentsTextBox.Text = .Comments
        End With
        Logger.Debug("X---X LoadRegionDistributionData - End")
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the project distribution, with the start and completion years
    ''' and the two dollar amounts in the four boxes.
    ''' </summary>
    Private Sub LoadAccomplishmentData(ByVal accomplishmentitem As FMIPAccomplishmentItem)
        Logger.Debug("X---X LoadAccomplishmentData - Start")
        LoadManagementComponentComboBox(accomplishmentitem.ReservationCode)

        With accomplishmentitem
            ForestComboBox.Text = .ForestName
            LabelForestNameValue.Text = .ForestName
            ManagementComboBox.SelectedValue = .ForestClass
            CategoryComboBox.Text = GetFMIPStatusTitleForType(.FMIPSegment)
            Value1TextBox.Text = .StartYear.ToString
            Value2TextBox.Text = .CompletionYear.ToString
            Value3TextBox.Text = .FMIPDollars.ToString
            Value4TextBox.Text = .LocalDollars.ToString
            ProjectNameTextBox.Text = .ProjectName
            CommentsTextBox.Text = .Comments
        End With
        Logger.Debug("X---X LoadAccomplishmentData - End")
    End Sub

    ''' <summary>
    ''' Mirrors LoadHistoryData: the same dispatch and the same boxes for each type, writing the
    ''' control values back into the item.
    ''' </summary>
    Private Sub CollectHistoryData(ByVal historyitem As IHistoryItem)
        Logger.Debug("X---X CollectHistoryData - Start")
        Select Case historyitem.ItemType
            Case FMIPHistoryContentType.ProjectDistribution
                CollectProjectDistributionData(historyitem)
            Case FMIPHistoryContentType.RegionDistribution
                CollectRegionDistributionData(historyitem)
            Case FMIPHistoryContentType.Accomplishment
                CollectAccomplishmentData(historyitem)
        End Select
        Logger.Debug("X---X CollectHistoryData - End")
    End Sub

    Private Sub CollectProjectDistributionData(ByVal distributionitem As FMIPProjectDistributionItem)
        Logger.Debug("X---X CollectProjectDistributionData - Start")
        With distributionitem
            .ForestName = ForestComboBox.Text
            ' Reads the bound ReservationCode of the selected forest; on the next line,
            ' Convert.ToString turns a missing class selection into an empty string instead of
            ' throwing.
            .ReservationCode = ForestComboBox.SelectedValue.ToString
            .ForestClass = Convert.ToString(ManagementComboBox.SelectedValue)
            ' SelectedValue is the segment code key; the cast gives Nothing when no category is
            ' selected, which GetFMIPStatusTypeForString handles like any unknown code.
            .FMIPSegment = GetFMIPStatusTypeForString(CType(CategoryComboBox.SelectedValue, String))
            ' NumberInBox reads an empty or partly typed box as 0; CType throws
            ' OverflowException outside -32768 to 32767 for Int16 fields. Each keystroke runs
            ' this.
            .FiscalYear = CType(NumberInBox(Value1TextBox.Text), Int16)
            .AvailableFunds = CType(NumberInBox(Value2TextBox.Text), Single)
            .UnavailableFunds = CType(NumberInBox(Value3TextBox.Text), Single)
            .ActualFunds = CType(NumberInBox(Value4TextBox.Text), Single)
            .ProjectName = ProjectNameTextBox.Text
            .Comments = CommentsTextBox.Text
        End With
        Logger.Debug("X---X CollectProjectDistributionData - Start")
    End Sub

    ''' <summary>
    ''' Reverses GetFMIPStatusStringForType; a code that matches no case, or Nothing, falls through
    ''' to returntype, which was never assigned and so holds the enum's zero value.
    ''' </summary>
    Private Function GetFMIPStatusTypeForString(ByVal typestring As String) As FMIPSegmentType
        Logger.Debug("X---X GetFMIPStatusTypeForString - Start")
        Dim returntype As FMIPSegmentType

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
        End Select

        Logger.Debug("X---X GetFMIPStatusTypeForString - Start")
        Return returntype
    End Function

    ''' <summary>
    ''' Uses Value2 to Value4, matching the boxes that SetFormLabels lays out for region
    ''' distributions.
    ''' </summary>
    Private Sub CollectRegionDistributionData(ByVal distributionitem As FMIPRegionDistributionItem)
        Logger.Debug("X---X CollectRegionDistributionData - Start")
        With distributionitem
            ' The year and number are parsed as Int16 (-32768 to 32767); the amount is a whole Integer.
            .FiscalYear = CType(NumberInBox(Value2TextBox.Text), Int16)
            .DistributionNumber = CType(NumberInBox(Value3TextBox.Text), Int16)
            .DistributionAmount = CType(NumberInBox(Value4TextBox.Text), Integer)
            .Comments = CommentsTextBox.Text
        End With
        Logger.Debug("X---X CollectRegionDistributionData - Start")
    End Sub

    ''' <summary>
    ''' Uses the same box mapping as LoadAccomplishmentData, in reverse: years become Int16 and
    ''' dollar amounts become Single, converted the same way as in the project collect.
    ''' </summary>
    Private Sub CollectAccomplishmentData(ByVal accomplishmentitem As FMIPAccomplishmentItem)
        Logger.Debug("X---X CollectAccomplishmentData - Start")
        With accomplishmentitem
            .ForestName = ForestComboBox.Text
            .ReservationCode = ForestComboBox.SelectedValue.ToString
            .ForestClass = Convert.ToString(ManagementComboBox.SelectedValue)
            .FMIPSegment = GetFMIPStatusTypeForString(CType(CategoryComboBox.SelectedValue, String))
            .StartYear = CType(NumberInBox(Value1TextBox.Text), Int16)
            .CompletionYear = CType(NumberInBox(Value2TextBox.Text), Int16)
            .FMIPDollars = CType(NumberInBox(Value3TextBox.Text), Single)
            .LocalDollars = CType(NumberInBox(Value4TextBox.Text), Single)
            .ProjectName = ProjectNameTextBox.Text
            .Comments = CommentsTextBox.Text
        End With
        Logger.Debug("X---X CollectAccomplishmentData - Start")
    End Sub

    ''' <summary>
    ''' Follows the same indexing rule as GetFMIPStatusStringForType, so titles here and codes there
    ''' must stay in the same order; a value of 2, for example, gives "Field Inventory".
    ''' </summary>
    Private Function GetFMIPStatusTitleForType(ByVal index As FMIPSegmentType) As String
        Logger.Debug("X---X GetFMIPStatusTitleForType - Start")
        Dim arr As String() = {"Remote Sensing", _
                               "Forest Mapping/Digitizing", _
                               "Field Inventory", _
                               "Inventory Analysis", _
                               "Forest History", _
                               "Integrated Resources Management Plan", _
                               "Forest Management Plan", _
                               "Environmental Assessment"}
        Logger.Debug("X---X GetFMIPStatusTitleForType - Start")
        Return arr(CInt(index))
    End Function

    ''' <summary>
    ''' Calls Save on the item this view holds, then logs the save and raises HistoryItemSaved so
    ''' listeners can react; any exception from Save propagates to the caller.
    ''' </summary>
    Private Sub SaveHistoryItem()
        Logger.Debug("X---X SaveHistoryItem - Start")
        ViewHistoryItem.Save()
        Logger.Info(String.Format("Data edit saved for {0} {1} item", ViewHistoryItem.ForestName, [Enum].GetName(GetType(FMIPHistoryContentType), ViewHistoryItem.ItemType)))
        RaiseEvent HistoryItemSaved(Me, New EventArgs)
        Logger.Debug("X---X SaveHistoryItem - Start")
    End Sub

#End Region

End Class
