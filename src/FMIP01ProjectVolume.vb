' Builds a landscape printable report from an OleDb crosstab query filtered by region and fiscal
' year. The report has a title block, a two-row column header that repeats on each page, and a
' table grouped by program category with reservation rows, category totals and report totals. The
' caller first sets ConnectionString, RegionCode, RegionName and ReportYear, then calls
' BuildReport. BuildReport registers the data source and dataset in DataSchema, lays out the page,
' heading, footer and table, and then calls Generate. ClearReport empties the document and
' replaces the render areas, so the same instance can be built again.
Imports System.ComponentModel
Imports System.Text

Imports C1.C1Preview
Imports C1.C1Preview.DataBinding


Public Class FMIP01ProjectVolume
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region " Fields "

#Region "  Report  "

    ''' <summary>
    ''' Returned unchanged by ReportName.
    ''' </summary>
    Private Const Name As String = "Project Volume Status"

    ''' <summary>
    ''' Key shared by BuildReport, which names the dataset with it, and BuildReportContent, which
    ''' looks the dataset up by it to bind the table groups; both uses must keep the same value.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FMIPData"

    ''' <summary>
    ''' Holds the index returned when the OleDb source is added to DataSchema.DataSources, so the
    ''' dataset can be bound to that same entry.
    ''' </summary>
    Private FMIPPrimaryDataSourceIndex As Integer = 0

#End Region

#Region "  Fonts  "

    ''' <summary>
    ''' Fonts are created once per instance and disposed in Dispose; ClearReport does not recreate
    ''' them, so they stay valid across rebuilds.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)

    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)

#End Region

#Region "  Renderer  "

    ''' <summary>
    ''' Only TitleArea and ContentArea are added to Body; ColumnHeadingArea reaches the page as
    ''' ContentArea's vertical header.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

#End Region

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Default constructor required for InFoDat.ReportsFactory to create an instance with reflection.
    ''' Constructing an instance using the default constructor creates an incomplete report object. The calling
    ''' procedure must set all of the public properties listed below and then construct the report by
    ''' invoking the BuildReport method.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Empty, overloaded constructor (not publics) to handle the special case where a report must be constructed
    ''' with reflection and the calling code expects every report object to have the same constructor. This first, empty
    ''' overloaded constructor should be called using reflection. The new instance must then be initialized by invoking
    ''' the overloaded form of the constructor with it's private parameters. 
    ''' </summary>
    Public Sub New(ByVal info As String)
        MyBase.New()
    End Sub

    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
        MyBase.New()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' ConnectionString feeds the OleDb DataSource, RegionCode and ReportYear filter the query, and
    ''' RegionName and ReportYear appear in the title, so all four must be set before BuildReport.
    ''' </summary>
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

#Region " Public Methods "

    ''' <summary>
    ''' Primary entry point for constructing Report after setting it's public Properties
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport


        ' setup this resport's data source 
        Dim FMIPdataSource As New DataSource(
            DataProviderEnum.OleDb,
            Me.ConnectionString)

        ' The query text is fixed here, so RegionCode and ReportYear are read at this moment;
        ' changing them later has no effect until the report is cleared and rebuilt.
        Dim dataSetQuery As String = BuildDataSetQuery()

        ' complete this report's data shema
        FMIPPrimaryDataSourceIndex = Me.DataSchema.DataSources.Add(FMIPdataSource)

        ' The dataset is tied to the source fetched back by its stored index and named so the
        ' table groups can find it by name.
        Dim FMIPdataSet As New DataSet(
            Me.DataSchema.DataSources(FMIPPrimaryDataSourceIndex),
            dataSetQuery) With {.Name = ReportPrimaryDataSetName}

        ' The dataset must be in DataSchema before BuildReportContent runs, because the category
        ' and detail groups look it up by name there.
        Me.DataSchema.DataSets.Add(FMIPdataSet)

        ' build this report
        BuildPageLayout()
        ' The heading, column header and footer are built before the content table, and the
        ' aggregates are registered inside BuildReportContent, all before Generate reads them.
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Title comes first so it renders above the grouped table in the body flow.
        Me.Body.Children.Add(TitleArea)
        Me.Body.Children.Add(ContentArea)
        ' Generate runs the query, expands the bound row groups, evaluates the bracketed
        ' expressions and aggregates, and paginates, which also resolves PageNo and PageCount in
        ' the footer.
        Me.Generate()

    End Sub

    Private Sub BuildPageLayout()

        ' Landscape with 0.35 inch side margins leaves room for the 13-column table.
        With Me.PageLayout.PageSettings

            ' add any page layout code here
            .Landscape = True

            .LeftMargin = New Unit(0.35, UnitTypeEnum.Inch)
            .RightMargin = New Unit(0.35, UnitTypeEnum.Inch)

            .TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
        End With

    End Sub

    Private Function BuildDataSetQuery() As String

        ' The crosstab yields one row per reservation, with its acreage columns as row headings.
        ' TRANSFORM sums CommVolume, with nulls turned into 0 before summing, into one column per
        ' FieldName value.
        Dim sql As New StringBuilder
        '01234567890123456789012345678901234567890123456789012345678901234567890123456789

        sql.AppendLine("TRANSFORM Sum(IIf(IsNull(UnionFMIPProjectVolume.CommVolume),0,UnionFMIPProjectVolume.CommVolume)) AS SumOfCommVolume ")
        sql.AppendLine("SELECT ")
        sql.AppendLine("CoreOrganizationData.ProgramCategory, ")
        sql.AppendLine("CoreOrganizationData.ReservationName, ")
        sql.AppendLine("CoreOrganizationData.ReservationCode, ")
        ' Null acreage values become 0 so the CInt conversions in the detail cells and the Sum
        ' aggregates get numbers.
        sql.AppendLine("IIf(IsNull(FMIP_CatalogForestAcres.TimberedAcres),0,FMIP_CatalogForestAcres.TimberedAcres) AS TimberedAcres, ")
        sql.AppendLine("IIf(IsNull(FMIP_CatalogForestAcres.WoodlandAcres),0,FMIP_CatalogForestAcres.WoodlandAcres) AS WoodlandAcres, ")
        sql.AppendLine("IIf(IsNull(FMIP_CatalogForestAcres.UnrvAccsTimbComm),0,FMIP_CatalogForestAcres.UnrvAccsTimbComm) AS UNRVAccsTimbComm, ")
        sql.AppendLine("IIf(IsNull(FMIP_CatalogForestAcres.UnrvAccsWoodComm),0,FMIP_CatalogForestAcres.UnrvAccsWoodComm) AS UNRVAccsWoodComm ")
        ' Inner joins keep only reservations that have acreage rows for the fiscal year, matching
        ' volume rows for the same year and reservation, and a reservation code present in
        ' CoreNonTrustFilter.
        sql.AppendLine("FROM((CoreOrganizationData ")
        sql.AppendLine("INNER JOIN FMIP_CatalogForestAcres ")
        sql.AppendLine("ON CoreOrganizationData.ReservationID = FMIP_CatalogForestAcres.ReservationID) ")
        sql.AppendLine("INNER JOIN UnionFMIPProjectVolume ")
        sql.AppendLine("ON (FMIP_CatalogForestAcres.FiscalYear = UnionFMIPProjectVolume.FiscalYear) ")
        sql.AppendLine("AND (FMIP_CatalogForestAcres.ReservationID = UnionFMIPProjectVolume.ReservationID)) ")
        sql.AppendLine("INNER JOIN CoreNonTrustFilter ")
        sql.AppendLine("ON UnionFMIPProjectVolume.ReservationCode = CoreNonTrustFilter.ReservationCode ")
        ' Single quotes in RegionCode are doubled to stay inside the Jet string literal; for
        ' example, A'B becomes 'A''B'.
        sql.AppendFormat("WHERE (((CoreOrganizationData.RegionCode)='{0}') ", Replace(RegionCode, "'", "''"))
        ' ReportYear is a Short, so it is inserted unquoted as a numeric comparison.
        sql.AppendFormat("AND ((FMIP_CatalogForestAcres.FiscalYear)={0})) ", ReportYear)
        ' AppendFormat adds no line break, so this ends the WHERE clause line before GROUP BY.
        sql.AppendLine()
        ' Grouping on the raw acreage columns lets the SELECT use IIf expressions built from them.
        sql.AppendLine("GROUP BY CoreOrganizationData.ProgramCategory, ")
        sql.AppendLine("CoreOrganizationData.ReservationName, ")
        sql.AppendLine("CoreOrganizationData.ReservationCode, ")
        sql.AppendLine("FMIP_CatalogForestAcres.TimberedAcres, ")
        sql.AppendLine("FMIP_CatalogForestAcres.WoodlandAcres, ")
        sql.AppendLine("FMIP_CatalogForestAcres.UnrvAccsTimbComm, ")
        sql.AppendLine("FMIP_CatalogForestAcres.UnrvAccsWoodComm ")
        ' Rows arrive sorted by category, then reservation name, which gives the row order inside
        ' each category group.
        sql.AppendLine("ORDER BY CoreOrganizationData.ProgramCategory, CoreOrganizationData.ReservationName ")
        ' The fixed IN list sets exactly these eight pivot columns, in this order. Their names are
        ' the Fields! names read by the detail cells and aggregates, so renaming one here requires
        ' the same change there.
        sql.AppendLine("PIVOT UnionFMIPProjectVolume.FieldName IN ")
        sql.AppendLine("(""TimberCommVolume"", ""TimberIndAllowCut"", ""TimberRegAllowCut"", ""TimberAnnAllowCut"", ""WoodCommVolume"", ""WoodIndAllowCut"", ""WoodRegAllowCut"", ""WoodAnnAllowCut"");")


        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Four centered lines fill TitleArea; the 24-point bottom spacing separates the title from the
    ''' table.
    ''' </summary>
    Private Sub BuildReportHeading()

        Dim ReportNameHeading1 As New RenderText
        With TitleArea
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)

            ReportNameHeading1.Text = "National Indian Forestry Database"

            With ReportNameHeading1
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center

            End With

            .Children.Add(ReportNameHeading1)
            .Children.Add(New RenderText("Forest Management Inventories and Planning", ReportSubHeadingFont, AlignHorzEnum.Center))
            ' The fiscal year and region name come from the properties, so they must be set before
            ' BuildReport.
            .Children.Add(New RenderText(String.Format("Project Volume Status - Fiscal Year {0}", ReportYear), ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText(String.Format("{0} Region", RegionName), ReportSubHeadingFont, AlignHorzEnum.Center))

        End With


    End Sub

    ''' <summary>
    ''' Builds a 13-column, two-row label table whose columns line up with the content table below
    ''' it.
    ''' </summary>
    Private Sub BuildColumnHeadings()

        Dim ColumnLabels As New RenderTable()                     ' table to hold column labels
        Dim NoBorders As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
        ColumnHeadingArea.Children.Add(ColumnLabels)              ' all content must be in renderObject
        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont

        ContentArea.HeaderVert = ColumnHeadingArea               ' this content will also be on every page

        With ColumnLabels
            .Style.GridLines.All = NoBorders

            ' This must match the 1.75 inch first column of the content table, or the labels drift
            ' from their data columns.
            .Cols(0).Width = "1.75in"

            ' merge cells and set text
            .Cells(0, 0).SpanRows = 2
            ' The Reservation label spans both header rows. Timberland covers columns 1 to 6 and
            ' Woodland covers columns 7 to 12, matching the detail cells with the same indexes.
            .Cells(0, 0).Text = "Reservation"
            .Cells(0, 1).SpanCols = 6
            .Cells(0, 1).Text = "Timberland"
            .Cells(0, 7).SpanCols = 6
            .Cells(0, 7).Text = "Woodland"

            .Cells(1, 1).Text = "Timberland Acres"
            .Cells(1, 2).Text = "Commercial Acres"
            .Cells(1, 3).Text = "Commercial Vol (MMBM)"
            .Cells(1, 4).Text = "IAC (MMBM)"
            .Cells(1, 5).Text = "RAC (MMBM)"
            .Cells(1, 6).Text = "AAC (MMBM)"
            .Cells(1, 7).Text = "Woodland Acres"
            .Cells(1, 8).Text = "Commercial Acres"
            .Cells(1, 9).Text = "Commercial Vol (MMBM)"
            .Cells(1, 10).Text = "IAC (MCDS)"
            .Cells(1, 11).Text = "RAC(MCDS)"
            .Cells(1, 12).Text = "AAC (MCDS)"

        End With

    End Sub

    ''' <summary>
    ''' The content table uses six template rows: 0 is the category heading, 1 the reservation
    ''' detail, 2 and 3 the category totals, and 4 and 5 the report totals. Row groups then repeat
    ''' parts of it over the data.
    ''' </summary>
    Private Sub BuildReportContent()
        Dim contentTable As New RenderTable
        Dim NoBorders As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With contentTable
            .Style.GridLines.All = NoBorders
            ' This padding applies to every cell of the content table.
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Pixel)

            BuildReportContentDetail(contentTable)
            BuildReportContentCategoryTotalGroup(contentTable)
            BuildReportContentReportTotalGroup(contentTable)

            ' group by program category
            Dim category As TableVectorGroup = .RowGroups(0, 4)
            ' Rows 0 through 3 repeat once per distinct ProgramCategory, so each category gets its
            ' heading, its reservation rows and its totals.
            With category
                .DataBinding.Grouping.Expressions.Add("Fields!ProgramCategory.Value")
                .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
                .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
            End With

            ' Row 1, nested inside the category group, repeats once per record of the current
            ' category.
            Dim detail As TableVectorGroup = .RowGroups(1, 1)
            With detail
                .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
                .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
            End With

            ' Rows 2 and 3 have no data binding of their own; they render once per category, and
            ' SplitNewPage moves them to a new page rather than split them.
            Dim categoryTotal As TableVectorGroup = .RowGroups(2, 2)
            With categoryTotal
                .SplitBehavior = SplitBehaviorEnum.SplitNewPage
            End With

            ' Both aggregate sets attach to the category group's binding; only their running mode
            ' differs.
            BuildReportContentCategoryTotalAggregates(category)
            BuildReportContentReportTotalAggregates(category)

        End With

        ' Right and bottom alignment and the body font are inherited by the table cells, so
        ' numbers align right unless a cell overrides it.
        With ContentArea
            .Children.Add(contentTable)
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With


    End Sub

    ''' <summary>
    ''' Template for the category heading (row 0) and one reservation line (row 1). The bracketed
    ''' text is an expression evaluated for each record during Generate.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(contentTable As RenderTable)
        With contentTable

            .Cells(0, 0).SpanCols = 13
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            .Cells(0, 0).Text = "Category [Fields!ProgramCategory.Value]"

            .Cols(0).Width = "1.75in"

            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Text = "[Fields!ReservationName.Value]"

            ' CInt rounds, then N0 adds grouping with no decimals; for example, 1234.6 becomes
            ' 1235 and shows as 1,235.
            .Cells(1, 1).Text = "[CInt(Fields!TimberedAcres.Value).ToString(""N0"")]"
            .Cells(1, 2).Text = "[CInt(Fields!UNRVAccsTimbComm.Value).ToString(""N0"")]"
            ' Volumes are shown with two decimals; for example, 3.14159 with N2 shows as 3.14.
            .Cells(1, 3).Text = "[CDbl(Fields!TimberCommVolume.Value).ToString(""N2"")]"
            .Cells(1, 4).Text = "[CDbl(Fields!TimberIndAllowCut.Value).ToString(""N2"")]"
            .Cells(1, 5).Text = "[CDbl(Fields!TimberRegAllowCut.Value).ToString(""N2"")]"
            .Cells(1, 6).Text = "[CDbl(Fields!TimberAnnAllowCut.Value).ToString(""N2"")]"
            .Cells(1, 7).Text = "[CInt(Fields!WoodlandAcres.Value).ToString(""N0"")]"
            .Cells(1, 8).Text = "[CInt(Fields!UNRVAccsWoodComm.Value).ToString(""N0"")]"
            .Cells(1, 9).Text = "[CDbl(Fields!WoodCommVolume.Value).ToString(""N2"")]"
            .Cells(1, 10).Text = "[CDbl(Fields!WoodIndAllowCut.Value).ToString(""N2"")]"
            .Cells(1, 11).Text = "[CDbl(Fields!WoodRegAllowCut.Value).ToString(""N2"")]"
            .Cells(1, 12).Text = "[CDbl(Fields!WoodAnnAllowCut.Value).ToString(""N2"")]"
        End With
    End Sub

    ''' <summary>
    ''' Rows 2 and 3 show the category label in bold and the per-category sums by name. The names
    ''' must match those registered in BuildReportContentCategoryTotalAggregates.
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalGroup(contentTable As RenderTable)
        With contentTable

            .Cells(2, 0).SpanCols = 13
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = GroupHeadingFont
            .Cells(2, 0).Text = "Category [Fields!ProgramCategory.Value] TOTALS"

            .Cells(3, 1).Text = "[CInt(Aggregates!CategoryTotalTimberedAcres.Value).ToString(""N0"")]"
            .Cells(3, 2).Text = "[CInt(Aggregates!CategoryTotalUNRVAccsTimbComm.Value).ToString(""N0"")]"
            .Cells(3, 3).Text = "[CDbl(Aggregates!CategoryTotalTimberCommVolume.Value).ToString(""N2"")]"
            .Cells(3, 4).Text = "[CDbl(Aggregates!CategoryTotalTimberIndAllowCut.Value).ToString(""N2"")]"
            .Cells(3, 5).Text = "[CDbl(Aggregates!CategoryTotalTimberRegAllowCut.Value).ToString(""N2"")]"
            .Cells(3, 6).Text = "[CDbl(Aggregates!CategoryTotalTimberAnnAllowCut.Value).ToString(""N2"")]"
            .Cells(3, 7).Text = "[CInt(Aggregates!CategoryTotalWoodlandAcres.Value).ToString(""N0"")]"
            .Cells(3, 8).Text = "[CInt(Aggregates!CategoryTotalUNRVAccsWoodComm.Value).ToString(""N0"")]"
            .Cells(3, 9).Text = "[CDbl(Aggregates!CategoryTotalWoodCommVolume.Value).ToString(""N2"")]"
            .Cells(3, 10).Text = "[CDbl(Aggregates!CategoryTotalWoodIndAllowCut.Value).ToString(""N2"")]"
            .Cells(3, 11).Text = "[CDbl(Aggregates!CategoryTotalWoodRegAllowCut.Value).ToString(""N2"")]"
            .Cells(3, 12).Text = "[CDbl(Aggregates!CategoryTotalWoodAnnAllowCut.Value).ToString(""N2"")]"

        End With
    End Sub

    ''' <summary>
    ''' Rows 4 and 5 lie outside every row group, so they render once after the last category,
    ''' reading the ReportTotal aggregates.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)
        With contentTable

            .Cells(4, 0).SpanCols = 13
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(4, 0).Style.Font = GroupHeadingFont
            .Cells(4, 0).Text = "REPORT TOTALS"

            .Cells(5, 1).Text = "[CInt(Aggregates!ReportTotalTimberedAcres.Value).ToString(""N0"")]"
            .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalUNRVAccsTimbComm.Value).ToString(""N0"")]"
            .Cells(5, 3).Text = "[CDbl(Aggregates!ReportTotalTimberCommVolume.Value).ToString(""N2"")]"
            .Cells(5, 4).Text = "[CDbl(Aggregates!ReportTotalTimberIndAllowCut.Value).ToString(""N2"")]"
            .Cells(5, 5).Text = "[CDbl(Aggregates!ReportTotalTimberRegAllowCut.Value).ToString(""N2"")]"
            .Cells(5, 6).Text = "[CDbl(Aggregates!ReportTotalTimberAnnAllowCut.Value).ToString(""N2"")]"
            .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalWoodlandAcres.Value).ToString(""N0"")]"
            .Cells(5, 8).Text = "[CInt(Aggregates!ReportTotalUNRVAccsWoodComm.Value).ToString(""N0"")]"
            .Cells(5, 9).Text = "[CDbl(Aggregates!ReportTotalWoodCommVolume.Value).ToString(""N2"")]"
            .Cells(5, 10).Text = "[CDbl(Aggregates!ReportTotalWoodIndAllowCut.Value).ToString(""N2"")]"
            .Cells(5, 11).Text = "[CDbl(Aggregates!ReportTotalWoodRegAllowCut.Value).ToString(""N2"")]"
            .Cells(5, 12).Text = "[CDbl(Aggregates!ReportTotalWoodAnnAllowCut.Value).ToString(""N2"")]"

        End With
    End Sub

    ''' <summary>
    ''' RunningEnum.Group restarts each sum at every new ProgramCategory, so each category total row
    ''' shows only that category's records.
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalAggregates(group As TableVectorGroup)
        With Me.DataSchema.Aggregates

            ' group total
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalTimberedAcres", "Fields!TimberedAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalUNRVAccsTimbComm", "Fields!UNRVAccsTimbComm.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalTimberCommVolume", "Fields!TimberCommVolume.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalTimberIndAllowCut", "Fields!TimberIndAllowCut.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalTimberRegAllowCut", "Fields!TimberRegAllowCut.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalTimberAnnAllowCut", "Fields!TimberAnnAllowCut.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalWoodlandAcres", "Fields!WoodlandAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalUNRVAccsWoodComm", "Fields!UNRVAccsWoodComm.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalWoodCommVolume", "Fields!WoodCommVolume.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalWoodIndAllowCut", "Fields!WoodIndAllowCut.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalWoodRegAllowCut", "Fields!WoodRegAllowCut.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("CategoryTotalWoodAnnAllowCut", "Fields!WoodAnnAllowCut.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))

        End With
    End Sub

    ''' <summary>
    ''' RunningEnum.All does not restart at category boundaries, so by rows 4 and 5 these sums cover
    ''' every record in the dataset.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
        With Me.DataSchema.Aggregates

            ' report total
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalTimberedAcres", "Fields!TimberedAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUNRVAccsTimbComm", "Fields!UNRVAccsTimbComm.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalTimberCommVolume", "Fields!TimberCommVolume.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalTimberIndAllowCut", "Fields!TimberIndAllowCut.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalTimberRegAllowCut", "Fields!TimberRegAllowCut.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalTimberAnnAllowCut", "Fields!TimberAnnAllowCut.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalWoodlandAcres", "Fields!WoodlandAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUNRVAccsWoodComm", "Fields!UNRVAccsWoodComm.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalWoodCommVolume", "Fields!WoodCommVolume.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalWoodIndAllowCut", "Fields!WoodIndAllowCut.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalWoodRegAllowCut", "Fields!WoodRegAllowCut.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalWoodAnnAllowCut", "Fields!WoodAnnAllowCut.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))

        End With
    End Sub

    ''' <summary>
    ''' A one-row, two-column footer table sits on every page, with the report name on the left and
    ''' the page count on the right.
    ''' </summary>
    Private Sub BuildReportFooter()

        Dim ReportNumberAndName As New RenderTable()                                          ' report table, containing report number and name (first column)
        Me.PageLayout.PageFooter = ReportNumberAndName

        Me.PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' Six points applies to the footer text; the page number cell below overrides it with
        ' BodyFont.
        Me.PageLayout.PageFooter.Style.FontSize = 6

        CType(ReportNumberAndName.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Left
        CType(ReportNumberAndName.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Right

        ReportNumberAndName.Cells(0, 0).Text = "FMIP01 Forest Management Inventories And Planning - Project Volume Status"
        ReportNumberAndName.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        ReportNumberAndName.Cells(0, 1).Style.Font = BodyFont

    End Sub

    ''' <summary>
    ''' Resets the document so BuildReport can run again, for example with new property values.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport

        ' New empty areas replace the old ones, so the rebuilt body and header start from fresh
        ' objects.
        Me.Clear()

        ' clear the renderer
        TitleArea = New RenderArea()
        ColumnHeadingArea = New RenderArea()
        ContentArea = New RenderArea()

    End Sub

    ''' <summary>
    ''' clean up memory
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)

        MyBase.Dispose(disposing) ' component.dispose
        ' Fonts are released only on an explicit Dispose, not when called from finalization.
        If Not disposing Then Return

        If ReportHeadingFont IsNot Nothing Then ReportHeadingFont.Dispose()
        If ReportSubHeadingFont IsNot Nothing Then ReportSubHeadingFont.Dispose()


        If GroupHeadingFont IsNot Nothing Then GroupHeadingFont.Dispose()
        If ColumnHeadingFont IsNot Nothing Then ColumnHeadingFont.Dispose()
        If BodyFont IsNot Nothing Then BodyFont.Dispose()

    End Sub

#End Region

End Class
