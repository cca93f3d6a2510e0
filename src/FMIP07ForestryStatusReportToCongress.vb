' Builds a landscape printable report of forestry status figures for one fiscal year. The figures
' are grouped by region, with a totals block for each region and a national totals block at the
' end. BuildReport is the only entry point. It registers an OleDb data source and a named data set
' with the document's DataSchema, then fills three render areas and generates the document. The
' cell expressions in the content table read fields from that data set and aggregates defined on
' it, so field names, aggregate names and the data set name must match exactly. ClearReport
' replaces the areas so the same instance can be built again.
Option Explicit On
Option Strict On

Imports System.Text
Imports C1.C1Preview
Imports C1.Win.C1Preview
Imports C1.C1Preview.DataBinding

Public Class FMIP07ForestryStatusReportToCongress
    Inherits C1.C1Preview.C1PrintDocument
    Implements IInFoDatReport

#Region " Class-level Declarations "

    ''' <summary>
    ''' Returned unchanged by ReportName.
    ''' </summary>
    Private Const Name As String = "Forestry Status Report to Congress Detail"

    ''' <summary>
    ''' Key under which the data set is registered in DataSchema.DataSets. BuildReportContent looks
    ''' the data set up by this key, so both places must use this one constant.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FMIPData"
    ''' <summary>
    ''' Set from the index that DataSchema.DataSources.Add returns. BuildReport uses it to attach
    ''' the data set to the source it just added.
    ''' </summary>
    Private FMIPPrimaryDataSourceIndex As Integer = 0

    ''' <summary>
    ''' Fonts are created once per instance and shared by every render object that uses them. They
    ''' are released in Dispose, not after each build.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)

    ''' <summary>
    ''' TitleArea and ContentArea are added to Body. ColumnHeadingArea is never added to Body
    ''' directly; it appears only as the vertical header of ContentArea. ClearReport swaps in new
    ''' instances.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal info As String)
    End Sub

    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
    End Sub

#End Region

#Region " Public Properties "

    Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString

    Public Property RegionCode As String Implements IInFoDatReport.RegionCode

    Public Property RegionName As String Implements IInFoDatReport.RegionName

    Public Property ReportYear As Short Implements IInFoDatReport.ReportYear

    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

#End Region

#Region " Public Methods: Build Report "

    ''' <summary>
    ''' Properties such as ConnectionString and ReportYear must be set before this call, because the
    ''' data source, query and title all read them here. The data set must be in DataSchema before
    ''' BuildReportContent runs, since that method binds row groups to it by name.
    ''' BuildColumnHeadings must also run before content is generated, so ContentArea already has
    ''' its header. Generate is called last, once every area and aggregate exists.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        Dim dataSource As New DataBinding.DataSource(DataProviderEnum.OleDb, ConnectionString)
        Dim dsFMIPData As DataBinding.DataSet
        Dim dataSetQuery As String = BuildDataSetQuery()

        ' Add returns the new source's position in the collection. The next line uses that
        ' position to attach the data set to this source rather than to some other one.
        FMIPPrimaryDataSourceIndex = DataSchema.DataSources.Add(dataSource)
        dsFMIPData = New DataBinding.DataSet(DataSchema.DataSources(FMIPPrimaryDataSourceIndex), dataSetQuery)
        dsFMIPData.Name = ReportPrimaryDataSetName

        ' ReportYear is also written into the query text by BuildDataSetQuery. This parameter is
        ' added to the query as well.
        dsFMIPData.Query.Parameters.Add(New DataBinding.QueryParameter("ReportYear", ReportYear))

        DataSchema.DataSets.Add(dsFMIPData)

        BuildPageLayout()

        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Only these two areas go into Body, in this order. The column headings come along with
        ' ContentArea through its HeaderVert.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)

        MyBase.Generate()

    End Sub

#Region " Private Build Functions "

    ''' <summary>
    ''' Landscape orientation and narrow margins give room for the twelve table columns. Those
    ''' columns include a fixed 2-inch first column and a fixed 1-inch last column.
    ''' </summary>
    Private Sub BuildPageLayout()

        With PageLayout.PageSettings
            .Landscape = True
            .LeftMargin = New Unit(0.35, UnitTypeEnum.Inch)
            .RightMargin = New Unit(0.35, UnitTypeEnum.Inch)
            .TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
        End With

    End Sub

    ''' <summary>
    ''' Every numeric column except PlanPeriodStart is wrapped in IIf(IsNull(x),0,x), so a missing
    ''' value arrives as 0. Without that, the CInt/CDbl conversions in the cell expressions would
    ''' receive DBNull. The aliases keep the plain field names, which the Fields!... expressions in
    ''' the content cells and the aggregates depend on. Rows are limited to FiscalYear equal to
    ''' ReportYear.
    ''' </summary>
    Private Function BuildDataSetQuery() As String

        Dim strSQL As New StringBuilder()

        strSQL.AppendLine("SELECT ")

        strSQL.AppendLine("RTCIndianForestryStatusReport.RegionName, ")
        strSQL.AppendLine("RTCIndianForestryStatusReport.ReservationName, ")
        strSQL.AppendLine("RTCIndianForestryStatusReport.FiscalYear, ")
        strSQL.AppendLine("RTCIndianForestryStatusReport.PlanPeriodStart, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.AccomplishedReforestAcres),0,RTCIndianForestryStatusReport.AccomplishedReforestAcres) AS AccomplishedReforestAcres, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.EndingReforestAcres),0,RTCIndianForestryStatusReport.EndingReforestAcres) AS EndingReforestAcres, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.AccomplishedCFSIAcres),0,RTCIndianForestryStatusReport.AccomplishedCFSIAcres) AS AccomplishedCFSIAcres, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.EndingCFSIAcres),0,RTCIndianForestryStatusReport.EndingCFSIAcres) AS EndingCFSIAcres, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.TotalAvailableMBM),0,RTCIndianForestryStatusReport.TotalAvailableMBM) AS TotalAvailableMBM, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.TotalAvailableCDS),0,RTCIndianForestryStatusReport.TotalAvailableCDS) AS TotalAvailableCDS, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.NetTimberVolumeOffered_MBM),0,RTCIndianForestryStatusReport.NetTimberVolumeOffered_MBM) AS NetTimberVolumeOffered_MBM, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.NetTimberVolumeSold_MBM),0,RTCIndianForestryStatusReport.NetTimberVolumeSold_MBM) AS NetTimberVolumeSold_MBM, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.GrossTimberVolumeHarvested_MBM),0,RTCIndianForestryStatusReport.GrossTimberVolumeHarvested_MBM) AS GrossTimberVolumeHarvested_MBM, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.TimberValueHarvested),0,RTCIndianForestryStatusReport.TimberValueHarvested) AS TimberValueHarvested, ")
        strSQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.ForestAcres),0,RTCIndianForestryStatusReport.ForestAcres) AS ForestAcres ")

        strSQL.AppendLine("FROM RTCIndianForestryStatusReport ")

        ' ReportYear is a Short, so it is formatted here as a bare number. For example, 2015 gives
        ' "...FiscalYear)=2015));".
        strSQL.AppendFormat("WHERE (((RTCIndianForestryStatusReport.FiscalYear)={0}));", ReportYear)

        Return strSQL.ToString

    End Function

    ''' <summary>
    ''' Fills TitleArea with four centred lines. The first uses the larger heading font; the next
    ''' three use the sub-heading font, and the third shows ReportYear. The 24-point bottom spacing
    ''' separates the title block from the table below it.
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

            .Children.Add(New RenderText("Report to Congress", ReportSubHeadingFont, AlignHorzEnum.Center))

            .Children.Add(New RenderText(String.Format("Indian Forestry Status - Fiscal Year {0}", ReportYear),
                                         ReportSubHeadingFont, AlignHorzEnum.Center))

            .Children.Add(New RenderText("National Detail", ReportSubHeadingFont,
                                         AlignHorzEnum.Center))

        End With

    End Sub

    ''' <summary>
    ''' Builds a two-row header table and attaches it as ContentArea.HeaderVert. This attachment is
    ''' what lets the headings repeat on each page the content table spans. Its column widths must
    ''' match those set in BuildReportContentDetail, or the header and body columns will not line
    ''' up.
    ''' </summary>
    Private Sub BuildColumnHeadings()

        Dim columnHeadingTable As New RenderTable
        Dim onePointBorder As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
        ColumnHeadingArea.Children.Add(columnHeadingTable)

        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Center
        ColumnHeadingArea.Style.Font = ColumnHeadingFont

        ' ContentArea is given this header here. So this method must run before Generate, and
        ' before ClearReport replaces either area.
        ContentArea.HeaderVert = ColumnHeadingArea

        With columnHeadingTable
            .Style.GridLines.All = onePointBorder

            ' Columns 0 and 1 span both heading rows. Each group title in row 0 spans two columns,
            ' starting at even indexes 2, 4, 6, 8 and 10. Row 1 then holds one sub-heading under
            ' each of those columns, from 2 to 11.
            .Cells(0, 0).SpanRows = 2
            .Cols(0).Width = "2in"
            .Cells(0, 0).Text = "Reservation"

            .Cells(0, 1).SpanRows = 2
            .Cells(0, 1).Text = "Management Plan Year"

            .Cells(0, 2).SpanCols = 2
            .Cells(0, 2).Text = "Reforestation"

            .Cells(0, 4).SpanCols = 2
            .Cells(0, 4).Text = "Stand Improvement"

            .Cells(0, 6).SpanCols = 2
            .Cells(0, 6).Text = "Available Volume"

            .Cells(0, 8).SpanCols = 2
            .Cells(0, 8).Text = "Timber Volume"

            .Cells(0, 10).SpanCols = 2
            .Cells(0, 10).Text = "Timber Harvested"

            .Cells(1, 2).Text = "Planted Acres"
            .Cells(1, 3).Text = "Need Acres"
            .Cells(1, 4).Text = "Thinned Acres"
            .Cells(1, 5).Text = "Need Acres"
            .Cells(1, 6).Text = "Timberland (MMBM)"
            .Cells(1, 7).Text = "Woodland (MCDS)"
            .Cells(1, 8).Text = "Offered (MBM)"
            .Cells(1, 9).Text = "Sold (MBM)"
            .Cells(1, 10).Text = "Volume (MBM)"
            ' Same 1-inch width as column 11 of the content table, so the Value column lines up.
            .Cols(11).Width = "1in"
            .Cells(1, 11).Text = "Value ($)"


        End With

    End Sub

    ''' <summary>
    ''' Builds the data-bound content table. Row 0 is the region heading, row 1 is the detail line,
    ''' rows 2–3 hold the region totals and rows 4–5 hold the national totals. Rows 0–3 form one
    ''' group, repeated once per distinct RegionName. Inside it, row 1 repeats once per record of
    ''' that region. Rows 4–5 lie outside any bound group, so they render once after all regions.
    ''' </summary>
    Private Sub BuildReportContent()

        Dim onePointBorder As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        Dim contentTable As New RenderTable
        Dim categoryGroup As TableVectorGroup

        With contentTable
            .Style.GridLines.All = onePointBorder
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Point)
        End With

        ' All cells must be laid out before the row groups below are taken, because
        ' RowGroups(start, count) refers to rows by index.
        BuildReportContentDetail(contentTable)
        BuildReportContentCategoryTotalGroup(contentTable)
        BuildReportContentReportTotalGroup(contentTable)

        ' Bind content table row groups to data sources
        categoryGroup = contentTable.RowGroups(0, 4)
        With categoryGroup
            .DataBinding.Grouping.Expressions.Add("Fields!RegionName.Value")
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With
        ' Row 1 alone is bound to the same data set. Nested inside the region group, it repeats
        ' once per record of the current region.
        With contentTable.RowGroups(1, 1)
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With
        ' Rows 2–3, the region totals, are not data-bound. They use SplitNewPage instead of
        ' SplitIfNeeded, so their page-break handling differs from the bound groups.
        With contentTable.RowGroups(2, 2)
            .SplitBehavior = SplitBehaviorEnum.SplitNewPage
        End With

        ' Bind aggregates to TableVectorGroups
        BuildReportContentCategoryTotalAggregates(categoryGroup)
        BuildReportContentReportTotalAggregates(categoryGroup)

        ' Set Content Area
        With ContentArea
            .Children.Add(contentTable)
            ' Right alignment is the default for every cell. Name and heading cells override it
            ' with left alignment.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Center
            .Style.Font = BodyFont

        End With

    End Sub

    ''' <summary>
    ''' Row 0 shows the region name across all 12 columns on a grey band. Row 1 shows one record.
    ''' Numeric fields pass through CInt and are formatted with "N0"; for example, 1234.6 becomes
    ''' 1235 and displays as "1,235" under a culture that groups digits with commas.
    ''' TimberValueHarvested uses CDbl and "C0", so 15230.4 displays as "$15,230" under a US
    ''' culture.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(ByVal contentTable As RenderTable)

        With contentTable

            .Cells(0, 0).SpanCols = 12
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            .Cells(0, 0).Text = "[Fields!RegionName.Value]"

            ' Widths of columns 0 and 11 match those in BuildColumnHeadings. The other columns
            ' size automatically in both tables.
            .Cols(0).Width = "2in"
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Text = "[Fields!ReservationName.Value]"
            .Cells(1, 1).Text = "[Fields!PlanPeriodStart.Value]"
            .Cells(1, 2).Text = "[CInt(Fields!AccomplishedReforestAcres.Value).ToString(""N0"")]"
            .Cells(1, 3).Text = "[CInt(Fields!EndingReforestAcres.Value).ToString(""N0"")]"
            .Cells(1, 4).Text = "[CInt(Fields!AccomplishedCFSIAcres.Value).ToString(""N0"")]"
            .Cells(1, 5).Text = "[CInt(Fields!EndingCFSIAcres.Value).ToString(""N0"")]"
            .Cells(1, 6).Text = "[CInt(Fields!TotalAvailableMBM.Value).ToString(""N0"")]"
            .Cells(1, 7).Text = "[CInt(Fields!TotalAvailableCDS.Value).ToString(""N0"")]"
            .Cells(1, 8).Text = "[CInt(Fields!NetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"
            .Cells(1, 9).Text = "[CInt(Fields!NetTimberVolumeSold_MBM.Value).ToString(""N0"")]"
            .Cells(1, 10).Text = "[CInt(Fields!GrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cols(11).Width = "1in"
            .Cells(1, 11).Text = "[CDbl(Fields!TimberValueHarvested.Value).ToString(""C0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Rows 2–3 repeat once per region, because they lie inside RowGroups(0, 4). Each Aggregates!
    ''' name in these cells must exactly match a name registered in
    ''' BuildReportContentCategoryTotalAggregates. Column 1 uses "D", so the maximum plan year
    ''' prints with no digit grouping.
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalGroup(ByVal contentTable As RenderTable)

        With contentTable

            .Cells(2, 0).SpanCols = 12
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = GroupHeadingFont
            .Cells(2, 0).Text = "[Fields!RegionName.Value] TOTALS"

            .Cells(3, 1).Text = "[CInt(Aggregates!CategoryTotalPlanPeriodStart.Value).ToString(""D"")]"
            .Cells(3, 2).Text = "[CInt(Aggregates!CategoryTotalAccomplishedReforestAcres.Value).ToString(""N0"")]"
            .Cells(3, 3).Text = "[CInt(Aggregates!CategoryTotalEndingReforestAcres.Value).ToString(""N0"")]"
            .Cells(3, 4).Text = "[CInt(Aggregates!CategoryTotalAccomplishedCFSIAcres.Value).ToString(""N0"")]"
            .Cells(3, 5).Text = "[CInt(Aggregates!CategoryTotalEndingCFSIAcres.Value).ToString(""N0"")]"
            .Cells(3, 6).Text = "[CInt(Aggregates!CategoryTotalTotalAvailableMBM.Value).ToString(""N0"")]"
            .Cells(3, 7).Text = "[CInt(Aggregates!CategoryTotalTotalAvailableCDS.Value).ToString(""N0"")]"
            .Cells(3, 8).Text = "[CInt(Aggregates!CategoryTotalNetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"
            .Cells(3, 9).Text = "[CInt(Aggregates!CategoryTotalNetTimberVolumeSold_MBM.Value).ToString(""N0"")]"
            .Cells(3, 10).Text = "[CInt(Aggregates!CategoryTotalGrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cells(3, 11).Text = "[CDbl(Aggregates!CategoryTotalTimberValueHarvested.Value).ToString(""C0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Rows 4–5 render once, after the last region. Each Aggregates! name must exactly match a name
    ''' in BuildReportContentReportTotalAggregates. For example, column 7 uses
    ''' ReportTotalAvailableCDS, not ReportTotalTotalAvailableCDS.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As RenderTable)

        With contentTable

            .Cells(4, 0).SpanCols = 12
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(4, 0).Style.Font = GroupHeadingFont
            .Cells(4, 0).Text = "NATIONAL TOTALS"

            .Cells(5, 1).Text = "[CInt(Aggregates!ReportTotalPlanPeriodStart.Value).ToString(""D"")]"
            .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalAccomplishedReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 3).Text = "[CInt(Aggregates!ReportTotalEndingReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 4).Text = "[CInt(Aggregates!ReportTotalAccomplishedCFSIAcres.Value).ToString(""N0"")]"
            .Cells(5, 5).Text = "[CInt(Aggregates!ReportTotalEndingCFSIAcres.Value).ToString(""N0"")]"
            .Cells(5, 6).Text = "[CInt(Aggregates!ReportTotalTotalAvailableMBM.Value).ToString(""N0"")]"
            .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalAvailableCDS.Value).ToString(""N0"")]"
            .Cells(5, 8).Text = "[CInt(Aggregates!ReportTotalNetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"
            .Cells(5, 9).Text = "[CInt(Aggregates!ReportTotalNetTimberVolumeSold_MBM.Value).ToString(""N0"")]"
            .Cells(5, 10).Text = "[CInt(Aggregates!ReportTotalGrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cells(5, 11).Text = "[CDbl(Aggregates!ReportTotalTimberValueHarvested.Value).ToString(""C0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Registers one aggregate per totals column, each reset for every region group.
    ''' PlanPeriodStart takes the Max and all other columns take the Sum. For example, a region with
    ''' two reservations planting 120 and 80 acres shows 200 in its Planted Acres total.
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalAggregates(ByVal group As TableVectorGroup)

        Dim Aggregates As DataBinding.AggregateCollection = DataSchema.Aggregates

        ' Each aggregate needs the group's DataBinding, so this method runs only after
        ' BuildReportContent has bound the group to the data set.
        Aggregates.Add(New Aggregate("CategoryTotalPlanPeriodStart", "Fields!PlanPeriodStart.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Max))
        Aggregates.Add(New Aggregate("CategoryTotalAccomplishedReforestAcres", "Fields!AccomplishedReforestAcres.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalEndingReforestAcres", "Fields!EndingReforestAcres.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalAccomplishedCFSIAcres", "Fields!AccomplishedCFSIAcres.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalEndingCFSIAcres", "Fields!EndingCFSIAcres.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalTotalAvailableMBM", "Fields!TotalAvailableMBM.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalTotalAvailableCDS", "Fields!TotalAvailableCDS.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalNetTimberVolumeOffered_MBM", "Fields!NetTimberVolumeOffered_MBM.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalNetTimberVolumeSold_MBM", "Fields!NetTimberVolumeSold_MBM.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalGrossTimberVolumeHarvested_MBM", "Fields!GrossTimberVolumeHarvested_MBM.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("CategoryTotalTimberValueHarvested", "Fields!TimberValueHarvested.Value",
                                     group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))

    End Sub

    ''' <summary>
    ''' Same columns and functions as the category aggregates, but RunningEnum.All accumulates
    ''' across every record rather than resetting for each region. For example, regions totalling
    ''' 200 and 350 planted acres give a national total of 550.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As TableVectorGroup)

        Dim Aggregates As DataBinding.AggregateCollection = DataSchema.Aggregates

        Aggregates.Add(New Aggregate("ReportTotalPlanPeriodStart", "Fields!PlanPeriodStart.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Max))
        Aggregates.Add(New Aggregate("ReportTotalAccomplishedReforestAcres", "Fields!AccomplishedReforestAcres.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalEndingReforestAcres", "Fields!EndingReforestAcres.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalAccomplishedCFSIAcres", "Fields!AccomplishedCFSIAcres.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalEndingCFSIAcres", "Fields!EndingCFSIAcres.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalTotalAvailableMBM", "Fields!TotalAvailableMBM.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalAvailableCDS", "Fields!TotalAvailableCDS.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalNetTimberVolumeOffered_MBM", "Fields!NetTimberVolumeOffered_MBM.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalNetTimberVolumeSold_MBM", "Fields!NetTimberVolumeSold_MBM.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalGrossTimberVolumeHarvested_MBM", "Fields!GrossTimberVolumeHarvested_MBM.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        Aggregates.Add(New Aggregate("ReportTotalTimberValueHarvested", "Fields!TimberValueHarvested.Value",
                                     group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))

    End Sub

    ''' <summary>
    ''' The page footer is a one-row, two-column table, with a fixed caption on the left and the
    ''' page number on the right. [PageNo] and [PageCount] are document tags that are filled in when
    ''' the document is generated, once the page count is known.
    ''' </summary>
    Private Sub BuildReportFooter()
        ' Set page footer
        Dim footer As New RenderTable
        PageLayout.PageFooter = footer
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' 6-point text applies to the whole footer. The page-number cell then overrides it with
        ' BodyFont.
        PageLayout.PageFooter.Style.FontSize = 6.0F
        footer.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
        footer.Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
        footer.Cells(0, 0).Text = "FMIP07 Report to Congress - Indian Forestry Status National Detail"
        footer.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        footer.Cells(0, 1).Style.Font = BodyFont

    End Sub

#End Region

#End Region

#Region " Public Methods: Other "

    ''' <summary>
    ''' After the base Clear, the three areas are replaced with fresh instances. Without this, a
    ''' later BuildReport would add children to areas that already hold the previous build's content
    ''' and header.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        MyBase.Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

#Region " IDisposable Support "

    ''' <summary>
    ''' The base document is disposed first. The shared fonts are released only on an explicit
    ''' Dispose (disposing = True), not during finalization.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)

        MyBase.Dispose(disposing)
        If Not disposing Then Return

        If Not ReportHeadingFont Is Nothing Then ReportHeadingFont.Dispose()
        If Not ReportSubHeadingFont Is Nothing Then ReportSubHeadingFont.Dispose()
        If Not GroupHeadingFont Is Nothing Then GroupHeadingFont.Dispose()
        If Not ColumnHeadingFont Is Nothing Then ColumnHeadingFont.Dispose()
        If Not BodyFont Is Nothing Then BodyFont.Dispose()

    End Sub

#End Region

#End Region

End Class
