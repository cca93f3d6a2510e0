' Builds a landscape C1 print document listing the forest acreage of each reservation for one
' region and fiscal year. Rows are grouped into trust and non-trust sections, with totals per
' section and for the whole report. BuildReport is the single entry point: it turns RegionCode and
' ReportYear into a SQL query, registers the data set under a shared name, then lays out the page,
' title, column headings, footer and a data-bound table before calling Generate. Table cells hold
' bracketed field and aggregate expressions that are evaluated during Generate, so aggregates
' registered after the cells are written still resolve. ClearReport empties the document and
' replaces the three layout areas, and Dispose releases the shared fonts.
Imports System.Text
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding

''' <summary>
''' Through IInFoDatReport, callers set the four data properties, read ReportName, and drive output
''' with BuildReport and ClearReport.
''' </summary>
Public Class CFA03RegionListing
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region "Constructors"

    ''' <summary>
    ''' Does no setup of its own, so the caller must assign ConnectionString, RegionCode, RegionName
    ''' and ReportYear before calling BuildReport, which reads all four.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(info As String)

    End Sub

    Private Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)
    End Sub

#End Region

#Region " Members/Properties "

    ''' <summary>
    ''' Returned by ReportName and used nowhere else; the footer prints its own fixed title text.
    ''' </summary>
    Const Name As String = "Regional Detail Listing"
    ''' <summary>
    ''' Key under which BuildReport registers the query's data set and under which each bound row
    ''' group in BuildReportContent looks it up again. Both sides use this one constant, so the
    ''' names stay in step.
    ''' </summary>
    Const CFAData As String = "CFAData"

    ''' <summary>
    ''' Each font is created once per instance and reused by every build. Dispose releases all five,
    ''' so they belong to this document and should not be handed to objects that outlive it.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)

    ''' <summary>
    ''' Not ReadOnly because ClearReport swaps in fresh areas. TitleArea and ContentArea are added
    ''' to Body, while ColumnHeadingArea is reached only as ContentArea's vertical header.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

    ''' <summary>
    ''' ConnectionString feeds the ADO data source, RegionCode and ReportYear go into the WHERE
    ''' clause, and RegionName goes into the third title line.
    ''' </summary>
    Property ConnectionString As String Implements IInFoDatReport.ConnectionString
    Property RegionCode As String Implements IInFoDatReport.RegionCode
    Property RegionName As String Implements IInFoDatReport.RegionName
    Property ReportYear As Short Implements IInFoDatReport.ReportYear

    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub BuildReport() Implements IInFoDatReport.BuildReport
        ' The data source and data set must be in DataSchema before BuildReportContent runs,
        ' because that method fetches the set by the CFAData name to bind its row groups.
        Dim rptDSourcePick As New DataSource(DataProviderEnum.ADO, ConnectionString)
        Dim rptDSPickCFADetail As DataSet

        ' The query text is built from the current RegionCode and ReportYear, so those must be set
        ' before this call.
        Dim sDetail As String = BuildDataSetQuery()

        rptDSPickCFADetail = New DataSet(rptDSourcePick, sDetail) With {.Name = CFAData}

        DataSchema.DataSources.Add(rptDSourcePick)
        DataSchema.DataSets.Add(rptDSPickCFADetail)

        ' The builders fill the three areas and the page layout; nothing is rendered until
        ' Generate at the end of this method.
        BuildPageLayout()
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Only TitleArea and ContentArea join the body. ColumnHeadingArea is shown through
        ' ContentArea.HeaderVert, so it appears above the table and again on each page the table
        ' spans.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)

        ' Generate evaluates the bracketed cell expressions against the data set and aggregates
        ' and paginates the result; ClearReport is the reset to use between builds.
        Generate()
    End Sub

    Private Sub BuildPageLayout()
        ' set the page margins
        With PageLayout.PageSettings
            ' Landscape orientation with half-inch margins on all four sides gives the 13-column
            ' table the widest printable area these settings allow.
            .Landscape = True
            .LeftMargin = New Unit(0.50, UnitTypeEnum.Inch)
            .RightMargin = New Unit(0.50, UnitTypeEnum.Inch)
            .TopMargin = New Unit(0.50, UnitTypeEnum.Inch)
            .BottomMargin = New Unit(0.50, UnitTypeEnum.Inch)
        End With
    End Sub

    ''' <summary>
    ''' Returns a SELECT of 38 columns whose aliases are the names used by the Fields! expressions
    ''' in the table cells and in the aggregates. Renaming an alias breaks every expression that
    ''' reads it. The result is filtered to one region, one fiscal year and positive forest acreage,
    ''' then sorted.
    ''' </summary>
    Private Function BuildDataSetQuery() As String

        Dim sbSQL As New StringBuilder

        ' Every fragment ends with a space or a line break, so the appended pieces stay separate
        ' tokens when joined.
        sbSQL.AppendLine("SELECT ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.TrustReservation            		AS TrustReservation, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ReservationCode             		AS ReservationCode, ")
        ' ReservationName comes back as ForestName, the name shown in the gray row of each
        ' reservation block. TrustReservation and ReservationCode are not summed; they drive
        ' grouping, the section heading and the name row.
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ReservationName                  		AS ForestName, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ReservationAcres       AS ReservationAcres, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ForestAcres            AS ForestAcres, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.TimberedAcres          AS TimberedAcres, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.WoodlandAcres          AS WoodlandAcres, ")
        ' Several aliases differ from the source column in case or spelling, such as
        ' NonforestAcres and UnResvAcres here. The cell and aggregate expressions use the alias
        ' form.
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.NonForestAcres         AS NonforestAcres, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAcres              AS UnResvAcres, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAcres              AS ResvAcres, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvACCS               AS UnrvAccs, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvINAC               AS UnrvInac, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvACCS               AS ResvAccs, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvINAC               AS ResvInac, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimb           AS UnrvAccsTimb, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWood           AS UnrvAccsWood, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimb           AS UnrvInacTimb, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWood           AS UnrvInacWood, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimb           AS ResvAccsTimb, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWood           AS ResvAccsWood, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimb           AS ResvInacTimb, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWood           AS ResvInacWood, ")

        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimbComm      	AS UnrvAccsTimbComm, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimbNcom      	AS UnrvAccsTimbNcom, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWoodComm      	AS UnrvAccsWoodComm, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWoodNcom      	AS UnrvAccsWoodNcom, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimbProd      	AS UnrvInacTimbProd, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimbUnpr      	AS UnrvInacTimbUnpr, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWoodProd      	AS UnrvInacWoodProd, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWoodUnpr      	AS UnrvInacWoodUnpr, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimbProd      	AS ResvAccsTimbProd, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimbUnpr      	AS ResvAccsTimbUnpr, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWoodProd      	AS ResvAccsWoodProd, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWoodUnpr      	AS ResvAccsWoodUnpr, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimbProd      	AS ResvInacTimbProd, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimbUnpr      	AS ResvInacTimbUnpr, ")
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWoodProd      	AS ResvInacWoodProd, ")
        ' The last selected column has no trailing comma because FROM follows.
        sbSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWoodUnpr      	AS ResvInacWoodUnpr ")
        sbSQL.AppendLine("FROM FMIPCatalogOfForestAcresReport ")
        ' A null RegionCode becomes an empty string, and each double quote inside it is doubled so
        ' it stays inside the quoted literal. For example, a code of A"B is written as "A""B".
        ' AppendFormat adds no line break, so the trailing space separates this clause from the
        ' next.
        sbSQL.AppendFormat("WHERE (((FMIPCatalogOfForestAcresReport.RegionCode)=""{0}"") ", If(RegionCode, String.Empty).Replace("""", """"""))
        ' ReportYear is a Short, so it is written as a bare number with no quotes; a value of 7
        ' yields FiscalYear)=7.
        sbSQL.AppendFormat("AND ((FMIPCatalogOfForestAcresReport.FiscalYear)={0}) ", ReportYear)
        ' Closes the WHERE parentheses opened on the RegionCode line and keeps only rows whose
        ' ForestAcres is above zero. Rows with zero or NULL forest acreage neither appear nor
        ' count toward any total.
        sbSQL.AppendLine("AND ((FMIPCatalogOfForestAcresReport.ForestAcres)>0))")
        ' Sorting by TrustReservation first keeps each trust value's rows together for the outer
        ' row group, and orders reservations by name within each section.
        sbSQL.Append("ORDER BY FMIPCatalogOfForestAcresReport.TrustReservation, FMIPCatalogOfForestAcresReport.ReservationName;")

        Return sbSQL.ToString
    End Function

    ''' <summary>
    ''' Produces three centered lines: the main heading in the 14-point font with 10 points below
    ''' it, then two 12-point lines. The last line names the region from RegionName; a null
    ''' RegionName leaves it starting with a space before Region.
    ''' </summary>
    Private Sub BuildReportHeading()
        Dim titleRenderTextInline As New RenderText

        With TitleArea
            ' The 24-point bottom spacing separates the title block from the table below it.
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
        End With

        titleRenderTextInline.Text = "National Indian Forestry Database"
        With titleRenderTextInline
            .Style.Font = ReportHeadingFont
            .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
            .Style.TextAlignHorz = AlignHorzEnum.Center
        End With

        TitleArea.Children.Add(titleRenderTextInline)

        TitleArea.Children.Add(New RenderText("Catalog of Forest Acres", ReportSubHeadingFont, AlignHorzEnum.Center))
        TitleArea.Children.Add(New RenderText($"{RegionName} Region Forested Reservations Listing", ReportSubHeadingFont, AlignHorzEnum.Center))

    End Sub

    ''' <summary>
    ''' Builds a two-row, 13-column header whose columns line up with the content table. Columns 0–2
    ''' hold the acre totals; 3 and 4 the Reserved/Unreserved label and its acres; 5 and 6 the
    ''' Accessible/Inaccessible label and its acres; 7–9 timberland and 10–12 woodland, each as a
    ''' total followed by two sub-categories.
    ''' </summary>
    Private Sub BuildColumnHeadings()
        Dim columnHeadingTable As New RenderTable
        ' The same 0.25-point black grid line is used for the content table, so header and body
        ' borders match.
        Dim line1pt As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ColumnHeadingArea.Children.Add(columnHeadingTable)

        With ColumnHeadingArea
            .Style.TextAlignHorz = AlignHorzEnum.Center
            .Style.TextAlignVert = AlignVertEnum.Center
            .Style.Font = ColumnHeadingFont
        End With

        ' Attaching the area as ContentArea's vertical header puts it above the table and repeats
        ' it wherever the table breaks across pages.
        ContentArea.HeaderVert = ColumnHeadingArea

        With columnHeadingTable
            .Style.GridLines.All = line1pt

            ' A cell spanned by SpanCols or SpanRows covers its neighbours. That is why row 0 sets
            ' only the anchors at columns 0, 3, 4, 5, 6, 7 and 10, and row 1 leaves columns 3–6
            ' unset.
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

            '##Timberland,         SpanHorz 3
            .Cells(0, 7).SpanCols = 3
            .Cells(0, 7).Text = "Timberland"

            '##Woodland,      SpanHorz 3
            .Cells(0, 10).SpanCols = 3
            .Cells(0, 10).Text = "WoodLand"

            ' Row 1 sub-labels the three columns under Total Acres, and the three under each of
            ' Timberland and WoodLand.
            .Cells(1, 0).Text = "Reservation"
            .Cells(1, 1).Text = "Forest"
            .Cells(1, 2).Text = "Non Forest"

            .Cells(1, 7).Text = "Total"
            .Cells(1, 8).Text = "Commercial/Productive"
            .Cells(1, 9).Text = "NonComm/NonProd"
            .Cells(1, 10).Text = "Total"
            .Cells(1, 11).Text = "Commercial/Productive"
            .Cells(1, 12).Text = "NonComm/NonProd"

        End With

    End Sub

    ''' <summary>
    ''' Lays out a 16-row template table and turns row ranges into data-bound groups. Rows 0–10
    ''' repeat once per TrustReservation value, rows 1–5 once per ReservationCode within that, and
    ''' rows 2–5 once per data row within that. Rows 11–15 belong to no bound group and print once
    ''' after everything else.
    ''' </summary>
    Private Sub BuildReportContent()
        Dim contentTable As New RenderTable
        Dim trustGroup As TableVectorGroup
        ' A 0.25-point black line for every grid line of the content table.
        Dim line1pt As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With contentTable
            .Style.GridLines.All = line1pt
            ' 12 points of padding on every cell.
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Point)
        End With

        ' Cell contents are written before the row groups are defined. The groups refer to row
        ' indexes, so the three builders and the ranges below must agree on the row numbering.
        BuildReportContentDetail(contentTable)
        BuildReportContentTrustTotalGroup(contentTable)
        BuildReportContentReportTotalGroup(contentTable)

        ' RowGroups takes a first row and a count, so (0, 11) covers rows 0 through 10: the
        ' section heading, the reservation block and the section totals. The totals rows therefore
        ' render once, at the end of each trust section.
        trustGroup = contentTable.RowGroups(0, 11)

        With trustGroup
            ' Grouping on TrustReservation makes rows 0 and 6–10 appear once per distinct value.
            ' Because the query sorts on that field first, each value forms one contiguous run.
            .DataBinding.Grouping.Expressions.Add("Fields!TrustReservation.Value")
            .DataBinding.DataSource = DataSchema.DataSets(CFAData)
            ' Split lets a long trust section continue onto the next page.
            .SplitBehavior = SplitBehaviorEnum.Split
        End With

        ' (1, 5) covers rows 1–5, the gray name row plus the four value rows. Avoid asks the
        ' renderer to keep one reservation's block from breaking across pages.
        With contentTable.RowGroups(1, 5)
            .DataBinding.Grouping.Expressions.Add("Fields!ReservationCode.Value")
            .DataBinding.DataSource = DataSchema.DataSets(CFAData)
            .SplitBehavior = SplitBehaviorEnum.Avoid
        End With


        ' (2, 4) covers rows 2–5. With no grouping expression, these rows repeat for each data row
        ' of the current reservation, so a code with two records prints two value blocks under one
        ' name row.
        With contentTable.RowGroups(2, 4)
            .DataBinding.DataSource = DataSchema.DataSets(CFAData)
            .SplitBehavior = SplitBehaviorEnum.Split
        End With

        ' Rows 11–15 hold the report totals. They are not bound to data, so they print once, and
        ' Avoid keeps the block together.
        contentTable.RowGroups(11, 5).SplitBehavior = SplitBehaviorEnum.Avoid

        ' Both aggregate sets use the outer group's binding and differ only in running scope. The
        ' aggregates are registered after the cells that name them, which still works because the
        ' names are resolved at Generate time.
        BuildReportContentTrustTotalAggregates(trustGroup)
        BuildReportContentReportTotalAggregates(trustGroup)

        With ContentArea
            .Children.Add(contentTable)
            ' Far alignment right-aligns the numbers by default; the heading and name cells
            ' override it with Near.
            .Style.TextAlignHorz = AlignHorzEnum.Far
            .Style.TextAlignVert = AlignVertEnum.Center
            .Style.Font = BodyFont
        End With

    End Sub

    ''' <summary>
    ''' Fills rows 0–5 with the per-reservation layout. Each value cell uses
    ''' CInt(field).ToString("N0"), which rounds to a whole number and adds group separators with no
    ''' decimals. For example, 12345.6 prints as 12,346 under a culture that uses comma separators.
    ''' </summary>
    Private Sub BuildReportContentDetail(contentTable As RenderTable)
        With contentTable
            '## Region-Trust           (need NON-TRUST or TRUST)
            .Cells(0, 0).SpanCols = 13
            .Cells(0, 0).Style.Font = GroupHeadingFont
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Near
            ' IIf shows TRUST when the row's TrustReservation value is true and NON-TRUST
            ' otherwise. This heading sits in the outer group's first row, so it prints once per
            ' section.
            .Cells(0, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS"
            .Cells(1, 0).SpanCols = 13
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Near
            .Cells(1, 0).Style.BackColor = Color.LightGray
            ' Row 1 starts the reservation group, so the name and code print once per reservation
            ' on a light gray band across all 13 columns.
            .Cells(1, 0).Text = "[Fields!ForestName.Value] ([Fields!ReservationCode.Value])"

            ' Columns 0–2 span rows 2–5, so the three overall acre figures sit beside all four
            ' category rows, aligned to the top.
            .Cells(2, 0).SpanRows = 4
            .Cells(2, 0).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(2, 0).Text = "[CInt(Fields!ReservationAcres.Value).ToString(""N0"")]"
            .Cells(2, 1).SpanRows = 4
            .Cells(2, 1).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(2, 1).Text = "[CInt(Fields!ForestAcres.Value).ToString(""N0"")]"
            .Cells(2, 2).SpanRows = 4
            .Cells(2, 2).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(2, 2).Text = "[CInt(Fields!NonforestAcres.Value).ToString(""N0"")]"

            ' Columns 3 and 4 span two rows each, pairing the UNRV label and its acres with the
            ' ACCS and INAC rows beside them. Rows 4–5 repeat the pattern for RESV.
            .Cells(2, 3).SpanRows = 2
            .Cells(2, 3).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(2, 3).Text = "UNRV"
            .Cells(2, 4).SpanRows = 2
            .Cells(2, 4).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(2, 4).Text = "[CInt(Fields!UnResvAcres.Value).ToString(""N0"")]"
            .Cells(2, 5).Text = "ACCS"
            .Cells(2, 6).Text = "[CInt(Fields!UnrvAccs.Value).ToString(""N0"")]"
            .Cells(2, 7).Text = "[CInt(Fields!UnrvAccsTimb.Value).ToString(""N0"")]"
            ' In the UNRV ACCS row, columns 8–9 and 11–12 read the Comm and Ncom fields, while the
            ' other three rows read Prod and Unpr. The header labels both pairs as
            ' Commercial/Productive and NonComm/NonProd.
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
            .Cells(4, 3).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(4, 3).Text = "RESV"
            .Cells(4, 4).SpanRows = 2
            .Cells(4, 4).Style.TextAlignVert = AlignVertEnum.Near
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
    ''' Rows 6–10 mirror rows 0 and 2–5 with the same spans and labels, but read Aggregates! names
    ''' instead of fields. Each name must match one registered in
    ''' BuildReportContentTrustTotalAggregates.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalGroup(contentTable As RenderTable)
        With contentTable


            '## Region-Trust           (need NON-TRUST or TRUST)
            .Cells(6, 0).SpanCols = 13
            .Cells(6, 0).Style.TextAlignHorz = AlignHorzEnum.Near
            .Cells(6, 0).Style.Font = GroupHeadingFont
            ' Reads the current group's TrustReservation, so the totals heading names the section
            ' it closes.
            .Cells(6, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS TOTALS"

            .Cells(7, 0).SpanRows = 4
            .Cells(7, 0).Style.TextAlignVert = AlignVertEnum.Near
            ' The three overall totals span rows 7–10, like columns 0–2 of the detail block.
            .Cells(7, 0).Text = "[CInt(Aggregates!TrustTotalReservation.Value).ToString(""N0"")]"
            .Cells(7, 1).SpanRows = 4
            .Cells(7, 1).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(7, 1).Text = "[CInt(Aggregates!TrustTotalForest.Value).ToString(""N0"")]"
            .Cells(7, 2).SpanRows = 4
            .Cells(7, 2).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(7, 2).Text = "[CInt(Aggregates!TrustTotalNonForest.Value).ToString(""N0"")]"

            .Cells(7, 3).SpanRows = 2
            .Cells(7, 3).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(7, 3).Text = "UNRV"
            .Cells(7, 4).SpanRows = 2
            .Cells(7, 4).Style.TextAlignVert = AlignVertEnum.Near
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
            .Cells(9, 3).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(9, 3).Text = "RESV"
            .Cells(9, 4).SpanRows = 2
            .Cells(9, 4).Style.TextAlignVert = AlignVertEnum.Near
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
    ''' Rows 11–15 repeat the totals layout for the whole report using the ReportTotal aggregates.
    ''' Row 11 is a fixed heading with no field reference because these rows sit outside every bound
    ''' group.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)
        With contentTable

            .Cells(11, 0).SpanCols = 13
            .Cells(11, 0).Style.TextAlignHorz = AlignHorzEnum.Near
            .Cells(11, 0).Style.Font = GroupHeadingFont
            .Cells(11, 0).Text = "REPORT TOTALS"

            .Cells(12, 0).SpanRows = 4
            .Cells(12, 0).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(12, 0).Text = "[CInt(Aggregates!ReportTotalReservation.Value).ToString(""N0"")]"
            .Cells(12, 1).SpanRows = 4
            .Cells(12, 1).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(12, 1).Text = "[CInt(Aggregates!ReportTotalForest.Value).ToString(""N0"")]"
            .Cells(12, 2).SpanRows = 4
            .Cells(12, 2).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(12, 2).Text = "[CInt(Aggregates!ReportTotalNonForest.Value).ToString(""N0"")]"

            .Cells(12, 3).SpanRows = 2
            .Cells(12, 3).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(12, 3).Text = "UNRV"
            .Cells(12, 4).SpanRows = 2
            .Cells(12, 4).Style.TextAlignVert = AlignVertEnum.Near
            ' Each cell here reads the ReportTotal aggregate of the same column as the TrustTotal
            ' cell in the matching row of rows 7–10.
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
            .Cells(14, 3).Style.TextAlignVert = AlignVertEnum.Near
            .Cells(14, 3).Text = "RESV"
            .Cells(14, 4).SpanRows = 2
            .Cells(14, 4).Style.TextAlignVert = AlignVertEnum.Near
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

#Region " Trust Total "

    ''' <summary>
    ''' Registers one Sum aggregate for each of 33 selected numeric columns, named after the row
    ''' 7–10 cells that read them. RunningEnum.Grouping restarts each sum at the start of every
    ''' trust section, so a section's totals cover only its own rows.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalAggregates(group As TableVectorGroup)
        With DataSchema.Aggregates

            .Add(New Aggregate("TrustTotalReservation", "Fields!ReservationAcres.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalForest", "Fields!ForestAcres.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalNonForest", "Fields!NonforestAcres.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))

            .Add(New Aggregate("TrustTotalUnReserve", "Fields!UnResvAcres.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccess", "Fields!UnrvAccs.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessTimber", "Fields!UnrvAccsTimb.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessTimberCommercial", "Fields!UnrvAccsTimbComm.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessTimberNonCommercial", "Fields!UnrvAccsTimbNcom.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessWoodland", "Fields!UnrvAccsWood.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessWoodlandCommercial", "Fields!UnrvAccsWoodComm.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessWoodlandNonCommercial", "Fields!UnrvAccsWoodNcom.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))

            .Add(New Aggregate("TrustTotalUnResInAccess", "Fields!UnrvInac.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessTimber", "Fields!UnrvInacTimb.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessTimberProductive", "Fields!UnrvInacTimbProd.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessTimberUnProductive", "Fields!UnrvInacTimbUnpr.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessWoodland", "Fields!UnrvInacWood.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResInAccessWoodlandProductive", "Fields!UnrvInacWoodProd.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            ' This name spells WoodLand with a capital L, as does the row 8 cell that reads it, so
            ' the two must change together.
            .Add(New Aggregate("TrustTotalUnResInAccessWoodLandUnProductive", "Fields!UnrvInacWoodUnpr.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))

            .Add(New Aggregate("TrustTotalReserve", "Fields!ResvAcres.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccess", "Fields!ResvAccs.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessTimber", "Fields!ResvAccsTimb.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessTimberProductive", "Fields!ResvAccsTimbProd.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessTimberUnProductive", "Fields!ResvAccsTimbUnpr.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessWoodland", "Fields!ResvAccsWood.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessWoodlandProductive", "Fields!ResvAccsWoodProd.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResAccessWoodlandUnProductive", "Fields!ResvAccsWoodUnpr.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))

            .Add(New Aggregate("TrustTotalResInAccess", "Fields!ResvInac.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessTimber", "Fields!ResvInacTimb.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessTimberProductive", "Fields!ResvInacTimbProd.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessTimberUnProductive", "Fields!ResvInacTimbUnpr.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessWoodland", "Fields!ResvInacWood.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessWoodlandProductive", "Fields!ResvInacWoodProd.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalResInAccessWoodlandUnProductive", "Fields!ResvInacWoodUnpr.Value", group.DataBinding, RunningEnum.Grouping, AggregateFuncEnum.Sum))

        End With
    End Sub

#End Region

#Region " Report Total "
    ''' <summary>
    ''' Registers the same 33 sums over the same fields and binding, but RunningEnum.All accumulates
    ''' across every group. For example, a trust section with 100 and 50 forest acres and a
    ''' non-trust section with 30 show TrustTotalForest as 150 and then 30, while ReportTotalForest
    ''' shows 180 in row 12.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
        With DataSchema.Aggregates

            .Add(New Aggregate("ReportTotalReservation", "Fields!ReservationAcres.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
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

#End Region

    ''' <summary>
    ''' The page footer is a two-column table: the left cell holds the fixed report title and the
    ''' right cell holds the page counter.
    ''' </summary>
    Private Sub BuildReportFooter()
        Dim footerTable As New RenderTable

        PageLayout.PageFooter = footerTable
        With PageLayout.PageFooter
            .Style.Borders.Top = LineDef.Default
            ' Font size 6 applies to the footer as a whole, but cell (0, 1) then takes BodyFont,
            ' so the page counter prints at 10 points.
            .Style.FontSize = 6
        End With

        With footerTable
            ' DirectCast to TableVector exposes the column's Style, so the alignment applies to
            ' every cell in that column.
            DirectCast(.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Near
            DirectCast(.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Far
            .Cells(0, 0).Text = "CFA03 Catalog of Forest Acres - Regional Detail"
            ' [PageNo] and [PageCount] are document tags filled in during Generate; page 3 of a
            ' 12-page run prints as 3 of 12.
            .Cells(0, 1).Text = "[PageNo] of [PageCount]"
            .Cells(0, 1).Style.Font = BodyFont
        End With

    End Sub

    ''' <summary>
    ''' Clear empties the document. The three areas are replaced because the old ones still hold the
    ''' previous build's children, and BuildReport adds new children to whatever areas these fields
    ''' reference.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

    ''' <summary>
    ''' Runs through any reference Dispose is called on. The base document is disposed first,
    ''' before the fonts its content used.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' When reached from a finalizer with disposing False, the fonts are left alone, since
        ' managed objects may already have been finalized by then.
        If Not disposing Then Return

        ReportHeadingFont?.Dispose()
        ReportSubHeadingFont?.Dispose()
        GroupHeadingFont?.Dispose()
        ColumnHeadingFont?.Dispose()
        BodyFont?.Dispose()
    End Sub

#End Region

End Class
