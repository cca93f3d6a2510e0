' Builds a landscape print document that lists FMIP project distributions for one region and
' fiscal year. BuildReport registers an OleDb data source and a named data set from a SQL query
' built from RegionCode and ReportYear. It then sets the page layout and fills the title, column
' heading, footer and content areas before generating. The content table reaches the data set
' through row groups: one grouping per reservation, plus sum aggregates tied to that group's
' binding. Callers set ConnectionString, RegionCode, RegionName and ReportYear before BuildReport,
' and ClearReport empties the document and replaces the render areas so it can be rebuilt.
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding
Imports System.Text
Imports System.Drawing

Public Class FMIP04ProjectDistributions
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region " Constants "

    ''' <summary>
    ''' Returned by ReportName, and part of the page footer wording is built separately in
    ''' BuildReportFooter.
    ''' </summary>
    Private Const Name As String = "Project Distributions Listing"
    ''' <summary>
    ''' Used both to name the data set in BuildReport and to look it up again in BuildReportContent,
    ''' so both uses must stay identical.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FMIPData"

#End Region

#Region " Private Fields "

    ' Class Fields
    Private FMIPPrimaryDataSourceIndex As Integer = 0

    'Fonts
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14.0!)
    ''' <summary>
    ''' The fonts belong to this instance and are disposed in Dispose; render styles only reference
    ''' them, so they must outlive generation.
    ''' </summary>
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12.0!)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12.0!, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8.0!, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10.0!)

#End Region

#Region " Render Areas "

    ''' <summary>
    ''' The areas are instance fields so the Build methods can share them; ClearReport replaces all
    ''' three with new instances.
    ''' </summary>
    Private TitleArea As New RenderArea() ' Title Area
    Private ColumnHeadingArea As New RenderArea() ' Column Headings
    Private ContentArea As New RenderArea() ' Content
#End Region

#Region " Report Parameters "

    ''' <summary>
    ''' Passed to a DataSource created with DataProviderEnum.OleDb, so it must be an OleDb
    ''' connection string.
    ''' </summary>
    Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString
    Public Property RegionCode As String Implements IInFoDatReport.RegionCode
    Public Property RegionName As String Implements IInFoDatReport.RegionName
    ''' <summary>
    ''' Inserted into the query unquoted as a number and shown in the sub-heading.
    ''' </summary>
    Public Property ReportYear As Int16 Implements IInFoDatReport.ReportYear

    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

#End Region

#Region " Constructors "

    ' Default Constructor
    Public Sub New()
    End Sub

    ' Constuctor
    Public Sub New(ByVal info As String)
    End Sub

    ' Constuctor
    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' The data schema must exist before the content is built, because the row groups bind to the
    ''' data set by name and the aggregates use the group binding. Generate runs last, after every
    ''' area is attached.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        ' Primary DataSource
        Dim FMIPPrimaryDataSource As New DataSource(DataProviderEnum.OleDb, ConnectionString)
        Dim FMIPPrimaryDataSet As DataSet
        Dim FMIPPrimarySQL As String = BuildDataSetQuery()
        ' Add returns the new source's position, which is used to fetch the same source back for
        ' the data set.
        FMIPPrimaryDataSourceIndex = DataSchema.DataSources.Add(FMIPPrimaryDataSource)
        FMIPPrimaryDataSet = New DataSet(DataSchema.DataSources(FMIPPrimaryDataSourceIndex), FMIPPrimarySQL)
        FMIPPrimaryDataSet.Name = ReportPrimaryDataSetName
        DataSchema.DataSets.Add(FMIPPrimaryDataSet)

        BuildPageLayout()

        ' Build the report
        BuildReportHeading()
        ' Column headings are built before the content because they are attached as
        ' ContentArea.HeaderVert rather than added to Body.
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()
        ' Add the report to the report's body.
        Body.Children.Add(TitleArea)
        ' ColumnHeadingArea is not added here; it renders through ContentArea.HeaderVert.
        Body.Children.Add(ContentArea)

        ' Generate the report.
        Generate()
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Sets landscape orientation with half-inch margins on all four sides, giving the seven-column
    ''' table its width.
    ''' </summary>
    Private Sub BuildPageLayout()
        Dim settings As C1PageSettings = PageLayout.PageSettings

        settings.Landscape = True
        settings.LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
        settings.RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
        settings.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
        settings.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
    End Sub

    ''' <summary>
    ''' Joins regions to agencies, agencies to reservations, and reservations to distribution rows,
    ''' then keeps rows for one region code and fiscal year.
    ''' </summary>
    Private Function BuildDataSetQuery() As String
        Dim query As New StringBuilder

        query.AppendLine("SELECT ")
        query.AppendLine("Regions.RegionCode, ")
        query.AppendLine("Agencies.AgencyName, ")
        query.AppendLine("Reservations.ReservationCode, ")
        query.AppendLine("Reservations.ForestName, ")
        query.AppendLine("FMIP_ProjectDistributions.ForestClass, ")
        query.AppendLine("FMIP_ProjectDistributions.FMIPCategory, ")
        query.AppendLine("FMIP_ProjectDistributions.FiscalYear, ")
        query.AppendLine("FMIP_ProjectDistributions.NeedAvail, ")
        query.AppendLine("FMIP_ProjectDistributions.NeedUnavail, ")
        query.AppendLine("FMIP_ProjectDistributions.ActualDistribution, ")
        query.AppendLine("FMIP_ProjectDistributions.ProjectName, ")
        query.AppendLine("FMIP_ProjectDistributions.DistributionComments ")
        ' The joins are nested in parentheses, which multi-join OleDb queries of this form
        ' require.
        query.AppendLine("FROM ((Regions ")
        query.AppendLine("INNER JOIN Agencies ")
        query.AppendLine("ON Regions.RegionID = Agencies.RegionID) ")
        query.AppendLine("INNER JOIN Reservations ")
        query.AppendLine("ON Agencies.AgencyID = Reservations.AgencyID) ")
        query.AppendLine("INNER JOIN FMIP_ProjectDistributions ")
        query.AppendLine("ON Reservations.ReservationCode = FMIP_ProjectDistributions.ReservationCode ")
        ' A null RegionCode becomes an empty string, and each single quote is doubled so the value
        ' stays inside the literal; for example A'B is written as 'A''B'.
        query.AppendFormat("WHERE ((Regions.RegionCode)='{0}') ", If(RegionCode, String.Empty).Replace("'", "''"))
        query.AppendLine()
        ' ReportYear is numeric, so it goes in without quotes; 2015 yields Fiscalyear)=2015.
        query.AppendFormat("AND ((FMIP_ProjectDistributions.Fiscalyear)={0}) ", ReportYear)
        query.AppendLine()
        ' Sorting keeps each forest's rows together for the reservation grouping, ordered by
        ' category and then project name within the forest.
        query.Append("ORDER BY Reservations.ForestName, FMIP_ProjectDistributions.FMIPCategory, FMIP_ProjectDistributions.ProjectName;")

        Return query.ToString()
    End Function

    ''' <summary>
    ''' Adds four centred lines to TitleArea, and leaves 24 points below the area and 10 points
    ''' below the first line.
    ''' </summary>
    Private Sub BuildReportHeading()
        Dim ReportDate As New RenderText()

        With TitleArea.Style.Spacing
            .Bottom = New Unit(24.0, UnitTypeEnum.Point)
        End With
        ReportDate.Text = "National Indian Forestry Database"
        With ReportDate.Style
            .Font = ReportHeadingFont
            .Spacing.Bottom = New Unit(10.0, UnitTypeEnum.Point)
            .TextAlignHorz = AlignHorzEnum.Center
        End With
        With TitleArea.Children
            .Add(ReportDate)
            .Add(New RenderText("Forest Management Inventories and Planning", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Add(New RenderText(String.Format("Project Distributions Listing - Fiscal Year {0}", ReportYear), ReportSubHeadingFont, AlignHorzEnum.Center))
            .Add(New RenderText(String.Format("{0} Region", RegionName), ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    ''' <summary>
    ''' Builds a two-row heading table: most headings span both rows, and "Funding" spans columns 3
    ''' and 4 with Available and Needed beneath. The fixed widths match those set on the content
    ''' table so the columns line up, and columns 2 and 6 take the remaining width.
    ''' </summary>
    Private Sub BuildColumnHeadings()
        Dim HeadingTable As New RenderTable()
        Dim border As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
        ColumnHeadingArea.Children.Add(HeadingTable) 'ColumnHeadingArea just provides embedding space so the column heading can be placed in ContentArea.HeaderVert and appear within the content width
        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont
        ContentArea.HeaderVert = ColumnHeadingArea
        'As long as Cells in RenderTable.Cells are assigned from left to right and top to bottom in order,
        'the indexes match ColumnHeadingTable header precisely.
        With HeadingTable
            .Style.GridLines.All = border
            .Cells(0, 0).SpanRows = 2
            .Cols(0).Width = "0.5in"
            .Cells(0, 0).Text = "Forest Class"
            .Cells(0, 1).SpanRows = 2
            .Cols(1).Width = "0.75in"
            .Cells(0, 1).Text = "Program Category"
            .Cells(0, 2).SpanRows = 2
            .Cells(0, 2).Text = "Project Name"
            .Cells(0, 3).SpanCols = 2
            .Cells(0, 3).Text = "Funding ($M)"
            .Cells(0, 5).SpanRows = 2
            .Cols(5).Width = "0.75in"
            .Cells(0, 5).Text = "Actual Distribution ($M)"
            .Cells(0, 6).SpanRows = 2
            .Cells(0, 6).Text = "Comments"
            .Cols(3).Width = "0.75in"
            .Cells(1, 3).Text = "Available"
            .Cols(4).Width = "0.75in"
            .Cells(1, 4).Text = "Needed"
        End With
    End Sub

    ''' <summary>
    ''' The content table has four template rows: 0 is the reservation heading, 1 the detail line, 2
    ''' the reservation totals and 3 the report totals.
    ''' </summary>
    Private Sub BuildReportContent()
        Dim contentTable As New RenderTable
        Dim reservationGroup As TableVectorGroup
        Dim border As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        'General table formatting
        With contentTable
            .Style.GridLines.All = border
            ' 12 points of padding is applied to every cell of the content table.
            .CellStyle.Padding.All = New Unit(12.0, UnitTypeEnum.Point)
        End With

        BuildReportContentDetail(contentTable)
        BuildReportContentReservationTotalGroup(contentTable)
        BuildReportContentReportTotalGroup(contentTable)

        '#### Grouping #####
        'Forest group data binding
        reservationGroup = contentTable.RowGroups(0, 3)
        With reservationGroup
            .DataBinding.Grouping.Expressions.Add("Fields!ReservationCode.Value")
            .DataBinding.DataSource = DataSchema.DataSets.Item(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.KeepWithGroup
        End With
        'Programcategory group databinding
        With contentTable.RowGroups(1, 1)
            .DataBinding.DataSource = DataSchema.DataSets.Item(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.KeepWithGroup
        End With
        'Report total group databinding
        With contentTable.RowGroups(2, 1)
            .SplitBehavior = SplitBehaviorEnum.Split
        End With

        '#### Aggregates #####
        BuildReportContentCategoryTotalAggregates(reservationGroup)
        BuildReportContentReportTotalAggregates(reservationGroup)

        'Content specific formatting
        With ContentArea
            .Children.Add(contentTable)
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Cell text in square brackets is an expression evaluated for each record. CInt rounds the
    ''' value and "C0" formats it as currency with no decimals in the current culture; 1234.6
    ''' becomes 1235 and, in a US culture, "$1,235".
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(ByVal contentTable As RenderTable)
        With contentTable
            'Detail line items
            .Cells(0, 0).SpanCols = 7
            ' Row 0 spans all seven columns so the forest name and reservation code form one
            ' left-aligned grey band.
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = System.Drawing.Color.LightGray
            .Cells(0, 0).Text = "[Fields!ForestName.Value] ([Fields!ReservationCode.Value])"
            .Cols(0).Width = "0.5in"
            .Cells(1, 0).Text = "[Fields!ForestClass.Value]"
            .Cols(1).Width = "0.75in"
            .Cells(1, 1).Text = "[Fields!FMIPCategory.Value]"
            .Cells(1, 2).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 2).Text = "[Fields!ProjectName.Value]"
            .Cols(3).Width = "0.75in"
            .Cells(1, 3).Text = "[CInt(Fields!NeedAvail.Value).ToString(""C0"")]"
            .Cols(4).Width = "0.75in"
            .Cells(1, 4).Text = "[CInt(Fields!NeedUnavail.Value).ToString(""C0"")]"
            .Cols(5).Width = "0.75in"
            .Cells(1, 5).Text = "[CInt(Fields!ActualDistribution.Value).ToString(""C0"")]"
            .Cells(1, 6).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 6).Text = "[Fields!DistributionComments.Value]"
        End With
    End Sub

    ''' <summary>
    ''' Fills row 2: the label spans the first three columns, and the three sums sit under the
    ''' numeric columns.
    ''' </summary>
    Private Sub BuildReportContentReservationTotalGroup(ByVal contentTable As RenderTable)
        With contentTable
            .Cells(2, 0).SpanCols = 3
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = GroupHeadingFont
            .Cells(2, 0).Text = "[Fields!ForestName.Value] TOTALS"
            .Cols(3).Width = "0.75in"
            ' Refers by name to an aggregate defined in BuildReportContentCategoryTotalAggregates,
            ' so the names must match exactly.
            .Cells(2, 3).Text = "[CInt(Aggregates!ReservationTotalNeedAvail.Value).ToString(""C0"")]"
            .Cols(4).Width = "0.75in"
            .Cells(2, 4).Text = "[CInt(Aggregates!ReservationTotalNeedUnavail.Value).ToString(""C0"")]"
            .Cols(5).Width = "0.75in"
            .Cells(2, 5).Text = "[CInt(Aggregates!ReservationTotalActualDistribution.Value).ToString(""C0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Fills row 3 with the same layout as the reservation totals, but reads the report-wide
    ''' aggregates.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As RenderTable)
        With contentTable
            .Cells(3, 0).SpanCols = 3
            .Cells(3, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(3, 0).Style.Font = GroupHeadingFont
            .Cells(3, 0).Text = "REPORT TOTALS"
            .Cols(3).Width = "0.75in"
            ' Refers by name to an aggregate defined in BuildReportContentReportTotalAggregates.
            .Cells(3, 3).Text = "[CInt(Aggregates!ReportTotalNeedAvail.Value).ToString(""C0"")]"
            .Cols(4).Width = "0.75in"
            .Cells(3, 4).Text = "[CInt(Aggregates!ReportTotalNeedUnavail.Value).ToString(""C0"")]"
            .Cols(5).Width = "0.75in"
            .Cells(3, 5).Text = "[CInt(Aggregates!ReportTotalActualDistribution.Value).ToString(""C0"")]"
        End With
    End Sub

    ''' <summary>
    ''' RunningEnum.Group restarts each sum for every reservation group, so row 2 shows only that
    ''' reservation's records.
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalAggregates(ByVal group As TableVectorGroup)
        'Aggregates @ Category scope. Just need it one place so it is available in all layouts.
        With Me.DataSchema.Aggregates
            'Category Sum Aggregates
            .Add(New Aggregate("ReservationTotalNeedAvail", "Fields!NeedAvail.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReservationTotalNeedUnavail", "Fields!NeedUnavail.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReservationTotalActualDistribution", "Fields!ActualDistribution.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' RunningEnum.All keeps accumulating across every record of the binding, so row 3 shows grand
    ''' totals for the whole region and year.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As TableVectorGroup)
        'Aggregates @ Report scope. Just need it one place so it is available in all layouts.
        With Me.DataSchema.Aggregates
            'Report total Sum Aggregates
            .Add(New Aggregate("ReportTotalNeedAvail", "Fields!NeedAvail.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalNeedUnavail", "Fields!NeedUnavail.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalActualDistribution", "Fields!ActualDistribution.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' Sets a two-cell page footer with a thin top border: a fixed report title on the left and the
    ''' page position on the right. [PageNo] and [PageCount] are resolved during generation.
    ''' </summary>
    Private Sub BuildReportFooter()
        Dim footerTable As New RenderTable()
        PageLayout.PageFooter = footerTable
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' The footer text is 6 points, but the page-number cell later overrides this with
        ' BodyFont.
        PageLayout.PageFooter.Style.FontSize = 6
        footerTable.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
        footerTable.Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
        footerTable.Cells(0, 0).Text = "FMIP04 Forest Management Inventories And Planning - Project Distributions Listing"
        footerTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        footerTable.Cells(0, 1).Style.Font = BodyFont
    End Sub

    ''' <summary>
    ''' Clear empties the generated document; the render areas are then replaced so a later
    ''' BuildReport does not append to areas that already have children.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        ' Cleanup
        Clear() ' clears any previous content
        TitleArea = New RenderArea()
        ColumnHeadingArea = New RenderArea()
        ContentArea = New RenderArea()
    End Sub

    ''' <summary>
    ''' Disposes the base document first, and disposes the fonts only when called explicitly, not
    ''' during finalization.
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
