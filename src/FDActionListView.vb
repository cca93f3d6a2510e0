' Shows one of four annual reporting tables for a region and fiscal year in a details-mode
' ListView, chosen by ReportMode. When the view loads, it first builds the column set for the
' mode. LoadListViewFDActionList then runs the matching OleDb query and turns each row into a
' business item, which it keeps in FDTSReportDataList keyed by the ItemID text. RefreshFDTSView
' turns each of those items into a list row. Column 0 of every layout is a hidden, zero-width
' column whose cell holds that same ItemID text, which SelectedActionItem uses to find the item
' again in the collection. CurrentDBConnection, ReportMode, RegionCode and CurrentPlanYear are
' read when the view loads, so they must be set before it is shown.
Imports System.Data.OleDb
Imports System.Reflection
Imports log4net
Imports Csla
Imports Csla.Data

''' <summary>
''' The four modes follow one pattern: a header builder, a query method and a row builder for each
''' mode. The same Select Case on FDTSModeType picks among them in three places: the Load handler,
''' LoadListViewFDActionList and RefreshFDTSView. Adding or changing a mode means changing all three
''' together and keeping the header, query and row builder for that mode in step.
''' </summary>
Public Class FDActionListView

#Region "Declarations"
    ''' <summary>
    ''' List of items for this report
    ''' </summary>
    ''' <remarks></remarks>
    Private FDTSReportDataList As Collection

    ''' <summary>
    ''' database connection manager
    ''' </summary>
    ''' <remarks></remarks>
    Private DataConnectionManager As ConnectionManager(Of OleDbConnection)

    ''' <summary>
    ''' initialize the logger
    ''' </summary>
    ''' <remarks></remarks>
    Private Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' This call is required by the
        ' Windows Form Designer.
        Logger.Debug("X---X New - Start")
        InitializeComponent()

        ' By this point InitializeComponent has created the controls. Every later method relies on
        ' ListViewFDActionList existing, including the header builders, which read its Width.
        Logger.Debug("X---X New - End")
        ' Add any initialization after the InitializeComponent() call.


    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Passed to ConnectionManager.GetManager with False as the second argument, so it must hold a
    ''' complete OleDb connection string, not the name of a configured connection. Each query method
    ''' reads it afresh, so a change takes effect on the next query.
    ''' </summary>
    Private _CurrentDBConnection As String
    Public Property CurrentDBConnection() As String
        Get
            Return Me._CurrentDBConnection
        End Get
        Set(ByVal value As String)
            Me._CurrentDBConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the query methods by the Load handler. They write its decimal digits directly into
    ''' the SQL text as the fiscal-year filter.
    ''' </summary>
    Private _CurrentPlanYear As Short
    Public Property CurrentPlanYear() As Short
        Get
            Return Me._CurrentPlanYear
        End Get
        Set(ByVal value As Short)
            Me._CurrentPlanYear = value
        End Set
    End Property

    ''' <summary>
    ''' Bound as the single positional parameter of each query. A Nothing value is sent as an empty
    ''' string, so the parameter value itself is never Nothing.
    ''' </summary>
    Private _RegionCode As String
    Public Property RegionCode() As String
        Get
            Return Me._RegionCode
        End Get
        Set(ByVal value As String)
            Me._RegionCode = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses the header layout, the query and the row builder together. A value matched by none
    ''' of the four cases produces no columns and no rows, because none of the Select Case blocks on
    ''' it has a Case Else.
    ''' </summary>
    Private _ReportMode As FDTSModeType
    Public Property ReportMode() As FDTSModeType
        Get
            Return Me._ReportMode
        End Get
        Set(ByVal value As FDTSModeType)
            Me._ReportMode = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when the list is empty or no row is selected. MultiSelect is off, so at most
    ''' one row is selected. Its Text is the ItemID string that was used as the collection key, so
    ''' the lookup returns the same object that built the row. Collection.Item throws when the key
    ''' is not present, so rows must only ever be built from FDTSReportDataList.
    ''' </summary>
    Public ReadOnly Property SelectedActionItem() As IFDAnnualReportItem
        Get
            Dim actionitem As IFDAnnualReportItem = Nothing

            If Me.ListViewFDActionList.Items.Count > 0 AndAlso
                    Me.ListViewFDActionList.SelectedItems.Count > 0 Then
                Dim selectedkey As String = Me.ListViewFDActionList.SelectedItems(0).Text
                ' CType requires every item type stored by the four loaders to convert to
                ' IFDAnnualReportItem; otherwise this getter throws InvalidCastException.
                actionitem = CType(Me.FDTSReportDataList.Item(selectedkey), IFDAnnualReportItem)
            End If

            Return actionitem
        End Get
    End Property

#End Region

#Region "Methods"

#Region "Form Events"

    ''' <summary>
    ''' Load the view with the current region, report mode and fiscal year
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FDAccomplishmentsListView_Load(sender As System.Object, e As System.EventArgs) _
        Handles MyBase.Load

        ' Runs once per Load event. The header builders size columns from the list's Width at this
        ' moment, so later resizing does not recompute them. Headers are appended with AddRange,
        ' so building them again on the same control would double the columns.
        Dim reportColumnHeaders As ColumnHeader()

        Logger.Debug("X---X FDAccomplishmentsListView_Load - Start")

        ' Set up columns and headers for the listview
        Select Case ReportMode
            ' Each case pairs a header builder with a row builder. The header builder's column
            ' order must match, one for one, the cell order in the matching Get...ListItem method,
            ' starting with the hidden key column.
            Case FDTSModeType.Accomplishments
                reportColumnHeaders = GetFDAccomplishmentHeaders()

                BuildFDTSAnnualReportListViewHeaders(reportColumnHeaders)

            Case FDTSModeType.Inventory
                reportColumnHeaders = GetFDInventoryHeaders()

                BuildFDTSAnnualReportListViewHeaders(reportColumnHeaders)

            Case FDTSModeType.Requests
                reportColumnHeaders = GetFDPlannedProjectsHeaders()

                BuildFDTSAnnualReportListViewHeaders(reportColumnHeaders)

            Case FDTSModeType.TimberSales
                reportColumnHeaders = GetTSAnnualReportHeaders()

                BuildFDTSAnnualReportListViewHeaders(reportColumnHeaders)

        End Select

        ' Select the report to view based on the arguments that were passed in
        Me.LoadListViewFDActionList(Me.ReportMode, Me.RegionCode, Me.CurrentPlanYear)

        Logger.Debug("X---X FDAccomplishmentsListView_Load - End")

    End Sub

#End Region

#Region "FD Accomplishments Methods"

    ''' <summary>
    ''' Defines the column headers for the report based on the report type being generated
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFDAccomplishmentHeaders() As ColumnHeader()
        Logger.Debug("X---X GetFDAccomplishmentHeaders - Start")

        Dim ltsHeader As New ColumnHeader
        Dim forestHeader As New ColumnHeader
        Dim fundingsourceheader As New ColumnHeader
        Dim fundingallocationHeader As New ColumnHeader
        Dim plantingacresheader As New ColumnHeader
        Dim plantingcostsheader As New ColumnHeader
        Dim precommthinacresHeader As New ColumnHeader
        Dim precommthincostsheader As New ColumnHeader
        Dim otherprojectsheader As New ColumnHeader
        Dim otherprojectsacresheader As New ColumnHeader
        Dim otherprojectsmetricheader As New ColumnHeader
        Dim otherprojectscostsheader As New ColumnHeader
        Dim admincostsheader As New ColumnHeader
        Dim carryoverheader As New ColumnHeader
        Dim commentsheader As New ColumnHeader

        Dim reportColumnHeaders As ColumnHeader()
        Dim columnWidth As Int32 = 0

        forestHeader.Text = "Forest"
        fundingsourceheader.Text = "Funding Source"
        fundingallocationHeader.Text = "Funding Alloc ($M)"
        plantingacresheader.Text = "Planting Acres"
        plantingcostsheader.Text = "Planting Costs ($M)"
        precommthinacresHeader.Text = "Precomm Thinning Acres"
        precommthincostsheader.Text = "Precomm Thinning ($M)"
        otherprojectsheader.Text = "Other Projects Type"
        otherprojectsacresheader.Text = "Other Projects Accomp Acres"
        otherprojectsmetricheader.Text = "Other Projects Metric"
        otherprojectscostsheader.Text = "Other Projects ($M)"
        admincostsheader.Text = "Admin Costs ($M)"
        carryoverheader.Text = "Carryover ($M)"
        commentsheader.Text = "Comments"

        ' The position in this array, not the order of the Text assignments above, fixes the
        ' column order. The hidden key column must stay first.
        reportColumnHeaders = {ltsHeader, forestHeader, fundingsourceheader,
                               fundingallocationHeader, plantingacresheader,
                               plantingcostsheader, precommthinacresHeader,
                               precommthincostsheader, otherprojectsheader,
                               otherprojectsacresheader, otherprojectsmetricheader,
                               otherprojectscostsheader, admincostsheader, carryoverheader,
                               commentsheader}

        ' Divides the list width by the number of visible columns, leaving out the hidden first
        ' one. Example: a 1000-pixel list with 15 headers gives 1000 / 14 = 71.43, which CInt
        ' rounds to 71. A 1.5-unit column is then CInt(106.5) = 106, because CInt rounds halves to
        ' the even integer, and the double-width Forest column gets 142.
        columnWidth = CInt(Me.ListViewFDActionList.Width / (reportColumnHeaders.Length - 1))

        ' Column 0 is hidden by giving it empty text and zero width. It sits under each row's own
        ' Text, which the row builders set to the ItemID, so the lookup key stays in every row
        ' without being shown.
        ltsHeader.Text = String.Empty
        ltsHeader.Width = 0

        forestHeader.TextAlign = HorizontalAlignment.Left
        ' Forest gets two units and each of the other 13 visible columns gets 1.5. The total is 2
        ' + 13 × 1.5 = 21.5 units against the 14 the width was divided into, so together the
        ' columns are wider than the list.
        forestHeader.Width = (columnWidth * 2)

        fundingsourceheader.TextAlign = HorizontalAlignment.Left
        fundingsourceheader.Width = CInt(columnWidth * 1.5)

        ' Columns whose cells are formatted as currency (C0) in GetFDAccomplishmentListItem are
        ' right-aligned. Acreage, metric and text columns are left-aligned.
        fundingallocationHeader.TextAlign = HorizontalAlignment.Right
        fundingallocationHeader.Width = CInt(columnWidth * 1.5)

        plantingacresheader.TextAlign = HorizontalAlignment.Left
        plantingacresheader.Width = CInt(columnWidth * 1.5)

        plantingcostsheader.TextAlign = HorizontalAlignment.Right
        plantingcostsheader.Width = CInt(columnWidth * 1.5)

        precommthinacresHeader.TextAlign = HorizontalAlignment.Left
        precommthinacresHeader.Width = CInt(columnWidth * 1.5)

        precommthincostsheader.TextAlign = HorizontalAlignment.Right
        precommthincostsheader.Width = CInt(columnWidth * 1.5)

        otherprojectsheader.TextAlign = HorizontalAlignment.Left
        otherprojectsheader.Width = CInt(columnWidth * 1.5)

        otherprojectsacresheader.TextAlign = HorizontalAlignment.Left
        otherprojectsacresheader.Width = CInt(columnWidth * 1.5)

        otherprojectsmetricheader.TextAlign = HorizontalAlignment.Left
        otherprojectsmetricheader.Width = CInt(columnWidth * 1.5)

        otherprojectscostsheader.TextAlign = HorizontalAlignment.Right
        otherprojectscostsheader.Width = CInt(columnWidth * 1.5)

        admincostsheader.TextAlign = HorizontalAlignment.Right
        admincostsheader.Width = CInt(columnWidth * 1.5)

        carryoverheader.TextAlign = HorizontalAlignment.Right
        carryoverheader.Width = CInt(columnWidth * 1.5)

        commentsheader.TextAlign = HorizontalAlignment.Left
        commentsheader.Width = CInt(columnWidth * 1.5)

        Logger.Debug("X---X GetFDAccomplishmentHeaders - End")

        Return reportColumnHeaders
    End Function

#End Region

#Region "FD Inventory Methods"

    ''' <summary>
    ''' Defines the column headers for the report based on the report type being generated
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFDInventoryHeaders() As ColumnHeader()
        Logger.Debug("X---X GetFDInventoryHeaders - Start")

        Dim ltsHeader As New ColumnHeader
        Dim forestHeader As New ColumnHeader
        Dim beginninginvreforestheader As New ColumnHeader
        Dim beginninginvcfsiheader As New ColumnHeader
        Dim accomplreforestheader As New ColumnHeader
        Dim accomplcfsiheader As New ColumnHeader
        Dim adminreductreforestheader As New ColumnHeader
        Dim admincfsiheader As New ColumnHeader
        Dim accrualreforestheader As New ColumnHeader
        Dim accrualcfsiheader As New ColumnHeader
        Dim endinventoryreforestheader As New ColumnHeader
        Dim endinventorycfsiheader As New ColumnHeader
        Dim commentsheader As New ColumnHeader

        Dim reportColumnHeaders As ColumnHeader()
        Dim columnWidth As Int32 = 0

        forestHeader.Text = "Forest"
        beginninginvreforestheader.Text = "Inv Beginning - Reforest (Acres)"
        beginninginvcfsiheader.Text = "Inv Beginning - CFSI (Acres)"
        accomplreforestheader.Text = "Accomp - Reforest (Acres)"
        accomplcfsiheader.Text = "Accomp - CFSI (Acres)"
        adminreductreforestheader.Text = "Admin Reduct - Reforest (Acres)"
        admincfsiheader.Text = "Admin Reduct - CFSI (Acres)"
        accrualreforestheader.Text = "Accruals - Reforestation (Acres)"
        accrualcfsiheader.Text = "Accruals - CFSI (Acres)"
        endinventoryreforestheader.Text = "Ending Inv - Reforest(Acres)"
        endinventorycfsiheader.Text = "Ending Inv - CFSI (Acres)"
        commentsheader.Text = "Comments"

        ' Reforest and CFSI columns alternate within each stage: beginning, accomplished, admin
        ' reduction, accrued, ending. GetFDInventoryListItem adds cells in this same order, so
        ' change both together.
        reportColumnHeaders = {ltsHeader, forestHeader, beginninginvreforestheader,
                               beginninginvcfsiheader, accomplreforestheader,
                               accomplcfsiheader, adminreductreforestheader,
                               admincfsiheader, accrualreforestheader,
                               accrualcfsiheader, endinventoryreforestheader,
                               endinventorycfsiheader, commentsheader}

        ' Same hidden-key scheme with 13 headers, so the width is divided 12 ways. Example: a
        ' 1200-pixel list gives 100, so Forest gets 200 and each other column 150, a total of 200
        ' + 11 × 150 = 1850 pixels.
        columnWidth = CInt(Me.ListViewFDActionList.Width / (reportColumnHeaders.Length - 1))

        ltsHeader.Text = String.Empty
        ltsHeader.Width = 0

        forestHeader.TextAlign = HorizontalAlignment.Left
        ' Every cell in this mode is an acreage or a comment written with plain ToString, so every
        ' column here is left-aligned.
        forestHeader.Width = (columnWidth * 2)

        beginninginvreforestheader.TextAlign = HorizontalAlignment.Left
        beginninginvreforestheader.Width = CInt(columnWidth * 1.5)

        beginninginvcfsiheader.TextAlign = HorizontalAlignment.Left
        beginninginvcfsiheader.Width = CInt(columnWidth * 1.5)

        accomplreforestheader.TextAlign = HorizontalAlignment.Left
        accomplreforestheader.Width = CInt(columnWidth * 1.5)

        accomplcfsiheader.TextAlign = HorizontalAlignment.Left
        accomplcfsiheader.Width = CInt(columnWidth * 1.5)

        adminreductreforestheader.TextAlign = HorizontalAlignment.Left
        adminreductreforestheader.Width = CInt(columnWidth * 1.5)

        admincfsiheader.TextAlign = HorizontalAlignment.Left
        admincfsiheader.Width = CInt(columnWidth * 1.5)

        accrualreforestheader.TextAlign = HorizontalAlignment.Left
        accrualreforestheader.Width = CInt(columnWidth * 1.5)

        accrualcfsiheader.TextAlign = HorizontalAlignment.Left
        accrualcfsiheader.Width = CInt(columnWidth * 1.5)

        endinventoryreforestheader.TextAlign = HorizontalAlignment.Left
        endinventoryreforestheader.Width = CInt(columnWidth * 1.5)

        endinventorycfsiheader.TextAlign = HorizontalAlignment.Left
        endinventorycfsiheader.Width = CInt(columnWidth * 1.5)

        commentsheader.TextAlign = HorizontalAlignment.Left
        commentsheader.Width = CInt(columnWidth * 1.5)

        Logger.Debug("X---X GetFDInventoryHeaders - End")

        Return reportColumnHeaders
    End Function

#End Region

#Region "FD Planned Projects Methods"

    ''' <summary>
    ''' Defines the column headers for the report based on the report type being generated
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFDPlannedProjectsHeaders() As ColumnHeader()
        Logger.Debug("X---X GetFDPlannedProjectsHeaders - Start")

        Dim ltsHeader As New ColumnHeader
        Dim forestHeader As New ColumnHeader
        Dim fundingsourceheader As New ColumnHeader
        Dim totalfundrequestedheader As New ColumnHeader
        Dim totalplantingheader As New ColumnHeader
        Dim precommthinheader As New ColumnHeader
        Dim otherprojectsheader As New ColumnHeader
        Dim adminheader As New ColumnHeader
        Dim plantingacresheader As New ColumnHeader
        Dim precommthinacresheader As New ColumnHeader
        Dim otherprojectstypeheader As New ColumnHeader
        Dim otherprojsacresheader As New ColumnHeader
        Dim commentsheader As New ColumnHeader

        Dim reportColumnHeaders As ColumnHeader()
        Dim columnWidth As Int32 = 0

        ' Texts and widths are set after the array is built. The array holds references to the
        ' same header objects, so those later assignments still apply to the columns.
        reportColumnHeaders = {ltsHeader, forestHeader, fundingsourceheader, totalfundrequestedheader,
                                totalplantingheader, precommthinheader, otherprojectsheader, adminheader,
                                plantingacresheader, precommthinacresheader, otherprojectstypeheader,
                                otherprojsacresheader, commentsheader}
        ' Widths here mix 1.5, 1 and 0.75 units: 1.5 + 1 + 1.5 + 8 × 0.75 + 1.5 = 11.5 units
        ' against the 12 the width was divided into. The columns therefore come close to the list
        ' width without exceeding it.
        columnWidth = CInt(Me.ListViewFDActionList.Width / (reportColumnHeaders.Length - 1))

        ltsHeader.Text = String.Empty
        ltsHeader.Width = 0
        forestHeader.Text = "Forest Name"
        forestHeader.TextAlign = HorizontalAlignment.Left
        forestHeader.Width = CInt(columnWidth * 1.5)
        fundingsourceheader.Text = "Funding Source"
        fundingsourceheader.TextAlign = HorizontalAlignment.Left
        fundingsourceheader.Width = columnWidth
        totalfundrequestedheader.Text = "Total Request ($M)"
        ' The five dollar columns are right-aligned to suit the C0 cells from
        ' GetFDPlannedListItem. The acreage and description columns that follow are left-aligned.
        totalfundrequestedheader.TextAlign = HorizontalAlignment.Right
        totalfundrequestedheader.Width = CInt(columnWidth * 1.5)
        totalplantingheader.Text = "Planting ($M)"
        totalplantingheader.TextAlign = HorizontalAlignment.Right
        totalplantingheader.Width = CInt(columnWidth * 0.75)
        precommthinheader.Text = "Precomm Thinning ($M)"
        precommthinheader.TextAlign = HorizontalAlignment.Right
        precommthinheader.Width = CInt(columnWidth * 0.75)
        otherprojectsheader.Text = "Other Projects ($M)"
        otherprojectsheader.TextAlign = HorizontalAlignment.Right
        otherprojectsheader.Width = CInt(columnWidth * 0.75)
        adminheader.Text = "Admin Costs ($M)"
        adminheader.TextAlign = HorizontalAlignment.Right
        adminheader.Width = CInt(columnWidth * 0.75)
        plantingacresheader.Text = "Planting Acres"
        plantingacresheader.TextAlign = HorizontalAlignment.Left
        plantingacresheader.Width = CInt(columnWidth * 0.75)
        precommthinacresheader.Text = "Precomm Thinning Acres"
        precommthinacresheader.TextAlign = HorizontalAlignment.Left
        precommthinacresheader.Width = CInt(columnWidth * 0.75)
        otherprojectstypeheader.Text = "Other Projects Desc"
        otherprojectstypeheader.TextAlign = HorizontalAlignment.Left
        otherprojectstypeheader.Width = CInt(columnWidth * 0.75)
        otherprojsacresheader.Text = "Other Project Accomplished (Acres)"
        otherprojsacresheader.TextAlign = HorizontalAlignment.Left
        otherprojsacresheader.Width = CInt(columnWidth * 0.75)
        commentsheader.TextAlign = HorizontalAlignment.Left
        commentsheader.Text = "Comments"
        commentsheader.Width = CInt(columnWidth * 1.5)

        Logger.Debug("X---X GetFDPlannedProjectsHeaders - End")

        Return reportColumnHeaders
    End Function

#End Region

#Region "TS Annual Report Methods"

    ''' <summary>
    ''' Defines the column headers for the report based on the report type being generated
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTSAnnualReportHeaders() As ColumnHeader()
        Logger.Debug("X---X GetTSAnnualReportHeaders - Start")

        Dim ltsHeader As New ColumnHeader
        Dim forestHeader As New ColumnHeader
        Dim volumemetricsheader As New ColumnHeader
        Dim valuesoldheader As New ColumnHeader
        Dim acreharvestedheader As New ColumnHeader
        Dim netvolofferedheader As New ColumnHeader
        Dim netvolsoldmetricsheader As New ColumnHeader
        Dim noncordheader As New ColumnHeader
        Dim trespassheader As New ColumnHeader
        Dim trespassvalueheader As New ColumnHeader
        Dim freeuseheader As New ColumnHeader
        Dim freeusevalueheader As New ColumnHeader
        Dim commentsheader As New ColumnHeader

        Dim reportColumnHeaders As ColumnHeader()
        Dim columnWidth As Int32 = 0

        reportColumnHeaders = {ltsHeader, forestHeader, volumemetricsheader,
                               valuesoldheader, acreharvestedheader,
                               netvolofferedheader, netvolsoldmetricsheader,
                               noncordheader, trespassheader, trespassvalueheader,
                               freeuseheader, freeusevalueheader, commentsheader}
        ' Units here are 1.5, 1, 1.5, 1.5, then a mix of 0.75 and 1.5, giving 11.5 units over the
        ' 12-way division. The Comments column is given text but no width in this method, so it
        ' keeps the ColumnHeader default width.
        columnWidth = CInt(Me.ListViewFDActionList.Width / (reportColumnHeaders.Length - 1))

        ltsHeader.Text = String.Empty
        ltsHeader.Width = 0
        forestHeader.Text = "Forest Name"
        forestHeader.TextAlign = HorizontalAlignment.Left
        forestHeader.Width = CInt(columnWidth * 1.5)
        ' The header order puts gross volume harvested, value and acres ahead of the offered and
        ' sold volumes. GetTSAnnualReportListItem adds its cells in that same order.
        volumemetricsheader.Text = "Gross Vol Actually Harv (MBM)"
        volumemetricsheader.TextAlign = HorizontalAlignment.Left
        volumemetricsheader.Width = CInt(columnWidth)
        valuesoldheader.Text = "Value Actually Harvested ($)"
        valuesoldheader.TextAlign = HorizontalAlignment.Right
        valuesoldheader.Width = CInt(columnWidth * 1.5)
        acreharvestedheader.Text = "Acres Actually Harvested"
        acreharvestedheader.TextAlign = HorizontalAlignment.Left
        acreharvestedheader.Width = CInt(columnWidth * 1.5)
        netvolofferedheader.Text = "Net Vol Offered (MBM)"
        netvolofferedheader.TextAlign = HorizontalAlignment.Left
        netvolofferedheader.Width = CInt(columnWidth * 0.75)
        netvolsoldmetricsheader.Text = "Net Vol Sold (MBM)"
        netvolsoldmetricsheader.TextAlign = HorizontalAlignment.Left
        netvolsoldmetricsheader.Width = CInt(columnWidth * 1.5)
        noncordheader.Text = "Value Prods NOT Conv. to MBM"
        ' This header describes a dollar value, so it is right-aligned like the other ($) columns,
        ' matching its C0-formatted cell.
        noncordheader.TextAlign = HorizontalAlignment.Right
        noncordheader.Width = CInt(columnWidth * 0.75)
        trespassheader.Text = "Vol Cut in Trespass (MBM)"
        trespassheader.TextAlign = HorizontalAlignment.Left
        trespassheader.Width = CInt(columnWidth * 0.75)
        trespassvalueheader.Text = "Value Cut in Trespass ($)"
        trespassvalueheader.TextAlign = HorizontalAlignment.Right
        trespassvalueheader.Width = CInt(columnWidth * 0.75)
        freeuseheader.Text = "Vol Harv. as Free Use (MBM)"
        freeuseheader.TextAlign = HorizontalAlignment.Left
        freeuseheader.Width = CInt(columnWidth * 0.75)
        freeusevalueheader.Text = "Value of Free Use ($)"
        freeusevalueheader.TextAlign = HorizontalAlignment.Right
        freeusevalueheader.Width = CInt(columnWidth * 0.75)
        commentsheader.Text = "Comments"

        Logger.Debug("X---X GetTSAnnualReportHeaders - End")

        Return reportColumnHeaders
    End Function

#End Region

#Region "Listview Header and Item Methods"

    ''' <summary>
    ''' Coming in to this routine the listview has already been initialized
    ''' Build the headers for the listview based on the current report type
    ''' </summary>
    ''' <param name="headerArray"></param>
    ''' <remarks></remarks>
    Private Sub BuildFDTSAnnualReportListViewHeaders(headerArray As ColumnHeader())
        Logger.Debug("X---X BuildFDTSAnnualReportListViewHeaders - Start")

        With Me.ListViewFDActionList
            ' AddRange appends to any existing columns, so this assumes the list has none yet.
            ' Rows are selected across their full width, at most one row can be selected, and the
            ' selection stays highlighted when focus moves away. SelectedActionItem's single-row
            ' lookup depends on these settings. Nonclickable headers do not respond to clicks.
            .Columns.AddRange(headerArray)
            .FullRowSelect = True
            .GridLines = True
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
        End With

        Logger.Debug("X---X BuildFDTSAnnualReportListViewHeaders - End")
    End Sub

    ''' <summary>
    ''' This routine will populate the listview with the correct information
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadListViewFDActionList(mode As FDTSModeType, region As String, fiscalyear As Short)
        Logger.Debug("X---X LoadListViewFDActionList - Start")

        ' Starts from an empty collection, so a mode outside the four cases leaves an empty list
        ' rather than the previous load's items. If a query throws, the field remains this empty
        ' collection and RefreshFDTSView is not reached.
        Me.FDTSReportDataList = New Collection

        ' The same mode chooses the loader here and the row builder in RefreshFDTSView. That
        ' pairing is what keeps each cast in RefreshFDTSView matched to the item type the loader
        ' produced.
        Select Case mode
            Case FDTSModeType.Accomplishments
                Me.FDTSReportDataList = Me.GetFDAccomplishmentsList(region, fiscalyear)
                Me.RefreshFDTSView(Me.FDTSReportDataList, mode)

            Case FDTSModeType.Inventory
                Me.FDTSReportDataList = Me.GetFDInventoryList(region, fiscalyear)
                Me.RefreshFDTSView(Me.FDTSReportDataList, mode)

            Case FDTSModeType.Requests
                Me.FDTSReportDataList = Me.GetFDPlannedProjectsList(region, fiscalyear)
                Me.RefreshFDTSView(Me.FDTSReportDataList, mode)

            Case FDTSModeType.TimberSales
                Me.FDTSReportDataList = Me.GetTSAnnualReportList(region, fiscalyear)
                Me.RefreshFDTSView(Me.FDTSReportDataList, mode)

        End Select

        Logger.Debug("X---X LoadListViewFDActionList - End")
    End Sub

#End Region

#Region "Database Methods"

    ''' <summary>
    ''' Return a collection of FD Accomplishement report items
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFDAccomplishmentsList(regionCode As String, fiscalYear As Short) As Collection
        Logger.Debug("X---X GetFDAccomplishmentsList - Start")

        Dim accomplishmentsList As New Collection
        ' Joins each project row to its reservation by ReservationCode, the reservation to its
        ' agency, and the agency to its region. Only rows whose reservation links through to a
        ' region appear. Rows are filtered to one fiscal year and one region code and sorted by
        ' forest name. The fiscal year is written into the text as digits, and the region code is
        ' the single ? placeholder.
        Dim sqlstring As String = "SELECT FD_AccomplishedProjects.FDAnnualReportID," & _
                                        "        FD_AccomplishedProjects.ReservationID, " & _
                                        "        FD_AccomplishedProjects.ReservationCode, " & _
                                        "        FD_AccomplishedProjects.FiscalYear, " & _
                                        "        FD_AccomplishedProjects.FundingSource, " & _
                                        "        FD_AccomplishedProjects.FundingAllocation, " & _
                                        "        FD_AccomplishedProjects.PlantingAcres, " & _
                                        "        FD_AccomplishedProjects.PlantingCosts, " & _
                                        "        FD_AccomplishedProjects.PrecommercialThinAcres, " & _
                                        "        FD_AccomplishedProjects.PrecommercialThinCosts, " & _
                                        "        FD_AccomplishedProjects.OtherProjectDescription, " & _
                                        "        FD_AccomplishedProjects.OtherProjectAcres, " & _
                                        "        FD_AccomplishedProjects.OtherProjectMetric, " & _
                                        "        FD_AccomplishedProjects.OtherProjectCosts, " & _
                                        "        FD_AccomplishedProjects.AdminCosts, " & _
                                        "        FD_AccomplishedProjects.CarryoverFunds, " & _
                                        "        FD_AccomplishedProjects.Comments, " & _
                                        "        Reservations.ForestName, " & _
                                        "        Regions.RegionCode FROM Regions " & _
                                        "        INNER JOIN (Agencies INNER JOIN (FD_AccomplishedProjects " & _
                                        "        INNER JOIN Reservations ON FD_AccomplishedProjects.ReservationCode = Reservations.ReservationCode) ON " & _
                                        "        Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID WHERE " & _
                                        " FD_AccomplishedProjects.FiscalYear=" & CType(fiscalYear, String) & " AND " & _
                                        "       Regions.RegionCode=? Order By Reservations.ForestName"

        ' False tells GetManager that CurrentDBConnection is the connection string itself. The
        ' outer Using disposes the manager once the reader and command are done, which releases
        ' this method's use of the connection.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        Using cmd As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sqlstring
            ' OleDb binds ? placeholders by position, so the name given here is not matched
            ' against the SQL. This must remain the only parameter. Nothing is replaced with an
            ' empty string before binding.
            cmd.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))

            Using datareader As OleDbDataReader = cmd.ExecuteReader
                Do While datareader.Read
                    Dim reportitem As FDAccomplishmentItem = FDAccomplishmentItem.Load(datareader)
                    ' Each row becomes one item through FDAccomplishmentItem.Load and is keyed by
                    ' its ItemID text, the same text the row builder puts in column 0. If two rows
                    ' give the same ItemID, Collection.Add throws ArgumentException and the whole
                    ' load stops.
                    accomplishmentsList.Add(reportitem, reportitem.ItemID.ToString)
                Loop
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetFDAccomplishmentsList - End")

        Return accomplishmentsList
    End Function
#Region "FD Inventory Methods"

    ''' <summary>
    ''' Sends back a list of reportitems
    ''' </summary>
    ''' <param name="regionCode"></param>
    ''' <param name="fiscalYear"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFDInventoryList(regionCode As String, fiscalYear As Short) As Collection
        Logger.Debug("X---X GetFDInventoryList - Start")

        Dim inventoryList As New Collection
        ' Same fiscal-year and region filter and forest-name sort as the accomplishments query,
        ' over FD_AnnualInventory. Here Reservations, Agencies and Regions are joined first, and
        ' that result is then matched to each inventory row by ReservationCode.
        Dim sqlstring As String = "SELECT FD_AnnualInventory.FDAnnualReportID," & _
                                       "        FD_AnnualInventory.ReservationCode, " & _
                                       "        FD_AnnualInventory.FiscalYear, " & _
                                       "        FD_AnnualInventory.BeginningReforestAcres, " & _
                                       "        FD_AnnualInventory.AccomplishedReforestAcres, " & _
                                       "        FD_AnnualInventory.AdminReductionReforestAcres, " & _
                                       "        FD_AnnualInventory.AccruedReforestAcres, " & _
                                       "        FD_AnnualInventory.EndingReforestAcres, " & _
                                       "        FD_AnnualInventory.BeginningCFSIAcres, " & _
                                       "        FD_AnnualInventory.AccomplishedCFSIAcres, " & _
                                       "        FD_AnnualInventory.AdminReductionCFSIAcres, " & _
                                       "        FD_AnnualInventory.AccruedCFSIAcres, " & _
                                       "        FD_AnnualInventory.EndingCFSIAcres, " & _
                                       "        FD_AnnualInventory.Comments, " & _
                                       "        Reservations.ForestName, " & _
                                       "        Regions.RegionCode " & _
                                    " FROM   FD_AnnualInventory " & _
                                       "       INNER JOIN (Regions " & _
                                        "        INNER JOIN (Agencies " & _
                                         "        INNER JOIN Reservations " & _
                                         "        ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID) " & _
                                        "        ON FD_AnnualInventory.ReservationCode = Reservations.ReservationCode" & _
                                        " WHERE  FD_AnnualInventory.FiscalYear=" & CType(fiscalYear, String) & " AND " & _
                                       "       Regions.RegionCode=? Order By Reservations.ForestName"

        ' Same connection handling as GetFDAccomplishmentsList. Because this method is Public it
        ' can be called apart from the Load handler, but CurrentDBConnection must already be set.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        Using cmd As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sqlstring
            ' The single positional parameter for the ? in the WHERE clause, with Nothing sent as
            ' an empty string.
            cmd.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))

            Using datareader As OleDbDataReader = cmd.ExecuteReader
                Do While datareader.Read
                    Dim reportitem As FDInventoryItem = FDInventoryItem.Load(datareader)
                    ' Keyed by ItemID text as in the other loaders, so SelectedActionItem works
                    ' the same way in this mode. A repeated ItemID makes Add throw.
                    inventoryList.Add(reportitem, reportitem.ItemID.ToString)
                Loop
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetFDInventoryList - End")

        Return inventoryList
    End Function

#End Region

#Region "FD Planned Projects Methods"

    ''' <summary>
    ''' Returns the list of reports based on the selected criteria
    ''' </summary>
    ''' <param name="regionCode"></param>
    ''' <param name="fiscalYear"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFDPlannedProjectsList(regionCode As String, fiscalYear As Short) As Collection
        Logger.Debug("X---X GetFDPlannedProjectsList - Start")

        Dim plannedprojectsList As New Collection
        ' Same region and fiscal-year filter, forest-name sort and join chain as the inventory
        ' query, over FD_ProposedProjects.
        Dim sqlstring As String = "SELECT FD_ProposedProjects.FDAnnualReportID," & _
                                        "        FD_ProposedProjects.ReservationID, " & _
                                        "        FD_ProposedProjects.ReservationCode, " & _
                                       "        FD_ProposedProjects.FiscalYear, " & _
                                       "        FD_ProposedProjects.BeginningReforestAcres, " & _
                                       "        FD_ProposedProjects.FundingSource, " & _
                                       "        FD_ProposedProjects.TotalFundsRequested, " & _
                                       "        FD_ProposedProjects.PlantingFundsRequested, " & _
                                       "        FD_ProposedProjects.PrecommercialThinFundsRequested, " & _
                                       "        FD_ProposedProjects.OtherProjectsFundsRequested, " & _
                                       "        FD_ProposedProjects.AdminCostsRequested, " & _
                                       "        FD_ProposedProjects.EstPlantingAcres, " & _
                                       "        FD_ProposedProjects.EstPrecommercialThinAcres, " & _
                                       "        FD_ProposedProjects.OtherProjectsType, " & _
                                       "        FD_ProposedProjects.OtherProjectsEstAcres, " & _
                                       "        FD_ProposedProjects.Comments, " & _
                                       "        Reservations.ForestName, " & _
                                       "        Regions.RegionCode" & _
                                        " FROM   FD_ProposedProjects " & _
                                       "       INNER JOIN (Regions " & _
                                        "        INNER JOIN (Agencies " & _
                                         "        INNER JOIN Reservations " & _
                                         "        ON Agencies.AgencyID = Reservations.AgencyID) ON Regions.RegionID = Agencies.RegionID) " & _
                                        "        ON FD_ProposedProjects.ReservationCode = Reservations.ReservationCode" & _
                                        " WHERE  FD_ProposedProjects.FiscalYear=" & CType(fiscalYear, String) & " AND " & _
                                       "       Regions.RegionCode=? Order By Reservations.ForestName"

        ' Same connection handling as the other loaders. Being Public, this method needs
        ' CurrentDBConnection set by whoever calls it.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        Using cmd As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sqlstring
            ' The only parameter, placed to match the single ? placeholder.
            cmd.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))

            Using datareader As OleDbDataReader = cmd.ExecuteReader
                Do While datareader.Read
                    Dim reportitem As FDPlannedProjectsItem = FDPlannedProjectsItem.Load(datareader)
                    ' Keyed by ItemID text, like the other loaders; a repeated ItemID makes Add
                    ' throw ArgumentException.
                    plannedprojectsList.Add(reportitem, reportitem.ItemID.ToString)
                Loop
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetFDPlannedProjectsList - End")

        Return plannedprojectsList
    End Function
#End Region

#Region "Annual Report Item Methods"

    ''' <summary>
    ''' Return a collection of TS annual report items
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTSAnnualReportList(regionCode As String, fiscalYear As Short) As Collection
        Logger.Debug("X---X GetTSAnnualReportList - Start")

        Dim annualrslt As New Collection
        ' Filters on region code and fiscal year like the other queries but has no ORDER BY. Rows,
        ' and therefore list rows, come in whatever order the provider returns rather than by
        ' forest name. The ? comes before the fiscal-year literal and is still the only parameter.
        Dim sqlstring As String = "SELECT TS_AnnualReport.TSAnnualReportID, " & _
                                       "            TS_AnnualReport.ReservationID, " & _
                                       "            TS_AnnualReport.ReservationCode, " & _
                                       "            TS_AnnualReport.FiscalYear, " & _
                                       "            TS_AnnualReport.TotalAvailableMBM, " & _
                                       "            TS_AnnualReport.TotalAvailableCDS, " & _
                                       "            TS_AnnualReport.NetTimberVolumeOffered_MBM, " & _
                                       "            TS_AnnualReport.NetTimberVolumeSold_MBM, " & _
                                       "            TS_AnnualReport.GrossTimberVolumeHarvested_MBM, " & _
                                       "            TS_AnnualReport.TimberValueHarvested, " & _
                                       "            TS_AnnualReport.TimberAcresHarvested, " & _
                                       "            TS_AnnualReport.NonTimberValueHarvested_NotMBM, " & _
                                       "            TS_AnnualReport.VolumeCutInTrespass_MBM, " & _
                                       "            TS_AnnualReport.ValueCutInTrespass, " & _
                                       "            TS_AnnualReport.VolumeFreeUsePermits_MBM, " & _
                                       "            TS_AnnualReport.ValueFreeUsePermits, " & _
                                       "            TS_AnnualReport.Comments, " & _
                                      "           Reservations.ForestName, " & _
                                       "            Regions.RegionCode " & _
                                    "FROM Regions " & _
                                     "     INNER JOIN (Agencies " & _
                                      "      INNER JOIN (Reservations " & _
                                      "      INNER JOIN TS_AnnualReport " & _
                                      "      ON Reservations.ReservationCode = TS_AnnualReport.ReservationCode) " & _
                                      "      ON Agencies.AgencyID = Reservations.AgencyID) " & _
                                      "      ON Regions.RegionID = Agencies.RegionID " & _
                                      "WHERE Regions.RegionCode=? and " & _
                                      "      TS_AnnualReport.FiscalYear= " & CType(fiscalYear, String)

        ' Same connection handling as the other loaders; the manager is disposed when the outer
        ' Using ends.
        DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(CurrentDBConnection, False)
        Using DataConnectionManager

        Using cmd As OleDbCommand = DataConnectionManager.Connection.CreateCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sqlstring
            cmd.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))

            Using datareader As OleDbDataReader = cmd.ExecuteReader
                Do While datareader.Read
                    Dim reportitem As TSAnnualReportItem = TSAnnualReportItem.Load(datareader)
                    ' Keyed by ItemID text, as in every mode; a repeated ItemID stops the load
                    ' with ArgumentException.
                    annualrslt.Add(reportitem, reportitem.ItemID.ToString)
                Loop
            End Using
        End Using
        End Using

        Logger.Debug("X---X GetTSAnnualReportList - End")

        Return annualrslt
    End Function

#End Region

#End Region

#Region "UI Methods"

    ''' <summary>
    ''' Refresh the view
    ''' </summary>
    ''' <param name="listtodisplay"></param>
    ''' <remarks></remarks>
    Private Sub RefreshFDTSView(listtodisplay As Collection, mode As FDTSModeType)
        Logger.Debug("X---X RefreshFDTSView - Start")

        ' Removes all existing rows first, so each call shows exactly the given collection and
        ' nothing left from an earlier mode or load.
        Me.ListViewFDActionList.Items.Clear()

        ' Each item is cast to the type this mode expects, so a collection built for a different
        ' mode would throw InvalidCastException. Rows are added in collection order, which is the
        ' order the query returned.
        For Each item In listtodisplay
            ' Replaced in each of the four cases. A mode matched by none of them adds this blank
            ' row for every item.
            Dim viewItem As New ListViewItem

            Select Case mode
                Case FDTSModeType.Accomplishments
                    viewItem = Me.GetFDAccomplishmentListItem(CType(item, FDAccomplishmentItem))
                Case FDTSModeType.Inventory
                    viewItem = Me.GetFDInventoryListItem(CType(item, FDInventoryItem))
                Case FDTSModeType.Requests
                    viewItem = Me.GetFDPlannedListItem(CType(item, FDPlannedProjectsItem))
                Case FDTSModeType.TimberSales
                    viewItem = Me.GetTSAnnualReportListItem(CType(item, TSAnnualReportItem))
            End Select

            Me.ListViewFDActionList.Items.Add(viewItem)
        Next

        Logger.Debug("X---X RefreshFDTSView - End")

    End Sub

    ''' <summary>
    ''' Go through and add each one
    ''' </summary>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Private Function GetFDAccomplishmentListItem(item As FDAccomplishmentItem) As ListViewItem
        Logger.Debug("X---X GetFDAccomplishmentListItem - Start")

        ' The row's Text is the ItemID string. It is shown in the hidden column 0 and read back by
        ' SelectedActionItem as the collection key.
        Dim actionitem As New ListViewItem(item.ItemID.ToString)

        ' The order of these checks matters: a new CSLA object also reports IsDirty, so new wins
        ' over deleted and deleted over dirty. An unchanged item keeps the default ImageIndex of
        ' -1 and shows no image. The indexes refer to the list view's image list.
        If item.IsNew Then
            actionitem.ImageIndex = 1
        ElseIf item.IsDeleted Then
            actionitem.ImageIndex = 2
        ElseIf item.IsDirty Then
            actionitem.ImageIndex = 0
        End If

        ' Tag holds the ItemID value itself, while Text holds its string form.
        actionitem.Tag = item.ItemID

        ' Cells follow the column order of GetFDAccomplishmentHeaders after the hidden key.
        ' Amounts use C0, which is current-culture currency with no decimals; for example, 1234.6
        ' shows as $1,235 under en-US.
        actionitem.SubItems.Add(item.ForestName.ToString)
        actionitem.SubItems.Add(item.FundingSource.ToString)
        actionitem.SubItems.Add(item.FundingAllocation.ToString("C0"))
        actionitem.SubItems.Add(item.PlantingAcres.ToString)
        actionitem.SubItems.Add(item.PlantingCosts.ToString("C0"))
        actionitem.SubItems.Add(item.PrecommercialThinAcres.ToString)
        actionitem.SubItems.Add(item.PrecommercialThinCosts.ToString("C0"))
        actionitem.SubItems.Add(item.OtherProjectDescription.ToString)
        actionitem.SubItems.Add(item.OtherProjectAcres.ToString)
        actionitem.SubItems.Add(item.OtherProjectMetric.ToString)
        actionitem.SubItems.Add(item.OtherProjectCosts.ToString("C0"))
        actionitem.SubItems.Add(item.AdminCosts.ToString("C0"))
        actionitem.SubItems.Add(item.CarryoverFunds.ToString("C0"))
        ' Comments is added as the value itself, with no ToString call, unlike the other fields.
        actionitem.SubItems.Add(item.Comments)

        Logger.Debug("X---X GetFDAccomplishmentListItem - End")

        Return actionitem
    End Function

    ''' <summary>
    ''' Go through and add each one
    ''' </summary>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Private Function GetFDInventoryListItem(item As FDInventoryItem) As ListViewItem
        Logger.Debug("X---X GetFDInventoryListItem - Start")

        ' Same key, tag and status-image scheme as GetFDAccomplishmentListItem.
        Dim actionitem As New ListViewItem(item.ItemID.ToString)

        If item.IsNew Then
            actionitem.ImageIndex = 1
        ElseIf item.IsDeleted Then
            actionitem.ImageIndex = 2
        ElseIf item.IsDirty Then
            actionitem.ImageIndex = 0
        End If

        actionitem.Tag = item.ItemID

        ' Each stage adds its Reforest value and then its CFSI value, matching
        ' GetFDInventoryHeaders. Every value uses plain ToString, to match the left-aligned
        ' columns.
        actionitem.SubItems.Add(item.ForestName.ToString)
        actionitem.SubItems.Add(item.BeginningReforestAcres.ToString)
        actionitem.SubItems.Add(item.BeginningCFSIAcres.ToString)
        actionitem.SubItems.Add(item.AccomplishedReforestAcres.ToString)
        actionitem.SubItems.Add(item.AccomplishedCFSIAcres.ToString)
        actionitem.SubItems.Add(item.AdminReductionReforestAcres.ToString)
        actionitem.SubItems.Add(item.AdminReductionCFSIAcres.ToString)
        actionitem.SubItems.Add(item.AccruedReforestAcres.ToString)
        actionitem.SubItems.Add(item.AccruedCFSIAcres.ToString)
        actionitem.SubItems.Add(item.EndingReforestAcres.ToString)
        actionitem.SubItems.Add(item.EndingCFSIAcres.ToString)
        actionitem.SubItems.Add(item.Comments)

        Logger.Debug("X---X GetFDInventoryListItem - End")

        Return actionitem
    End Function

    ''' <summary>
    ''' Go through and add each one
    ''' </summary>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Private Function GetFDPlannedListItem(item As FDPlannedProjectsItem) As ListViewItem
        Logger.Debug("X---X GetFDPlannedListItem - Start")

        ' Same key, tag and status-image scheme as the other row builders.
        Dim actionitem As New ListViewItem(item.ItemID.ToString)

        If item.IsNew Then
            actionitem.ImageIndex = 1
        ElseIf item.IsDeleted Then
            actionitem.ImageIndex = 2
        ElseIf item.IsDirty Then
            actionitem.ImageIndex = 0
        End If

        actionitem.Tag = item.ItemID

        ' Five dollar amounts with C0 come first, then estimated acres and the project type as
        ' plain text. This mirrors the right-aligned then left-aligned blocks in
        ' GetFDPlannedProjectsHeaders.
        actionitem.SubItems.Add(item.ForestName.ToString)
        actionitem.SubItems.Add(item.FundingSource.ToString)
        actionitem.SubItems.Add(item.TotalFundsRequested.ToString("C0"))
        actionitem.SubItems.Add(item.PlantingFundsRequested.ToString("C0"))
        actionitem.SubItems.Add(item.PrecommercialThinFundsRequested.ToString("C0"))
        actionitem.SubItems.Add(item.OtherProjectsFundsRequested.ToString("C0"))
        actionitem.SubItems.Add(item.AdminCostsRequested.ToString("C0"))
        actionitem.SubItems.Add(item.EstPlantingAcres.ToString)
        actionitem.SubItems.Add(item.EstPrecommercialThinAcres.ToString)
        actionitem.SubItems.Add(item.OtherProjectsType.ToString)
        actionitem.SubItems.Add(item.OtherProjectsEstAcres.ToString)
        actionitem.SubItems.Add(item.Comments)

        Logger.Debug("X---X GetFDPlannedListItem - End")

        Return actionitem
    End Function

    ''' <summary>
    ''' Go through and add each one
    ''' </summary>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Private Function GetTSAnnualReportListItem(item As TSAnnualReportItem) As ListViewItem
        Logger.Debug("X---X GetTSAnnualReportListItem - Start")

        ' Same key, tag and status-image scheme as the other row builders.
        Dim actionitem As New ListViewItem(item.ItemID.ToString)

        If item.IsNew Then
            actionitem.ImageIndex = 1
        ElseIf item.IsDeleted Then
            actionitem.ImageIndex = 2
        ElseIf item.IsDirty Then
            actionitem.ImageIndex = 0
        End If

        actionitem.Tag = item.ItemID

        ' The cell order follows GetTSAnnualReportHeaders rather than the SQL column order: gross
        ' volume harvested comes before the offered and sold volumes. Dollar values use C0, and
        ' volumes and acres use plain ToString.
        actionitem.SubItems.Add(item.ForestName.ToString)
        actionitem.SubItems.Add(item.GrossTimberVolumeHarvested_MBM.ToString)
        actionitem.SubItems.Add(item.TimberValueHarvested.ToString("C0"))
        actionitem.SubItems.Add(item.TimberAcresHarvested.ToString)
        actionitem.SubItems.Add(item.NetTimberVolumeOffered_MBM.ToString)
        actionitem.SubItems.Add(item.NetTimberVolumeSold_MBM.ToString)
        actionitem.SubItems.Add(item.NonTimberValueHarvested_NotMBM.ToString("C0"))
        actionitem.SubItems.Add(item.VolumeCutInTrespass_MBM.ToString)
        actionitem.SubItems.Add(item.ValueCutInTrespass.ToString("C0"))
        actionitem.SubItems.Add(item.VolumeFreeUsePermits_MBM.ToString)
        actionitem.SubItems.Add(item.ValueFreeUsePermits.ToString("C0"))
        actionitem.SubItems.Add(item.Comments)

        Logger.Debug("X---X GetTSAnnualReportListItem - End")

        Return actionitem
    End Function
#End Region

#End Region

End Class
