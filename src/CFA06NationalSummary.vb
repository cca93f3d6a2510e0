' Produces a landscape printable report of forest acreage for one fiscal year, summed by trust
' status and by region, on top of the C1 preview document it inherits. BuildReport registers an
' OleDb data source and one grouped SQL dataset. It then builds a title block, a column-heading
' table, a page footer and a 16-row content template whose row groups are bound to that dataset,
' and finally generates the document. The template repeats per trust value and per region, and its
' totals rows read named sum aggregates registered in the document's data schema. The render areas
' are shared fields that ClearReport replaces between builds, while the fonts live as long as the
' object and are released in Dispose.
Option Explicit On
Option Strict On


''' <summary>
''' Callers set ConnectionString and ReportYear, then call BuildReport. ClearReport empties the base
''' document and replaces the three render areas, so a later BuildReport starts from empty areas
''' instead of adding to the previous ones.
''' </summary>
Public Class CFA06NationalSummary
    Inherits C1.C1Preview.C1PrintDocument
    Implements IInFoDatReport

    ''' <summary>
    ''' Returned by ReportName. The footer text in BuildReportFooter is a separate literal and does
    ''' not use this value.
    ''' </summary>
    Private Const Name As String = "National Summary Listing"
    ''' <summary>
    ''' Given to the dataset in BuildReport and used by every row group in BuildReportContent to
    ''' look it up in DataSchema.DataSets, so both uses must stay identical.
    ''' </summary>
    Private Const CFAData As String = "CFAData"

    ''' <summary>
    ''' The fonts are created once per instance and reused across rebuilds. ClearReport does not
    ''' recreate them, so they stay valid after a reset until Dispose releases them.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As Font = New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As Font = New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As Font = New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As Font = New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As Font = New Font("Arial", 10)
    ''' <summary>
    ''' Holds the four centered title lines. It is added to Body ahead of ContentArea, so the title
    ''' prints above the data.
    ''' </summary>
    Private TitleArea As C1.C1Preview.RenderArea = New C1.C1Preview.RenderArea()
    ''' <summary>
    ''' Never added to Body directly. BuildColumnHeadings attaches it as ContentArea.HeaderVert, so
    ''' it is laid out together with the content table.
    ''' </summary>
    Private ColumnHeadingArea As C1.C1Preview.RenderArea = New C1.C1Preview.RenderArea()
    ''' <summary>
    ''' Receives the data-bound content table and is the second child added to Body.
    ''' </summary>
    Private ContentArea As C1.C1Preview.RenderArea = New C1.C1Preview.RenderArea()

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal info As String)
        MyBase.New()
    End Sub

    Private Sub New(ByVal info As String, _
                    ByVal doNotResetPageSettingsToDefault As Boolean, _
                    ByVal doNotUpdatePageCount As Boolean)
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Read by BuildReport as the OleDb connection string, so it must be set before BuildReport
    ''' runs.
    ''' </summary>
    Public Property ConnectionString() As String Implements IInFoDatReport.ConnectionString

    Public Property RegionCode() As String Implements IInFoDatReport.RegionCode

    Public Property RegionName() As String Implements IInFoDatReport.RegionName

    ''' <summary>
    ''' Used twice: as the FiscalYear filter in the SQL and in the 'Status as of FY' title line.
    ''' Because it is a Short, it is formatted as a bare number and the SQL needs no quoting around
    ''' it.
    ''' </summary>
    Public Property ReportYear() As Short Implements IInFoDatReport.ReportYear

    Public ReadOnly Property ReportName() As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

    Public Sub BuildReport() Implements IInFoDatReport.BuildReport
        ' The OleDb provider choice means ConnectionString must be an OLE DB connection string.
        Dim dataSource As New C1.C1Preview.DataBinding.DataSource(C1.C1Preview.DataBinding.DataProviderEnum.OleDb, Me.ConnectionString)

        Dim sql As String = BuildDataSetQuery()
        Dim dataSet As New C1.C1Preview.DataBinding.DataSet(dataSource, sql)
        ' BuildReportContent finds this dataset again by this name (see CFAData).
        dataSet.Name = CFAData

        ' Both must be registered before BuildReportContent runs, because that method looks the
        ' dataset up by name in DataSchema.DataSets.
        Me.DataSchema.DataSources.Add(dataSource)
        Me.DataSchema.DataSets.Add(dataSet)

        BuildPageLayout() ' must be first so page layout/size is set
        BuildReportHeading()
        ' Fills ColumnHeadingArea and hooks it to ContentArea as its header. Both methods work on
        ' the same shared area objects, so these two calls can come in either order.
        BuildColumnHeadings()
        ' Sets the page footer through PageLayout, not through Body.
        BuildReportFooter()
        BuildReportContent()

        ' Only TitleArea and ContentArea go into Body. The column headings travel with ContentArea
        ' through HeaderVert, and the footer travels through PageLayout.
        Me.Body.Children.Add(TitleArea)

        Me.Body.Children.Add(ContentArea)

        ' Evaluates every bracketed cell expression, row-group binding and aggregate set up above
        ' against the dataset, and lays out the pages.
        Me.Generate()
    End Sub

    Private Sub BuildPageLayout()
        With Me.PageLayout.PageSettings
            ' Landscape orientation with half-inch margins gives the 13-column tables their width.
            .Landscape = True
            .LeftMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .RightMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .TopMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .BottomMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
        End With
    End Sub

    Private Function BuildDataSetQuery() As String
        ' Builds a single query that returns one row per TrustReservation and RegionName pair,
        ' with a record count and sums of every acreage column.
        Dim sql As New System.Text.StringBuilder()

        sql.AppendLine("SELECT ")
        ' Each alias is the name that the Fields! expressions in the content cells and the
        ' aggregate definitions read. Renaming an alias means renaming every use of it.
        sql.AppendLine("TrustReservation            		                AS TrustReservation, ")
        sql.AppendLine("RegionName 								        AS RegionName, ")
        sql.AppendLine("COUNT(ReservationCode) 	                        AS iResCount, ")
        sql.AppendLine("SUM(ReservationAcres) 						        AS SumOfReservationAcres, ")
        sql.AppendLine("SUM(ForestAcres) 								    AS SumOfForestAcres, ")
        sql.AppendLine("SUM(NonForestAcres) 							    AS SumOfNonForestAcres, ")
        sql.AppendLine("SUM(UnrvAcres) 									AS SumOfUnResvAcres, ")
        sql.AppendLine("SUM(ResvAcres) 									AS SumOfResvAcres, ")
        sql.AppendLine("SUM(UnrvACCS) 									    AS SumOfUnrvAccs, ")
        sql.AppendLine("SUM(UnrvINAC) 									    AS SumOfUnrvInac, ")
        sql.AppendLine("SUM(ResvACCS) 									    AS SumOfResvAccs, ")
        sql.AppendLine("SUM(ResvINAC) 									    AS SumOfResvInac, ")
        sql.AppendLine("SUM(UnrvAccsTimb) 								    AS SumOfUnrvAccsTimb, ")
        sql.AppendLine("SUM(UnrvAccsWood) 								    AS SumOfUnrvAccsWood, ")
        sql.AppendLine("SUM(UnrvInacTimb) 								    AS SumOfUnrvInacTimb, ")
        sql.AppendLine("SUM(UnrvInacWood) 								    AS SumOfUnrvInacWood, ")
        sql.AppendLine("SUM(ResvAccsTimb) 								    AS SumOfResvAccsTimb, ")
        sql.AppendLine("SUM(ResvAccsWood) 								    AS SumOfResvAccsWood, ")
        sql.AppendLine("SUM(ResvInacTimb) 								    AS SumOfResvInacTimb, ")
        sql.AppendLine("SUM(ResvInacWood) 								    AS SumOfResvInacWood, ")
        sql.AppendLine("SUM(UnrvAccsTimbComm) 							    AS SumOfUnrvAccsTimbComm, ")
        sql.AppendLine("SUM(UnrvAccsTimbNcom) 							    AS SumOfUnrvAccsTimbNcom, ")
        sql.AppendLine("SUM(UnrvAccsWoodComm) 							    AS SumOfUnrvAccsWoodComm, ")
        sql.AppendLine("SUM(UnrvAccsWoodNcom) 							    AS SumOfUnrvAccsWoodNcom, ")
        sql.AppendLine("SUM(UnrvInacTimbProd) 							    AS SumOfUnrvInacTimbProd, ")
        sql.AppendLine("SUM(UnrvInacTimbUnpr) 							    AS SumOfUnrvInacTimbUnpr, ")
        sql.AppendLine("SUM(UnrvInacWoodProd) 							    AS SumOfUnrvInacWoodProd, ")
        sql.AppendLine("SUM(UnrvInacWoodUnpr) 							    AS SumOfUnrvInacWoodUnpr, ")
        sql.AppendLine("SUM(ResvAccsTimbProd) 							    AS SumOfResvAccsTimbProd, ")
        sql.AppendLine("SUM(ResvAccsTimbUnpr) 							    AS SumOfResvAccsTimbUnpr, ")
        sql.AppendLine("SUM(ResvAccsWoodProd) 							    AS SumOfResvAccsWoodProd, ")
        sql.AppendLine("SUM(ResvAccsWoodUnpr) 							    AS SumOfResvAccsWoodUnpr, ")
        sql.AppendLine("SUM(ResvInacTimbProd) 							    AS SumOfResvInacTimbProd, ")
        sql.AppendLine("SUM(ResvInacTimbUnpr) 							    AS SumOfResvInacTimbUnpr, ")
        sql.AppendLine("SUM(ResvInacWoodProd) 							    AS SumOfResvInacWoodProd, ")
        sql.AppendLine("SUM(ResvInacWoodUnpr) 							    AS SumOfResvInacWoodUnpr ")
        sql.AppendLine("FROM FMIPCatalogOfForestAcresReport ")
        ' AppendFormat adds no line break, so the trailing space keeps the year apart from the
        ' next clause, giving 'WHERE FiscalYear = <year> AND ForestAcres > 0'.
        sql.AppendFormat("WHERE FiscalYear = {0} ", Me.ReportYear)
        ' Rows with zero or negative forest acres are dropped before grouping. A region whose rows
        ' all lack forest does not appear, and the sums of the other columns also skip those rows.
        sql.AppendLine("AND ForestAcres > 0 ")
        ' The grouping pair matches the two grouping expressions in BuildReportContent. ORDER BY
        ' sorts by the same pair, so each trust value's regions arrive together and in name order.
        sql.AppendLine("GROUP BY TrustReservation, RegionName ")
        sql.Append("ORDER BY TrustReservation, RegionName;")

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Builds TitleArea: a 14-point centered main heading followed by three 12-point centered
    ''' lines.
    ''' </summary>
    Private Sub BuildReportHeading()
        Dim headingText As New C1.C1Preview.RenderText()

        With TitleArea ' Title 
            ' This 24-point gap below the whole title block separates it from the table.
            .Style.Spacing.Bottom = New C1.C1Preview.Unit(24, C1.C1Preview.UnitTypeEnum.Point)
            headingText.Text = "National Indian Forestry Database"
            With headingText
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New C1.C1Preview.Unit(10, C1.C1Preview.UnitTypeEnum.Point)
                .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            End With
            .Children.Add(headingText)
            .Children.Add(New C1.C1Preview.RenderText("Catalog of Forest Acres", ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
            .Children.Add(New C1.C1Preview.RenderText("National Acreage Summary by Region", ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
            ' ReportYear follows 'FY' directly, with no space or padding.
            .Children.Add(New C1.C1Preview.RenderText(String.Format("Status as of FY{0}", Me.ReportYear), ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
        End With


    End Sub

    Private Sub BuildColumnHeadings()
        ' Thirteen columns, 0 to 12, laid out to line up with the content table built in
        ' BuildReportContent. Changing a column here means changing the matching column there.
        Dim resultTable As New C1.C1Preview.RenderTable()
        Dim narrowLine As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)

        'COLUMN HEADINGS 
        ColumnHeadingArea.Children.Add(resultTable)
        ' Alignment and font are set on the area and picked up by the table inside it, so the
        ' heading cells carry no styles of their own.
        ColumnHeadingArea.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont


        ' Making the area ContentArea's vertical header ties the headings to the content table,
        ' which is why BuildReport never adds ColumnHeadingArea to Body.
        ContentArea.HeaderVert = ColumnHeadingArea

        ' Now the table
        With resultTable
            .Style.GridLines.All = narrowLine

            ' Row 0 groups the columns: 0-2 under 'Total Acres', 3-6 as single cells, 7-9 under
            ' 'Timberland' and 10-12 under 'WoodLand'. Row 1 labels the individual columns under
            ' the spanned groups.
            .Cells(0, 0).SpanCols = 3
            .Cells(0, 0).Text = "Total Acres"

            ' Columns 3 to 6 span both heading rows, so row 1 sets no text for them.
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

            'HEADERS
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
    ''' Builds the content table template, binds its row groups to the dataset, registers the totals
    ''' aggregates, and then places the table in ContentArea.
    ''' </summary>
    Private Sub BuildReportContent()
        Dim resultTable As New C1.C1Preview.RenderTable()

        'CONTENT
        Dim trustRGroup As C1.C1Preview.TableVectorGroup                    'Group for TRUST / NON-TRUST
        Dim narrowLine As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)
        Dim regionGroup As C1.C1Preview.TableVectorGroup
        Dim subTotalReservedRegion As C1.C1Preview.TableVectorGroup

        With resultTable
            .Style.GridLines.All = narrowLine
            ' A 12-pixel padding on every cell spaces the numbers away from the grid lines.
            .CellStyle.Padding.All = New C1.C1Preview.Unit(12, C1.C1Preview.UnitTypeEnum.Pixel)

            ' The three helpers only fill cell text and styles at fixed row indexes. The bindings
            ' that make rows repeat are attached afterwards through RowGroups, so the row ranges
            ' used below must match the helpers' layout.
            BuildReportContentDetail(resultTable)

            BuildReportContentTrustTotalGroup(resultTable)

            BuildReportContentReportTotalGroup(resultTable)

            ' Rows 0-10 (the trust heading, the region block and the trust totals) repeat once per
            ' distinct TrustReservation value. For example, two values give two copies, each
            ' ending with its own TrustTotal rows.
            trustRGroup = .RowGroups(0, 11)
            With trustRGroup
                .DataBinding.Grouping.Expressions.Add("Fields!TrustReservation.Value")
                .DataBinding.DataSource = Me.DataSchema.DataSets(CFAData)
                ' The trust group usually spans several regions, so it is allowed to break across
                ' pages.
                .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfNeeded
            End With

            ' Rows 1-5 are nested inside the trust group and repeat once per RegionName within the
            ' current trust value. Each copy shows the gray region heading and its detail block.
            regionGroup = .RowGroups(1, 5)
            With regionGroup
                .DataBinding.Grouping.Expressions.Add("Fields!RegionName.Value")
                .DataBinding.DataSource = Me.DataSchema.DataSets(CFAData)
                .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitNewPage
            End With


            ' Rows 2-5 have no grouping expression, so they repeat once per dataset record in the
            ' current region. Because the query returns one row per trust and region pair, this is
            ' normally one copy.
            subTotalReservedRegion = .RowGroups(2, 4)
            With subTotalReservedRegion
                .DataBinding.DataSource = Me.DataSchema.DataSets(CFAData)
                .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfNeeded
            End With

            ' Rows 11-15 are not bound to the dataset, so the report-total block renders once,
            ' after all trust groups. Only its page-split rule is set here.
            .RowGroups(11, 5).SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitNewPage




            ' Both aggregate sets take trustRGroup.DataBinding, so they must be added after that
            ' group has been created and given its grouping expression and data source.
            BuildReportContentTrustTotalAggregates(trustRGroup)
            BuildReportContentReportTotalAggregates(trustRGroup)

        End With

        'BODY 
        With ContentArea
            ' These are the content defaults: numbers right-aligned at the bottom of each cell in
            ' the body font. The heading cells in the helpers override the alignment and font.
            .Children.Add(resultTable)
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Fills rows 0-5, the part repeated per trust value and per region. Columns 0-2 each span four
    ''' rows, with the total, forest and non-forest acres. Columns 3-4 span two rows each, for the
    ''' unreserved half (rows 2-3) and the reserved half (rows 4-5). Columns 5-12 hold one row per
    ''' accessible or inaccessible split.
    ''' </summary>
    Private Sub BuildReportContentDetail(ByVal contentTable As C1.C1Preview.RenderTable)
        With contentTable
            .Cells(0, 0).SpanCols = 13
            .Cells(0, 0).Style.Font = GroupHeadingFont
            .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            ' IIf turns the boolean field into a label: true prints 'TRUST RESERVATIONS' and false
            ' prints 'NON-TRUST RESERVATIONS'. Text outside the brackets is printed as written.
            .Cells(0, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS"
            .Cells(1, 0).SpanCols = 13
            .Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(1, 0).Style.BackColor = Color.LightGray
            ' This gray band carries the region name and heads each repeated region block.
            .Cells(1, 0).Text = "[Fields!RegionName.Value]"

            .Cells(2, 0).SpanRows = 4
            .Cells(2, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            ' CInt rounds the sum to a whole number and N0 adds group separators with no decimals,
            ' so a sum of 12345.6 prints as 12,346.
            .Cells(2, 0).Text = "[CInt(Fields!SumOfReservationAcres.Value).ToString(""N0"")]"

            .Cells(2, 1).SpanRows = 4
            .Cells(2, 1).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(2, 1).Text = "[CInt(Fields!SumOfForestAcres.Value).ToString(""N0"")]"

            .Cells(2, 2).SpanRows = 4
            .Cells(2, 2).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(2, 2).Text = "[CInt(Fields!SumOfNonForestAcres.Value).ToString(""N0"")]"


            .Cells(2, 3).SpanRows = 2
            .Cells(2, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(2, 3).Text = "UNRV"

            .Cells(2, 4).SpanRows = 2
            .Cells(2, 4).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(2, 4).Text = "[CInt(Fields!SumOfUnResvAcres.Value).ToString(""N0"")]"

            .Cells(2, 5).Text = "ACCS"
            .Cells(2, 6).Text = "[CInt(Fields!SumOfUnrvAccs.Value).ToString(""N0"")]"
            .Cells(2, 7).Text = "[CInt(Fields!SumOfUnrvAccsTimb.Value).ToString(""N0"")]"
            ' The unreserved accessible row reads the Comm and Ncom columns, while the other three
            ' rows read Prod and Unpr. Both pairs sit under the combined 'Commercial/Productive'
            ' and 'NonComm/NonProd' headings.
            .Cells(2, 8).Text = "[CInt(Fields!SumOfUnrvAccsTimbComm.Value).ToString(""N0"")]"
            .Cells(2, 9).Text = "[CInt(Fields!SumOfUnrvAccsTimbNcom.Value).ToString(""N0"")]"
            .Cells(2, 10).Text = "[CInt(Fields!SumOfUnrvAccsWood.Value).ToString(""N0"")]"
            .Cells(2, 11).Text = "[CInt(Fields!SumOfUnrvAccsWoodComm.Value).ToString(""N0"")]"
            .Cells(2, 12).Text = "[CInt(Fields!SumOfUnrvAccsWoodNcom.Value).ToString(""N0"")]"

            .Cells(3, 5).Text = "INAC"
            .Cells(3, 6).Text = "[CInt(Fields!SumOfUnrvInac.Value).ToString(""N0"")]"
            .Cells(3, 7).Text = "[CInt(Fields!SumOfUnrvInacTimb.Value).ToString(""N0"")]"
            .Cells(3, 8).Text = "[CInt(Fields!SumOfUnrvInacTimbProd.Value).ToString(""N0"")]"
            .Cells(3, 9).Text = "[CInt(Fields!SumOfUnrvInacTimbUnpr.Value).ToString(""N0"")]"
            .Cells(3, 10).Text = "[CInt(Fields!SumOfUnrvInacWood.Value).ToString(""N0"")]"
            .Cells(3, 11).Text = "[CInt(Fields!SumOfUnrvInacWoodProd.Value).ToString(""N0"")]"
            .Cells(3, 12).Text = "[CInt(Fields!SumOfUnrvInacWoodUnpr.Value).ToString(""N0"")]"

            .Cells(4, 3).SpanRows = 2
            .Cells(4, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(4, 3).Text = "RESV"
            .Cells(4, 4).SpanRows = 2
            .Cells(4, 4).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(4, 4).Text = "[CInt(Fields!SumOfResvAcres.Value).ToString(""N0"")]"

            .Cells(4, 5).Text = "ACCS"
            .Cells(4, 6).Text = "[CInt(Fields!SumOfResvAccs.Value).ToString(""N0"")]"
            .Cells(4, 7).Text = "[CInt(Fields!SumOfResvAccsTimb.Value).ToString(""N0"")]"
            .Cells(4, 8).Text = "[CInt(Fields!SumOfResvAccsTimbProd.Value).ToString(""N0"")]"
            .Cells(4, 9).Text = "[CInt(Fields!SumOfResvAccsTimbUnpr.Value).ToString(""N0"")]"
            .Cells(4, 10).Text = "[CInt(Fields!SumOfResvAccsWood.Value).ToString(""N0"")]"
            .Cells(4, 11).Text = "[CInt(Fields!SumOfResvAccsWoodProd.Value).ToString(""N0"")]"
            .Cells(4, 12).Text = "[CInt(Fields!SumOfResvAccsWoodUnpr.Value).ToString(""N0"")]"

            .Cells(5, 5).Text = "INAC"
            .Cells(5, 6).Text = "[CInt(Fields!SumOfResvInac.Value).ToString(""N0"")]"
            .Cells(5, 7).Text = "[CInt(Fields!SumOfResvInacTimb.Value).ToString(""N0"")]"
            .Cells(5, 8).Text = "[CInt(Fields!SumOfResvInacTimbProd.Value).ToString(""N0"")]"
            .Cells(5, 9).Text = "[CInt(Fields!SumOfResvInacTimbUnpr.Value).ToString(""N0"")]"
            .Cells(5, 10).Text = "[CInt(Fields!SumOfResvInacWood.Value).ToString(""N0"")]"
            .Cells(5, 11).Text = "[CInt(Fields!SumOfResvInacWoodProd.Value).ToString(""N0"")]"
            .Cells(5, 12).Text = "[CInt(Fields!SumOfResvInacWoodUnpr.Value).ToString(""N0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Fills rows 6-10 with the same shape as rows 2-5, but from TrustTotal aggregates instead of
    ''' fields. These rows lie inside the trust row group, so each copy shows sums over only that
    ''' trust value's regions.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalGroup(ByVal contentTable As C1.C1Preview.RenderTable)
        With contentTable
            .Cells(6, 0).SpanCols = 13
            .Cells(6, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(6, 0).Style.Font = GroupHeadingFont
            ' This uses the same IIf as the trust heading, with ' TOTALS' appended.
            .Cells(6, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS TOTALS"

            .Cells(7, 0).SpanRows = 4
            .Cells(7, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            ' Aggregate names here must exactly match those added in
            ' BuildReportContentTrustTotalAggregates, including the 'WoodLand' spelling in column
            ' 12 of the unreserved inaccessible row.
            .Cells(7, 0).Text = "[CInt(Aggregates!TrustTotalReservation.Value).ToString(""N0"")]"

            .Cells(7, 1).SpanRows = 4
            .Cells(7, 1).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(7, 1).Text = "[CInt(Aggregates!TrustTotalForest.Value).ToString(""N0"")]"

            .Cells(7, 2).SpanRows = 4
            .Cells(7, 2).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(7, 2).Text = "[CInt(Aggregates!TrustTotalNonForest.Value).ToString(""N0"")]"


            .Cells(7, 3).SpanRows = 2
            .Cells(7, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(7, 3).Text = "UNRV"

            .Cells(7, 4).SpanRows = 2
            .Cells(7, 4).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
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
            .Cells(9, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(9, 3).Text = "RESV"
            .Cells(9, 4).SpanRows = 2
            .Cells(9, 4).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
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
    ''' Fills rows 11-15, which lie outside both data-bound groups and read the ReportTotal
    ''' aggregates, so this block appears once at the end of the table.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As C1.C1Preview.RenderTable)
        With contentTable
            .Cells(11, 0).SpanCols = 13
            .Cells(11, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(11, 0).Style.Font = GroupHeadingFont
            .Cells(11, 0).Text = "REPORT TOTALS"

            .Cells(12, 0).SpanRows = 4
            .Cells(12, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            ' Each name must match one added in BuildReportContentReportTotalAggregates, including
            ' the 'WoodLand' spelling at row 13, column 12.
            .Cells(12, 0).Text = "[CInt(Aggregates!ReportTotalReservation.Value).ToString(""N0"")]"

            .Cells(12, 1).SpanRows = 4
            .Cells(12, 1).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(12, 1).Text = "[CInt(Aggregates!ReportTotalForest.Value).ToString(""N0"")]"

            .Cells(12, 2).SpanRows = 4
            .Cells(12, 2).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(12, 2).Text = "[CInt(Aggregates!ReportTotalNonForest.Value).ToString(""N0"")]"


            .Cells(12, 3).SpanRows = 2
            .Cells(12, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(12, 3).Text = "UNRV"

            .Cells(12, 4).SpanRows = 2
            .Cells(12, 4).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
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
            .Cells(14, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
            .Cells(14, 3).Text = "RESV"
            .Cells(14, 4).SpanRows = 2
            .Cells(14, 4).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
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
    ''' Each aggregate sums one per-region column over the records of the current trust group, and
    ''' RunningEnum.Group restarts the sum at each new group. For example, regions with 1,000 and
    ''' 2,500 forest acres under TRUST give a TrustTotalForest of 3,500.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
        ' Aggregates are registered in the document-wide schema, so their names must be unique
        ' among everything added there.
        With Me.DataSchema.Aggregates
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalReservation", "Fields!SumOfReservationAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalForest", "Fields!SumOfForestAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalNonForest", "Fields!SumOfNonForestAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnReserve", "Fields!SumOfUnResvAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResAccess", "Fields!SumOfUnrvAccs.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResAccessTimber", "Fields!SumOfUnrvAccsTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResAccessTimberCommercial", "Fields!SumOfUnrvAccsTimbComm.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResAccessTimberNonCommercial", "Fields!SumOfUnrvAccsTimbNcom.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResAccessWoodland", "Fields!SumOfUnrvAccsWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResAccessWoodlandCommercial", "Fields!SumOfUnrvAccsWoodComm.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResAccessWoodlandNonCommercial", "Fields!SumOfUnrvAccsWoodNcom.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResInAccess", "Fields!SumOfUnrvInac.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResInAccessTimber", "Fields!SumOfUnrvInacTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResInAccessTimberProductive", "Fields!SumOfUnrvInacTimbProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResInAccessTimberUnProductive", "Fields!SumOfUnrvInacTimbUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResInAccessWoodland", "Fields!SumOfUnrvInacWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResInAccessWoodlandProductive", "Fields!SumOfUnrvInacWoodProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            ' The 'WoodLand' capitalisation here matches the cell reference at row 8, column 12,
            ' and the two must be kept in step.
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalUnResInAccessWoodLandUnProductive", "Fields!SumOfUnrvInacWoodUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalReserve", "Fields!SumOfResvAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResAccess", "Fields!SumOfResvAccs.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResAccessTimber", "Fields!SumOfResvAccsTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResAccessTimberProductive", "Fields!SumOfResvAccsTimbProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResAccessTimberUnProductive", "Fields!SumOfResvAccsTimbUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResAccessWoodland", "Fields!SumOfResvAccsWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResAccessWoodlandProductive", "Fields!SumOfResvAccsWoodProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResAccessWoodlandUnProductive", "Fields!SumOfResvAccsWoodUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResInAccess", "Fields!SumOfResvInac.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResInAccessTimber", "Fields!SumOfResvInacTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResInAccessTimberProductive", "Fields!SumOfResvInacTimbProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResInAccessTimberUnProductive", "Fields!SumOfResvInacTimbUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResInAccessWoodland", "Fields!SumOfResvInacWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResInAccessWoodlandProductive", "Fields!SumOfResvInacWoodProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("TrustTotalResInAccessWoodlandUnProductive", "Fields!SumOfResvInacWoodUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' RunningEnum.All sums over every record rather than restarting per group. With trust totals
    ''' of 3,500 and 1,200 forest acres, ReportTotalForest is 4,700.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
        With Me.DataSchema.Aggregates
            ' Passing the trust group's binding ties these sums to the same dataset and records
            ' that the trust totals use.
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalReservation", "Fields!SumOfReservationAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalForest", "Fields!SumOfForestAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalNonForest", "Fields!SumOfNonForestAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnReserve", "Fields!SumOfUnResvAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResAccess", "Fields!SumOfUnrvAccs.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResAccessTimber", "Fields!SumOfUnrvAccsTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResAccessTimberCommercial", "Fields!SumOfUnrvAccsTimbComm.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResAccessTimberNonCommercial", "Fields!SumOfUnrvAccsTimbNcom.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResAccessWoodland", "Fields!SumOfUnrvAccsWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResAccessWoodlandCommercial", "Fields!SumOfUnrvAccsWoodComm.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResAccessWoodlandNonCommercial", "Fields!SumOfUnrvAccsWoodNcom.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResInAccess", "Fields!SumOfUnrvInac.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResInAccessTimber", "Fields!SumOfUnrvInacTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResInAccessTimberProductive", "Fields!SumOfUnrvInacTimbProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResInAccessTimberUnProductive", "Fields!SumOfUnrvInacTimbUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResInAccessWoodland", "Fields!SumOfUnrvInacWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResInAccessWoodlandProductive", "Fields!SumOfUnrvInacWoodProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            ' The 'WoodLand' spelling here matches the cell reference at row 13, column 12.
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalUnResInAccessWoodLandUnProductive", "Fields!SumOfUnrvInacWoodUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalReserve", "Fields!SumOfResvAcres.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResAccess", "Fields!SumOfResvAccs.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResAccessTimber", "Fields!SumOfResvAccsTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResAccessTimberProductive", "Fields!SumOfResvAccsTimbProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResAccessTimberUnProductive", "Fields!SumOfResvAccsTimbUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResAccessWoodland", "Fields!SumOfResvAccsWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResAccessWoodlandProductive", "Fields!SumOfResvAccsWoodProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResAccessWoodlandUnProductive", "Fields!SumOfResvAccsWoodUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResInAccess", "Fields!SumOfResvInac.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResInAccessTimber", "Fields!SumOfResvInacTimb.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResInAccessTimberProductive", "Fields!SumOfResvInacTimbProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResInAccessTimberUnProductive", "Fields!SumOfResvInacTimbUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResInAccessWoodland", "Fields!SumOfResvInacWood.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResInAccessWoodlandProductive", "Fields!SumOfResvInacWoodProd.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalResInAccessWoodlandUnProductive", "Fields!SumOfResvInacWoodUnpr.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.All, C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
        End With
    End Sub

    Private Sub BuildReportFooter()
        ' A two-column table that becomes the page footer, with the title text on the left and the
        ' page counter on the right.
        Dim Footer As New C1.C1Preview.RenderTable()

        'FOOTER
        Me.PageLayout.PageFooter = Footer
        Me.PageLayout.PageFooter.Style.Borders.Top = C1.C1Preview.LineDef.Default
        ' The footer uses 6 points by default, but the page-number cell overrides this with
        ' BodyFont, so the counter prints larger than the title text beside it.
        Me.PageLayout.PageFooter.Style.FontSize = 6
        Footer.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
        Footer.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
        Footer.Cells(0, 0).Text = "CFA06 Catalog of Forest Acres - National Summary"
        ' [PageNo] and [PageCount] are filled in during generation. On the third of twelve pages
        ' the cell reads '3 of 12'.
        Footer.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        Footer.Cells(0, 1).Style.Font = BodyFont
    End Sub

    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        ' The base Clear empties the document. The areas are then replaced, because the old ones
        ' still hold the children and the HeaderVert link from the previous build.
        MyBase.Clear()

        TitleArea = New C1.C1Preview.RenderArea()
        ColumnHeadingArea = New C1.C1Preview.RenderArea()
        ' Property values such as the connection string and year are untouched, as are the fonts,
        ' so BuildReport can run again with the same settings.
        ContentArea = New C1.C1Preview.RenderArea()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base disposal runs first. The fonts are released only when disposing is True, which is
        ' the explicit Dispose path.
        MyBase.Dispose(disposing)
        If Not disposing Then Return

        ' Once these fonts are disposed they cannot be drawn with, so the instance cannot build
        ' another report afterwards.
        If (ReportHeadingFont IsNot Nothing) Then
            ReportHeadingFont.Dispose()
        End If

        If (ReportSubHeadingFont IsNot Nothing) Then
            ReportSubHeadingFont.Dispose()
        End If

        If (GroupHeadingFont IsNot Nothing) Then
            GroupHeadingFont.Dispose()
        End If

        If (ColumnHeadingFont IsNot Nothing) Then
            ColumnHeadingFont.Dispose()
        End If

        If (BodyFont IsNot Nothing) Then
            BodyFont.Dispose()
        End If
    End Sub
End Class
