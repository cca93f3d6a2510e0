' Builds a landscape print document that summarises timber sales by region for the fiscal year in
' ReportYear. It shows one row per region with summed volumes, values and acres, followed by a
' report-total row. Callers set ConnectionString and ReportYear before calling BuildReport,
' because the OleDb data source and the SQL text are created from them at that moment. BuildReport
' registers the data source and a named data set, and the section builders then fill three shared
' RenderArea fields and the page footer. The detail row binds to the data set by name, and the
' totals row reads aggregates defined over that same binding; Generate renders it all, and
' ClearReport resets the document before a rebuild.
Imports System.Text

Imports C1.C1Preview
Imports C1.C1Preview.DataBinding

''' <summary>
''' The IInFoDatReport members are the connection and year properties plus BuildReport and
''' ClearReport; the region properties are stored but not read anywhere in this class.
''' </summary>
Public Class TS02NationalSummary
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region "Report Constants"

    Private Const Name As String = "National Timber Sales Summary"

    ''' <summary>
    ''' The same name is given to the data set in BuildReport and used to look it up in
    ''' BuildReportContent, so the two uses must stay identical.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "TSData"
    ''' <summary>
    ''' Holds the index returned when the data source is added, and is overwritten on every
    ''' BuildReport.
    ''' </summary>
    Private TSPrimaryDataSourceIndex As Integer = 0

#End Region

#Region "Fonts"

    ''' <summary>
    ''' The fonts are created once per instance and released in Dispose; ClearReport does not
    ''' recreate them, so they are reused across rebuilds.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)

#End Region

#Region "Regions"

    ''' <summary>
    ''' These areas are shared between the section builders: TitleArea and ContentArea are placed in
    ''' Body, while ColumnHeadingArea is only reachable as ContentArea's vertical header.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(info As String)
    End Sub

    Private Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)
    End Sub

#End Region

#Region "Properties"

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

#Region "Report Builder"

    ''' <summary>
    ''' The data set must be in DataSchema before BuildReportContent runs, because that method finds
    ''' it by name and binds the detail row to it.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport
        'Setup the primary DataSource object
        Dim dataSource = New C1.C1Preview.DataBinding.DataSource(DataProviderEnum.OleDb, ConnectionString)

        ' The query text embeds ReportYear as it stands now, so changing ReportYear later has no
        ' effect until the report is rebuilt.
        Dim dataSetQuery = BuildDataSetQuery()

        'Initialize and gain reference to the Timber Sales data source
        TSPrimaryDataSourceIndex = DataSchema.DataSources.Add(dataSource)

        'Setup the Timber Sales data set object
        'and assign a reference to it's matching datasource instead of only
        'passing the datasource index to prevent adding additional datasources
        'to the collection if the report is re-run within the same document
        Dim timberSalesDataSet = New C1.C1Preview.DataBinding.DataSet(DataSchema.DataSources.Item(TSPrimaryDataSourceIndex), dataSetQuery) With {.Name = ReportPrimaryDataSetName}
        ' Registering the data set makes it resolvable by name for the table binding below.
        DataSchema.DataSets.Add(timberSalesDataSet)

        'Print report page specifications
        BuildPageLayout()
        ' BuildColumnHeadings assigns ContentArea.HeaderVert, and BuildReportContent then fills
        ' that same ContentArea, so both work on one shared object.
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' ColumnHeadingArea is not added here; it renders through ContentArea.HeaderVert and
        ' repeats on each page the content spans.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)

        ' Generation evaluates the bracketed cell expressions, the aggregates and the page-number
        ' tags.
        Generate()
    End Sub

    Private Sub BuildPageLayout()
        Dim layout = PageLayout.PageSettings
        ' Landscape orientation gives the eleven-column table its width; the margins are half an
        ' inch on all four sides.
        layout.Landscape = True
        layout.LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
        layout.RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
        layout.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
        layout.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
    End Sub

    ''' <summary>
    ''' Each result row is one region, with every measure summed across that region's records for
    ''' the fiscal year.
    ''' </summary>
    Private Function BuildDataSetQuery() As String
        Dim sql As New StringBuilder

        sql.AppendLine("SELECT ")
        sql.AppendLine("TSTimberSalesReport.RegionName, ")
        sql.AppendLine("Sum(TSTimberSalesReport.TotalAvailableMBM) AS SumOfTotalAvailableMBM, ")
        sql.AppendLine("Sum(TSTimberSalesReport.TotalAvailableCDS) AS SumOfTotalAvailableCDS, ")
        sql.AppendLine("Sum(TSTimberSalesReport.NetTimberVolumeOffered_MBM) AS SumOfNetTimberVolumeOffered_MBM, ")
        sql.AppendLine("Sum(TSTimberSalesReport.NetTimberVolumeSold_MBM) AS SumOfNetTimberVolumeSold_MBM, ")
        sql.AppendLine("Sum(TSTimberSalesReport.GrossTimberVolumeHarvested_MBM) AS SumOfGrossTimberVolumeHarvested_MBM, ")
        sql.AppendLine("Sum(TSTimberSalesReport.TimberValueHarvested) AS SumOfTimberValueHarvested, ")
        sql.AppendLine("Sum(TSTimberSalesReport.TimberAcresHarvested) AS SumOfTimberAcresHarvested, ")
        sql.AppendLine("Sum(TSTimberSalesReport.NonTimberValueHarvested_NotMBM) AS SumOfNonTimberValueHarvested_NotMBM, ")
        sql.AppendLine("Sum(TSTimberSalesReport.VolumeCutInTrespass_MBM) AS SumOfVolumeCutInTrespass_MBM, ")
        sql.AppendLine("Sum(TSTimberSalesReport.ValueCutInTrespass) AS SumOfValueCutInTrespass, ")
        sql.AppendLine("Sum(TSTimberSalesReport.VolumeFreeUsePermits_MBM) AS SumOfVolumeFreeUsePermits_MBM, ")
        sql.AppendLine("Sum(TSTimberSalesReport.ValueFreeUsePermits) AS SumOfValueFreeUsePermits ")
        sql.AppendLine("FROM TSTimberSalesReport ")
        ' Grouping also by FiscalYear is what allows HAVING to filter on it, so each region still
        ' yields one row for the chosen year.
        sql.AppendLine("GROUP BY TSTimberSalesReport.RegionName, TSTimberSalesReport.FiscalYear ")
        ' ReportYear is a Short, so it is inserted as plain digits; AppendFormat adds no line
        ' break, which is why an empty AppendLine follows.
        sql.AppendFormat("HAVING (((TSTimberSalesReport.FiscalYear) = {0})) ", ReportYear)
        sql.AppendLine()
        ' The detail rows come out in region-name order because the data set returns them sorted.
        sql.Append("ORDER BY TSTimberSalesReport.RegionName;")

        Return sql.ToString()
    End Function

#Region "Report Sections"

    Private Sub BuildReportHeading()
        Dim reportTitle As New RenderText
        With TitleArea
            ' The 24-point bottom spacing separates the title block from the content table below
            ' it.
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
            reportTitle.Text = "National Indian Forestry Database"
            With reportTitle
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With

            .Children.Add(reportTitle)
            ' This RenderText constructor takes the font and horizontal alignment directly, so no
            ' With block is needed for the subtitle lines.
            .Children.Add(New RenderText("Timber Sales Reporting", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText($"Annual Timber Sales - Fiscal Year {ReportYear}", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText("National Summary", ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    Private Sub BuildColumnHeadings()
        Dim colHeadTable = New RenderTable
        Dim tableLines As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ColumnHeadingArea.Children.Add(colHeadTable)
        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont
        ' Assigning the table's area as HeaderVert is what makes these headings repeat on each
        ' page of the content.
        ContentArea.HeaderVert = ColumnHeadingArea

        With colHeadTable
            .Style.GridLines.All = tableLines
            ' Only column 0 is sized explicitly, here and in the content table; the two grids line
            ' up only while both keep eleven columns and the same first-column width.
            .Cols(0).Width = "1.5in"

            ' Heading columns 0 to 10 correspond one-for-one to the detail and total cells of the
            ' same index in the content table.
            .Cells(0, 0).Text = "Region Name"
            .Cells(0, 1).Text = "Gross Volume Actually Harvested (MBM)"
            .Cells(0, 2).Text = "Value Actually Harvested ($)"
            .Cells(0, 3).Text = "Acres Actually Harvested"
            .Cells(0, 4).Text = "Net Volume Offered (MBM)"
            .Cells(0, 5).Text = "Net Volume Sold (MBM)"
            .Cells(0, 6).Text = "Value Products Not Converted"
            .Cells(0, 7).Text = "Tresspass Volume Cut (MBM)"
            .Cells(0, 8).Text = "Respass Value Cut ($)"
            .Cells(0, 9).Text = "Free Use Volume (MBM)"
            .Cells(0, 10).Text = "Free Use Value ($)"
        End With
    End Sub

    Private Sub BuildReportContent()
        Dim contentTable = New RenderTable
        Dim dataGroup As TableVectorGroup
        Dim tableLines As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With contentTable
            .Style.GridLines.All = tableLines
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Pixel)
        End With

        ' Cell assignment creates rows 0 to 2: row 0 is the detail template, row 1 the totals
        ' heading, and row 2 the totals values.
        BuildReportContentDetail(contentTable)
        BuildReportContentReportTotalGroup(contentTable)

        ' RowGroups(0, 1) is the group that starts at row 0 and is one row long; binding it
        ' repeats row 0 once per data-set record.
        dataGroup = contentTable.RowGroups(0, 1)
        With dataGroup
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With

        ' Row 1, the "REPORT TOTALS" heading, gets a different split behaviour from the bound data
        ' rows.
        contentTable.RowGroups(1, 1).SplitBehavior = SplitBehaviorEnum.SplitNewPage

        ' The binding must be assigned first, because each aggregate is built from this group's
        ' DataBinding.
        BuildReportContentReportTotalAggregates(dataGroup)

        With ContentArea
            .Children.Add(contentTable)
            ' Cells default to right alignment for the numbers; the region-name cell overrides
            ' this to left.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Declared Shared because it only touches the table passed in.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(contentTable As RenderTable)
        With contentTable
            .Cols(0).Width = "1.5in"

            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Text = "[Fields!RegionName.Value]"
            ' CInt rounds the summed value before formatting. For example, 12345.6 becomes 12346,
            ' and N0 prints it with group separators and no decimals, such as "12,346" in a
            ' culture that uses commas; C0 does the same with a currency symbol.
            .Cells(0, 1).Text = "[CInt(Fields!SumOfGrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cells(0, 2).Text = "[CInt(Fields!SumOfTimberValueHarvested.Value).ToString(""C0"")]"
            .Cells(0, 3).Text = "[CInt(Fields!SumOfTimberAcresHarvested.Value).ToString(""N0"")]"
            .Cells(0, 4).Text = "[CInt(Fields!SumOfNetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"
            .Cells(0, 5).Text = "[CInt(Fields!SumOfNetTimberVolumeSold_MBM.Value).ToString(""N0"")]"
            .Cells(0, 6).Text = "[CInt(Fields!SumOfNonTimberValueHarvested_NotMBM.Value).ToString(""C0"")]"
            .Cells(0, 7).Text = "[CInt(Fields!SumOfVolumeCutInTrespass_MBM.Value).ToString(""N0"")]"
            .Cells(0, 8).Text = "[CInt(Fields!SumOfValueCutInTrespass.Value).ToString(""C0"")]"
            .Cells(0, 9).Text = "[CInt(Fields!SumOfVolumeFreeUsePermits_MBM.Value).ToString(""N0"")]"
            .Cells(0, 10).Text = "[CInt(Fields!SumOfValueFreeUsePermits.Value).ToString(""C0"")]"
        End With
    End Sub
    ''' <summary>
    ''' Row 1 spans all eleven columns. In row 2, column 0 is left empty so that the totals sit
    ''' under their matching measure columns.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)
        With contentTable
            .Cells(1, 0).SpanCols = 11
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Style.Font = GroupHeadingFont
            .Cells(1, 0).Text = "REPORT TOTALS"

            ' Row 2 lies outside the bound group, so each expression is evaluated once and shows
            ' the aggregate across all region rows.
            .Cells(2, 1).Text = "[CInt(Aggregates!ReportTotalSumOfGrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cells(2, 2).Text = "[CInt(Aggregates!ReportTotalSumOfTimberValueHarvested.Value).ToString(""C0"")]"
            .Cells(2, 3).Text = "[CInt(Aggregates!ReportTotalSumOfTimberAcresHarvested.Value).ToString(""N0"")]"
            .Cells(2, 4).Text = "[CInt(Aggregates!ReportTotalSumOfNetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"
            .Cells(2, 5).Text = "[CInt(Aggregates!ReportTotalSumOfNetTimberVolumeSold_MBM.Value).ToString(""N0"")]"
            .Cells(2, 6).Text = "[CInt(Aggregates!ReportTotalSumOfNonTimberValueHarvested_NotMBM.Value).ToString(""C0"")]"
            .Cells(2, 7).Text = "[CInt(Aggregates!ReportTotalSumOfVolumeCutInTrespass_MBM.Value).ToString(""N0"")]"
            .Cells(2, 8).Text = "[CInt(Aggregates!ReportTotalSumOfValueCutInTrespass.Value).ToString(""C0"")]"
            .Cells(2, 9).Text = "[CInt(Aggregates!ReportTotalSumOfVolumeFreeUsePermits_MBM.Value).ToString(""N0"")]"
            .Cells(2, 10).Text = "[CInt(Aggregates!ReportTotalSumOfValueFreeUsePermits.Value).ToString(""C0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Each aggregate name must match exactly an Aggregates! reference in row 2. The expressions
    ''' reuse the same field names as the detail row, so a renamed SQL alias must be changed in all
    ''' three places.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
        With DataSchema.Aggregates
            .Add(New Aggregate("ReportTotalSumOfGrossTimberVolumeHarvested_MBM", "Fields!SumOfGrossTimberVolumeHarvested_MBM.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfTimberValueHarvested", "Fields!SumOfTimberValueHarvested.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfTimberAcresHarvested", "Fields!SumOfTimberAcresHarvested.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfNetTimberVolumeOffered_MBM", "Fields!SumOfNetTimberVolumeOffered_MBM.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfNetTimberVolumeSold_MBM", "Fields!SumOfNetTimberVolumeSold_MBM.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfNonTimberValueHarvested_NotMBM", "Fields!SumOfNonTimberValueHarvested_NotMBM.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfVolumeCutInTrespass_MBM", "Fields!SumOfVolumeCutInTrespass_MBM.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfValueCutInTrespass", "Fields!SumOfValueCutInTrespass.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfVolumeFreeUsePermits_MBM", "Fields!SumOfVolumeFreeUsePermits_MBM.Value", group.DataBinding))
            .Add(New Aggregate("ReportTotalSumOfValueFreeUsePermits", "Fields!SumOfValueFreeUsePermits.Value", group.DataBinding))
        End With
    End Sub

    Private Sub BuildReportFooter()
        Dim ftrTable As New RenderTable()

        ' The footer is a separate two-column table set as the page footer, so it prints on every
        ' page.
        PageLayout.PageFooter = ftrTable
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' Font size 6 applies to the footer text generally; the page-number cell overrides it with
        ' BodyFont.
        PageLayout.PageFooter.Style.FontSize = 6

        ' The columns are cast to TableVector to reach their Style, which aligns the label left
        ' and the page counter right.
        DirectCast(ftrTable.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Left
        DirectCast(ftrTable.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Right

        ftrTable.Cells(0, 0).Text = "TS02 Timber Sales - National Summary"
        ' PageNo and PageCount are filled in during generation.
        ftrTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        ftrTable.Cells(0, 1).Style.Font = BodyFont
    End Sub
#End Region

#End Region

#Region "Report Clear"

    ''' <summary>
    ''' The areas are replaced with new ones because the old areas still hold the children from the
    ''' previous build; reusing them would duplicate the headings and tables when BuildReport runs
    ''' again.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        MyBase.Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

#End Region

#Region "Dispose"

    ''' <summary>
    ''' The fonts are disposed only on an explicit Dispose, after the base document has released its
    ''' own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        If Not disposing Then Return

        ReportHeadingFont?.Dispose()
        ReportSubHeadingFont?.Dispose()
        GroupHeadingFont?.Dispose()
        ColumnHeadingFont?.Dispose()
        BodyFont?.Dispose()

    End Sub

#End Region

End Class
