' Builds and renders a landscape report of FMIP project funding requests for one region and fiscal
' year on top of a C1 print document. BuildReport registers an OleDb data source and a crosstab
' query. It then lays out the page, title, column headings, page footer and a data-bound table,
' attaches the title and content areas to the body and generates. The query delivers each of eight
' program categories as one "available|needed" text field, and the table's cell expressions and
' named aggregates split that text at the bar. The result is per-reservation amounts, per-agency
' totals and report totals. ConnectionString, RegionCode, RegionName and ReportYear must be set
' before BuildReport, and ClearReport replaces the three layout areas for a fresh build.
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding
Imports System.ComponentModel
Imports System.Text

Public Class FMIP03ProjectRequests
    Inherits C1PrintDocument
    Implements IInFoDatReport
    ''' <summary>
    ''' Returned by ReportName. The footer spells out its own title text separately, so changing
    ''' this value does not change the footer.
    ''' </summary>
    Private Const Name As String = "Project Requests Status"
    ''' <summary>
    ''' Key that ties the query's DataSet to the table groups. BuildReport names the DataSet with it
    ''' and BuildReportContent looks the DataSet up by it, so both places must use this same value.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FMIPData"
    ''' <summary>
    ''' Holds the index that DataSources.Add returns, so BuildReport hands that same data source to
    ''' the DataSet it creates.
    ''' </summary>
    Private FMIPPrimaryDataSourceIndex As Integer = 0
    ''' <summary>
    ''' Each font is created once per instance, shared by every render object that uses it, and
    ''' released only in Dispose, so generating and viewing must be finished before the report is
    ''' disposed.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New System.Drawing.Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New System.Drawing.Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New System.Drawing.Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New System.Drawing.Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New System.Drawing.Font("Arial", 10)
    ''' <summary>
    ''' TitleArea and ContentArea go onto the body in that order. ColumnHeadingArea is never added
    ''' to the body directly; it is attached to ContentArea as its vertical header. ClearReport
    ''' replaces all three.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

    Sub New()
        MyBase.New()
    End Sub

    Sub New(info As String)

    End Sub

    Private Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)

    End Sub

#Region "IInFoDatReport Implementation"

    ' <summary>
    ' Gets/sets the connection string used to acccess the local InFoDat database.
    ' </summary>
    Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString

    ' <summary>
    ' Gets/sets the region code used to determine if the report will represent one or all regions.
    ' </summary>
    Public Property RegionCode As String Implements IInFoDatReport.RegionCode

    ' <summary>
    ' Gets/sets the region name used to determine if the report will represent one or all regions.
    ' </summary>
    Public Property RegionName As String Implements IInFoDatReport.RegionName

    ' <summary>
    ' Gets/sets the report year used as a paramater to filter the data for the report.
    ' </summary>
    Public Property ReportYear As Int16 Implements IInFoDatReport.ReportYear

    ' <summary>
    ' Gets the report name.
    ' </summary>
    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property
#End Region

#Region "Public Methods"

    ' <summary>
    ' Build report.
    ' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        ' The connection string goes straight to an OleDb provider. The TRANSFORM…PIVOT syntax
        ' built by BuildDataSetQuery is Access SQL, so the connection must reach an engine that
        ' accepts it.
        Dim conInCoDat As New C1.C1Preview.DataBinding.DataSource(C1.C1Preview.DataBinding.DataProviderEnum.OleDb, ConnectionString)

        ' The returned index is kept rather than assuming zero, so the DataSet below uses the
        ' source just added even if the collection already held entries.
        FMIPPrimaryDataSourceIndex = DataSchema.DataSources.Add(conInCoDat)
        Dim sql As String = BuildDataSetQuery()
        Dim datFMIPData As New C1.C1Preview.DataBinding.DataSet(DataSchema.DataSources(FMIPPrimaryDataSourceIndex), sql)
        ' Named before it is added, so the later DataSchema.DataSets(ReportPrimaryDataSetName)
        ' lookups in BuildReportContent find it. The data set must be in the schema before
        ' BuildReportContent runs.
        datFMIPData.Name = ReportPrimaryDataSetName
        DataSchema.DataSets.Add(datFMIPData)

        ' BuildReportContent has to follow the data set registration above because it binds its
        ' groups to that data set by name. The other builders write to their own targets: page
        ' settings, TitleArea, ColumnHeadingArea and the page footer.
        BuildPageLayout()
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Only the title and content areas go into the body. The column headings travel with
        ' ContentArea and the footer lives in PageLayout. Generate then evaluates the bracketed
        ' field and aggregate expressions against the query results.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)
        Generate()

    End Sub

    ' <summary>
    ' Clear report.
    ' </summary>
    Public Shadows Sub ClearReport() Implements IInFoDatReport.ClearReport

        ' Clears the document through the base class. The areas are then replaced because the old
        ' ones still hold the children added by the previous build. The fonts are kept and reused.
        MyBase.Clear()

        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea

    End Sub

    ' <summary>
    ' Releases the report and its fonts.
    ' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Base disposal runs first. Fonts are released only on the explicit Dispose path
        ' (disposing = True), because on the finalizer path other managed objects may already have
        ' been finalised.
        MyBase.Dispose(disposing)
        If Not disposing Then Return

        If ReportHeadingFont IsNot Nothing Then
            ReportHeadingFont.Dispose()
        End If
        If ReportSubHeadingFont IsNot Nothing Then
            ReportSubHeadingFont.Dispose()
        End If
        If GroupHeadingFont IsNot Nothing Then
            GroupHeadingFont.Dispose()
        End If
        If ColumnHeadingFont IsNot Nothing Then
            ColumnHeadingFont.Dispose()
        End If
        If BodyFont IsNot Nothing Then
            BodyFont.Dispose()
        End If
    End Sub

#End Region

#Region "Private Methods"

    ' <summary>
    ' Set the report's page layout.
    ' </summary>
    Private Sub BuildPageLayout()
        ' Landscape orientation with 0.35 inch side margins leaves room for the 19 table columns:
        ' three label columns plus two amount columns for each of eight categories.
        Dim settings As C1PageSettings = PageLayout.PageSettings
        settings.Landscape = True
        settings.LeftMargin = New Unit(0.35, UnitTypeEnum.Inch)
        settings.RightMargin = New Unit(0.35, UnitTypeEnum.Inch)
        settings.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
        settings.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
    End Sub

    ' <summary>
    ' Build data set SQL query.
    ' </summary>
    Private Function BuildDataSetQuery() As String
        ' Builds an Access crosstab. The SELECT columns form one row per agency, reservation, need
        ' year and forest class, and PIVOT turns each program category into its own column whose
        ' value is the text "available|needed".
        Dim sql As New StringBuilder()

        ' CrossTab requires field to be aggregated (SUM or MIN) and also requires at least two value fields
        With sql
            .AppendLine("TRANSFORM ")
            ' Joining the two amounts with a bar packs both into the single pivot value; for
            ' example, 1200 available and 300 needed gives "1200|300". When First yields Null, as
            ' for a category with no row in the group, the value becomes "0|0" so the splitting
            ' expressions in the table still find a bar.
            .AppendLine("IIf(First(StatusNeedAvail & '|' & StatusNeedUnavail) Is Null, ""0|0"", First(StatusNeedAvail & '|' & StatusNeedUnavail)) AS FundingStatus ")
            .AppendLine("SELECT ")
            .AppendLine("Regions.RegionName, ")
            .AppendLine("Agencies.AgencyName, ")
            .AppendLine("Agencies.AgencyCode, ")
            .AppendLine("Reservations.ReservationCode, ")
            .AppendLine("Reservations.ForestName, ")
            .AppendLine("FMIP_FundingNeeds.StatusNeedYear, ")
            .AppendLine("FMIP_FundingNeeds.ForestClass ")
            ' Regions, agencies and reservations are inner-joined, so a reservation appears only
            ' under an existing agency and region. The three FMIP tables are left-joined.
            .AppendLine("FROM ((((Regions ")
            .AppendLine("INNER JOIN Agencies ")
            .AppendLine("ON Regions.RegionID = Agencies.RegionID) ")
            .AppendLine("INNER JOIN Reservations ")
            .AppendLine("ON Agencies.AgencyID = Reservations.AgencyID) ")
            .AppendLine("LEFT JOIN FMIP_FundingNeeds ")
            .AppendLine("ON Reservations.ReservationCode = FMIP_FundingNeeds.ReservationCode) ")
            .AppendLine("LEFT JOIN FMIP_ProgramCategoryGroups ")
            .AppendLine("ON FMIP_FundingNeeds.StatusCategory = FMIP_ProgramCategoryGroups.FMIP_ProgramCategory) ")
            .AppendLine("LEFT JOIN FMIP_CatalogForestAcres ")
            .AppendLine("ON Reservations.ReservationCode = FMIP_CatalogForestAcres.ReservationCode ")
            ' Single quotes in the region code are doubled so the value stays one SQL string
            ' literal. A Nothing code is turned into a string before Replace is called on it.
            .AppendFormat("WHERE (((Regions.RegionCode)='{0}') ", If(RegionCode, "").Replace("'", "''"))
            .AppendLine()
            ' ReportYear is written as a bare number. These conditions test columns of the
            ' left-joined tables, so a reservation with no FMIP_FundingNeeds or
            ' FMIP_CatalogForestAcres row for that year has Null there and drops out.
            .AppendFormat("AND ((FMIP_FundingNeeds.FiscalYear)={0}) ", ReportYear)
            .AppendLine()
            ' Only needs for later years are kept: with ReportYear N, need years N+1 and beyond
            ' pass.
            .AppendFormat("AND ((FMIP_FundingNeeds.StatusNeedYear)>{0}) ", ReportYear)
            .AppendLine()
            .AppendFormat("AND ((FMIP_CatalogForestAcres.FiscalYear)={0})) ", ReportYear)
            .AppendLine()
            ' GROUP BY repeats the seven SELECT columns, which the crosstab requires. The pivot
            ' column is not listed here.
            .AppendLine("GROUP BY Regions.RegionName, ")
            .AppendLine("Agencies.AgencyName, ")
            .AppendLine("Agencies.AgencyCode, ")
            .AppendLine("Reservations.ReservationCode, ")
            .AppendLine("Reservations.ForestName, ")
            .AppendLine("FMIP_FundingNeeds.StatusNeedYear, ")
            .AppendLine("FMIP_FundingNeeds.ForestClass ")
            ' The sort keeps all rows of one agency together by AgencyName, which the per-agency
            ' grouping in BuildReportContent relies on. Within an agency, rows are ordered by
            ' forest, need year and class.
            .AppendLine("ORDER BY Regions.RegionName, ")
            .AppendLine("Agencies.AgencyName, ")
            .AppendLine("Reservations.ForestName, ")
            .AppendLine("FMIP_FundingNeeds.StatusNeedYear, ")
            .AppendLine("FMIP_FundingNeeds.ForestClass ")
            ' The fixed In list creates exactly these eight columns in this order, even for a
            ' category with no data. Their names are the Fields! names used by the table cells and
            ' aggregates, and the column pairs 3-4 through 17-18 follow the same order.
            .AppendFormat("PIVOT FMIP_ProgramCategoryGroups.FMIP_ProgramCategory In (""{0}"",""{1}"",""{2}"",""{3}"",""{4}"",""{5}"",""{6}"",""{7}"");",
                          "Rem_Sen", "For_Map", "Fld_Inv", "Inv_Anl", "For_His", "Int_Res", "Env_Asm", "Mgt_Pln")
        End With
        Return sql.ToString()
    End Function

    ' <summary>
    ' Builds report's heading.
    ' </summary>
    Private Sub BuildReportHeading()
        ' The title and three subtitles stack vertically in TitleArea, and the 24 point bottom
        ' spacing on the area separates them from the table.
        Dim reportTitle As New RenderText
        With reportTitle
            .Text = "National Indian Forestry Database"
            With .Style
                .Font = ReportHeadingFont
                .Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .TextAlignHorz = AlignHorzEnum.Center
            End With
        End With

        With TitleArea
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
            .Children.Add(reportTitle)
            .Children.Add(New RenderText("Forest Management Inventories and Planning", ReportSubHeadingFont, AlignHorzEnum.Center))
            ' ReportYear and RegionName are read here at build time, so they must be set before
            ' BuildReport. Changing them afterwards does not alter the generated title.
            .Children.Add(New RenderText($"Project Requests Status - Fiscal Year {ReportYear}", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText($"{RegionName} Region", ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    ' <summary>
    ' Builds column headings.
    ' </summary>
    Private Sub BuildColumnHeadings()
        ' A two-row heading table whose 19 columns mirror the content table. Columns 0-2 span both
        ' rows, each category title spans two columns, and the second row labels each pair's
        ' Avail. and Needed halves.
        Dim headings As New RenderTable
        Dim labelLineStyle As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
        With ColumnHeadingArea
            .Children.Add(headings)
            .Style.TextAlignHorz = AlignHorzEnum.Center
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = ColumnHeadingFont
            ' ColumnHeadingArea reaches the page only through this link, since BuildReport adds
            ' just TitleArea and ContentArea to Body.
            ContentArea.HeaderVert = ColumnHeadingArea
        End With

        With headings
            .Style.GridLines.All = labelLineStyle
            ' Matches the 2.0 inch first column of the content table so the agency/reservation
            ' column lines up. No other column widths are set in either table.
            .Cols(0).Width = "2.0in"
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Text = "Agency/Reservation"
            .Cells(0, 1).SpanRows = 2
            .Cells(0, 1).Text = "Date"
            .Cells(0, 2).SpanRows = 2
            .Cells(0, 2).Text = "Class"
            ' Category pairs start at column 3 and step by two, so category k (0-7) occupies
            ' columns 3+2k and 4+2k. The eighth category, Implementation Plan, takes columns 17
            ' and 18.
            .Cells(0, 3).SpanCols = 2
            .Cells(0, 3).Text = "Remote Sensing ($M)"
            .Cells(0, 5).SpanCols = 2
            .Cells(0, 5).Text = "Mapping Digitizing ($M)"
            .Cells(0, 7).SpanCols = 2
            .Cells(0, 7).Text = "Field Inventory ($M)"
            .Cells(0, 9).SpanCols = 2
            .Cells(0, 9).Text = "Inventory Analysis"
            .Cells(0, 11).SpanCols = 2
            .Cells(0, 11).Text = "Forest History ($M)"
            .Cells(0, 13).SpanCols = 2
            .Cells(0, 13).Text = "I.R.M.P. ($M)"
            .Cells(0, 15).SpanCols = 2
            .Cells(0, 15).Text = "Environ Assessment ($M)"
            .Cells(0, 17).SpanCols = 2
            .Cells(0, 17).Text = "Implementation Plan ($M)"
            .Cells(1, 3).Text = "Avail."
            .Cells(1, 4).Text = "Needed"
            .Cells(1, 5).Text = "Avail."
            .Cells(1, 6).Text = "Needed"
            .Cells(1, 7).Text = "Avail."
            .Cells(1, 8).Text = "Needed"
            .Cells(1, 9).Text = "Avail."
            .Cells(1, 10).Text = "Needed"
            .Cells(1, 11).Text = "Avail."
            .Cells(1, 12).Text = "Needed"
            .Cells(1, 13).Text = "Avail."
            .Cells(1, 14).Text = "Needed"
            .Cells(1, 15).Text = "Avail."
            .Cells(1, 16).Text = "Needed"
            .Cells(1, 17).Text = "Avail."
            .Cells(1, 18).Text = "Needed"
        End With

    End Sub

    ' <summary>
    ' Builds report's content.
    ' </summary>
    Private Sub BuildReportContent()
        ' The content table has six template rows: 0 agency heading, 1 detail, 2 and 3
        ' agency-total heading and amounts, 4 and 5 report-total heading and amounts. Data binding
        ' on row groups turns this template into the repeated output.
        Dim content As New RenderTable
        Dim contentLineStyle As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
        With content
            .Style.GridLines.All = contentLineStyle
            .CellStyle.Padding.All = New Unit(1, UnitTypeEnum.Point)
        End With

        BuildReportContentDetail(content)
        BuildReportContentAgencyTotalGroup(content)
        BuildReportContentReportTotalGroup(content)

        ' Rows 0-3 repeat once per AgencyCode value, which gives each agency its heading, its
        ' detail rows and its totals.
        Dim groupAgency As TableVectorGroup = content.RowGroups(0, 4)
        With groupAgency
            .DataBinding.Grouping.Expressions.Add("Fields!AgencyCode.Value")
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With

        ' Row 1 alone is bound again to the same data set inside the agency group, so it repeats
        ' for each record of the current agency.
        Dim detailRows As TableVectorGroup = content.RowGroups(1, 1)
        With detailRows
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With

        ' Rows 2-3, the agency totals, stay inside the agency group but take their own split
        ' behaviour. Rows 4-5 belong to no bound group and are rendered once, after the agencies.
        content.RowGroups(2, 2).SplitBehavior = SplitBehaviorEnum.SplitNewPage

        ' The aggregates are created after the agency group is bound because each one takes that
        ' group's DataBinding. Their names must match the Aggregates! names in rows 3 and 5
        ' exactly.
        BuildReportContentAgencyTotalAggregates(groupAgency)
        BuildReportContentReportTotalAggregates(groupAgency)

        With ContentArea
            .Children.Add(content)
            ' The right/bottom alignment and BodyFont set on the area are inherited by the table
            ' cells. Label cells in column 0 override the alignment to left.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With
    End Sub

    ' <summary>
    ' Builds report's content detail.
    ' </summary>
    Private Shared Sub BuildReportContentDetail(contentTable As RenderTable)
        With contentTable
            ' Spanning all 19 columns makes the agency heading a single grey bar across the table.
            ' The bracketed text is evaluated per record when the report is generated.
            .Cells(0, 0).SpanCols = 19
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            .Cells(0, 0).Text = "[Fields!AgencyName.Value] Agency"

            .Cols(0).Width = "2.0in"
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Text = "[Fields!ForestName.Value]"
            .Cells(1, 1).Text = "[Fields!StatusNeedYear.Value]"
            .Cells(1, 2).Text = "[Fields!ForestClass.Value]"
            ' Each category field holds "available|needed". InStr gives the 1-based bar position,
            ' Left takes the characters before it, and Right takes Len minus that position from
            ' the end. For "1200|300" the bar is at 5, so Left keeps 4 characters (1200) and Right
            ' keeps 8-5=3 characters (300). C0 then shows them as whole currency, such as $1,200
            ' and $300 in a US culture.
            .Cells(1, 3).Text = "[CInt(Left((Fields!Rem_Sen.Value), InStr((Fields!Rem_Sen.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 4).Text = "[CInt(Right((Fields!Rem_Sen.Value), Len((Fields!Rem_Sen.Value)) - InStr((Fields!Rem_Sen.Value), ""|""))).ToString(""C0"")]"
            .Cells(1, 5).Text = "[CInt(Left((Fields!For_Map.Value), InStr((Fields!For_Map.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 6).Text = "[CInt(Right((Fields!For_Map.Value), Len((Fields!For_Map.Value)) - InStr((Fields!For_Map.Value), ""|""))).ToString(""C0"")]"
            .Cells(1, 7).Text = "[CInt(Left((Fields!Fld_Inv.Value), InStr((Fields!Fld_Inv.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 8).Text = "[CInt(Right((Fields!Fld_Inv.Value), Len((Fields!Fld_Inv.Value)) - InStr((Fields!Fld_Inv.Value), ""|""))).ToString(""C0"")]"
            .Cells(1, 9).Text = "[CInt(Left((Fields!Inv_Anl.Value), InStr((Fields!Inv_Anl.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 10).Text = "[CInt(Right((Fields!Inv_Anl.Value), Len((Fields!Inv_Anl.Value)) - InStr((Fields!Inv_Anl.Value), ""|""))).ToString(""C0"")]"
            .Cells(1, 11).Text = "[CInt(Left((Fields!For_His.Value), InStr((Fields!For_His.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 12).Text = "[CInt(Right((Fields!For_His.Value), Len((Fields!For_His.Value)) - InStr((Fields!For_His.Value), ""|""))).ToString(""C0"")]"
            .Cells(1, 13).Text = "[CInt(Left((Fields!Int_Res.Value), InStr((Fields!Int_Res.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 14).Text = "[CInt(Right((Fields!Int_Res.Value), Len((Fields!Int_Res.Value)) - InStr((Fields!Int_Res.Value), ""|""))).ToString(""C0"")]"
            .Cells(1, 15).Text = "[CInt(Left((Fields!Env_Asm.Value), InStr((Fields!Env_Asm.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 16).Text = "[CInt(Right((Fields!Env_Asm.Value), Len((Fields!Env_Asm.Value)) - InStr((Fields!Env_Asm.Value), ""|""))).ToString(""C0"")]"
            .Cells(1, 17).Text = "[CInt(Left((Fields!Mgt_Pln.Value), InStr((Fields!Mgt_Pln.Value), ""|"") - 1)).ToString(""C0"")]"
            .Cells(1, 18).Text = "[CInt(Right((Fields!Mgt_Pln.Value), Len((Fields!Mgt_Pln.Value)) - InStr((Fields!Mgt_Pln.Value), ""|""))).ToString(""C0"")]"

        End With

    End Sub

    ' <summary>
    ' Builds report's content agency total group.
    ' </summary>
    Private Sub BuildReportContentAgencyTotalGroup(contentTable As RenderTable)
        ' Row 2 is the agency-total heading across the full width in the bold group font. Row 3
        ' leaves columns 0-2 empty and shows the per-agency aggregates in the same column order as
        ' the detail row.
        With contentTable
            .Cells(2, 0).SpanCols = 19
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = GroupHeadingFont
            .Cells(2, 0).Text = "[Fields!AgencyName.Value] TOTALS"
            ' CInt and C0 formatting match the detail cells, so totals print in the same
            ' whole-currency form as the amounts they add up.
            .Cells(3, 3).Text = "[CInt(Aggregates!AgencyTotalAvailRem_Sen.Value).ToString(""C0"")]"
            .Cells(3, 4).Text = "[CInt(Aggregates!AgencyTotalNeedRem_Sen.Value).ToString(""C0"")]"
            .Cells(3, 5).Text = "[CInt(Aggregates!AgencyTotalAvailFor_Map.Value).ToString(""C0"")]"
            .Cells(3, 6).Text = "[CInt(Aggregates!AgencyTotalNeedFor_Map.Value).ToString(""C0"")]"
            .Cells(3, 7).Text = "[CInt(Aggregates!AgencyTotalAvailFld_Inv.Value).ToString(""C0"")]"
            .Cells(3, 8).Text = "[CInt(Aggregates!AgencyTotalNeedFld_Inv.Value).ToString(""C0"")]"
            .Cells(3, 9).Text = "[CInt(Aggregates!AgencyTotalAvailInv_Anl.Value).ToString(""C0"")]"
            .Cells(3, 10).Text = "[CInt(Aggregates!AgencyTotalNeedInv_Anl.Value).ToString(""C0"")]"
            .Cells(3, 11).Text = "[CInt(Aggregates!AgencyTotalAvailFor_His.Value).ToString(""C0"")]"
            .Cells(3, 12).Text = "[CInt(Aggregates!AgencyTotalNeedFor_His.Value).ToString(""C0"")]"
            .Cells(3, 13).Text = "[CInt(Aggregates!AgencyTotalAvailInt_Res.Value).ToString(""C0"")]"
            .Cells(3, 14).Text = "[CInt(Aggregates!AgencyTotalNeedInt_Res.Value).ToString(""C0"")]"
            .Cells(3, 15).Text = "[CInt(Aggregates!AgencyTotalAvailEnv_Asm.Value).ToString(""C0"")]"
            .Cells(3, 16).Text = "[CInt(Aggregates!AgencyTotalNeedEnv_Asm.Value).ToString(""C0"")]"
            .Cells(3, 17).Text = "[CInt(Aggregates!AgencyTotalAvailMgt_Pln.Value).ToString(""C0"")]"
            .Cells(3, 18).Text = "[CInt(Aggregates!AgencyTotalNeedMgt_Pln.Value).ToString(""C0"")]"
        End With

    End Sub

    ' <summary>
    ' Builds report's content report total group.
    ' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)
        ' Rows 4 and 5 repeat the agency-total layout with report-wide aggregates. They sit
        ' outside the agency group and so appear once.
        With contentTable
            .Cells(4, 0).SpanCols = 19
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(4, 0).Style.Font = GroupHeadingFont
            .Cells(4, 0).Text = "REPORT TOTALS"
            .Cells(5, 3).Text = "[CInt(Aggregates!ReportTotalAvailRem_Sen.Value).ToString(""C0"")]"
            .Cells(5, 4).Text = "[CInt(Aggregates!ReportTotalNeedRem_Sen.Value).ToString(""C0"")]"
            .Cells(5, 5).Text = "[CInt(Aggregates!ReportTotalAvailFor_Map.Value).ToString(""C0"")]"
            .Cells(5, 6).Text = "[CInt(Aggregates!ReportTotalNeedFor_Map.Value).ToString(""C0"")]"
            .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalAvailFld_Inv.Value).ToString(""C0"")]"
            .Cells(5, 8).Text = "[CInt(Aggregates!ReportTotalNeedFld_Inv.Value).ToString(""C0"")]"
            .Cells(5, 9).Text = "[CInt(Aggregates!ReportTotalAvailInv_Anl.Value).ToString(""C0"")]"
            .Cells(5, 10).Text = "[CInt(Aggregates!ReportTotalNeedInv_Anl.Value).ToString(""C0"")]"
            .Cells(5, 11).Text = "[CInt(Aggregates!ReportTotalAvailFor_His.Value).ToString(""C0"")]"
            .Cells(5, 12).Text = "[CInt(Aggregates!ReportTotalNeedFor_His.Value).ToString(""C0"")]"
            .Cells(5, 13).Text = "[CInt(Aggregates!ReportTotalAvailInt_Res.Value).ToString(""C0"")]"
            .Cells(5, 14).Text = "[CInt(Aggregates!ReportTotalNeedInt_Res.Value).ToString(""C0"")]"
            .Cells(5, 15).Text = "[CInt(Aggregates!ReportTotalAvailEnv_Asm.Value).ToString(""C0"")]"
            .Cells(5, 16).Text = "[CInt(Aggregates!ReportTotalNeedEnv_Asm.Value).ToString(""C0"")]"
            .Cells(5, 17).Text = "[CInt(Aggregates!ReportTotalAvailMgt_Pln.Value).ToString(""C0"")]"
            .Cells(5, 18).Text = "[CInt(Aggregates!ReportTotalNeedMgt_Pln.Value).ToString(""C0"")]"
        End With

    End Sub

    ' <summary>
    ' Builds report's content agency total group aggregates.
    ' </summary>
    Private Sub BuildReportContentAgencyTotalAggregates(group As TableVectorGroup)
        ' Each aggregate evaluates the same split expression as the matching detail cell over the
        ' agency group's binding, and RunningEnum.Group restarts it for each agency. For example,
        ' an agency with Rem_Sen values "1200|300" and "800|0" totals 2000 available and 300
        ' needed.
        With DataSchema.Aggregates
            .Add(New Aggregate("AgencyTotalAvailRem_Sen", "CInt(Left((Fields!Rem_Sen.Value), InStr((Fields!Rem_Sen.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedRem_Sen", "CInt(Right((Fields!Rem_Sen.Value), Len((Fields!Rem_Sen.Value)) - InStr((Fields!Rem_Sen.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalAvailFor_Map", "CInt(Left((Fields!For_Map.Value), InStr((Fields!For_Map.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedFor_Map", "CInt(Right((Fields!For_Map.Value), Len((Fields!For_Map.Value)) - InStr((Fields!For_Map.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalAvailFld_Inv", "CInt(Left((Fields!Fld_Inv.Value), InStr((Fields!Fld_Inv.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedFld_Inv", "CInt(Right((Fields!Fld_Inv.Value), Len((Fields!Fld_Inv.Value)) - InStr((Fields!Fld_Inv.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalAvailInv_Anl", "CInt(Left((Fields!Inv_Anl.Value), InStr((Fields!Inv_Anl.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedInv_Anl", "CInt(Right((Fields!Inv_Anl.Value), Len((Fields!Inv_Anl.Value)) - InStr((Fields!Inv_Anl.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalAvailFor_His", "CInt(Left((Fields!For_His.Value), InStr((Fields!For_His.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedFor_His", "CInt(Right((Fields!For_His.Value), Len((Fields!For_His.Value)) - InStr((Fields!For_His.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalAvailInt_Res", "CInt(Left((Fields!Int_Res.Value), InStr((Fields!Int_Res.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedInt_Res", "CInt(Right((Fields!Int_Res.Value), Len((Fields!Int_Res.Value)) - InStr((Fields!Int_Res.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalAvailEnv_Asm", "CInt(Left((Fields!Env_Asm.Value), InStr((Fields!Env_Asm.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedEnv_Asm", "CInt(Right((Fields!Env_Asm.Value), Len((Fields!Env_Asm.Value)) - InStr((Fields!Env_Asm.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalAvailMgt_Pln", "CInt(Left((Fields!Mgt_Pln.Value), InStr((Fields!Mgt_Pln.Value), ""|"") - 1))", group.DataBinding, RunningEnum.Group))
            .Add(New Aggregate("AgencyTotalNeedMgt_Pln", "CInt(Right((Fields!Mgt_Pln.Value), Len((Fields!Mgt_Pln.Value)) - InStr((Fields!Mgt_Pln.Value), ""|"")))", group.DataBinding, RunningEnum.Group))
        End With

    End Sub

    ' <summary>
    ' Builds report's content report total group aggregates.
    ' </summary>
    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
        ' Bound to the same agency group as the agency totals; only the running mode differs.
        With DataSchema.Aggregates
            ' RunningEnum.All keeps these sums running across agencies, so unlike the agency sums
            ' they do not restart per agency and cover every agency in the report.
            .Add(New Aggregate("ReportTotalAvailRem_Sen", "CInt(Left((Fields!Rem_Sen.Value), InStr((Fields!Rem_Sen.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedRem_Sen", "CInt(Right((Fields!Rem_Sen.Value), Len((Fields!Rem_Sen.Value)) - InStr((Fields!Rem_Sen.Value), ""|"")))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalAvailFor_Map", "CInt(Left((Fields!For_Map.Value), InStr((Fields!For_Map.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedFor_Map", "CInt(Right((Fields!For_Map.Value), Len((Fields!For_Map.Value)) - InStr((Fields!For_Map.Value), ""|"")))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalAvailFld_Inv", "CInt(Left((Fields!Fld_Inv.Value), InStr((Fields!Fld_Inv.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedFld_Inv", "CInt(Right((Fields!Fld_Inv.Value), Len((Fields!Fld_Inv.Value)) - InStr((Fields!Fld_Inv.Value), ""|"")))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalAvailInv_Anl", "CInt(Left((Fields!Inv_Anl.Value), InStr((Fields!Inv_Anl.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedInv_Anl", "CInt(Right((Fields!Inv_Anl.Value), Len((Fields!Inv_Anl.Value)) - InStr((Fields!Inv_Anl.Value), ""|"")))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalAvailFor_His", "CInt(Left((Fields!For_His.Value), InStr((Fields!For_His.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedFor_His", "CInt(Right((Fields!For_His.Value), Len((Fields!For_His.Value)) - InStr((Fields!For_His.Value), ""|"")))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalAvailInt_Res", "CInt(Left((Fields!Int_Res.Value), InStr((Fields!Int_Res.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedInt_Res", "CInt(Right((Fields!Int_Res.Value), Len((Fields!Int_Res.Value)) - InStr((Fields!Int_Res.Value), ""|"")))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalAvailEnv_Asm", "CInt(Left((Fields!Env_Asm.Value), InStr((Fields!Env_Asm.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedEnv_Asm", "CInt(Right((Fields!Env_Asm.Value), Len((Fields!Env_Asm.Value)) - InStr((Fields!Env_Asm.Value), ""|"")))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalAvailMgt_Pln", "CInt(Left((Fields!Mgt_Pln.Value), InStr((Fields!Mgt_Pln.Value), ""|"") - 1))", group.DataBinding, RunningEnum.All))
            .Add(New Aggregate("ReportTotalNeedMgt_Pln", "CInt(Right((Fields!Mgt_Pln.Value), Len((Fields!Mgt_Pln.Value)) - InStr((Fields!Mgt_Pln.Value), ""|"")))", group.DataBinding, RunningEnum.All))
        End With

    End Sub

    ' <summary>
    ' Builds report's footer.
    ' </summary>
    Private Sub BuildReportFooter()
        ' The footer is a one-row, two-column table, with the fixed report title on the left and
        ' page numbering on the right.
        Dim footer As New RenderTable
        PageLayout.PageFooter = footer
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' Font size 6 applies to the footer as a whole; the page-number cell overrides it with
        ' BodyFont.
        PageLayout.PageFooter.Style.FontSize = 6

        With footer
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells(0, 0).Text = "FMIP03 Forest Management Inventories And Planning - Project Requests Status"
            ' The document resolves [PageNo] and [PageCount] while it generates, so the count
            ' reflects the final number of pages.
            .Cells(0, 1).Text = "[PageNo] of [PageCount]"
            .Cells(0, 1).Style.Font = BodyFont
        End With
    End Sub

#End Region

End Class
