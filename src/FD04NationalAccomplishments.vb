' Builds and renders a landscape print document that summarizes forest-development accomplishments
' per region for a single fiscal year, with a grand-total block at the end. BuildReport is the
' entry point: it registers an OLE DB data set built from an aggregate SQL query, then fills three
' shared RenderArea fields (title, column headings, content) plus the page footer, adds the title
' and content areas to the body and generates the pages. ConnectionString and ReportYear must be
' set before BuildReport runs. The data set must be registered before the content table binds to
' it by name. ClearReport resets the document and areas so the report can be built again.
Option Strict On
Option Explicit On
Imports System.Text
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding


''' <summary>
''' Callers set the parameter properties through IInFoDatReport and then call BuildReport;
''' ReportName exposes the fixed title constant.
''' </summary>
Public Class FD04NationalAccomplishments
    Inherits C1PrintDocument
    Implements IInFoDatReport
    ' Fixed PageLayout Variables
    Private Const Name As String = "National Accomplishment Summary"
    ' Data variables
    Private Const ReportPrimaryDataSetName As String = "FDData"
    ''' <summary>
    ''' Holds the position returned by DataSources.Add, so the same source can be looked up again
    ''' when the data set is created.
    ''' </summary>
    Private FDPrimaryDataSourceIndex As Integer = 0
    ''' <summary>
    ''' Fonts are created once and shared by the style objects of every build method; Dispose
    ''' releases them.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)
    ''' <summary>
    ''' The build methods fill these areas, and ClearReport replaces them with fresh instances
    ''' before a rebuild.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

    ' Parameter variables
    Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString
    Public Property RegionCode As String Implements IInFoDatReport.RegionCode
    Public Property RegionName As String Implements IInFoDatReport.RegionName
    ''' <summary>
    ''' Inserted as a bare number into the WHERE clause of the query and into the third heading
    ''' line.
    ''' </summary>
    Public Property ReportYear As Short Implements IInFoDatReport.ReportYear

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(info As String)
    End Sub

    Private Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)
    End Sub

    ''' <summary>
    ''' Returns the constant Name, which is the same for every instance.
    ''' </summary>
    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' The order of steps matters. The data set must be in DataSchema under
    ''' ReportPrimaryDataSetName before BuildReportContent looks it up by that name. Generate must
    ''' run last, after every area and the footer are attached.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport
        Dim fdData As New DataSource(DataProviderEnum.OLEDB, ConnectionString)
        Dim ds As DataSet
        Dim dsQry As String

        dsQry = BuildDataSetQuery()
        FDPrimaryDataSourceIndex = DataSchema.DataSources.Add(fdData)
        ' The data set is named so later code can fetch it by name and does not need to keep the
        ' index.
        ds = New DataSet(DataSchema.DataSources(FDPrimaryDataSourceIndex), dsQry) With {.Name = ReportPrimaryDataSetName}
        DataSchema.DataSets.Add(ds)

        BuildPageLayout()
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Children render in the order they are added, so the title comes before the table. The
        ' column headings reach the page through ContentArea.HeaderVert rather than as a body
        ' child.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)
        MyBase.Generate()
    End Sub

    ''' <summary>
    ''' Sets landscape orientation and half-inch margins on all four sides of every page.
    ''' </summary>
    Private Sub BuildPageLayout()
        Dim layout As C1PageSettings = PageLayout.PageSettings
        layout.Landscape = True
        layout.LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
        layout.RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
        layout.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
        layout.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
    End Sub

    ''' <summary>
    ''' Produces one row per RegionName, sorted by region name. Each row holds the record count and
    ''' the summed money and acreage columns for FiscalYear equal to ReportYear. The column aliases
    ''' must match the Fields! names used in the content cells and the aggregate definitions.
    ''' </summary>
    Private Function BuildDataSetQuery() As String
        Dim dsQry As New StringBuilder()

        dsQry.AppendLine("SELECT ")
        dsQry.AppendLine("FDAccomplishmentsReport.RegionName, ")
        dsQry.AppendLine("Count(FDAccomplishmentsReport.FDAnnualReportID) AS CountOfFDAnnualReportID, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.FundingAllocation) AS SumOfFundingAllocation, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.PlantingAcres) AS SumOfPlantingAcres, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.PlantingCosts) AS SumOfPlantingCosts, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.PrecommercialThinAcres) AS SumOfPrecommercialThinAcres, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.PrecommercialThinCosts) AS SumOfPrecommercialThinCosts, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.OtherProjectCosts) AS SumOfOtherProjectCosts, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.AdminCosts) AS SumOfAdminCosts, ")
        dsQry.AppendLine("Sum(FDAccomplishmentsReport.CarryoverFunds) AS SumOfCarryoverFunds ")
        dsQry.AppendLine("FROM FDAccomplishmentsReport ")
        ' AppendFormat adds no line break, so the following AppendLine ends the WHERE line before
        ' GROUP BY is appended.
        dsQry.AppendFormat("WHERE (((FDAccomplishmentsReport.FiscalYear) = {0})) ", ReportYear)
        dsQry.AppendLine()
        dsQry.Append("GROUP BY FDAccomplishmentsReport.RegionName ")
        dsQry.Append("ORDER BY FDAccomplishmentsReport.RegionName;")

        Return dsQry.ToString()
    End Function

    ''' <summary>
    ''' Stacks four centered lines: the first at 14pt with 10pt spacing below it, the rest at 12pt.
    ''' The whole area gets 24pt of space below it, which separates it from the table.
    ''' </summary>
    Private Sub BuildReportHeading()
        Dim heading As New RenderText
        With TitleArea
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
            heading.Text = "National Indian Forestry Database"
            With heading
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With

            .Children.Add(heading)
            .Children.Add(New RenderText("Forest Development Program", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(
                New RenderText(String.Format("Accomplished Projects Summary- Fiscal Year {0}", ReportYear),
                    ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(
                New RenderText("National by Region", ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    ''' <summary>
    ''' Builds a two-row header whose columns 0 to 9 line up with the ten content-table columns.
    ''' Columns 0, 1, 2, 7, 8 and 9 span both rows. Planting spans columns 3 and 4, and Precomm Thin
    ''' spans columns 5 and 6, with Acres and Costs beneath each pair.
    ''' </summary>
    Private Sub BuildColumnHeadings()
        Dim headingTable As New RenderTable()
        Dim lineDef As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ColumnHeadingArea.Children.Add(headingTable)
        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont
        ' As the vertical header of ContentArea, this table is repeated at the top of each page
        ' the content continues onto.
        ContentArea.HeaderVert = ColumnHeadingArea

        With headingTable
            .Style.GridLines.All = lineDef
            ' The 1.5-inch width matches column 0 of the content table, so the region column stays
            ' aligned with its heading.
            .Cols(0).Width = CType("1.5in", Unit) ' export scaling makes 2in a problem.

            ' Merged Headers
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Text = "Region"

            .Cells(0, 1).SpanRows = 2
            .Cells(0, 1).Text = "Record Count"

            .Cells(0, 2).SpanRows = 2
            .Cells(0, 2).Text = "Amount of Funds Alloc ($M)"

            .Cells(0, 3).SpanCols = 2
            .Cells(0, 3).Text = "Planting"

            .Cells(0, 5).SpanCols = 2
            .Cells(0, 5).Text = "Precomm Thin"

            .Cells(0, 7).SpanRows = 2
            .Cells(0, 7).Text = "Other Projects Costs ($M)"

            .Cells(0, 8).SpanRows = 2
            .Cells(0, 8).Text = "Admin Costs ($M)"

            .Cells(0, 9).SpanRows = 2
            .Cells(0, 9).Text = "Carryover Funds ($M)"

            ' Detail Row Headers
            .Cells(1, 3).Text = "Acres"
            .Cells(1, 4).Text = "Costs ($M)"
            .Cells(1, 5).Text = "Acres"
            .Cells(1, 6).Text = "Costs ($M)"
        End With
    End Sub

    ''' <summary>
    ''' Row 0 of the table is the data-bound detail template, row 1 is the REPORT TOTALS label and
    ''' row 2 holds the totals. All three rows share the grid lines and the 12-pixel cell padding.
    ''' </summary>
    Private Sub BuildReportContent()
        Dim contentTable As New RenderTable()
        Dim detailGroup As TableVectorGroup
        Dim lineDef As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With contentTable
            .Style.GridLines.All = lineDef
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Pixel)
        End With

        ' Build Detail
        BuildReportContentDetail(contentTable)

        ' Build REPORT TOTAL Footer Rows
        BuildReportContentReportTotalGroup(contentTable)

        ' Set Data Binding
        detailGroup = contentTable.RowGroups(0, 1)

        ' The RowGroups(0, 1) group covers only row 0, so binding it repeats that row once per
        ' region record. SplitIfNeeded allows the run of repeated rows to break across pages.
        With detailGroup
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With
        ' Row 1 is the REPORT TOTALS label. SplitNewPage moves it to a new page when it does not
        ' fit in the space left on the current one.
        contentTable.RowGroups(1, 1).SplitBehavior = SplitBehaviorEnum.SplitNewPage
        ' Build Report Total Aggregates
        BuildReportContentReportTotalAggregates(detailGroup)

        ' Set Content Area
        With ContentArea
            .Children.Add(contentTable)
            ' Numbers are right-aligned by default; cell (0, 0) overrides this to left for the
            ' region name.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Bracketed text is an expression evaluated for each record. CInt rounds to the nearest
    ''' integer with ties to even: 1234.6 becomes 1235 and 1234.5 becomes 1234. N0 then gives
    ''' "1,235", and C0 gives the current culture's currency format with no decimals.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(contentTable As RenderTable)
        With contentTable
            .Cols(0).Width = CType("1.5in", Unit) ' export scaling makes 2in a problem.

            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Text = "[Fields!RegionName.Value]"
            .Cells(0, 1).Text = "[CInt(Fields!CountOfFDAnnualReportID.Value).ToString(""N0"")]"
            .Cells(0, 2).Text = "[CInt(Fields!SumOfFundingAllocation.Value).ToString(""C0"")]"
            .Cells(0, 3).Text = "[CInt(Fields!SumOfPlantingAcres.Value).ToString(""N0"")]"
            .Cells(0, 4).Text = "[CInt(Fields!SumOfPlantingCosts.Value).ToString(""C0"")]"
            .Cells(0, 5).Text = "[CInt(Fields!SumOfPrecommercialThinAcres.Value).ToString(""N0"")]"
            .Cells(0, 6).Text = "[CInt(Fields!SumOfPrecommercialThinCosts.Value).ToString(""C0"")]"
            .Cells(0, 7).Text = "[CInt(Fields!SumOfOtherProjectCosts.Value).ToString(""C0"")]"
            .Cells(0, 8).Text = "[CInt(Fields!SumOfAdminCosts.Value).ToString(""C0"")]"
            .Cells(0, 9).Text = "[CInt(Fields!SumOfCarryoverFunds.Value).ToString(""C0"")]"
        End With
    End Sub

    ''' <summary>
    ''' The label cell spans all ten columns of row 1. Row 2 fills columns 1 to 9 with totals and
    ''' leaves column 0 blank.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)
        With contentTable
            .Cells(1, 0).SpanCols = 10
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Style.Font = GroupHeadingFont
            .Cells(1, 0).Text = "REPORT TOTALS"
            ' Each Aggregates! name must match a name registered in
            ' BuildReportContentReportTotalAggregates, or the expression cannot resolve.
            .Cells(2, 1).Text = "[CInt(Aggregates!ReportTotalCountOfFDAnnualReportID.Value).ToString(""N0"")]"
            .Cells(2, 2).Text = "[CInt(Aggregates!ReportTotalSumOfFundingAllocation.Value).ToString(""C0"")]"
            .Cells(2, 3).Text = "[CInt(Aggregates!ReportTotalSumOfPlantingAcres.Value).ToString(""N0"")]"
            .Cells(2, 4).Text = "[CInt(Aggregates!ReportTotalSumOfPlantingCosts.Value).ToString(""C0"")]"
            .Cells(2, 5).Text = "[CInt(Aggregates!ReportTotalSumOfPrecommercialThinAcres.Value).ToString(""N0"")]"
            .Cells(2, 6).Text = "[CInt(Aggregates!ReportTotalSumOfPrecommercialThinCosts.Value).ToString(""C0"")]"
            .Cells(2, 7).Text = "[CInt(Aggregates!ReportTotalSumOfOtherProjectCosts.Value).ToString(""C0"")]"
            .Cells(2, 8).Text = "[CInt(Aggregates!ReportTotalSumOfAdminCosts.Value).ToString(""C0"")]"
            .Cells(2, 9).Text = "[CInt(Aggregates!ReportTotalSumOfCarryoverFunds.Value).ToString(""C0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Defines one Sum per numeric query column over the detail binding, accumulated across the
    ''' bound group. For example, three regions with counts 4, 7 and 2 give a
    ''' ReportTotalCountOfFDAnnualReportID of 13.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
        With DataSchema.Aggregates
            .Add(New Aggregate("ReportTotalCountOfFDAnnualReportID", "Fields!CountOfFDAnnualReportID.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfFundingAllocation", "Fields!SumOfFundingAllocation.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfPlantingAcres", "Fields!SumOfPlantingAcres.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfPlantingCosts", "Fields!SumOfPlantingCosts.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfPrecommercialThinAcres", "Fields!SumOfPrecommercialThinAcres.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfPrecommercialThinCosts", "Fields!SumOfPrecommercialThinCosts.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfOtherProjectCosts", "Fields!SumOfOtherProjectCosts.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfAdminCosts", "Fields!SumOfAdminCosts.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalSumOfCarryoverFunds", "Fields!SumOfCarryoverFunds.Value",
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' Sets a top-bordered footer with the report title on the left and page numbering on the
    ''' right. The 6pt size applies to the whole footer, but the page cell overrides it with the
    ''' 10pt BodyFont.
    ''' </summary>
    Private Sub BuildReportFooter()
        Dim footer As New RenderTable()

        PageLayout.PageFooter = footer
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        PageLayout.PageFooter.Style.FontSize = 6

        With footer
            CType(.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Left
            CType(.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells(0, 0).Text = "FD04 Forest Development - National Accomplishments Summary"
            ' [PageNo] and [PageCount] are filled in per page during Generate, once the total page
            ' count is known.
            .Cells(0, 1).Text = "[PageNo] of [PageCount]"
            .Cells(0, 1).Style.Font = BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Clear resets the underlying document. The areas are then recreated so the next BuildReport
    ''' does not add children to objects left over from the previous run.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        MyBase.Clear()
        TitleArea = New RenderArea()
        ColumnHeadingArea = New RenderArea()
        ContentArea = New RenderArea()
    End Sub

    ''' <summary>
    ''' The base is disposed first. The shared fonts are released only on an explicit dispose, not
    ''' from a finalizer path.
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
End Class
