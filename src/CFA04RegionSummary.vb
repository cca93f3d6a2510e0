' Builds a landscape print report of forest acreage for one region and fiscal year on top of a C1
' print document. BuildReport registers an OleDb data source and a query built from RegionCode and
' ReportYear. It then lays out the page, the title, the column headings, the page footer and a
' data-bound table, and finally calls Generate. The table groups reservations by trust status and
' prints a detail row per record, per-group subtotals and report-wide totals taken from named
' aggregates. The four settable properties must be set before BuildReport, and ClearReport resets
' the document so it can be built again.
Imports System.Drawing.Printing
Imports System.Text
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding

Public Class CFA04RegionSummary
    Inherits C1PrintDocument
    Implements IInFoDatReport

    ''' <summary>
    ''' Returned unchanged by ReportName.
    ''' </summary>
    Private Const Name As String = "Regional Summary Listing"
    ''' <summary>
    ''' Name given to the data set in BuildReport and used again by the row groups to look it up in
    ''' DataSchema.DataSets, so both uses must agree.
    ''' </summary>
    Private Const CFAData As String = "CFAData"

    ''' <summary>
    ''' Fonts are created once per instance and shared by every build; only Dispose releases them,
    ''' so ClearReport leaves them in place.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14.0)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12.0)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12.0, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8.0, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10.0)

    ''' <summary>
    ''' Not ReadOnly because ClearReport replaces these containers. TitleArea and ContentArea are
    ''' added to Body, while ColumnHeadingArea reaches the page only through ContentArea.HeaderVert.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

#Region " Overloaded Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal info As String)
        MyBase.New()
    End Sub

    Private Sub New(ByVal info As String, _
            ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
        MyBase.New()
    End Sub

#End Region

    Private _ConnectionString As String
    ''' <summary>
    ''' Passed as the OleDb connection string of the data source created in BuildReport, so it must
    ''' be set before that call.
    ''' </summary>
    Public Property ConnectionString() As String Implements IInFoDatReport.ConnectionString
        Get
            Return _ConnectionString
        End Get
        Set(ByVal value As String)
            _ConnectionString = value
        End Set
    End Property

    Private _RegionCode As String
    ''' <summary>
    ''' Written into the query's WHERE clause as a double-quoted literal by BuildDataSetQuery.
    ''' </summary>
    Public Property RegionCode() As String Implements IInFoDatReport.RegionCode
        Get
            Return _RegionCode
        End Get
        Set(ByVal value As String)
            _RegionCode = value
        End Set
    End Property

    Private _RegionName As String
    ''' <summary>
    ''' Appears only in the third title line, as "&lt;RegionName&gt; Region Forested Reservations
    ''' Summary".
    ''' </summary>
    Public Property RegionName() As String Implements IInFoDatReport.RegionName
        Get
            Return _RegionName
        End Get
        Set(ByVal value As String)
            _RegionName = value
        End Set
    End Property

    Private _ReportYear As Short
    ''' <summary>
    ''' Compared with FiscalYear in the query as a bare, unquoted number.
    ''' </summary>
    Public Property ReportYear() As Short Implements IInFoDatReport.ReportYear
        Get
            Return _ReportYear
        End Get
        Set(ByVal value As Short)
            _ReportYear = value
        End Set
    End Property

    Public ReadOnly Property ReportName() As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        ' The data source and data set must be registered in DataSchema before BuildReportContent
        ' runs, because the row groups and aggregates bind to the data set by the CFAData name.
        Dim dataSource As DataSource = _
            New DataSource(DataProviderEnum.OleDb, ConnectionString)
        Dim queryString As String = BuildDataSetQuery()
        Dim dataSet As DataSet = _
            New DataSet(dataSource, queryString) With _
                { _
                    .Name = CFAData _
                }

        DataSchema.DataSources.Add(dataSource)
        DataSchema.DataSets.Add(dataSet)

        BuildPageLayout()

        BuildReportHeading()

        ' Besides filling ColumnHeadingArea, this sets ContentArea.HeaderVert, which is how the
        ' heading table gets onto the page.
        BuildColumnHeadings()

        BuildReportFooter()

        BuildReportContent()

        ' The order of these two Add calls puts the title block above the table.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)

        ' Generate evaluates the bracketed field, aggregate and page expressions against the query
        ' results and produces the pages; nothing is rendered before this call.
        Generate()

    End Sub

    Private Sub BuildPageLayout()

        Dim pageSettings As C1PageSettings = PageLayout.PageSettings
        pageSettings.Landscape = True
        pageSettings.LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
        pageSettings.RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
        pageSettings.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
        pageSettings.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)

    End Sub

    ''' <summary>
    ''' Returns one SQL statement over FMIPCatalogOfForestAcresReport for the current RegionCode and
    ''' ReportYear. The AS aliases are the names the Fields! expressions in the table cells and
    ''' aggregates refer to, so renaming an alias means updating those expressions too.
    ''' </summary>
    Private Function BuildDataSetQuery() As String

        Dim selectSQL As New StringBuilder

        selectSQL.AppendLine("SELECT ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.TrustReservation            		AS TrustReservation, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ReservationCode             		AS ReservationCode, ")
        ' ReservationName is aliased to ForestName, the name the detail row's first cell uses.
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ReservationName                  		AS ForestName, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ProgramCategory             		AS ProgramCategory, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ProgramType                 		AS ProgramType, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.AgencyCode                      		AS AgencyCode, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ReservationAcres       AS ReservationAcres, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ForestAcres            AS ForestAcres, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.TimberedAcres          AS TimberedAcres, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.WoodlandAcres          AS WoodlandAcres, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.NonForestAcres         AS NonforestAcres, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAcres              AS UnResvAcres, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAcres              AS ResvAcres, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvACCS               AS UnrvAccs, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvINAC               AS UnrvInac, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvACCS               AS ResvAccs, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvINAC               AS ResvInac, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimb           AS UnrvAccsTimb, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWood           AS UnrvAccsWood, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimb           AS UnrvInacTimb, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWood           AS UnrvInacWood, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimb           AS ResvAccsTimb, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWood           AS ResvAccsWood, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimb           AS ResvInacTimb, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWood           AS ResvInacWood, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimbComm      	AS UnrvAccsTimbComm, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsTimbNcom      	AS UnrvAccsTimbNcom, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWoodComm      	AS UnrvAccsWoodComm, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvAccsWoodNcom      	AS UnrvAccsWoodNcom, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimbProd      	AS UnrvInacTimbProd, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacTimbUnpr      	AS UnrvInacTimbUnpr, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWoodProd      	AS UnrvInacWoodProd, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.UnrvInacWoodUnpr      	AS UnrvInacWoodUnpr, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimbProd      	AS ResvAccsTimbProd, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsTimbUnpr      	AS ResvAccsTimbUnpr, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWoodProd      	AS ResvAccsWoodProd, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvAccsWoodUnpr      	AS ResvAccsWoodUnpr, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimbProd      	AS ResvInacTimbProd, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacTimbUnpr      	AS ResvInacTimbUnpr, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWoodProd      	AS ResvInacWoodProd, ")
        selectSQL.AppendLine("FMIPCatalogOfForestAcresReport.ResvInacWoodUnpr      	AS ResvInacWoodUnpr ")
        selectSQL.AppendLine("FROM FMIPCatalogOfForestAcresReport ")
        ' Each double quote in RegionCode is doubled so it stays inside the string literal; a code
        ' of A"B is written as "A""B".
        selectSQL.AppendFormat("WHERE (((FMIPCatalogOfForestAcresReport.RegionCode)=""{0}"") ", Replace(Me.RegionCode, """", """"""))
        selectSQL.AppendFormat("AND ((FMIPCatalogOfForestAcresReport.FiscalYear)={0}) ", Me.ReportYear)
        ' Rows with ForestAcres of zero or less are excluded, so they appear in no detail row and
        ' no total. The closing parentheses here balance the ones opened on the RegionCode line,
        ' so the three conditions must be edited together.
        selectSQL.AppendLine("AND ((FMIPCatalogOfForestAcresReport.ForestAcres)>0)) ")
        ' Sorting by TrustReservation first keeps each trust value's rows together for the
        ' grouping set up in BuildReportContent; within a group, rows are listed by reservation
        ' name.
        selectSQL.Append("ORDER BY FMIPCatalogOfForestAcresReport.TrustReservation, FMIPCatalogOfForestAcresReport.ReservationName;")

        Return selectSQL.ToString

    End Function

    Private Sub BuildReportHeading()

        Dim reportHeading As New RenderText

        With TitleArea

            ' A 24-point gap separates the whole title block from the table below it.
            .Style.Spacing.Bottom = New Unit(24.0, UnitTypeEnum.Point)

            reportHeading.Text = "National Indian Forestry Database"
            With reportHeading.Style
                .Font = ReportHeadingFont
                .Spacing.Bottom = New Unit(10.0, UnitTypeEnum.Point)
                .TextAlignHorz = AlignHorzEnum.Center
            End With
            .Children.Add(reportHeading)

            .Children.Add(New RenderText("Catalog of Forest Acres", _
                ReportSubHeadingFont, AlignHorzEnum.Center))

            ' For a RegionName of Western, this prints "Western Region Forested Reservations
            ' Summary".
            .Children.Add(New RenderText(String.Format("{0} Region Forested Reservations Summary", Me.RegionName), _
                ReportSubHeadingFont, AlignHorzEnum.Center))

        End With

    End Sub

    Private Sub BuildColumnHeadings()

        ' The labels live in their own table so they can serve as ContentArea's vertical header.
        ' Its 3-inch column 0 matches the content table's column 0, so the labels line up with the
        ' data.
        Dim columnTable As New RenderTable
        Dim outerBorder As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
        With columnTable.Style
            .GridLines.All = outerBorder
        End With

        ColumnHeadingArea.Children.Add(columnTable)
        With ColumnHeadingArea.Style
            .TextAlignHorz = AlignHorzEnum.Center
            .TextAlignVert = AlignVertEnum.Bottom
            .Font = ColumnHeadingFont
        End With

        ContentArea.HeaderVert = ColumnHeadingArea

        With columnTable
            .Cols(0).Width = "3.0in"
            ' Name and Program span both heading rows. The numeric columns instead use a spanning
            ' group label in row 0 above single-column labels in row 1.
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Text = "Name"

            .Cells(0, 1).SpanRows = 2
            .Cells(0, 1).Text = "Program"

            ' Spans columns 2 to 5, over the four total-acre labels in row 1.
            .Cells(0, 2).SpanCols = 4
            .Cells(0, 2).Text = "Total Acres"

            ' Spans columns 6 and 7, which hold UnrvAccsTimbComm and UnrvAccsWoodComm in the
            ' detail row.
            .Cells(0, 6).SpanCols = 2
            .Cells(0, 6).Text = "Unreserved Accessible Commercial"

            .Cells(1, 2).Text = "Reservation"
            .Cells(1, 3).Text = "Forest"
            .Cells(1, 4).Text = "Timberland"
            .Cells(1, 5).Text = "WoodLand"
            .Cells(1, 6).Text = "Timberland"
            .Cells(1, 7).Text = "Woodland"

        End With

    End Sub

    ''' <summary>
    ''' Lays out six template rows and binds them. Rows 0 to 3 repeat once per TrustReservation
    ''' value, row 1 repeats per record within that group, and rows 4 and 5 come after all groups.
    ''' Cell text is set first, then the groups and aggregates, and finally the table is placed in
    ''' ContentArea.
    ''' </summary>
    Private Sub BuildReportContent()

        Dim contentTable As New RenderTable
        Dim outerBorder As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With contentTable


            .Style.GridLines.All = outerBorder
            ' 12 twips is 0.6 point of padding on every side of each cell.
            .CellStyle.Padding.All = New Unit(12.0, UnitTypeEnum.Twips)
            .Cols(0).Width = "3.0in"

            BuildReportContentDetail(contentTable)

            BuildReportContentTrustTotalGroup(contentTable)

            BuildReportContentReportTotalGroup(contentTable)

            ' Rows 0 to 3 (start 0, count 4) form the trust group: heading, detail, totals heading
            ' and totals. Each distinct TrustReservation value produces one copy of these four
            ' rows.
            Dim trustGroup As TableVectorGroup = _
                contentTable.RowGroups(0, 4)
            With trustGroup
                .DataBinding.Grouping.Expressions.Add("Fields!TrustReservation.Value")
                .DataBinding.DataSource = DataSchema.DataSets(CFAData)
                .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
            End With

            ' Row 1 alone is nested in the trust group and bound to the same data set, so it
            ' repeats for every record of the current trust group.
            Dim detailGroup As TableVectorGroup = _
                contentTable.RowGroups(1, 1)
            With detailGroup
                .DataBinding.DataSource = DataSchema.DataSets(CFAData)
                .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
            End With

            ' Covers row 4 only, the REPORT TOTALS heading. It has no data binding, so it prints
            ' once, after all trust groups.
            Dim reportTotalGroup As TableVectorGroup = _
                contentTable.RowGroups(4, 1)
            With reportTotalGroup
                .SplitBehavior = SplitBehaviorEnum.SplitIfLarge
            End With


            ' Creates the per-group sums shown in row 3. They are tied to trustGroup's binding, so
            ' they reset with each TrustReservation value.
            BuildReportContentTrustTotalAggregates(trustGroup)

            ' This is bound to trustGroup as well, but RunningEnum.All sums across every row of
            ' the data set instead of restarting at each trust group. The result is the grand
            ' totals in row 5.
            BuildReportContentReportTotalAggregates(trustGroup)


        End With

        With ContentArea
            .Children.Add(contentTable)

            ' These styles act as defaults for the table's cells, so numbers print right-aligned
            ' in BodyFont. The heading and name cells override the alignment to Left.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With

    End Sub

    ''' <summary>
    ''' Row 0 is the group heading and row 1 the detail template; Generate evaluates the bracketed
    ''' text once per group or record.
    ''' </summary>
    Private Sub BuildReportContentDetail(ByVal contentTable As RenderTable)

        With contentTable

            .Cells(0, 0).SpanCols = 8
            .Cells(0, 0).Style.Font = GroupHeadingFont
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' A true TrustReservation value prints TRUST RESERVATIONS; any other value prints
            ' NON-TRUST RESERVATIONS.
            .Cells(0, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS"

            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' Prints the name followed by the code in parentheses, as "Name (Code)".
            .Cells(1, 0).Text = "[Fields!ForestName.Value] ([Fields!ReservationCode.Value])"

            .Cells(1, 1).Text = "[Fields!ProgramCategory.Value]-[Fields!ProgramType.Value]"
            ' CInt rounds to a whole number before N0 formatting. For example, 1234.5 rounds to
            ' even, giving 1234, which prints as 1,234 with the current culture's group separator.
            .Cells(1, 2).Text = "[CInt(Fields!ReservationAcres.Value).ToString(""N0"")]"
            .Cells(1, 3).Text = "[CInt(Fields!ForestAcres.Value).ToString(""N0"")]"
            .Cells(1, 4).Text = "[CInt(Fields!TimberedAcres.Value).ToString(""N0"")]"
            .Cells(1, 5).Text = "[CInt(Fields!WoodlandAcres.Value).ToString(""N0"")]"
            .Cells(1, 6).Text = "[CInt(Fields!UnrvAccsTimbComm.Value).ToString(""N0"")]"
            .Cells(1, 7).Text = "[CInt(Fields!UnrvAccsWoodComm.Value).ToString(""N0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Rows 2 and 3 sit inside the trust group, so they print once after each group's detail rows.
    ''' The Aggregates! names here must match those registered in
    ''' BuildReportContentTrustTotalAggregates.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalGroup(ByVal contentTable As RenderTable)

        With contentTable

            .Cells(2, 0).SpanCols = 8
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = GroupHeadingFont
            .Cells(2, 0).Text = "[IIf(Fields!TrustReservation.Value, ""TRUST"", ""NON-TRUST"")] RESERVATIONS TOTALS"

            ' Columns 0 and 1 of this row stay empty; the sums fill columns 2 to 7 under the
            ' matching detail columns.
            .Cells(3, 2).Text = "[CInt(Aggregates!TrustTotalReservation.Value).ToString(""N0"")]"
            .Cells(3, 3).Text = "[CInt(Aggregates!TrustTotalForest.Value).ToString(""N0"")]"
            .Cells(3, 4).Text = "[CInt(Aggregates!TrustTotalTimbered.Value).ToString(""N0"")]"
            .Cells(3, 5).Text = "[CInt(Aggregates!TrustTotalWoodland.Value).ToString(""N0"")]"
            .Cells(3, 6).Text = "[CInt(Aggregates!TrustTotalUnResAccessTimberCommercial.Value).ToString(""N0"")]"
            .Cells(3, 7).Text = "[CInt(Aggregates!TrustTotalUnResAccessWoodlandCommercial.Value).ToString(""N0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Row 4 is the REPORT TOTALS heading and row 5 holds the grand totals. The Aggregates! names
    ''' must match those registered in BuildReportContentReportTotalAggregates.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As RenderTable)

        With contentTable

            .Cells(4, 0).SpanCols = 8
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(4, 0).Style.Font = GroupHeadingFont
            .Cells(4, 0).Text = "REPORT TOTALS"

            .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalReservation.Value).ToString(""N0"")]"
            .Cells(5, 3).Text = "[CInt(Aggregates!ReportTotalForest.Value).ToString(""N0"")]"
            .Cells(5, 4).Text = "[CInt(Aggregates!ReportTotalTimbered.Value).ToString(""N0"")]"
            .Cells(5, 5).Text = "[CInt(Aggregates!ReportTotalWoodland.Value).ToString(""N0"")]"
            .Cells(5, 6).Text = "[CInt(Aggregates!ReportTotalUnResAccessTimberCommercial.Value).ToString(""N0"")]"
            .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalUnResAccessWoodlandCommercial.Value).ToString(""N0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Registers six named sums over the same fields shown in detail columns 2 to 7.
    ''' RunningEnum.Group restarts each sum for every group of the given binding, so one group's
    ''' totals never include another group's rows. For example, two trust rows with 100 and 250
    ''' forest acres give a TrustTotalForest of 350 for that group.
    ''' </summary>
    Private Sub BuildReportContentTrustTotalAggregates(ByVal group As TableVectorGroup)

        With DataSchema.Aggregates

            .Add(New Aggregate("TrustTotalReservation", "Fields!ReservationAcres.Value", _
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalForest", "Fields!ForestAcres.Value", _
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalTimbered", "Fields!TimberedAcres.Value", _
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalWoodland", "Fields!WoodlandAcres.Value", _
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessTimberCommercial", "Fields!UnrvAccsTimbComm.Value", _
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))
            .Add(New Aggregate("TrustTotalUnResAccessWoodlandCommercial", "Fields!UnrvAccsWoodComm.Value", _
                group.DataBinding, RunningEnum.Group, AggregateFuncEnum.Sum))

        End With

    End Sub

    ''' <summary>
    ''' Registers the six ReportTotal sums read by row 5 of the content table; each name must stay
    ''' in step with the Aggregates! expression that uses it.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As TableVectorGroup)

        With DataSchema.Aggregates

            .Add(New Aggregate("ReportTotalReservation", "Fields!ReservationAcres.Value", _
                group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalForest", "Fields!ForestAcres.Value", _
                group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalTimbered", "Fields!TimberedAcres.Value", _
                group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalWoodland", "Fields!WoodlandAcres.Value", _
                group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessTimberCommercial", "Fields!UnrvAccsTimbComm.Value", _
                group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalUnResAccessWoodlandCommercial", "Fields!UnrvAccsWoodComm.Value", _
                group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))

        End With

    End Sub

    ''' <summary>
    ''' Builds the page footer as a one-row, two-column table, with the report identifier on the
    ''' left and the page counter on the right.
    ''' </summary>
    Private Sub BuildReportFooter()

        Dim footerTable As New RenderTable

        PageLayout.PageFooter = footerTable
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' Sets a 6-point default size for the footer; the page counter cell overrides it with
        ' BodyFont.
        PageLayout.PageFooter.Style.FontSize = 6.0F

        CType(footerTable.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Left
        CType(footerTable.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Right

        With footerTable
            .Cells(0, 0).Text = "CFA04 Catalog of Forest Acres - Regional Summary"
            ' [PageNo] and [PageCount] are filled in for each page during Generate, for example "3
            ' of 12".
            .Cells(0, 1).Text = "[PageNo] of [PageCount]"
            .Cells(0, 1).Style.Font = BodyFont
        End With

    End Sub

    ''' <summary>
    ''' Clear empties the document, and fresh render areas replace the old ones, which still hold
    ''' their children from the last build. Reusing the old areas would add a second title and table
    ''' on the next BuildReport.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        Me.Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

    ''' <summary>
    ''' Releases the fonts whichever reference Dispose is called through.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)

        ' Base disposal runs first. The fonts are released only when disposing is True, that is,
        ' on an explicit Dispose and not during finalization.
        MyBase.Dispose(disposing)
        If Not disposing Then Return

        If ReportHeadingFont IsNot Nothing Then ReportHeadingFont.Dispose()
        If ReportSubHeadingFont IsNot Nothing Then ReportSubHeadingFont.Dispose()
        If GroupHeadingFont IsNot Nothing Then GroupHeadingFont.Dispose()
        If ColumnHeadingFont IsNot Nothing Then ColumnHeadingFont.Dispose()
        If BodyFont IsNot Nothing Then BodyFont.Dispose()

    End Sub

End Class
