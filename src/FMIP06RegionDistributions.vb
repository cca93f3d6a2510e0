''' <summary>
''' The National Distributions Listing Report.
''' </summary>
Public Class FMIP06RegionDistributions
    Inherits C1.C1Preview.C1PrintDocument
    Implements IInFoDatReport

    Private Const Name As String = "National Distributions Listing"
    ''' <summary>
    ''' Key under which BuildReport registers the query's dataset and under which BuildReportContent
    ''' later looks it up to bind the row groups, so both sides stay matched through this one
    ''' constant.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FMIPData"
    ''' <summary>
    ''' Holds the position returned by DataSources.Add in BuildReport, which is then used to fetch
    ''' the same source back when creating the dataset.
    ''' </summary>
    Private FMIPPrimaryDataSourceIndex As Integer = 0
    ''' <summary>
    ''' Fonts are created once per instance and released only in Dispose, so they survive every
    ''' ClearReport and BuildReport cycle.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)
    ''' <summary>
    ''' These areas are filled by the Build methods; ClearReport replaces them so that a rebuild
    ''' starts from empty areas instead of appending a second set of children.
    ''' </summary>
    Private TitleArea As New C1.C1Preview.RenderArea
    Private ColumnHeadingArea As New C1.C1Preview.RenderArea
    Private ContentArea As New C1.C1Preview.RenderArea
    Private _ConnectionString As String
    Private _RegionCode As String
    Private _RegionName As String
    ''' <summary>
    ''' Read by BuildDataSetQuery to filter rows and by BuildReportHeading for the title line, so it
    ''' must be set before BuildReport runs.
    ''' </summary>
    Private _ReportYear As Short

    'Required for designer compatibility.
    Public Sub New()
        'Do not use, only here for designer compatibility.
    End Sub

    ''' <summary>
    ''' The parameterized overloaded default constructor.
    ''' </summary>
    Public Sub New(ByVal info As String)
    End Sub

    ''' <summary>
    ''' Creates the class instance of this type of report.
    ''' </summary>
    ''' <param name="info">A string containing the value of the ConnectionString to the source database.</param>
    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
    End Sub

    ''' <summary>
    ''' Gets or sets the database connection string.
    ''' </summary>
    ''' <value>A connection string.</value>
    Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString
        Get
            Return Me._ConnectionString
        End Get
        Set(value As String)
            Me._ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the region code.
    ''' </summary>
    ''' <value>A region code.</value>
    Public Property RegionCode As String Implements IInFoDatReport.RegionCode
        Get
            Return Me._RegionCode
        End Get
        Set(value As String)
            Me._RegionCode = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the region name.
    ''' </summary>
    ''' <value>A region name.</value>
    Public Property RegionName As String Implements IInFoDatReport.RegionName
        Get
            Return Me._RegionName
        End Get
        Set(value As String)
            Me._RegionName = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the report year.
    ''' </summary>
    ''' <value>A year.</value>
    Public Property ReportYear As Short Implements IInFoDatReport.ReportYear
        Get
            Return Me._ReportYear
        End Get
        Set(value As Short)
            Me._ReportYear = value
        End Set
    End Property

    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        'The value returned from this ReadOnly Property is important because it is used to match the name of this class to the name of the report object that is being stored in the Report_Tbl table.
        'If the value of the Name property becomes out of sync with the value of the ReportName field in the Report_Tbl table then the desired report will be unable to be retrieved when generating these types of reports.
        Get
            Return Name
        End Get
    End Property

    Public Sub BuildReport() Implements IInFoDatReport.BuildReport
        ' The source uses the OLE DB provider with whatever ConnectionString holds at this moment,
        ' so callers must assign the connection string first.
        Dim FmipPrimaryDataSource As New C1.C1Preview.DataBinding.DataSource(C1.C1Preview.DataBinding.DataProviderEnum.OleDb, Me.ConnectionString)
        Dim FmipPrimaryDataSet As C1.C1Preview.DataBinding.DataSet
        ' The query text is fixed here from the current ReportYear; later changes to ReportYear do
        ' not affect this build.
        Dim dataSetQuery As String = Me.BuildDataSetQuery

        FMIPPrimaryDataSourceIndex = MyBase.DataSchema.DataSources.Add(FmipPrimaryDataSource)
        FmipPrimaryDataSet = New C1.C1Preview.DataBinding.DataSet(MyBase.DataSchema.DataSources(FMIPPrimaryDataSourceIndex), dataSetQuery)
        ' This name must equal the one BuildReportContent passes to DataSets(...), otherwise the
        ' row groups would find no dataset to bind to.
        FmipPrimaryDataSet.Name = ReportPrimaryDataSetName
        MyBase.DataSchema.DataSets.Add(FmipPrimaryDataSet)

        ' Order matters: BuildColumnHeadings attaches ColumnHeadingArea as ContentArea's vertical
        ' header, and BuildReportContent binds to the dataset registered above and creates
        ' aggregates from its groups.
        Me.BuildPageLayout()
        Me.BuildReportHeading()
        Me.BuildColumnHeadings()
        Me.BuildReportFooter()
        Me.BuildReportContent()

        ' Only TitleArea and ContentArea go into the body; the column headings reach the page
        ' through ContentArea.HeaderVert, so they are not added here.
        MyBase.Body.Children.Add(TitleArea)
        MyBase.Body.Children.Add(Me.ContentArea)

        ' Generate runs the query and evaluates the bracketed field and aggregate expressions;
        ' running BuildReport again would add another source, dataset and aggregates, so
        ' ClearReport is the step that resets the document between runs.
        MyBase.Generate()
    End Sub

    Private Sub BuildPageLayout()
        ' Landscape with half-inch margins leaves room for four 1.0in columns plus the unsized
        ' Comments column, which takes the remaining width.
        With MyBase.PageLayout.PageSettings
            .Landscape = True
            .LeftMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .RightMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .TopMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .BottomMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
        End With
    End Sub

    ''' <summary>
    ''' Builds the OLE DB SQL text: a join of regions to their distributions, limited to the
    ''' report's fiscal year and sorted so each region's rows arrive together in distribution-number
    ''' order.
    ''' </summary>
    Private Function BuildDataSetQuery() As String
        Dim sb As New System.Text.StringBuilder

        sb.AppendLine("SELECT ")
        sb.AppendLine("Regions.RegionCode, ")
        sb.AppendLine("Regions.RegionName, ")
        sb.AppendLine("FMIP_RegionalDistributions.FiscalYear, ")
        sb.AppendLine("FMIP_RegionalDistributions.DistributionNumber, ")
        sb.AppendLine("FMIP_RegionalDistributions.DistributionDate, ")
        sb.AppendLine("FMIP_RegionalDistributions.DistributionAmount, ")
        sb.AppendLine("FMIP_RegionalDistributions.DistributionComments ")
        sb.AppendLine("FROM Regions ")
        sb.AppendLine("INNER JOIN FMIP_RegionalDistributions ")
        sb.AppendLine("ON Regions.RegionID = FMIP_RegionalDistributions.RegionID ")
        ' ReportYear is inserted as a bare number. AppendFormat adds no line break, so the
        ' AppendLine that follows supplies one to keep the ORDER BY clause on its own line.
        sb.AppendFormat("WHERE ((FMIP_RegionalDistributions.FiscalYear)={0}) ", Me.ReportYear)
        sb.AppendLine()
        ' Sorting by region name decides the order of the region groups, and DistributionNumber
        ' orders the detail rows within each group.
        sb.Append("ORDER BY Regions.RegionName, FMIP_RegionalDistributions.DistributionNumber;")
        Return sb.ToString
    End Function

    Private Sub BuildReportHeading()
        Dim rect As New C1.C1Preview.RenderText

        With Me.TitleArea
            ' The 24pt bottom spacing separates the four title lines from the table below.
            .Style.Spacing.Bottom = New C1.C1Preview.Unit(24, C1.C1Preview.UnitTypeEnum.Point)
            rect.Text = "National Indian Forestry Database"

            With rect
                .Style.Font = Me.ReportHeadingFont
                .Style.Spacing.Bottom = New C1.C1Preview.Unit(10, C1.C1Preview.UnitTypeEnum.Point)
                .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            End With

            ' The four title texts are stacked top to bottom in the area, each centered; only the
            ' first uses the larger heading font.
            .Children.Add(rect)
            .Children.Add(New C1.C1Preview.RenderText("Forest Management Inventories and Planning", Me.ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
            .Children.Add(New C1.C1Preview.RenderText(String.Format("Regional Distributions Listing - Fiscal Year {0}", Me.ReportYear), Me.ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
            .Children.Add(New C1.C1Preview.RenderText("National Summary", Me.ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
        End With
    End Sub

    Private Sub BuildColumnHeadings()
        Dim table As New C1.C1Preview.RenderTable
        ' Same 0.25pt black grid as the content table, so header and body borders line up.
        Dim lineDefBlackStandard As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)

        Me.ColumnHeadingArea.Children.Add(table)
        With Me.ColumnHeadingArea
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
            .Style.Font = Me.ColumnHeadingFont
        End With

        ' As the vertical header of ContentArea, the headings repeat at the top of each page the
        ' content table runs onto.
        Me.ContentArea.HeaderVert = Me.ColumnHeadingArea

        With table
            .Style.GridLines.All = lineDefBlackStandard

            ' These widths mirror columns 0-3 of the content table; a change here must be made
            ' there too, or the headings drift from the data.
            .Cols(0).Width = "1.0in"
            .Cells(0, 0).Text = "Fiscal Year"
            .Cols(1).Width = "1.0in"
            .Cells(0, 1).Text = "Distribution Number"
            .Cols(2).Width = "1.0in"
            .Cells(0, 2).Text = "Distribution Date"
            .Cols(3).Width = "1.0in"
            .Cells(0, 3).Text = "Distribution Amount"
            .Cells(0, 4).Text = "Comments"
        End With
    End Sub

    Private Sub BuildReportContent()
        Dim table As New C1.C1Preview.RenderTable
        Dim regionGroup As C1.C1Preview.TableVectorGroup
        Dim reportGroup As C1.C1Preview.TableVectorGroup
        Dim lineDefBlackStandard As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)

        With table
            .Style.GridLines.All = lineDefBlackStandard
            ' The 12pt padding applies to every cell of the content table, including the group
            ' heading and total rows.
            .CellStyle.Padding.All = New C1.C1Preview.Unit(12, C1.C1Preview.UnitTypeEnum.Point)
            'Build the groups.
            Me.BuildReportContentDetail(table)
            Me.BuildReportContentRegionTotalGroup(table)
            Me.BuildReportContentReportTotalGroup(table)

            ' Rows 0-2 are grouped on RegionCode, so the heading, details and region total repeat
            ' once per region; row 3 lies outside the group and prints once.
            regionGroup = .RowGroups(0, 3)
            With regionGroup
                .DataBinding.Grouping.Expressions.Add("Fields!RegionCode.Value")
                .DataBinding.DataSource = MyBase.DataSchema.DataSets(Me.ReportPrimaryDataSetName)
                .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfNeeded
            End With

            ' Row 1 sits inside the region group and binds to the same dataset, so it repeats once
            ' for each record of the current region.
            reportGroup = .RowGroups(1, 1)
            With reportGroup
                .DataBinding.DataSource = MyBase.DataSchema.DataSets(Me.ReportPrimaryDataSetName)
                .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfNeeded
            End With

            .RowGroups(2, 1).SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfLarge
            'Build the aggregates.
            Me.BuildReportContentRegionTotalAggregates(regionGroup)
            Me.BuildReportContentReportTotalAggregates(regionGroup)
        End With

        With Me.ContentArea
            .Children.Add(table)
            ' Right alignment is the default for numbers; the label and comment cells override it
            ' with left alignment.
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
            .Style.Font = Me.BodyFont
        End With
    End Sub

    Private Shared Sub BuildReportContentDetail(ByVal contentTable As C1.C1Preview.RenderTable)
        With contentTable
            ' The heading spans all five columns as a light gray band above each region's rows.
            .Cells(0, 0).SpanCols = 5
            .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            ' Bracketed text is an expression evaluated for the current record when the document
            ' is generated.
            .Cells(0, 0).Text = "[Fields!RegionName.Value] ([Fields!RegionCode.Value])"

            .Cols(0).Width = "1.0in"
            .Cells(1, 0).Text = "[Fields!FiscalYear.Value]"
            .Cols(1).Width = "1.0in"
            .Cells(1, 1).Text = "[Fields!DistributionNumber.Value]"
            .Cols(2).Width = "1.0in"
            ' The {0:d} format renders the short date pattern of the current culture.
            .Cells(1, 2).Text = "[String.Format(""{0:d}"", Fields!DistributionDate.Value)]"
            .Cols(3).Width = "1.0in"
            ' CInt rounds to a whole number using banker's rounding, and C0 formats it as currency
            ' with no decimals; 1234.5 becomes 1234 and prints as $1,234 under a US culture.
            .Cells(1, 3).Text = "[CInt(Fields!DistributionAmount.Value).ToString(""C0"")]"
            .Cells(1, 4).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(1, 4).Text = "[Fields!DistributionComments.Value]"
        End With
    End Sub

    Private Sub BuildReportContentRegionTotalGroup(ByVal contentTable As C1.C1Preview.RenderTable)
        With contentTable
            ' The label spans columns 0-2 so that the total lands in column 3, under Distribution
            ' Amount; column 4 stays blank.
            .Cells(2, 0).SpanCols = 3
            .Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = Me.GroupHeadingFont
            .Cells(2, 0).Text = "[Fields!RegionName.Value] TOTALS"

            .Cols(3).Width = "1.0in"
            ' Reads the aggregate named in BuildReportContentRegionTotalAggregates, with the same
            ' rounding and currency format as the detail amounts.
            .Cells(2, 3).Text = "[CInt(Aggregates!RegionTotalDistributionAmount.Value).ToString(""C0"")]"
        End With
    End Sub

    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As C1.C1Preview.RenderTable)
        With contentTable
            .Cells(3, 0).SpanCols = 3
            .Cells(3, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(3, 0).Style.Font = Me.GroupHeadingFont
            .Cells(3, 0).Text = "REPORT TOTALS"

            .Cols(3).Width = "1.0in"
            ' Shows the running-all sum, so this single row carries the grand total across every
            ' region.
            .Cells(3, 3).Text = "[CInt(Aggregates!ReportTotalDistributionAmount.Value).ToString(""C0"")]"
        End With
    End Sub

    Private Sub BuildReportContentRegionTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
        ' RunningEnum.Group restarts the sum at each region group, giving the per-region total
        ' shown in row 2.
        MyBase.DataSchema.Aggregates.Add(New C1.C1Preview.DataBinding.Aggregate("RegionTotalDistributionAmount", "Fields!DistributionAmount.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
    End Sub

    Private Sub BuildReportContentReportTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
        ' RunningEnum.All keeps accumulating across groups instead of resetting, which is what
        ' makes the value a report-wide total.
        MyBase.DataSchema.Aggregates.Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalDistributionAmount", "Fields!DistributionAmount.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
    End Sub

    Private Sub BuildReportFooter()
        Dim table As New C1.C1Preview.RenderTable

        ' The one-row footer table puts the report title on the left and the page counter on the
        ' right of every page.
        MyBase.PageLayout.PageFooter = table
        MyBase.PageLayout.PageFooter.Style.Borders.Top = C1.C1Preview.LineDef.Default
        MyBase.PageLayout.PageFooter.Style.FontSize = 6
        CType(table.Cols(0), C1.C1Preview.TableVector).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
        CType(table.Cols(1), C1.C1Preview.TableVector).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
        table.Cells(0, 0).Text = "FMIP06 Forest Management Inventories And Planning - Regional Distributions Listing"
        ' The PageNo and PageCount tags are filled in during generation, once the total page count
        ' is known.
        table.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        table.Cells(0, 1).Style.Font = Me.BodyFont
    End Sub

    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        ' Clear empties the document, and the three areas are recreated so that the next
        ' BuildReport fills fresh areas rather than ones still holding the old title, headings and
        ' table.
        MyBase.Clear()
        Me.TitleArea = New C1.C1Preview.RenderArea
        Me.ColumnHeadingArea = New C1.C1Preview.RenderArea
        Me.ContentArea = New C1.C1Preview.RenderArea
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The fonts are released only on an explicit dispose; on the finalizer path they are left
        ' alone.
        If Not disposing Then Return

        If Me.ReportHeadingFont IsNot Nothing Then Me.ReportHeadingFont.Dispose()
        If Me.ReportSubHeadingFont IsNot Nothing Then Me.ReportSubHeadingFont.Dispose()
        If Me.GroupHeadingFont IsNot Nothing Then Me.GroupHeadingFont.Dispose()
        If Me.ColumnHeadingFont IsNot Nothing Then Me.ColumnHeadingFont.Dispose()
        If Me.BodyFont IsNot Nothing Then Me.BodyFont.Dispose()
    End Sub

End Class
