' Builds a landscape printed listing of forest acreage for one fiscal year, pulled from an OleDb
' source through the C1PrintDocument data-binding engine. BuildReport registers the data set
' first. It then has the helper methods fill three render areas, attach a page footer and register
' group-level and report-level sum aggregates, and finally calls Generate to render. The content
' is one 13-column table template whose rows nest as a trust/non-trust group, a reservation group
' and detail rows, followed by report totals; the column heading table hangs off the content area
' as its header. ClearReport must run between builds because the helpers append to the areas
' rather than rebuilding them.
Imports C1.C1Preview
Imports System.Drawing
Imports C1.C1Preview.DataBinding
Imports System.Text

''' <summary>
''' The class is itself the printable document. Through IInFoDatReport a caller sets the connection
''' and year, calls BuildReport, and calls ClearReport before building again on the same instance.
''' </summary>
Public Class CFA05NationalListing
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region "Variables"
    Private Const Name = "National Detail Listing"
    ''' <summary>
    ''' Names the data set. BuildReport registers it under this name and BuildReportContent fetches
    ''' it back with DataSchema.DataSets(CFAData), so both sides must keep using this constant.
    ''' </summary>
    Private Const CFAData As String = "CFAData"

    ''' <summary>
    ''' The fonts are created once per instance and shared by every build, including builds after
    ''' ClearReport. They are released only in Dispose. BodyFont also serves the footer's
    ''' page-number cell.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As Font = New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As Font = New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As Font = New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As Font = New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As Font = New Font("Arial", 10)

    ''' <summary>
    ''' Each build helper appends children to these areas. For that reason ClearReport replaces them
    ''' before a rebuild instead of reusing them.
    ''' </summary>
    Private TitleArea As RenderArea = New RenderArea
    Private ColumnHeadingArea As RenderArea = New RenderArea
    Private ContentArea As RenderArea = New RenderArea

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Only the base constructor runs here. The report is configured later through the properties
    ''' and built by BuildReport.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal info As String)
    End Sub

    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
    End Sub

    ''' <summary>
    ''' Passed unchanged to the OleDb DataSource in BuildReport. It must therefore be an OleDb
    ''' connection string, and it must be set before that call.
    ''' </summary>
    Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString

    Public Property RegionCode As String Implements IInFoDatReport.RegionCode

    Public Property RegionName As String Implements IInFoDatReport.RegionName

    ''' <summary>
    ''' Inserted as a bare integer into the FiscalYear filter of the query text.
    ''' </summary>
    Public Property ReportYear As Short Implements IInFoDatReport.ReportYear

    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Registers the data source and data set first, because BuildReportContent binds its row
    ''' groups and aggregates to DataSchema.DataSets(CFAData). The helpers only assemble objects;
    ''' nothing is laid out until the areas are in Body and Generate runs, which evaluates the
    ''' bracketed field and aggregate expressions against the query rows.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        Dim source As New DataSource(DataProviderEnum.OleDb, ConnectionString)
        Dim query As String = BuildDataSetQuery()
        Dim [set] As New DataSet(source, query) With {.Name = CFAData}
        ' Both the source and the set go into DataSchema so that the set's query can run against
        ' this connection when the document is generated.
        DataSchema.DataSources.Add(source)
        DataSchema.DataSets.Add([set])

        ' These helpers write to separate objects and separate properties, so their order among
        ' themselves carries no weight. All of them must run before Generate.
        BuildPageLayout()
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Only the title and content areas are added to Body. The column heading area is not added
        ' here because BuildColumnHeadings already made it the content area's vertical header.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)

        ' Renders the pages. The footer's [PageNo] and [PageCount] tags and every data-bound cell
        ' expression are resolved during this call.
        Generate()
    End Sub

#End Region

#Region "Private Methods"
    Private Sub BuildPageLayout()

        ' Landscape with half-inch margins all round gives the 13 data columns the long edge of
        ' the page.
        With PageLayout.PageSettings
            .Landscape = True
            .LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
        End With

    End Sub

    ''' <summary>
    ''' Builds the SQL text for the report's only data set. Every AS alias is the name the cell
    ''' expressions and aggregates use after Fields!. Renaming an alias requires the same change in
    ''' BuildReportContentDetail and in both aggregate methods.
    ''' </summary>
    Private Function BuildDataSetQuery() As String
        Dim query As New StringBuilder
        query.AppendLine("SELECT ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.TrustReservation            		AS TrustReservation, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ReservationCode             		AS ReservationCode, ")
        ' ReservationName is exposed as ForestName. That is the alias the reservation band in row
        ' 1 of the content table reads.
        query.AppendLine("FMIPCatalogOfForestAcresReport.ReservationName                  		AS ForestName, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ReservationAcres       AS ReservationAcres, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ForestAcres            AS ForestAcres, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.TimberedAcres          AS TimberedAcres, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.WoodlandAcres          AS WoodlandAcres, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.NonForestAcres         AS NonforestAcres, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAcres              AS UnResvAcres, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvAcres              AS ResvAcres, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvACCS               AS UnrvAccs, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvINAC               AS UnrvInac, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvACCS               AS ResvAccs, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvINAC               AS ResvInac, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimb           AS UnrvAccsTimb, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWood           AS UnrvAccsWood, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimb           AS UnrvInacTimb, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWood           AS UnrvInacWood, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimb           AS ResvAccsTimb, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWood           AS ResvAccsWood, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimb           AS ResvInacTimb, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWood           AS ResvInacWood, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimbComm      	AS UnrvAccsTimbComm, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimbNcom      	AS UnrvAccsTimbNcom, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWoodComm      	AS UnrvAccsWoodComm, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWoodNcom      	AS UnrvAccsWoodNcom, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimbProd      	AS UnrvInacTimbProd, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimbUnpr      	AS UnrvInacTimbUnpr, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWoodProd      	AS UnrvInacWoodProd, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWoodUnpr      	AS UnrvInacWoodUnpr, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimbProd      	AS ResvAccsTimbProd, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimbUnpr      	AS ResvAccsTimbUnpr, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWoodProd      	AS ResvAccsWoodProd, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWoodUnpr      	AS ResvAccsWoodUnpr, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimbProd      	AS ResvInacTimbProd, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimbUnpr      	AS ResvInacTimbUnpr, ")
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWoodProd      	AS ResvInacWoodProd, ")
        ' The last select column has no trailing comma. A column appended after it must add the
        ' comma here.
        query.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWoodUnpr      	AS ResvInacWoodUnpr ")
        query.AppendLine("FROM FMIPCatalogOfForestAcresReport ")
        ' AppendFormat writes no line break, so the trailing space keeps this clause apart from
        ' the AND clause that lands on the same line. ReportYear is a Short, so it appears
        ' unquoted as a plain integer.
        query.AppendFormat("WHERE ((FMIPCatalogOfForestAcresReport.FiscalYear)={0}) ", ReportYear)
        ' Rows with zero or negative forest acres are dropped. Such reservations never reach the
        ' detail rows, the trust totals or the report totals.
        query.AppendLine("AND ((FMIPCatalogOfForestAcresReport.ForestAcres)>0) ")
        ' Sorting by TrustReservation first keeps every row sharing a trust value together for the
        ' outer row group. ReservationName then orders the reservations alphabetically inside each
        ' block.
        query.Append("ORDER BY FMIPCatalogOfForestAcresReport.TrustReservation, FMIPCatalogOfForestAcresReport.ReservationName;")
        Return query.ToString
    End Function

    ''' <summary>
    ''' Stacks a centered title and two centered subtitles in TitleArea. The 24-point bottom spacing
    ''' on the area separates the block from the table below, and the 10-point spacing on the title
    ''' separates it from the subtitles.
    ''' </summary>
    Private Sub BuildReportHeading()
        Dim reportTitle As New RenderText
        With TitleArea
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
            reportTitle.Text = "National Indian Forestry Database"
            With reportTitle
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With
            .Children.Add(reportTitle)
            .Children.Add(New RenderText("Catalog of Forest Acres", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText("National Forested Reservations Listing", ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    ''' <summary>
    ''' Builds a two-row heading table whose 13 column indexes correspond to the content table.
    ''' Columns 0-2 hold reservation, forest and non-forest acres; 3 holds the UNRV/RESV label and 4
    ''' its acres; 5 holds the ACCS/INAC label and 6 its acres; 7-9 hold timberland and 10-12
    ''' woodland.
    ''' </summary>
    Private Sub BuildColumnHeadings()

        Dim colHeadingTable As New RenderTable() ' table for the column headings
        ' Uses the same 0.25-point black grid line as the content table, so the heading and body
        ' rules look alike.
        Dim colHeadingLineDef As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        'Column Headings
        ColumnHeadingArea.Children.Add(colHeadingTable)
        ' Alignment and font are set on the area and reach the heading cells, which set none of
        ' their own.
        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont

        ' From here on the heading area belongs to ContentArea as its vertical header. C1 repeats
        ' that header at the top of each page the content area spans.
        ContentArea.HeaderVert = ColumnHeadingArea

        'Column Headings
        With colHeadingTable
            .Style.GridLines.All = colHeadingLineDef

            ' Row 0 carries the group labels, three-column spans over 0-2, 7-9 and 10-12. Columns
            ' 3-6 span both rows, so row 1 fills only columns 0-2 and 7-12.
            .Cells(0, 0).SpanCols = 3
            .Cells(0, 0).Text = "Total Acres"

            .Cells(0, 3).SpanRows = 2
            .Cells(0, 3).Text = "Reserved/Unreserved"

            .Cells(0, 4).SpanRows = 2
            .Cells(0, 4).Text = "Total"

            .Cells(0, 5).SpanRows = 2
            .Cells(0, 5).Text = "Accessible/Inaccessible"

            .Cells(0, 6).SpanRows = 2
            .Cells(0, 6).Text = "Total"

            .Cells(0, 7).SpanCols = 3
            .Cells(0, 7).Text = "Timberland"

            .Cells(0, 10).SpanCols = 3
            .Cells(0, 10).Text = "WoodLand"


            .Cells(1, 0).Text = "Reservation"
            .Cells(1, 1).Text = "Forest"
            .Cells(1, 2).Text = "Non Forest"

            .Cells(1, 7).Text = "Total"
            ' Columns 8-9 and 11-12 carry two meanings. In the detail block only the unreserved
            ' accessible row shows commercial/non-commercial fields; the other three rows show
            ' productive/unproductive ones, hence the combined labels.
            .Cells(1, 8).Text = "Commercial/Productive"
            .Cells(1, 9).Text = "NonComm/NonProd"

            .Cells(1, 10).Text = "Total"
            .Cells(1, 11).Text = "Commercial/Productive"
            .Cells(1, 12).Text = "NonComm/NonProd"

        End With
    End Sub

    ''' <summary>
    ''' Builds a 16-row template (rows 0-15) that C1 data binding expands. Rows 0-10 repeat per
    ''' trust value, rows 1-5 per reservation code inside that, rows 2-5 per record inside that, and
    ''' rows 11-15 print once. The cell helpers run first, the row groups are bound next, and the
    ''' aggregates are registered last against the trust group's binding.
    ''' </summary>
    Private Sub BuildReportContent()

        Dim contentTable As New RenderTable
        Dim groupTrust As TableVectorGroup
        Dim contentLineDef As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        'Content Area
        With contentTable
            .Style.GridLines.All = contentLineDef
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Pixel)
        End With

        'Detail
        BuildReportContentDetail(contentTable)

        'Trust Total
        BuildReportContentTrustTotalGroup(contentTable)

        'Report Total
        BuildReportContentReportTotalGroup(contentTable)

        'Trust Group
        groupTrust = contentTable.RowGroups(0, 11)
        ' The outer group over rows 0-10 repeats once per TrustReservation value. Each block
        ' therefore gets its heading in row 0, its reservations and its totals in rows 6-10, and
        ' SplitIfNeeded lets a block break across pages.
        With groupTrust
            .DataBinding.Grouping.Expressions.Add("Fields!TrustReservation.Value")
            .DataBinding.DataSource = DataSchema.DataSets(CFAData)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With

        'Reservation Group
        With contentTable.RowGroups(1, 5)
            ' Rows 1-5 nest inside the trust group and repeat once per ReservationCode.
            ' SplitIfLarge keeps a reservation's band and detail rows on one page unless they are
            ' taller than a page.
            .DataBinding.Grouping.Expressions.Add("Fields!ReservationCode.Value")
            .DataBinding.DataSource = DataSchema.DataSets(CFAData)
            .SplitBehavior = SplitBehaviorEnum.SplitIfLarge
        End With

        'Detail Rows
        With contentTable.RowGroups(2, 4)
            ' With no grouping expression, rows 2-5 repeat for every record of the current
            ' reservation. A code with two records prints two four-row blocks under a single band.
            .DataBinding.DataSource = DataSchema.DataSets(CFAData)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With

        'Report Total Rows
        contentTable.RowGroups(11, 5).SplitBehavior = SplitBehaviorEnum.SplitIfLarge

        ' The start and length of all four row groups must stay in step with the row indexes
        ' written by the three cell helpers. Moving a row in one place without the other misaligns
        ' the bands and totals.
        BuildReportContentTrustTotalAggregates(groupTrust)
        BuildReportContentReportTotalAggregates(groupTrust)

        ' Right alignment, bottom alignment and BodyFont reach every content cell. The heading and
        ' band cells override the horizontal alignment (and the headings the font), and the tall
        ' spanned cells override vertical alignment to Top.
        ContentArea.Children.Add(contentTable)
        ContentArea.Style.TextAlignHorz = AlignHorzEnum.Right
        ContentArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ContentArea.Style.Font = BodyFont

    End Sub

    ''' <summary>
    ''' Fills rows 0-5: the trust heading, the reservation band and a four-row block. The block
    ''' splits into UNRV rows 2-3 and RESV rows 4-5, each made of an ACCS and an INAC row. Columns
    ''' 0-2 span all four rows and columns 3-4 span each pair. Each bracketed expression is
    ''' evaluated per record; CInt rounds to a whole number and N0 adds group separators, so 12345.6
    ''' prints as 12,346 under an English culture.
    ''' </summary>
    Private Sub BuildReportContentDetail(contentTable As RenderTable)
        'Detail
        With contentTable
            .Cells(0, 0).SpanCols = 13
            .Cells(0, 0).Style.Font = GroupHeadingFont
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' TrustReservation is read as a boolean: True prints TRUST RESERVATIONS and False
            ' prints NON-TRUST RESERVATIONS.
            .Cells(0, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS"

            .Cells(1, 0).SpanCols = 13
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Style.BackColor = Color.LightGray
            ' This row belongs to the reservation group rather than the detail group. It prints
            ' once per ReservationCode even when that code has several records.
            .Cells(1, 0).Text = "[Fields!ForestName.Value] ([Fields!ReservationCode.Value])"

            .Cells(2, 0).SpanRows = 4
            .Cells(2, 0).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(2, 0).Text = "[CInt(Fields!ReservationAcres.Value).ToString(""N0"")]"

            .Cells(2, 1).SpanRows = 4
            .Cells(2, 1).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(2, 1).Text = "[CInt(Fields!ForestAcres.Value).ToString(""N0"")]"

            .Cells(2, 2).SpanRows = 4
            .Cells(2, 2).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(2, 2).Text = "[CInt(Fields!NonforestAcres.Value).ToString(""N0"")]"

            .Cells(2, 3).SpanRows = 2
            .Cells(2, 3).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(2, 3).Text = "UNRV"

            .Cells(2, 4).SpanRows = 2
            .Cells(2, 4).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(2, 4).Text = "[CInt(Fields!UnResvAcres.Value).ToString(""N0"")]"

            ' Only the unreserved accessible row reads the Comm/Ncom fields. Rows 3, 4 and 5 read
            ' the Prod/Unpr fields in the same two columns.
            .Cells(2, 5).Text = "ACCS"
            .Cells(2, 6).Text = "[CInt(Fields!UnrvAccs.Value).ToString(""N0"")]"
            .Cells(2, 7).Text = "[CInt(Fields!UnrvAccsTimb.Value).ToString(""N0"")]"
            .Cells(2, 8).Text = "[CInt(Fields!UnrvAccsTimbComm.Value).ToString(""N0"")]"
            .Cells(2, 9).Text = "[CInt(Fields!UnrvAccsTimbNcom.Value).ToString(""N0"")]"
            .Cells(2, 10).Text = "[CInt(Fields!UnrvAccsWood.Value).ToString(""N0"")]"
            .Cells(2, 11).Text = "[CInt(Fields!UnrvAccsWoodComm.Value).ToString(""N0"")]"
            .Cells(2, 12).Text = "[CInt(Fields!UnrvAccsWoodNcom.Value).ToString(""N0"")]"

            .Cells(3, 5).Text = "INAC"
            .Cells(3, 6).Text = "[CInt(Fields!UnrvInac.Value).ToString(""N0"")]"
            .Cells(3, 7).Text = "[CInt(Fields!UnrvInacTimb.Value).ToString(""N0"")]"
            .Cells(3, 8).Text = "[CInt(Fields!UnrvInacTimbProd.Value).ToString(""N0"")]"
            .Cells(3, 9).Text = "[CInt(Fields!UnrvInacTimbUnpr.Value).ToString(""N0"")]"
            .Cells(3, 10).Text = "[CInt(Fields!UnrvInacWood.Value).ToString(""N0"")]"
            .Cells(3, 11).Text = "[CInt(Fields!UnrvInacWoodProd.Value).ToString(""N0"")]"
            .Cells(3, 12).Text = "[CInt(Fields!UnrvInacWoodUnpr.Value).ToString(""N0"")]"

            .Cells(4, 3).SpanRows = 2
            .Cells(4, 3).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(4, 3).Text = "RESV"

            .Cells(4, 4).SpanRows = 2
            .Cells(4, 4).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(4, 4).Text = "[CInt(Fields!ResvAcres.Value).ToString(""N0"")]"

            .Cells(4, 5).Text = "ACCS"
            .Cells(4, 6).Text = "[CInt(Fields!ResvAccs.Value).ToString(""N0"")]"
            .Cells(4, 7).Text = "[CInt(Fields!ResvAccsTimb.Value).ToString(""N0"")]"
            .Cells(4, 8).Text = "[CInt(Fields!ResvAccsTimbProd.Value).ToString(""N0"")]"
            .Cells(4, 9).Text = "[CInt(Fields!ResvAccsTimbUnpr.Value).ToString(""N0"")]"
            .Cells(4, 10).Text = "[CInt(Fields!ResvAccsWood.Value).ToString(""N0"")]"
            .Cells(4, 11).Text = "[CInt(Fields!ResvAccsWoodProd.Value).ToString(""N0"")]"
            .Cells(4, 12).Text = "[CInt(Fields!ResvAccsWoodUnpr.Value).ToString(""N0"")]"

            .Cells(5, 5).Text = "INAC"
            .Cells(5, 6).Text = "[CInt(Fields!ResvInac.Value).ToString(""N0"")]"
            .Cells(5, 7).Text = "[CInt(Fields!ResvInacTimb.Value).ToString(""N0"")]"
            .Cells(5, 8).Text = "[CInt(Fields!ResvInacTimbProd.Value).ToString(""N0"")]"
            .Cells(5, 9).Text = "[CInt(Fields!ResvInacTimbUnpr.Value).ToString(""N0"")]"
            .Cells(5, 10).Text = "[CInt(Fields!ResvInacWood.Value).ToString(""N0"")]"
            .Cells(5, 11).Text = "[CInt(Fields!ResvInacWoodProd.Value).ToString(""N0"")]"
            .Cells(5, 12).Text = "[CInt(Fields!ResvInacWoodUnpr.Value).ToString(""N0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Fills rows 6-10, the last rows of the trust group, with the same layout as rows 1-5. The
    ''' values come from the Group-running sums of BuildReportContentTrustTotalAggregates, so each
    ''' one totals the block just printed. Row 6 reads TrustReservation from the group's current
    ''' data, so it repeats the word shown in row 0. Every Aggregates! name must match a registered
    ''' aggregate exactly, including the capital L in WoodLand where it appears.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalGroup(contentTable As RenderTable)
        'Trust Total
        With contentTable
            .Cells(6, 0).SpanCols = 13
            .Cells(6, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(6, 0).Style.Font = GroupHeadingFont
            .Cells(6, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS TOTALS"

            ' Rows 7-10 mirror detail rows 2-5. Columns 0-2 span all four rows, while columns 3-4
            ' span the UNRV pair 7-8 and the RESV pair 9-10.
            .Cells(7, 0).SpanRows = 4
            .Cells(7, 0).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(7, 0).Text = "[CInt(Aggregates!TrustTotalReservation.Value).ToString(""N0"")]"

            .Cells(7, 1).SpanRows = 4
            .Cells(7, 1).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(7, 1).Text = "[CInt(Aggregates!TrustTotalForest.Value).ToString(""N0"")]"

            .Cells(7, 2).SpanRows = 4
            .Cells(7, 2).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(7, 2).Text = "[CInt(Aggregates!TrustTotalNonForest.Value).ToString(""N0"")]"

            .Cells(7, 3).SpanRows = 2
            .Cells(7, 3).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(7, 3).Text = "UNRV"

            .Cells(7, 4).SpanRows = 2
            .Cells(7, 4).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(7, 4).Text = "[CInt(Aggregates!TrustTotalUnReserve.Value).ToString(""N0"")]"

            .Cells(7, 5).Text = "ACCS"
            .Cells(7, 6).Text = "[CInt(Aggregates!TrustTotalUnResAccess.Value).ToString(""N0"")]"
            .Cells(7, 7).Text = "[CInt(Aggregates!TrustTotalUnResAccessTimber.Value).ToString(""N0"")]"
            .Cells(7, 8).Text = "[CInt(Aggregates!TrustTotalUnResAccessTimberCommercial.Value).ToString(""N0"")]"
            .Cells(7, 9).Text = "[CInt(Aggregates!TrustTotalUnResAccessTimberNonCommercial.Value).ToString(""N0"")]"
            .Cells(7, 10).Text = "[CInt(Aggregates!TrustTotalUnResAccessWoodland.Value).ToString(""N0"")]"
            .Cells(7, 11).Text = "[CInt(Aggregates!TrustTotalUnResAccessWoodlandCommercial.Value).ToString(""N0"")]"
            .Cells(7, 12).Text = "[CInt(Aggregates!TrustTotalUnResAccessWoodlandNonCommercial.Value).ToString(""N0"")]"

            .Cells(8, 5).Text = "INAC"
            .Cells(8, 6).Text = "[CInt(Aggregates!TrustTotalUnResInAccess.Value).ToString(""N0"")]"
            .Cells(8, 7).Text = "[CInt(Aggregates!TrustTotalUnResInAccessTimber.Value).ToString(""N0"")]"
            .Cells(8, 8).Text = "[CInt(Aggregates!TrustTotalUnResInAccessTimberProductive.Value).ToString(""N0"")]"
            .Cells(8, 9).Text = "[CInt(Aggregates!TrustTotalUnResInAccessTimberUnProductive.Value).ToString(""N0"")]"
            .Cells(8, 10).Text = "[CInt(Aggregates!TrustTotalUnResInAccessWoodland.Value).ToString(""N0"")]"
            .Cells(8, 11).Text = "[CInt(Aggregates!TrustTotalUnResInAccessWoodlandProductive.Value).ToString(""N0"")]"
            .Cells(8, 12).Text = "[CInt(Aggregates!TrustTotalUnResInAccessWoodLandUnProductive.Value).ToString(""N0"")]"

            .Cells(9, 3).SpanRows = 2
            .Cells(9, 3).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(9, 3).Text = "RESV"

            .Cells(9, 4).SpanRows = 2
            .Cells(9, 4).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(9, 4).Text = "[CInt(Aggregates!TrustTotalReserve.Value).ToString(""N0"")]"

            .Cells(9, 5).Text = "ACCS"
            .Cells(9, 6).Text = "[CInt(Aggregates!TrustTotalResAccess.Value).ToString(""N0"")]"
            .Cells(9, 7).Text = "[CInt(Aggregates!TrustTotalResAccessTimber.Value).ToString(""N0"")]"
            .Cells(9, 8).Text = "[CInt(Aggregates!TrustTotalResAccessTimberProductive.Value).ToString(""N0"")]"
            .Cells(9, 9).Text = "[CInt(Aggregates!TrustTotalResAccessTimberUnProductive.Value).ToString(""N0"")]"
            .Cells(9, 10).Text = "[CInt(Aggregates!TrustTotalResAccessWoodland.Value).ToString(""N0"")]"
            .Cells(9, 11).Text = "[CInt(Aggregates!TrustTotalResAccessWoodlandProductive.Value).ToString(""N0"")]"
            .Cells(9, 12).Text = "[CInt(Aggregates!TrustTotalResAccessWoodlandUnProductive.Value).ToString(""N0"")]"

            .Cells(10, 5).Text = "INAC"
            .Cells(10, 6).Text = "[CInt(Aggregates!TrustTotalResInAccess.Value).ToString(""N0"")]"
            .Cells(10, 7).Text = "[CInt(Aggregates!TrustTotalResInAccessTimber.Value).ToString(""N0"")]"
            .Cells(10, 8).Text = "[CInt(Aggregates!TrustTotalResInAccessTimberProductive.Value).ToString(""N0"")]"
            .Cells(10, 9).Text = "[CInt(Aggregates!TrustTotalResInAccessTimberUnProductive.Value).ToString(""N0"")]"
            .Cells(10, 10).Text = "[CInt(Aggregates!TrustTotalResInAccessWoodland.Value).ToString(""N0"")]"
            .Cells(10, 11).Text = "[CInt(Aggregates!TrustTotalResInAccessWoodlandProductive.Value).ToString(""N0"")]"
            .Cells(10, 12).Text = "[CInt(Aggregates!TrustTotalResInAccessWoodlandUnProductive.Value).ToString(""N0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Fills rows 11-15 with the same layout as the trust totals. These rows sit outside every
    ''' bound row group, so they print once after the last trust block.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)
        'Report Total
        With contentTable
            .Cells(11, 0).SpanCols = 13
            .Cells(11, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(11, 0).Style.Font = GroupHeadingFont
            .Cells(11, 0).Text = "REPORT TOTALS"

            .Cells(12, 0).SpanRows = 4
            .Cells(12, 0).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(12, 0).Text = "[CInt(Aggregates!ReportTotalReservation.Value).ToString(""N0"")]"

            .Cells(12, 1).SpanRows = 4
            .Cells(12, 1).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(12, 1).Text = "[CInt(Aggregates!ReportTotalForest.Value).ToString(""N0"")]"

            .Cells(12, 2).SpanRows = 4
            .Cells(12, 2).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(12, 2).Text = "[CInt(Aggregates!ReportTotalNonForest.Value).ToString(""N0"")]"

            .Cells(12, 3).SpanRows = 2
            .Cells(12, 3).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(12, 3).Text = "UNRV"

            .Cells(12, 4).SpanRows = 2
            .Cells(12, 4).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(12, 4).Text = "[CInt(Aggregates!ReportTotalUnReserve.Value).ToString(""N0"")]"

            .Cells(12, 5).Text = "ACCS"
            .Cells(12, 6).Text = "[CInt(Aggregates!ReportTotalUnResAccess.Value).ToString(""N0"")]"
            .Cells(12, 7).Text = "[CInt(Aggregates!ReportTotalUnResAccessTimber.Value).ToString(""N0"")]"
            .Cells(12, 8).Text = "[CInt(Aggregates!ReportTotalUnResAccessTimberCommercial.Value).ToString(""N0"")]"
            .Cells(12, 9).Text = "[CInt(Aggregates!ReportTotalUnResAccessTimberNonCommercial.Value).ToString(""N0"")]"
            .Cells(12, 10).Text = "[CInt(Aggregates!ReportTotalUnResAccessWoodland.Value).ToString(""N0"")]"
            .Cells(12, 11).Text = "[CInt(Aggregates!ReportTotalUnResAccessWoodlandCommercial.Value).ToString(""N0"")]"
            .Cells(12, 12).Text = "[CInt(Aggregates!ReportTotalUnResAccessWoodlandNonCommercial.Value).ToString(""N0"")]"

            .Cells(13, 5).Text = "INAC"
            .Cells(13, 6).Text = "[CInt(Aggregates!ReportTotalUnResInAccess.Value).ToString(""N0"")]"
            .Cells(13, 7).Text = "[CInt(Aggregates!ReportTotalUnResInAccessTimber.Value).ToString(""N0"")]"
            .Cells(13, 8).Text = "[CInt(Aggregates!ReportTotalUnResInAccessTimberProductive.Value).ToString(""N0"")]"
            .Cells(13, 9).Text = "[CInt(Aggregates!ReportTotalUnResInAccessTimberUnProductive.Value).ToString(""N0"")]"
            .Cells(13, 10).Text = "[CInt(Aggregates!ReportTotalUnResInAccessWoodland.Value).ToString(""N0"")]"
            .Cells(13, 11).Text = "[CInt(Aggregates!ReportTotalUnResInAccessWoodlandProductive.Value).ToString(""N0"")]"
            .Cells(13, 12).Text = "[CInt(Aggregates!ReportTotalUnResInAccessWoodLandUnProductive.Value).ToString(""N0"")]"

            .Cells(14, 3).SpanRows = 2
            .Cells(14, 3).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(14, 3).Text = "RESV"

            .Cells(14, 4).SpanRows = 2
            .Cells(14, 4).Style.TextAlignVert = AlignVertEnum.Top
            .Cells(14, 4).Text = "[CInt(Aggregates!ReportTotalReserve.Value).ToString(""N0"")]"

            .Cells(14, 5).Text = "ACCS"
            .Cells(14, 6).Text = "[CInt(Aggregates!ReportTotalResAccess.Value).ToString(""N0"")]"
            .Cells(14, 7).Text = "[CInt(Aggregates!ReportTotalResAccessTimber.Value).ToString(""N0"")]"
            .Cells(14, 8).Text = "[CInt(Aggregates!ReportTotalResAccessTimberProductive.Value).ToString(""N0"")]"
            .Cells(14, 9).Text = "[CInt(Aggregates!ReportTotalResAccessTimberUnProductive.Value).ToString(""N0"")]"
            .Cells(14, 10).Text = "[CInt(Aggregates!ReportTotalResAccessWoodland.Value).ToString(""N0"")]"
            .Cells(14, 11).Text = "[CInt(Aggregates!ReportTotalResAccessWoodlandProductive.Value).ToString(""N0"")]"
            .Cells(14, 12).Text = "[CInt(Aggregates!ReportTotalResAccessWoodlandUnProductive.Value).ToString(""N0"")]"

            .Cells(15, 5).Text = "INAC"
            .Cells(15, 6).Text = "[CInt(Aggregates!ReportTotalResInAccess.Value).ToString(""N0"")]"
            .Cells(15, 7).Text = "[CInt(Aggregates!ReportTotalResInAccessTimber.Value).ToString(""N0"")]"
            .Cells(15, 8).Text = "[CInt(Aggregates!ReportTotalResInAccessTimberProductive.Value).ToString(""N0"")]"
            .Cells(15, 9).Text = "[CInt(Aggregates!ReportTotalResInAccessTimberUnProductive.Value).ToString(""N0"")]"
            .Cells(15, 10).Text = "[CInt(Aggregates!ReportTotalResInAccessWoodland.Value).ToString(""N0"")]"
            .Cells(15, 11).Text = "[CInt(Aggregates!ReportTotalResInAccessWoodlandProductive.Value).ToString(""N0"")]"
            .Cells(15, 12).Text = "[CInt(Aggregates!ReportTotalResInAccessWoodlandUnProductive.Value).ToString(""N0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Registers one Sum per numeric query column, scoped to the trust group's binding with
    ''' RunningEnum.Group, so each total restarts at zero for each TrustReservation value. For
    ''' example, two trust reservations with 1,000 and 2,500 forest acres give TrustTotalForest
    ''' 3,500 in the trust block, and the non-trust block starts again from zero.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalAggregates(group As TableVectorGroup)

        With DataSchema.Aggregates

            'Trust Total
            .Add(New Aggregate("TrustTotalReservation", "Fields!ReservationAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalForest", "Fields!ForestAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalNonForest", "Fields!NonforestAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnReserve", "Fields!UnResvAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccess", "Fields!UnrvAccs.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessTimber", "Fields!UnrvAccsTimb.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessTimberCommercial", "Fields!UnrvAccsTimbComm.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessTimberNonCommercial", "Fields!UnrvAccsTimbNcom.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessWoodland", "Fields!UnrvAccsWood.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessWoodlandCommercial", "Fields!UnrvAccsWoodComm.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessWoodlandNonCommercial", "Fields!UnrvAccsWoodNcom.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccess", "Fields!UnrvInac.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessTimber", "Fields!UnrvInacTimb.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessTimberProductive", "Fields!UnrvInacTimbProd.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessTimberUnProductive", "Fields!UnrvInacTimbUnpr.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessWoodland", "Fields!UnrvInacWood.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessWoodlandProductive", "Fields!UnrvInacWoodProd.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessWoodLandUnProductive", "Fields!UnrvInacWoodUnpr.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))

            ' The reserved sums feed rows 9-10. Cells look aggregates up by name, so the order of
            ' these Add calls does not affect any value.
            .Add(New Aggregate("TrustTotalReserve", "Fields!ResvAcres.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccess", "Fields!ResvAccs.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessTimber", "Fields!ResvAccsTimb.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessTimberProductive", "Fields!ResvAccsTimbProd.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessTimberUnProductive", "Fields!ResvAccsTimbUnpr.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessWoodland", "Fields!ResvAccsWood.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessWoodlandProductive", "Fields!ResvAccsWoodProd.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessWoodlandUnProductive", "Fields!ResvAccsWoodUnpr.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccess", "Fields!ResvInac.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessTimber", "Fields!ResvInacTimb.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessTimberProductive", "Fields!ResvInacTimbProd.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessTimberUnProductive", "Fields!ResvInacTimbUnpr.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessWoodland", "Fields!ResvInacWood.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessWoodlandProductive", "Fields!ResvInacWoodProd.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessWoodlandUnProductive", "Fields!ResvInacWoodUnpr.Value", group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
        End With
    End Sub

    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
        ' These use the trust group's binding with RunningEnum.All, which runs on past each trust
        ' group, and are read only in rows 11-15, which lie outside the trust group. Each name
        ' must match an Aggregates! reference in BuildReportContentReportTotalGroup exactly.
        With DataSchema.Aggregates

            'Report Total
            .Add(New Aggregate("ReportTotalReservation", "Fields!ReservationAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            ' For example, a non-trust block summing to 4,000 forest acres and a trust block
            ' summing to 3,500 make ReportTotalForest read 7,500 in row 12.
            .Add(New Aggregate("ReportTotalForest", "Fields!ForestAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalNonForest", "Fields!NonforestAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnReserve", "Fields!UnResvAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccess", "Fields!UnrvAccs.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessTimber", "Fields!UnrvAccsTimb.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessTimberCommercial", "Fields!UnrvAccsTimbComm.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessTimberNonCommercial", "Fields!UnrvAccsTimbNcom.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessWoodland", "Fields!UnrvAccsWood.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessWoodlandCommercial", "Fields!UnrvAccsWoodComm.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessWoodlandNonCommercial", "Fields!UnrvAccsWoodNcom.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResInAccess", "Fields!UnrvInac.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResInAccessTimber", "Fields!UnrvInacTimb.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResInAccessTimberProductive", "Fields!UnrvInacTimbProd.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResInAccessTimberUnProductive", "Fields!UnrvInacTimbUnpr.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResInAccessWoodland", "Fields!UnrvInacWood.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResInAccessWoodlandProductive", "Fields!UnrvInacWoodProd.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResInAccessWoodLandUnProductive", "Fields!UnrvInacWoodUnpr.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))

            .Add(New Aggregate("ReportTotalReserve", "Fields!ResvAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResAccess", "Fields!ResvAccs.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResAccessTimber", "Fields!ResvAccsTimb.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResAccessTimberProductive", "Fields!ResvAccsTimbProd.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResAccessTimberUnProductive", "Fields!ResvAccsTimbUnpr.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResAccessWoodland", "Fields!ResvAccsWood.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResAccessWoodlandProductive", "Fields!ResvAccsWoodProd.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResAccessWoodlandUnProductive", "Fields!ResvAccsWoodUnpr.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResInAccess", "Fields!ResvInac.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResInAccessTimber", "Fields!ResvInacTimb.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResInAccessTimberProductive", "Fields!ResvInacTimbProd.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResInAccessTimberUnProductive", "Fields!ResvInacTimbUnpr.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResInAccessWoodland", "Fields!ResvInacWood.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResInAccessWoodlandProductive", "Fields!ResvInacWoodProd.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalResInAccessWoodlandUnProductive", "Fields!ResvInacWoodUnpr.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' Sets a one-row, two-column table as the page footer on every page, with a default top rule
    ''' and a 6-point base font.
    ''' </summary>
    Private Sub BuildReportFooter()
        Dim footerTable As New RenderTable() ' table for the FOOTER_A7
        PageLayout.PageFooter = footerTable
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        PageLayout.PageFooter.Style.FontSize = 6

        ' Align left for FOOTER_A7 cells.
        footerTable.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
        ' Align right for FOOTER_B7 cells.
        footerTable.Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right

        footerTable.Cells(0, 0).Text = "CFA05 Catalog of Forest Acres - National Detail"
        ' PageNo and PageCount are C1 tags filled per page at generation, printing for example 3
        ' of 12. This cell's BodyFont overrides the footer's 6-point size.
        footerTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        footerTable.Cells(0, 1).Style.Font = BodyFont
    End Sub
#End Region

    ''' <summary>
    ''' Clear empties the document. The three areas are then replaced because the build helpers
    ''' append to them, and a second BuildReport on the old areas would repeat every heading and
    ''' table. The fonts are kept, so the instance can be rebuilt until it is disposed.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

    ''' <summary>
    ''' A call through this class, the base type or IDisposable also disposes the fonts.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base disposes first. The fonts are released only when disposing is True, following
        ' the dispose pattern in which the finalizer path leaves other managed objects alone.
        ' After this call the fonts are disposed and a further BuildReport would use them.
        MyBase.Dispose(disposing)
        If Not disposing Then Return
        If ReportHeadingFont IsNot Nothing Then ReportHeadingFont.Dispose()
        If ReportSubHeadingFont IsNot Nothing Then ReportSubHeadingFont.Dispose()
        If GroupHeadingFont IsNot Nothing Then GroupHeadingFont.Dispose()
        If ColumnHeadingFont IsNot Nothing Then ColumnHeadingFont.Dispose()
        If BodyFont IsNot Nothing Then BodyFont.Dispose()
    End Sub
End Class
