' Builds a landscape print document that sums funding requests and estimated acres per region for
' one fiscal year, followed by a grand-total row. BuildReport is the entry point, so
' ConnectionString and ReportYear must be set before it is called. It registers an OleDb source,
' adds a grouped SQL data set, fills the title, column-heading, footer and content areas, then
' adds areas to the body and generates. The content table's first row is bound to the data set and
' repeats once per region. The totals rows print once and read named aggregates over that same
' binding. ClearReport resets the document and the three areas so BuildReport can run again.
Imports System.Text

Imports C1.C1Preview
Imports C1.C1Preview.DataBinding

Public Class FD06NationalRequests
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region " Members"

    ''' <summary>
    ''' Text returned through ReportName.
    ''' </summary>
    Private Const Name As String = "National Projects Requests Summary"
    ''' <summary>
    ''' Key that links the data set added in BuildReport to the lookup by name in
    ''' BuildReportContent; both must use this same value.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FDData"
    ''' <summary>
    ''' Holds the index returned when the data source is added, so the data set can be created
    ''' against that exact source.
    ''' </summary>
    Private FDPrimaryDataSourceIndex As Integer = 0

    ''' <summary>
    ''' The fonts are shared by several render objects and live as long as the document; Dispose
    ''' releases them.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)

    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)

    Private ReadOnly BodyFont As New Font("Arial", 10)

#End Region

#Region " Report Header Areas"

    ''' <summary>
    ''' Filled by the Build methods and replaced in ClearReport; only TitleArea and ContentArea go
    ''' into Body directly.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

#End Region

#Region " Constructors"

    ''' <summary>
    ''' Builds FD06NationalRequests
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds FD06NationalRequests
    ''' </summary>
    ''' <param name="info">The info.</param>
    Public Sub New(ByVal info As String)
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds FD06NationalRequests
    ''' </summary>
    ''' <param name="info">The info.</param>
    ''' <param name="doNotResetPageSettingsToDefault">if set to <c>true</c> [do not reset page settings to default].</param>
    ''' <param name="doNotUpdatePageCount">if set to <c>true</c> [do not update page count].</param>
    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
        MyBase.New()
    End Sub

#End Region


#Region " Properties"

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

#Region " Methods"

    ''' <summary>
    ''' Order matters: the named data set must exist before BuildReportContent looks it up and binds
    ''' the aggregates to it, and every area must be complete before Generate evaluates expressions
    ''' and page numbers.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        ' A DataSource object is added to the RenderDocument.
        ' The DataSource object holds a reference to a data provider and a connection string to access the database.
        FDPrimaryDataSourceIndex = Me.DataSchema.DataSources.Add(New DataSource(DataProviderEnum.OleDb, ConnectionString))

        ' Once the data source is initialized and created, a data set can be created and added to the RenderDocument. 
        ' The data set is essentially a SQL statement and needs to reference a particular data source.
        Dim Query As String = BuildDataSetQuery()
        ' The Name lets later code fetch the data set by ReportPrimaryDataSetName instead of by
        ' position.
        Dim ds As New DataSet(Me.DataSchema.DataSources(FDPrimaryDataSourceIndex), Query) With {.Name = ReportPrimaryDataSetName}
        Me.DataSchema.DataSets.Add(ds)

        BuildPageLayout()

        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' The title area and the content area must be added to the Body in order to display.
        Me.Body.Children.Add(TitleArea)
        Me.Body.Children.Add(ContentArea)


        ' Bracketed field, aggregate and page expressions in cell text are resolved here, not when
        ' they are assigned.
        Me.Generate()

    End Sub


    ''' <summary>
    ''' Landscape with half-inch margins gives the eight-column tables their width.
    ''' </summary>
    Private Sub BuildPageLayout()

        With Me.PageLayout.PageSettings

            ' determines if the render paper orientation is Landscape or Portrait
            .Landscape = True

            .LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
        End With
    End Sub

#Region " Data Retrieval Methods"

    ''' <summary>
    ''' Returns one row per region, ordered by name, with seven summed columns. The AS aliases must
    ''' match the Fields! names used in the detail cells and in the aggregates.
    ''' </summary>
    Private Function BuildDataSetQuery() As String

        Dim sqlText As New StringBuilder
        sqlText.AppendLine("SELECT ")
        sqlText.AppendLine("FDRequestsReport.RegionName, ")
        sqlText.AppendLine("Sum(FDRequestsReport.TotalFundsRequested) AS SumOfTotalFundsRequested, ")
        sqlText.AppendLine("Sum(FDRequestsReport.PlantingFundsRequested) AS SumOfPlantingFundsRequested, ")
        sqlText.AppendLine("Sum(FDRequestsReport.PrecommercialThinFundsRequested) AS SumOfPrecommercialThinFundsRequested, ")
        sqlText.AppendLine("Sum(FDRequestsReport.OtherProjectsFundsRequested) AS SumOfOtherProjectsFundsRequested, ")
        sqlText.AppendLine("Sum(FDRequestsReport.AdminCostsRequested) AS SumOfAdminCostsRequested, ")
        sqlText.AppendLine("Sum(FDRequestsReport.EstPlantingAcres) AS SumOfEstPlantingAcres, ")
        sqlText.AppendLine("Sum(FDRequestsReport.EstPrecommercialThinAcres) AS SumOfEstPrecommercialThinAcres ")
        sqlText.AppendLine("FROM FDRequestsReport ")

        ' For example, a ReportYear of 2015 yields WHERE (((FDRequestsReport.FiscalYear) = 2015)).
        ' AppendFormat adds no line break, so AppendLine follows it.
        sqlText.AppendFormat("WHERE (((FDRequestsReport.FiscalYear) = {0})) ", ReportYear)
        sqlText.AppendLine()

        ' Trailing spaces separate these clauses, since Append adds no line break.
        sqlText.Append("GROUP BY FDRequestsReport.RegionName ")
        sqlText.Append("ORDER BY FDRequestsReport.RegionName;")

        Return sqlText.ToString
    End Function

#End Region

#Region " Report Heading"

    ''' <summary>
    ''' Stacks four centred lines, with 24 points of space between the block and the content below
    ''' it.
    ''' </summary>
    Private Sub BuildReportHeading()

        With TitleArea

            With .Style
                .Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
            End With

            ' Built separately from the others so it can take the larger font and 10 points of
            ' spacing below.
            Dim Text As New RenderText With {.Text = "National Indian Forestry Database"}
            With Text
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With
            .Children.Add(Text)

            .Children.Add(New RenderText("Forest Development Program", ReportSubHeadingFont, AlignHorzEnum.Center))

            .Children.Add(New RenderText(String.Format("Planned Projects Requests Summary- Fiscal Year {0}", ReportYear), ReportSubHeadingFont, AlignHorzEnum.Center))


            .Children.Add(New RenderText("National by Region", ReportSubHeadingFont, AlignHorzEnum.Center))

        End With

    End Sub

#End Region

#Region " Report Column Headings"

    ''' <summary>
    ''' Two-row header. Region and Total span both rows. Planned Expenditures spans columns 2–5 and
    ''' Estimated Accomplishments spans 6–7, with sub-labels in row 1. The eight columns match the
    ''' content table.
    ''' </summary>
    Private Sub BuildColumnHeadings()

        ' Create the table
        Dim HeaderTable As New RenderTable

        Dim LineStyle = New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ' Add the table to the report header area
        ColumnHeadingArea.Children.Add(HeaderTable)

        With ColumnHeadingArea
            .Style.TextAlignHorz = AlignHorzEnum.Center
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = ColumnHeadingFont
        End With

        ' The heading area is attached as ContentArea's header rather than added to Body, which is
        ' why BuildReport adds only two areas.
        ContentArea.HeaderVert = ColumnHeadingArea

        With HeaderTable
            .Style.GridLines.All = LineStyle

            ' Same width as column 0 of the content table, so the header and data columns line up.
            .Cols(0).Width = "1.5in"

            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Text = "Region"

            .Cells(0, 1).SpanRows = 2
            .Cells(0, 1).Text = "Total Request Amount"

            .Cells(0, 2).SpanCols = 4
            .Cells(0, 2).Text = "Planned Expenditures"

            .Cells(0, 6).SpanCols = 2
            .Cells(0, 6).Text = "Estimated Accomplishments"

            .Cells(1, 2).Text = "Planting"
            .Cells(1, 3).Text = "Precommercial Thin"
            .Cells(1, 4).Text = "Other Projects"
            .Cells(1, 5).Text = "Admin Costs"

            .Cells(1, 6).Text = "Planting"
            .Cells(1, 7).Text = "Precommercial Thin"

        End With

    End Sub

#End Region

#Region " Report Content"

    ''' <summary>
    ''' Row 0 is the per-region detail row, row 1 the REPORT TOTALS label and row 2 the totals.
    ''' </summary>
    Private Sub BuildReportContent()

        Dim ContentTable As New RenderTable

        Dim LineStyle = New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
        With ContentTable
            .Style.GridLines.All = LineStyle
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Pixel)

            ' Build group and individual data display
            BuildReportContentDetail(ContentTable)

            BuildReportContentReportTotalGroup(ContentTable)

            ' add a data source to the reportHeader group object
            With ContentTable.RowGroups(0, 1)

                ' Binding row 0 to the data set makes the renderer repeat that row once for each
                ' record returned by the query.
                .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)


                .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded

            End With


            ' This group covers only row 1, the label row, and has no data binding, so it prints
            ' once.
            With ContentTable.RowGroups(1, 1)
                .SplitBehavior = SplitBehaviorEnum.SplitIfLarge

            End With

        End With

        ' Runs after the binding is set so the aggregates sum over the same records the detail row
        ' shows.
        BuildReportContentReportTotalAggregates(ContentTable.RowGroups(0, 1))

        With ContentArea
            .Children.Add(ContentTable)
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With

    End Sub

    ''' <summary>
    ''' Each cell holds a bracketed expression evaluated per record at generation. CInt rounds half
    ''' to even (2.5 becomes 2, 3.5 becomes 4) and throws for values outside Int32 range. C0 formats
    ''' as currency with no decimals; under en-US culture, 12345.6 becomes 12346 and shows as
    ''' $12,346. N0 adds group separators only.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(ByVal contentTable As RenderTable)
        With contentTable
            .Cols(0).Width = "1.5in"

            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left

            .Cells(0, 0).Text = "[Fields!RegionName.Value]"

            .Cells(0, 1).Text = "[CInt(Fields!SumOfTotalFundsRequested.Value).ToString(""C0"")]"
            .Cells(0, 2).Text = "[CInt(Fields!SumOfPlantingFundsRequested.Value).ToString(""C0"")]"
            .Cells(0, 3).Text = "[CInt(Fields!SumOfPrecommercialThinFundsRequested.Value).ToString(""C0"")]"
            .Cells(0, 4).Text = "[CInt(Fields!SumOfOtherProjectsFundsRequested.Value).ToString(""C0"")]"
            .Cells(0, 5).Text = "[CInt(Fields!SumOfAdminCostsRequested.Value).ToString(""C0"")]"

            .Cells(0, 6).Text = "[CInt(Fields!SumOfEstPlantingAcres.Value).ToString(""N0"")]"
            .Cells(0, 7).Text = "[CInt(Fields!SumOfEstPrecommercialThinAcres.Value).ToString(""N0"")]"

        End With
    End Sub


    ''' <summary>
    ''' Row 1 spans all eight columns as a left-aligned label. In row 2, cell 0 stays empty and
    ''' cells 1–7 read aggregates by name, so each name must match one added in
    ''' BuildReportContentReportTotalAggregates.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As RenderTable)

        With contentTable
            .Cells(1, 0).SpanCols = 8
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Style.Font = GroupHeadingFont

            .Cells(1, 0).Text = "REPORT TOTALS"


            .Cells(2, 1).Text = "[CInt(Aggregates!ReportTotalSumOfTotalFundsRequested.Value).ToString(""C0"")]"
            .Cells(2, 2).Text = "[CInt(Aggregates!ReportTotalSumOfPlantingFundsRequested.Value).ToString(""C0"")]"
            .Cells(2, 3).Text = "[CInt(Aggregates!ReportTotalSumOfPrecommercialThinFundsRequested.Value).ToString(""C0"")]"
            .Cells(2, 4).Text = "[CInt(Aggregates!ReportTotalSumOfOtherProjectsFundsRequested.Value).ToString(""C0"")]"
            .Cells(2, 5).Text = "[CInt(Aggregates!ReportTotalSumOfAdminCostsRequested.Value).ToString(""C0"")]"

            .Cells(2, 6).Text = "[CInt(Aggregates!ReportTotalSumOfEstPlantingAcres.Value).ToString(""N0"")]"
            .Cells(2, 7).Text = "[CInt(Aggregates!ReportTotalSumOfEstPrecommercialThinAcres.Value).ToString(""N0"")]"


        End With

    End Sub

    ''' <summary>
    ''' Adds seven Sum aggregates over the detail group's binding; RunningEnum.None makes each a
    ''' single total over all records, not a running total. These are sums of the per-region sums,
    ''' so regions of 100 and 250 give 350.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As TableVectorGroup)

        Dim aggregates As AggregateCollection = Me.DataSchema.Aggregates
        aggregates.Add(New Aggregate("ReportTotalSumOfTotalFundsRequested", "Fields!SumOfTotalFundsRequested.Value", group.DataBinding, RunningEnum.None, AggregateFuncEnum.Sum))
        aggregates.Add(New Aggregate("ReportTotalSumOfPlantingFundsRequested", "Fields!SumOfPlantingFundsRequested.Value", group.DataBinding, RunningEnum.None, AggregateFuncEnum.Sum))
        aggregates.Add(New Aggregate("ReportTotalSumOfPrecommercialThinFundsRequested", "Fields!SumOfPrecommercialThinFundsRequested.Value", group.DataBinding, RunningEnum.None, AggregateFuncEnum.Sum))
        aggregates.Add(New Aggregate("ReportTotalSumOfOtherProjectsFundsRequested", "Fields!SumOfOtherProjectsFundsRequested.Value", group.DataBinding, RunningEnum.None, AggregateFuncEnum.Sum))
        aggregates.Add(New Aggregate("ReportTotalSumOfAdminCostsRequested", "Fields!SumOfAdminCostsRequested.Value", group.DataBinding, RunningEnum.None, AggregateFuncEnum.Sum))

        aggregates.Add(New Aggregate("ReportTotalSumOfEstPlantingAcres", "Fields!SumOfEstPlantingAcres.Value", group.DataBinding, RunningEnum.None, AggregateFuncEnum.Sum))
        aggregates.Add(New Aggregate("ReportTotalSumOfEstPrecommercialThinAcres", "Fields!SumOfEstPrecommercialThinAcres.Value", group.DataBinding, RunningEnum.None, AggregateFuncEnum.Sum))


    End Sub

#End Region

#Region " Report Footer"

    ''' <summary>
    ''' Two-cell table set as the page footer, with a top border and 6-point text.
    ''' </summary>
    Private Sub BuildReportFooter()

        ' create the footer
        Dim footerTable As New RenderTable
        Me.PageLayout.PageFooter = footerTable
        Me.PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        Me.PageLayout.PageFooter.Style.FontSize = 6

        ' The cast gives access to the column's Style, making the left cell left-aligned and the
        ' right cell right-aligned.
        Dim leftColumn = CType(footerTable.Cols(0), TableVector)

        leftColumn.Style.TextAlignHorz = AlignHorzEnum.Left

        Dim rightColumn = CType(footerTable.Cols(1), TableVector)
        rightColumn.Style.TextAlignHorz = AlignHorzEnum.Right

        footerTable.Cells(0, 0).Text = "FD06 Forest Development - National Project Requests Summary"
        ' [PageNo] and [PageCount] are filled in per page during generation.
        footerTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"

        ' Overrides the footer's 6-point size so the page number prints in the 10-point body font.
        footerTable.Cells(0, 1).Style.Font = BodyFont

    End Sub

#End Region

    ''' <summary>
    ''' The Build methods add children to these areas, so reusing them would stack a second copy on
    ''' a later BuildReport; fresh areas avoid that.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport

        Me.Clear()

        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea

    End Sub

    ''' <summary>
    ''' Releases the five fonts after the base document is disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' When disposing is False, the fonts are left alone, since other managed objects may
        ' already have been finalized.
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
