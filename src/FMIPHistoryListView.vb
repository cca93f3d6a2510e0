' Shows one of three kinds of FMIP history records in a details-mode list view inside a user
' control. The host sets CurrentDBConnection, RegionCode, CurrentPlanYear and ViewMode before the
' control loads. Load then builds the columns for that mode, queries the database through a Csla
' ConnectionManager over OleDb, wraps each row in an item object, and fills the list view one row
' per item. The loaded items are kept in a Collection keyed by each item's ItemID text. That same
' text is written into a zero-width first column, so SelectedHistoryItem can map the selected row
' back to its item object.
Imports System.Data.OleDb
Imports Csla.Data
Imports log4net
Imports System.Reflection

Public Class FMIPHistoryListView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Items from the last load, keyed by ItemID.ToString(). The same string is each row's Text,
    ''' which is how SelectedHistoryItem finds the object. VB Collection keys compare without regard
    ''' to case.
    ''' </summary>
    Private HistoryItemList As Collection
    ''' <summary>
    ''' Replaced by a fresh manager in each query method and disposed by that method's Using block,
    ''' so it only stands for an open connection while a query runs.
    ''' </summary>
    Private DataConnectionManager As ConnectionManager(Of OleDbConnection)

    ''' <summary>
    ''' log4net logger named after this class, found by reflection on the running method's declaring
    ''' type.
    ''' </summary>
    Private Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

#Region "Public & Private Properties"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Logger.Debug("X---X New - Start")

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Logger.Debug("X---X New - End")
    End Sub

    ''' <summary>
    ''' Connection string handed to ConnectionManager.GetManager and copied onto every loaded item.
    ''' It must be set before the control loads.
    ''' </summary>
    Public Property CurrentDBConnection() As String

    ''' <summary>
    ''' Fiscal year filter for the project distribution and accomplishment queries; the region
    ''' distribution query does not use it.
    ''' </summary>
    Public Property CurrentPlanYear() As Int16

    Public Property RegionCode() As String

    ''' <summary>
    ''' Picks the columns, the query and the row builder on Load. A value outside the three handled
    ''' cases leaves the list view with no columns and no rows.
    ''' </summary>
    Public Property ViewMode() As FMIPHistoryContentType
    ''' <summary>
    ''' Returns the currently selected item's FMIPBaseHistoryItem object, otherwise null/nothing.
    ''' </summary>
    Public ReadOnly Property SelectedHistoryItem() As IHistoryItem
        Get
            Dim item As IHistoryItem = Nothing
            ' Returns Nothing when the list is empty or no row is selected. MultiSelect is off, so
            ' SelectedItems(0) is the only selection.
            If (Me.DistributionAccomplishmentListView.Items.Count > 0 AndAlso Me.DistributionAccomplishmentListView.SelectedItems.Count > 0) Then
                ' The row's Text is the ItemID string written by the Get...ListItem methods, which
                ' is also the Collection key.
                Dim itemId As String = Me.DistributionAccomplishmentListView.SelectedItems(0).Text
                ' Collection.Item throws ArgumentException for a key it does not hold, so this
                ' relies on the rows and HistoryItemList coming from the same load. The CType
                ' succeeds only if the stored item's type implements IHistoryItem.
                item = CType(Me.HistoryItemList.Item(itemId), IHistoryItem)
            End If
            Return item
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Both the header choice and the data load branch on ViewMode, so the column set and the
    ''' subitem layout of each row come from the same case.
    ''' </summary>
    Private Sub FMIPHistoryListView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Logger.Debug("X---X FMIPHistoryListView_Load - Start")

        Select Case Me.ViewMode
            Case FMIPHistoryContentType.ProjectDistribution
                Me.BuildDistributionAccomplishmentListViewHeaders(Me.GetProjectDistributionHeaders())
            Case FMIPHistoryContentType.RegionDistribution
                Me.BuildDistributionAccomplishmentListViewHeaders(Me.GetRegionDistributionHeaders())
            Case FMIPHistoryContentType.Accomplishment
                Me.BuildDistributionAccomplishmentListViewHeaders(Me.GetAccomplishmentHeaders())
        End Select

        ' RegionCode, CurrentPlanYear and ViewMode are read only here, so changing them after the
        ' control has loaded does not reload the list.
        Me.LoadDistributionAccomplishmentItemListView(Me.ViewMode, Me.RegionCode, Me.CurrentPlanYear)

        Logger.Debug("X---X FMIPHistoryListView_Load - End")

    End Sub

    Private Sub LoadDistributionAccomplishmentItemListView(ByVal mode As FMIPHistoryContentType, ByVal region As String, ByVal fiscalyear As Int16)
        Logger.Debug("X---X LoadDistributionAccomplishmentItemListView - Start")

        ' A new empty collection is put in place first, so a mode with no matching case leaves no
        ' items from an earlier load behind.
        Me.HistoryItemList = New Collection

        Select Case mode
            Case FMIPHistoryContentType.ProjectDistribution
                ' Each branch fetches and then refreshes with the same mode, so the casts in
                ' RefreshDistributionAccomplishmentView match the item types in the collection.
                Me.HistoryItemList = Me.GetProjectDistributionList(region, fiscalyear)
                Me.RefreshDistributionAccomplishmentView(Me.HistoryItemList, mode)
            Case FMIPHistoryContentType.RegionDistribution
                ' Region distributions are fetched for every year, so fiscalyear is not passed on.
                Me.HistoryItemList = Me.GetRegionDistributionList(region)
                Me.RefreshDistributionAccomplishmentView(Me.HistoryItemList, mode)
            Case FMIPHistoryContentType.Accomplishment
                Me.HistoryItemList = Me.GetFMIPAccomplishmentList(region, fiscalyear)
                Me.RefreshDistributionAccomplishmentView(Me.HistoryItemList, mode)
        End Select

        Logger.Debug("X---X LoadDistributionAccomplishmentItemListView - End")
    End Sub

#Region "DistributionAccomplishmentListView methods"

    ''' <summary>
    ''' Appends the given headers to the existing columns without clearing them. It then sets a
    ''' details view with whole-row, single selection and headers that do not respond to clicks.
    ''' HideSelection set to False keeps the selected row highlighted after the control loses focus.
    ''' </summary>
    Private Sub BuildDistributionAccomplishmentListViewHeaders(ByVal headerArray() As System.Windows.Forms.ColumnHeader)
        Logger.Debug("X---X BuildDistributionAccomplishmentListViewHeaders - Start")

        Me.DistributionAccomplishmentListView.Columns.AddRange(headerArray)

        Me.DistributionAccomplishmentListView.FullRowSelect = True
        Me.DistributionAccomplishmentListView.GridLines = True
        Me.DistributionAccomplishmentListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.DistributionAccomplishmentListView.HideSelection = False
        Me.DistributionAccomplishmentListView.MultiSelect = False
        Me.DistributionAccomplishmentListView.View = System.Windows.Forms.View.Details
        Logger.Debug("X---X BuildDistributionAccomplishmentListViewHeaders - End")
    End Sub

    ''' <summary>
    ''' Nine columns. The first one is zero-width and carries the ItemID text that
    ''' SelectedHistoryItem looks up.
    ''' </summary>
    Private Function GetProjectDistributionHeaders() As System.Windows.Forms.ColumnHeader()
        Logger.Debug("X---X GetProjectDistributionHeaders - Start")

        Dim inputHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim forestNameHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim classHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim categoryHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim fiscalYearHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim availableHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim unavailableHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim actualHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim commentsHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader

        Dim headerArray() As System.Windows.Forms.ColumnHeader = {inputHeader, forestNameHeader, classHeader, categoryHeader, fiscalYearHeader, availableHeader, unavailableHeader, actualHeader, commentsHeader}

        Dim evenColumnAllocation As Int32 = 0

        ' VB's "/" divides in floating point, and CType to Int32 rounds to the nearest value with
        ' ties going to even. The divisor is 8 because the hidden column gets no share. Example:
        ' Width 750 gives 93.75, which rounds to 94; 1.5 × 94 = 141 and 0.75 × 94 = 70.5, which
        ' rounds to 70. Width is read once here, so resizing the control later does not change the
        ' column widths.
        evenColumnAllocation = CType(Me.DistributionAccomplishmentListView.Width / (headerArray.Length - 1), Int32)

        ' Width 0 keeps the ItemID out of sight while it stays each row's Text.
        inputHeader.Text = String.Empty
        inputHeader.Width = 0

        forestNameHeader.Text = "Forest Name"
        forestNameHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' The shares add up to 1.5 + 1 + 1.5 + 4 × 0.75 + 1.5 = 8.5 of the 8 allocated. At a Width
        ' of 800 (share 100) the visible columns total 850 pixels.
        forestNameHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        classHeader.Text = "Class"
        classHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        classHeader.Width = evenColumnAllocation

        categoryHeader.Text = "Category"
        categoryHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        categoryHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        fiscalYearHeader.Text = "Fiscal Year"
        fiscalYearHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' 3 / 4 is floating-point division in VB, giving 0.75 and not 0.
        fiscalYearHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        availableHeader.Text = "Available ($M)"
        availableHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        availableHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        unavailableHeader.Text = "Unavailable ($M)"
        unavailableHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        unavailableHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        actualHeader.Text = "Actual ($M)"
        actualHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        actualHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        commentsHeader.Text = "Comments"
        commentsHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        commentsHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        Logger.Debug("X---X GetProjectDistributionHeaders - End")
        Return headerArray
    End Function


    ''' <summary>
    ''' Six columns, so each share is Width / 5. At Width 600 the share is 120: Region Code 180,
    ''' Fiscal Year, Distribution Number and Distribution Amount 90 each, and Comments 180, for 630
    ''' in total.
    ''' </summary>
    Private Function GetRegionDistributionHeaders() As System.Windows.Forms.ColumnHeader()
        Logger.Debug("X---X GetRegionDistributionHeaders - Start")

        Dim inputHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim regionCodeHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim fiscalYearHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim numberHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim amountHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim commentsHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader

        Dim headerArray() As System.Windows.Forms.ColumnHeader = {inputHeader, regionCodeHeader, fiscalYearHeader, numberHeader, amountHeader, commentsHeader}

        Dim evenColumnAllocation As Int32 = 0

        evenColumnAllocation = CType(Me.DistributionAccomplishmentListView.Width / (headerArray.Length - 1), Int32)

        inputHeader.Text = String.Empty
        inputHeader.Width = 0

        regionCodeHeader.Text = "Region Code"
        regionCodeHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        regionCodeHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        fiscalYearHeader.Text = "Fiscal Year"
        fiscalYearHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        fiscalYearHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        numberHeader.Text = "Distribution Number"
        numberHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        numberHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        amountHeader.Text = "Distribution Amount"
        amountHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        amountHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        commentsHeader.Text = "Comments"
        commentsHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        commentsHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        Logger.Debug("X---X GetRegionDistributionHeaders - End")
        Return headerArray
    End Function

    ''' <summary>
    ''' Same layout and share rule as the project distribution headers, with start and completion
    ''' years and two dollar columns in place of the fiscal year and the three fund columns.
    ''' </summary>
    Private Function GetAccomplishmentHeaders() As System.Windows.Forms.ColumnHeader()
        Logger.Debug("X---X GetAccomplishmentHeaders - Start")

        Dim inputHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim forestNameHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim classHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim categoryHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim startYearHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim completionYearHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim fmipDollarsHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim localDollarsHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader
        Dim commentsHeader As System.Windows.Forms.ColumnHeader = New System.Windows.Forms.ColumnHeader

        Dim headerArray() As System.Windows.Forms.ColumnHeader = {inputHeader, forestNameHeader, classHeader, categoryHeader, startYearHeader, completionYearHeader, fmipDollarsHeader, localDollarsHeader, commentsHeader}

        Dim evenColumnAllocation As Int32 = 0

        evenColumnAllocation = CType(Me.DistributionAccomplishmentListView.Width / (headerArray.Length - 1), Int32)

        inputHeader.Text = String.Empty
        inputHeader.Width = 0

        forestNameHeader.Text = "Forest Name"
        forestNameHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        forestNameHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        classHeader.Text = "Class"
        classHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        classHeader.Width = evenColumnAllocation

        categoryHeader.Text = "Category"
        categoryHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        categoryHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        startYearHeader.Text = "Start Year"
        startYearHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        startYearHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        completionYearHeader.Text = "Completion Year"
        completionYearHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        completionYearHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        fmipDollarsHeader.Text = "FMIP Dollars ($M)"
        fmipDollarsHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        fmipDollarsHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        localDollarsHeader.Text = "Local Dollars ($M)"
        localDollarsHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        localDollarsHeader.Width = CType(evenColumnAllocation * (3 / 4), Int32)

        commentsHeader.Text = "Comments"
        commentsHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        commentsHeader.Width = CType(evenColumnAllocation * 1.5, Int32)

        Logger.Debug("X---X GetAccomplishmentHeaders - End")
        Return headerArray
    End Function

    ''' <summary>
    ''' Clears the rows and adds one row per collection element, in collection order, which is the
    ''' query's ORDER BY order. Each element is cast to the mode's item type, and an element of
    ''' another type throws InvalidCastException. With a mode that matches no case, an empty row is
    ''' added for each element.
    ''' </summary>
    Private Sub RefreshDistributionAccomplishmentView(ByVal listtodisplay As Collection, ByVal mode As FMIPHistoryContentType)
        Logger.Debug("X---X RefreshDistributionAccomplishmentView - Start")

        Me.DistributionAccomplishmentListView.Items.Clear()

        For Each item As Object In listtodisplay
            ' This blank item is replaced in every handled case.
            Dim newListItem As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem

            Select Case mode
                Case FMIPHistoryContentType.ProjectDistribution
                    newListItem = Me.GetProjectDistributionListItem(CType(item, FMIPProjectDistributionItem))
                Case FMIPHistoryContentType.RegionDistribution
                    newListItem = Me.GetRegionDistributionListItem(CType(item, FMIPRegionDistributionItem))
                Case FMIPHistoryContentType.Accomplishment
                    newListItem = Me.GetAccomplishmentListItem(CType(item, FMIPAccomplishmentItem))
            End Select

            Me.DistributionAccomplishmentListView.Items.Add(newListItem)
        Next

        Logger.Debug("X---X RefreshDistributionAccomplishmentView - End")
    End Sub

    Private Function GetProjectDistributionListItem(ByVal item As FMIPProjectDistributionItem) As System.Windows.Forms.ListViewItem
        Logger.Debug("X---X GetProjectDistributionListItem - Start")

        ' The ItemID text becomes the row's Text in the hidden first column. Subitems are then
        ' added in column order, so the sequence of Add calls must stay in step with
        ' GetProjectDistributionHeaders.
        Dim newListItem As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(item.ItemID.ToString)

        ' The first matching state wins, so a new item that is also dirty shows image 1. When no
        ' state matches, ImageIndex keeps its default and the row shows no image.
        If item.IsNew Then
            newListItem.ImageIndex = 1
        ElseIf item.IsDeleted Then
            newListItem.ImageIndex = 2
        ElseIf item.IsDirty Then
            newListItem.ImageIndex = 0
        End If

        ' Tag holds the ItemID value itself; the lookup in SelectedHistoryItem uses the Text
        ' string instead.
        newListItem.Tag = item.ItemID

        newListItem.SubItems.Add(item.ForestName.ToString())
        ' "T" is tested first, so a class containing both "T" and "W" shows as Timberland.
        ' Contains is case-sensitive, so a lowercase "t" falls through to Unknown, and a Nothing
        ' ForestClass throws NullReferenceException.
        If item.ForestClass.Contains("T") Then
            newListItem.SubItems.Add("Timberland")
        ElseIf item.ForestClass.Contains("W") Then
            newListItem.SubItems.Add("Woodland")
        Else
            newListItem.SubItems.Add("Unknown")
        End If

        newListItem.SubItems.Add(Me.GetFMIPStatusTitleForType(item.FMIPSegment))

        newListItem.SubItems.Add(item.FiscalYear.ToString())
        ' "C0" formats the value as currency with no decimals in the current culture. For example,
        ' 1234.56 becomes "$1,235" under en-US.
        newListItem.SubItems.Add(item.AvailableFunds.ToString("C0"))
        newListItem.SubItems.Add(item.UnavailableFunds.ToString("C0"))
        newListItem.SubItems.Add(item.ActualFunds.ToString("C0"))
        newListItem.SubItems.Add(item.Comments)

        Logger.Debug("X---X GetProjectDistributionListItem - End")
        Return newListItem
    End Function

    ''' <summary>
    ''' Uses the enum's numeric value as a zero-based index into eight titles: 0 gives "Remote
    ''' Sensing" and 7 gives "Environmental Assessment". Any value outside 0 to 7 throws
    ''' IndexOutOfRangeException, and the array order must match the numeric values of
    ''' FMIPSegmentType.
    ''' </summary>
    Private Function GetFMIPStatusTitleForType(ByVal index As FMIPSegmentType) As String
        Logger.Debug("X---X GetFMIPStatusTitleForType - Start")

        Dim titleArray() As String = {"Remote Sensing", "Forest Mapping/Digitizing", "Field Inventory", "Inventory Analysis", "Forest History", "Integrated Resources Management Plan", "Forest Management Plan", "Environmental Assessment"}

        Logger.Debug("X---X GetFMIPStatusTitleForType - End")
        Return titleArray(CType(index, Int32))
    End Function

    Private Function GetRegionDistributionListItem(ByVal item As FMIPRegionDistributionItem) As System.Windows.Forms.ListViewItem
        Logger.Debug("X---X GetRegionDistributionListItem - Start")

        ' Region rows carry ItemID, state image and Tag in the same way as project rows. The five
        ' subitems follow the order of GetRegionDistributionHeaders.
        Dim newListItem As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(item.ItemID.ToString)

        If item.IsNew Then
            newListItem.ImageIndex = 1
        ElseIf item.IsDeleted Then
            newListItem.ImageIndex = 2
        ElseIf item.IsDirty Then
            newListItem.ImageIndex = 0
        End If

        newListItem.Tag = item.ItemID
        newListItem.SubItems.Add(item.RegionCode.ToString())
        newListItem.SubItems.Add(item.FiscalYear.ToString())
        newListItem.SubItems.Add(item.DistributionNumber.ToString())
        ' The amount is shown with "C0", rounded to whole currency units.
        newListItem.SubItems.Add(item.DistributionAmount.ToString("C0"))
        newListItem.SubItems.Add(item.Comments)

        Logger.Debug("X---X GetRegionDistributionListItem - End")
        Return newListItem
    End Function

    Private Function GetAccomplishmentListItem(ByVal item As FMIPAccomplishmentItem) As System.Windows.Forms.ListViewItem
        Logger.Debug("X---X GetAccomplishmentListItem - Start")

        ' Accomplishment rows share the state-image, ForestClass and segment-title rules of
        ' project rows. Their subitems follow the order of GetAccomplishmentHeaders.
        Dim newListItem As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(item.ItemID.ToString)

        If item.IsNew Then
            newListItem.ImageIndex = 1
        ElseIf item.IsDeleted Then
            newListItem.ImageIndex = 2
        ElseIf item.IsDirty Then
            newListItem.ImageIndex = 0
        End If

        newListItem.Tag = item.ItemID

        newListItem.SubItems.Add(item.ForestName.ToString())
        If item.ForestClass.Contains("T") Then
            newListItem.SubItems.Add("Timberland")
        ElseIf item.ForestClass.Contains("W") Then
            newListItem.SubItems.Add("Woodland")
        Else
            newListItem.SubItems.Add("Unknown")
        End If

        newListItem.SubItems.Add(Me.GetFMIPStatusTitleForType(item.FMIPSegment))

        newListItem.SubItems.Add(item.StartYear.ToString())
        ' Years are shown with plain ToString, with no grouping separators.
        newListItem.SubItems.Add(item.CompletionYear.ToString())
        newListItem.SubItems.Add(item.FMIPDollars.ToString("C0"))
        newListItem.SubItems.Add(item.LocalDollars.ToString("C0"))
        newListItem.SubItems.Add(item.Comments)


        Logger.Debug("X---X GetAccomplishmentListItem - End")
        Return newListItem
    End Function

#End Region

#Region "Collection builders"
    ''' <summary>
    ''' Returns the distributions for one region and one fiscal year, ordered by forest name. The
    ''' region code is reached through the joins Reservations to Agencies to Regions, so a record
    ''' whose reservation or agency has no match is left out. The SELECT aliases are the column
    ''' names the reader exposes to FMIPProjectDistributionItem.Load.
    ''' </summary>
    Private Function GetProjectDistributionList(ByVal regionCode As String, ByVal fiscalYear As Int16) As Collection
        Logger.Debug("X---X GetProjectDistributionList - Start")

        Dim newList As New Collection

        ' FiscalYear is selected twice, as RPT_YEAR and as FISCYEAR. The year is written into the
        ' SQL text as the Int16's digits, while the region code is bound through the single "?"
        ' placeholder.
        Dim strSELECTCommand As String = "SELECT FMIP_ProjectDistributions.DistributionRecordID, " & _
                                        "       FMIP_ProjectDistributions.ReservationCode,  " & _
    "       Regions.RegionCode,  " & _
    "       FMIP_ProjectDistributions.FiscalYear AS RPT_YEAR,  " & _
    "       Reservations.ForestName,  " & _
    "       FMIP_ProjectDistributions.ProjectName AS PROJNAME,  " & _
    "       FMIP_ProjectDistributions.FiscalYear AS FISCYEAR,  " & _
    "       FMIP_ProjectDistributions.ForestClass  as CLASS, " & _
    "       FMIP_ProjectDistributions.FMIPCategory AS PROJCAT, " & _
    "       FMIP_ProjectDistributions.NeedAvail AS AVAIL,  " & _
    "       FMIP_ProjectDistributions.NeedUnavail AS UNAVAIL,  " & _
    "       FMIP_ProjectDistributions.ActualDistribution AS ACTUAL,  " & _
    "       FMIP_ProjectDistributions.DistributionComments AS COMMENTS" & _
            " FROM Regions  " & _
    "        INNER JOIN (Agencies  " & _
    "        INNER JOIN (FMIP_ProjectDistributions  " & _
    "        INNER JOIN Reservations ON FMIP_ProjectDistributions.ReservationCode = Reservations.ReservationCode)  " & _
    "        ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID" & _
" WHERE  Regions.RegionCode = ? AND " & _
"       FMIP_ProjectDistributions.FiscalYear = " & CType(fiscalYear, String) & _
" ORDER BY Reservations.ForestName"

        ' False tells Csla that the first argument is a connection string, not a configuration
        ' entry name. The Using block disposes the manager once reading ends, including when an
        ' exception is thrown.
        Me.DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using Me.DataConnectionManager

        Using readCommand As OleDbCommand = Me.DataConnectionManager.Connection.CreateCommand()
            readCommand.CommandType = CommandType.Text
            readCommand.CommandText = strSELECTCommand
            ' OleDb binds "?" placeholders by position and ignores the parameter name. A Nothing
            ' region code is sent as an empty string.
            readCommand.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))

            Using dataReaderReference As OleDbDataReader = readCommand.ExecuteReader()
                While dataReaderReference.Read
                    Dim item As FMIPProjectDistributionItem = FMIPProjectDistributionItem.Load(dataReaderReference)
                    item.CurrentDBConnection = Me.CurrentDBConnection
                    ' The key is the ItemID text. A duplicate ItemID makes Collection.Add throw
                    ' ArgumentException, which ends the load with no list returned.
                    newList.Add(item, item.ItemID.ToString)
                End While
            End Using
        End Using
        End Using


        Logger.Debug("X---X GetProjectDistributionList - End")
        Return newList
    End Function

    ''' <summary>
    ''' Reads one table filtered only by region code, across all fiscal years, ordered by year and
    ''' then by distribution number.
    ''' </summary>
    Private Function GetRegionDistributionList(ByVal regionCode As String) As Collection
        Logger.Debug("X---X GetRegionDistributionList - Start")

        Dim newList As New Collection

        Dim strSELECTCommand As String = "SELECT FMIP_RegionalDistributions.RegionalDistRecordID, " & _
                "       FMIP_RegionalDistributions.RegionCode, " & _
                "       FMIP_RegionalDistributions.RegionID,  " & _
                "       FMIP_RegionalDistributions.FiscalYear,  " & _
                "       FMIP_RegionalDistributions.DistributionNumber,  " & _
                "       FMIP_RegionalDistributions.DistributionAmount,  " & _
                "       FMIP_RegionalDistributions.DistributionComments" & _
        " FROM FMIP_RegionalDistributions " & _
        " WHERE FMIP_RegionalDistributions.RegionCode = ? " & _
        "ORDER BY FiscalYear, DistributionNumber"


        ' Same connection handling as GetProjectDistributionList: a connection-string lookup, then
        ' disposal at the end of the Using block.
        Me.DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using Me.DataConnectionManager

        Using readCommand As OleDbCommand = Me.DataConnectionManager.Connection.CreateCommand()
            readCommand.CommandType = CommandType.Text
            readCommand.CommandText = strSELECTCommand
            readCommand.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))

            Using dataReaderReference As OleDbDataReader = readCommand.ExecuteReader()
                While dataReaderReference.Read
                    Dim item As FMIPRegionDistributionItem = FMIPRegionDistributionItem.Load(dataReaderReference)
                    item.CurrentDBConnection = Me.CurrentDBConnection
                    ' Keyed by ItemID text, so a duplicate ItemID throws here just as it does in
                    ' the project list.
                    newList.Add(item, item.ItemID.ToString)
                End While
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetRegionDistributionList - End")
        Return newList
    End Function

    ''' <summary>
    ''' Returns the accomplishments for one region and one fiscal year, ordered by record key with
    ''' the highest key first. It uses the same join chain as the project distribution query.
    ''' </summary>
    Private Function GetFMIPAccomplishmentList(ByVal regionCode As String, ByVal fiscalYear As Int16) As Collection
        Logger.Debug("X---X GetFMIPAccomplishmentList - Start")

        Dim newList As New Collection

        Dim strSELECTCommand As String = "SELECT FMIP_Accomplishments.AccomplishRecordKey," & _
            "       FMIP_Accomplishments.ReservationCode,  " & _
    "       Regions.RegionCode,  " & _
    "       FMIP_Accomplishments.FiscalYear AS RPT_YEAR,  " & _
    "       Reservations.ForestName,  " & _
    "       FMIP_Accomplishments.ForestClass AS CLASS,  " & _
    "       FMIP_Accomplishments.ProjectCategory AS PROJCAT,  " & _
    "       FMIP_Accomplishments.ProjectName AS PROJNAME,  " & _
    "       FMIP_Accomplishments.StartYear AS STARTYR,  " & _
    "       FMIP_Accomplishments.CompletionYear as COMPYR,  " & _
    "       FMIP_Accomplishments.FMIPDollars AS FMIP,  " & _
    "       FMIP_Accomplishments.LocalDollars AS LOCALDOL,  " & _
    "       FMIP_Accomplishments.Comments" & _
        " FROM Regions  " & _
    "        INNER JOIN (Agencies  " & _
    "        INNER JOIN (FMIP_Accomplishments  " & _
    "        INNER JOIN Reservations ON FMIP_Accomplishments.ReservationCode = Reservations.ReservationCode)  " & _
    "        ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID" & _
" WHERE FMIP_Accomplishments.FiscalYear= " & CType(fiscalYear, String) & " AND " & _
"        Regions.RegionCode = ? ORDER BY AccomplishRecordKey DESC"
        ' The year is again inlined as digits, and only the region code is a parameter. The single
        ' "?" near the end of the WHERE clause takes the one value added below.
        Me.DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using Me.DataConnectionManager

        Using readCommand As OleDbCommand = Me.DataConnectionManager.Connection.CreateCommand()
            readCommand.CommandType = CommandType.Text
            readCommand.CommandText = strSELECTCommand
            readCommand.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))

            Using dataReaderReference As OleDbDataReader = readCommand.ExecuteReader()
                While dataReaderReference.Read
                    Dim item As FMIPAccomplishmentItem = FMIPAccomplishmentItem.Load(dataReaderReference)
                    item.CurrentDBConnection = Me.CurrentDBConnection
                    ' As in the other builders, each item gets the connection string and is keyed
                    ' by its ItemID text.
                    newList.Add(item, item.ItemID.ToString)
                End While
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetFMIPAccomplishmentList - End")
        Return newList
    End Function

#End Region




End Class
