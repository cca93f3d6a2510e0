' Builds a landscape, data-bound printable report of forest management plan status for one region
' and fiscal year, on top of the C1 print document. BuildReport drives everything: it registers an
' OLEDB data source and a named data set whose SQL comes from BuildDataSetQuery, then fills the
' shared render areas and page footer, adds the title and content areas to the body and calls
' Generate. The content area holds one table whose rows are grouped by program category, with
' per-category and whole-report totals computed by named aggregates. ConnectionString, RegionCode,
' RegionName and ReportYear must be set before BuildReport, and ClearReport must run before
' building again.
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding
Imports System.Text

Public Class FMIP02ProjectPlans
    Inherits C1.C1Preview.C1PrintDocument
    Implements IInFoDatReport

#Region "Fields"

    ''' <summary>
    ''' The report name, used for menus
    ''' </summary>
    Private Const Name As String = "Project Plan Status"

    ''' <summary>
    ''' The name given to the main data set
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FMIPData"

    ''' <summary>
    ''' The index used for this report's primary data source
    ''' </summary>
    Private FMIPPrimaryDataSourceIndex As Integer = 0


    'Fonts
    Private ReadOnly ReportHeadingFont As New System.Drawing.Font("Times New Roman", 14)
    ''' <summary>
    ''' The fonts are created once per instance, shared by every render object that uses them, and
    ''' disposed only in Dispose, so they must outlive the generated document.
    ''' </summary>
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New System.Drawing.Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New System.Drawing.Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New System.Drawing.Font("Arial", 10)


    'Our layout objects
    Private TitleArea As New C1.C1Preview.RenderArea
    ''' <summary>
    ''' Never added to Body directly; BuildColumnHeadings attaches it as the vertical header of
    ''' ContentArea so it repeats on each page the content spans.
    ''' </summary>
    Private ColumnHeadingArea As New C1.C1Preview.RenderArea
    ''' <summary>
    ''' Holds the single grouped data table built by BuildReportContent; ClearReport replaces it so
    ''' a rebuild does not append a second table.
    ''' </summary>
    Private ContentArea As New C1.C1Preview.RenderArea

#End Region

#Region "Initialization"

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal info As String)
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Forwards all three arguments to the base document constructor unchanged.
    ''' </summary>
    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
        MyBase.New(info, doNotResetPageSettingsToDefault, doNotUpdatePageCount)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets or sets the data connection string
    ''' </summary>
    Public Property ConnectionString() As String Implements IInFoDatReport.ConnectionString

    ''' <summary>
    ''' Gets or sets the single region code to filter the report's data on 
    ''' </summary>
    Public Property RegionCode() As String Implements IInFoDatReport.RegionCode

    ''' <summary>
    ''' Gets or sets the single region name to filter the report's data on
    ''' </summary>
    Public Property RegionName() As String Implements IInFoDatReport.RegionName

    ''' <summary>
    ''' Gets or sets the single fiscal year to filter the report's data on
    ''' </summary>
    Public Property ReportYear() As Short Implements IInFoDatReport.ReportYear

    ''' <summary>
    ''' Gets the report name, used for menus.
    ''' </summary>
    ''' <value>A constant string used for the report name.</value>
    ''' <remarks>Implements the required readonly ReportName property from the IInFoDatReport interface</remarks>
    Public ReadOnly Property ReportName() As String Implements IInFoDatReport.ReportName
        Get
            ' Comes from the private constant, so every instance reports the same menu name.
            Return Name
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Creates the Report using the ConnectionString, RegionCode, and ReportYear
    ''' </summary>
    ''' <remarks>Each piece of the report is broken into different methods to help organize the code <para>
    ''' Data Source <seealso cref="BuildDataSetQuery">BuildDataSetQuery</seealso></para>
    ''' <para>Page Layout <seealso cref="BuildPageLayout">BuildPageLayout</seealso></para>
    ''' <para>Report Heading Area <seealso cref="BuildReportHeading">BuildReportHeading</seealso></para>
    ''' <para>Column Heading Area <seealso cref="BuildColumnHeadings">BuildColumnHeadings</seealso></para>
    ''' <para>Report Footer Area <seealso cref="BuildReportFooter">BuildReportFooter</seealso></para></remarks>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport
        ' ConnectionString is read here, so it must be set before BuildReport runs.
        Dim reportDataSource As New DataSource(DataProviderEnum.OLEDB, ConnectionString)
        Dim datasetquery As String = BuildDataSetQuery()
        ' Add returns the position of the new source, which is stored and used on the next line to
        ' bind the data set to it.
        FMIPPrimaryDataSourceIndex = DataSchema.DataSources.Add(reportDataSource)
        ' The data set's name is the key BuildReportContent uses to look it up again, so both
        ' places must use ReportPrimaryDataSetName.
        Dim reportDataSet As New DataSet(DataSchema.DataSources(FMIPPrimaryDataSourceIndex), datasetquery) With {.Name = ReportPrimaryDataSetName}
        'grab the primary dataset
        DataSchema.DataSets.Add(reportDataSet)

        ' The layout builders run after the data set is registered because BuildReportContent
        ' binds its row groups to that data set by name; BuildColumnHeadings also fills
        ' ColumnHeadingArea before the content area uses it as its header.
        BuildPageLayout()
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Only the title and content areas go into the body; the column headings travel with
        ' ContentArea and the footer is set on PageLayout.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)
        ' Generate resolves the bracketed field and aggregate expressions against the query
        ' results and lays out the pages.
        Generate()
    End Sub

    Private Sub BuildPageLayout()
        ' All four margins are half an inch on a landscape page, giving the 13-column table the
        ' full width minus one inch.
        Dim pageSettings As C1.C1Preview.C1PageSettings = PageLayout.PageSettings
        pageSettings.Landscape = True
        pageSettings.LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
        pageSettings.RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
        pageSettings.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
        pageSettings.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
    End Sub

    ''' <summary>
    ''' Builds the SQL text from the current RegionCode and ReportYear, so those properties must be
    ''' set first.
    ''' </summary>
    Private Function BuildDataSetQuery() As String
        Dim sqlSelect As New StringBuilder
        sqlSelect.AppendLine("SELECT ")

        sqlSelect.AppendLine("Regions.RegionCode, ")
        sqlSelect.AppendLine("Reservations.ProgramCategory, ")
        sqlSelect.AppendLine("Reservations.ReservationCode, ")
        sqlSelect.AppendLine("Reservations.ForestName, ")
        sqlSelect.AppendLine("Agencies.AgencyName, ")
        sqlSelect.AppendLine("FMIP_CatalogForestAcres.ForestAcres, ")
        sqlSelect.AppendLine("FMIP_CatalogForestAcres.TimberedAcres, ")
        sqlSelect.AppendLine("FMIP_CatalogForestAcres.WoodlandAcres, ")
        sqlSelect.AppendLine("FMIP_CatalogForestAcres.UNRVAccsTimbComm, ")
        sqlSelect.AppendLine("FMIP_CatalogForestAcres.UNRVAccsWoodComm, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.Fiscalyear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.ForestClass, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.PlanPeriodStart, ")
        ' HasAPlan is 1 when the component's class matches the reservation's forest-plan class and
        ' a plan start exists, otherwise 0; Abs turns the true result (-1 in Access SQL) into 1,
        ' so summing the column counts plans.
        sqlSelect.AppendLine("Abs((FMIP_StatusDetails.ForestClass=ReservationComponentIsForestPlan.ForestClass) And (Not IsNull(FMIP_StatusDetails.PlanPeriodStart))) AS HasAPlan, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.PlanPeriodEnd, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.CommVolume, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.IndAllowCut, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.RegAllowCut, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.AnnAllowCut, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.RemSenCurrYear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.ForMapCurrYear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.FldInvCurrYear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.InvAnlCurrYear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.ForHisCurrYear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.IntResCurrYear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.MgtPlnCurrYear, ")
        sqlSelect.AppendLine("FMIP_StatusDetails.EnvAsmCurrYear ")
        ' The nested parentheses around each join follow the Access SQL rule that multiple joins
        ' must be grouped pairwise.
        sqlSelect.AppendLine("FROM ((((Regions ")
        sqlSelect.AppendLine("RIGHT JOIN Agencies ")
        sqlSelect.AppendLine("ON Regions.RegionID = Agencies.RegionID) ")
        sqlSelect.AppendLine("RIGHT JOIN Reservations ")
        sqlSelect.AppendLine("ON Agencies.AgencyID = Reservations.AgencyID) ")
        sqlSelect.AppendLine("LEFT JOIN FMIP_CatalogForestAcres ")
        sqlSelect.AppendLine("ON Reservations.ReservationID = FMIP_CatalogForestAcres.ReservationID) ")
        sqlSelect.AppendLine("INNER JOIN FMIP_StatusDetails ")
        sqlSelect.AppendLine("ON Reservations.ReservationID = FMIP_StatusDetails.ReservationID) ")
        sqlSelect.AppendLine("INNER JOIN ReservationComponentIsForestPlan ")
        sqlSelect.AppendLine("ON FMIP_StatusDetails.ReservationCode = ReservationComponentIsForestPlan.ReservationCode ")


        ' Rows lacking a program category, rows without positive forest acres and rows of forest
        ' class F are excluded.
        sqlSelect.AppendLine("WHERE ((Reservations.ProgramCategory) Is Not Null) ")
        ' Because this condition tests a column from the left-joined acres table, rows with no
        ' matching acres record are dropped here.
        sqlSelect.AppendLine("AND ((FMIP_CatalogForestAcres.ForestAcres)>0) ")
        sqlSelect.AppendLine("AND ((FMIP_StatusDetails.ForestClass)<>'F') ")

        ' A Nothing RegionCode becomes an empty string, and single quotes are doubled so the value
        ' stays inside the SQL literal; for example O'Brien becomes O''Brien.
        sqlSelect.AppendFormat("AND ((Regions.RegionCode)='{0}') ", If(RegionCode, String.Empty).Replace("'", "''"))
        sqlSelect.AppendLine()
        ' ReportYear is a Short and is written unquoted; both the acres and status tables are
        ' filtered on the same year. AppendFormat adds no line break, hence the AppendLine calls
        ' after it.
        sqlSelect.AppendFormat("AND ((FMIP_CatalogForestAcres.Fiscalyear)={0}) ", ReportYear)
        sqlSelect.AppendLine()
        sqlSelect.AppendFormat("AND ((FMIP_StatusDetails.Fiscalyear)={0}) ", ReportYear)
        sqlSelect.AppendLine()
        ' Sorts by program category first, matching the grouping expression in BuildReportContent,
        ' then by forest name and component class within each category.
        sqlSelect.Append("ORDER BY Reservations.ProgramCategory, Reservations.ForestName, FMIP_StatusDetails.ForestClass;")
        Return sqlSelect.ToString
    End Function

    ''' <summary>
    ''' Fills TitleArea with the fixed title, subtitle, fiscal-year line and region line; RegionName
    ''' and ReportYear are read at this point.
    ''' </summary>
    Private Sub BuildReportHeading()

        'main heading
        Dim headingone As New RenderText
        With TitleArea
            ' The 24-point bottom spacing separates the whole title block from the table that
            ' follows.
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
            headingone.Text = "National Indian Forestry Database"
            With headingone
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With
            .Children.Add(headingone)
            .Children.Add(New RenderText("Forest Management Inventories and Planning", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText(String.Format("Project Plan Status - Fiscal Year {0}", ReportYear), ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText(String.Format("{0} Region", RegionName), ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    ''' <summary>
    ''' Builds a one-row, 13-column heading table whose columns line up with the content table built
    ''' later.
    ''' </summary>
    Private Sub BuildColumnHeadings()

        Dim customTable As New RenderTable
        ' Same quarter-point black line as the content table so the header grid matches the body
        ' grid.
        Dim tableLines As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)


        ' The heading area is then assigned as ContentArea's vertical header, so the library
        ' repeats it at the top of each page the content spans.
        ColumnHeadingArea.Children.Add(customTable)
        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont

        'repeat the column headings on each page
        ContentArea.HeaderVert = ColumnHeadingArea

        With customTable

            .Style.GridLines.All = tableLines
            ' Column 0 is fixed at 1.5 inches, the same width set in BuildReportContentDetail;
            ' changing one without the other misaligns the headings.
            .Cols(0).Width = "1.5in"

            ' Cell indices 0 through 12 must stay in step with the detail row cells in
            ' BuildReportContentDetail.
            .Cells(0, 0).Text = "Reservation"
            .Cells(0, 1).Text = "Current Forest Plan Period"
            .Cells(0, 2).Text = "Forest Acres"

            .Cells(0, 3).Text = "Component"
            .Cells(0, 4).Text = "Component Plan Period"
            .Cells(0, 5).Text = "Remote Sensing"
            .Cells(0, 6).Text = "Mapping"
            .Cells(0, 7).Text = "Field Inventory"
            .Cells(0, 8).Text = "Inventory Analysis"
            .Cells(0, 9).Text = "History"
            .Cells(0, 10).Text = "I.R.M.P."
            .Cells(0, 11).Text = "E.A."
            .Cells(0, 12).Text = "Plan"
        End With

    End Sub

    ''' <summary>
    ''' Lays out six template rows (category header, detail, category totals heading and values,
    ''' report totals heading and values), then binds rows 0–3 as a group per program category with
    ''' row 1 repeated per record inside it.
    ''' </summary>
    Private Sub BuildReportContent()
        Dim contentTable As New RenderTable

        Dim tableLines As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With contentTable
            .Style.GridLines.All = tableLines
            'add padding to the default cell style
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Twip)
        End With

        'Build the report sections
        BuildReportContentDetail(contentTable)
        BuildReportContentCategoryTotalGroup(contentTable)
        BuildReportContentReportTotalGroup(contentTable)

        'create group
        Dim RowGrp0 As C1.C1Preview.TableVectorGroup = contentTable.RowGroups(0, 4)

        ' The outer group covers rows 0 to 3, so each category emits its header, its detail rows
        ' and its totals; rows 4 and 5 lie outside every bound group and render once at the end.
        Dim rgconfig As C1.C1Preview.TableVectorGroup = RowGrp0
        'set the grouping expression
        rgconfig.DataBinding.Grouping.Expressions.Add("Fields!ProgramCategory.Value")
        'set the data source
        rgconfig.DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)

        'control pagination
        rgconfig.SplitBehavior = SplitBehaviorEnum.SplitIfLarge


        ' This nested group covers only row 1 and is bound to the same data set, so the detail row
        ' repeats for each record within the current category.
        Dim rgConfig2 As C1.C1Preview.TableVectorGroup = contentTable.RowGroups(1, 1)
        rgConfig2.DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
        rgConfig2.SplitBehavior = SplitBehaviorEnum.SplitIfLarge

        ' Rows 2 and 3, the category totals, are given SplitNewPage behavior so the totals heading
        ' and its values are handled as one block when paginating.
        contentTable.RowGroups(2, 2).SplitBehavior = SplitBehaviorEnum.SplitNewPage


        'set aggregates to display totals
        BuildReportContentCategoryTotalAggregates(rgconfig)
        ' Both aggregate sets are attached to the outer category group; the Running mode, not the
        ' group, decides whether they reset per category or accumulate over the whole report.
        BuildReportContentReportTotalAggregates(rgconfig)

        'add the body of the report
        With ContentArea
            .Children.Add(contentTable)
            ' Right alignment is the default for the numeric columns; individual cells in the
            ' detail row override it for text.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Row 0 is the category banner spanning all 13 columns; row 1 holds field expressions in
    ''' brackets that Generate evaluates per record.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(ByVal contentTable As RenderTable)
        With contentTable

            .Cells(0, 0).SpanCols = 13
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            ' The bracketed part is an expression evaluated per group, so a category of A prints
            ' as Category A.
            .Cells(0, 0).Text = "Category [Fields!ProgramCategory.Value]"

            .Cols(0).Width = "1.5in"
            ' Name, plan period and acres stay within the detail row.
            .Cells(1, 0).SpanRows = 1
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(1, 0).Text = "[Fields!ForestName.Value]"

            .Cells(1, 1).SpanRows = 1
            .Cells(1, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(1, 1).Style.TextAlignVert = AlignVertEnum.Top
            ' The same start–end expression appears in column 4, so both plan period columns show
            ' the component row's period.
            .Cells(1, 1).Text = "[Fields!PlanPeriodStart.Value]-[Fields!PlanPeriodEnd.Value]"

            .Cells(1, 2).SpanRows = 1
            .Cells(1, 2).Style.TextAlignVert = AlignVertEnum.Top
            ' CInt then the N0 format prints whole numbers with group separators, so 12345.6
            ' becomes 12,346 under a culture using commas.
            .Cells(1, 2).Text = "[CInt(Fields!ForestAcres.Value).ToString(""N0"")]"

            .Cells(1, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(1, 3).Text = "[Fields!ForestClass.Value]"
            .Cells(1, 4).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(1, 4).Text = "[Fields!PlanPeriodStart.Value]-[Fields!PlanPeriodEnd.Value]"
            .Cells(1, 5).Text = "[Fields!RemSenCurrYear.Value]"
            .Cells(1, 6).Text = "[Fields!ForMapCurrYear.Value]"
            .Cells(1, 7).Text = "[Fields!FldInvCurrYear.Value]"
            .Cells(1, 8).Text = "[Fields!InvAnlCurrYear.Value]"
            .Cells(1, 9).Text = "[Fields!ForHisCurrYear.Value]"
            .Cells(1, 10).Text = "[Fields!IntResCurrYear.Value]"
            .Cells(1, 11).Text = "[Fields!MgtPlnCurrYear.Value]"
            .Cells(1, 12).Text = "[Fields!EnvAsmCurrYear.Value]"

        End With
    End Sub

    ''' <summary>
    ''' Row 2 is the bold totals heading for the current category; row 3 shows the category
    ''' aggregates under the first three columns.
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalGroup(ByVal contentTable As RenderTable)
        With contentTable
            '+++++++   Category Total

            .Cells(2, 0).SpanCols = 13
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = GroupHeadingFont
            .Cells(2, 0).Text = "Category [Fields!ProgramCategory.Value] TOTALS"

            ' Each aggregate is referenced by the exact name registered in
            ' BuildReportContentCategoryTotalAggregates; a mismatch leaves the expression
            ' unresolved.
            .Cells(3, 0).Text = "[CInt(Aggregates!CategoryTotalForestName.Value).ToString(""N0"")] Reservations"
            .Cells(3, 1).Text = "[CInt(Aggregates!CategoryTotalHasAPlan.Value).ToString(""N0"")] Plan(s)"
            .Cells(3, 2).Text = "[CInt(Aggregates!CategoryTotalForestAcres.Value).ToString(""N0"")]"
            ' Spanning 10 columns from column 3 fills the rest of the 13-column row with a single
            ' empty cell.
            .Cells(3, 3).SpanCols = 10
            .Cells(3, 3).Text = ""
        End With
    End Sub

    ''' <summary>
    ''' Rows 4 and 5 repeat the totals layout for the whole report, using the ReportTotal
    ''' aggregates.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As RenderTable)
        With contentTable
            '======   Report Total
            .Cells(4, 0).SpanCols = 13
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(4, 0).Style.Font = GroupHeadingFont
            .Cells(4, 0).Text = "REPORT TOTALS"

            ' Example: two categories with 3 and 4 rows print 7 Reservations here, while each
            ' category row shows its own 3 or 4.
            .Cells(5, 0).Text = "[CInt(Aggregates!ReportTotalForestName.Value).ToString(""N0"")] Reservations"
            .Cells(5, 1).Text = "[CInt(Aggregates!ReportTotalHasAPlan.Value).ToString(""N0"")] Plan(s)"
            .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalForestAcres.Value).ToString(""N0"")]"
            .Cells(5, 3).SpanCols = 10
            .Cells(5, 3).Text = ""
        End With
    End Sub

    ''' <summary>
    ''' RunningEnum.Group resets these values for each program category; Count counts ForestName
    ''' values and Sum adds the 0/1 HasAPlan flags, so rows flagged 1, 0, 1 give 2 Plan(s).
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
        With DataSchema.Aggregates
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalForestName", "Fields!ForestName.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Count))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalHasAPlan", "Fields!HasAPlan.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalForestAcres", "Fields!ForestAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' RunningEnum.All accumulates across every group instead of resetting, giving the grand totals
    ''' shown in row 5.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
        With DataSchema.Aggregates
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalForestName", "Fields!ForestName.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Count))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalHasAPlan", "Fields!HasAPlan.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalForestAcres", "Fields!ForestAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        End With
    End Sub


    ''' <summary>
    ''' The footer is a two-column table assigned to PageLayout, so it prints on every page beneath
    ''' a default top border.
    ''' </summary>
    Private Sub BuildReportFooter()

        Dim footerTable As New RenderTable
        PageLayout.PageFooter = footerTable
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        PageLayout.PageFooter.Style.FontSize = 6

        With footerTable
            CType(.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Left
            CType(.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells(0, 0).Text = "FMIP02 Forest Management Inventories And Planning - Project Plan Status"
            ' PageNo and PageCount are tags the document fills in at generation time for each
            ' page.
            .Cells(0, 1).Text = "[PageNo] of [PageCount]"
            .Cells(0, 1).Style.Font = Me.BodyFont
        End With

    End Sub
  
    ''' <summary>
    ''' Clear empties the document, and fresh render areas are needed because the old ones still
    ''' hold the previous children; without this a second BuildReport would append duplicate
    ''' headings and tables.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        'IMPORTANT to clear otherwise old info will be present

        Me.Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

    ''' <summary>
    ''' The base document is disposed first, then the fonts it used; the fonts are released only on
    ''' explicit disposal, not during finalization.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        If Not disposing Then Return
        If ReportHeadingFont IsNot Nothing Then ReportHeadingFont.Dispose()
        If ReportSubHeadingFont IsNot Nothing Then ReportSubHeadingFont.Dispose()
        If GroupHeadingFont IsNot Nothing Then GroupHeadingFont.Dispose()
        If ColumnHeadingFont IsNot Nothing Then ColumnHeadingFont.Dispose()
        If BodyFont IsNot Nothing Then BodyFont.Dispose()
    End Sub
#End Region

End Class
