Public Class FMIP05ProjectAccomplishments
    Inherits C1.C1Preview.C1PrintDocument
    Implements IInFoDatReport


    Private Const Name As String = "Project Accomplishments Listing"
    Private Const ReportPrimaryDataSetName As String = "FMIPData"

    ''' <summary>
    ''' BuildReport sets this from DataSources.Add and then uses it to pick the source for the
    ''' primary data set.
    ''' </summary>
    Private FMIPPrimaryDataSourceIndex As Integer = 0

#Region "Font Objects"
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)
#End Region

#Region "Render Area Creations"
    Private TitleArea As New C1.C1Preview.RenderArea
    Private ColumnHeadingArea As New C1.C1Preview.RenderArea
    Private ContentArea As New C1.C1Preview.RenderArea

#End Region

#Region "Private Constructors"

    Private Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)

    End Sub

#End Region

#Region "Public Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(info As String)

    End Sub

#End Region

#Region "IInFoDatReport Interface Variables"
    Property ConnectionString As String Implements IInFoDatReport.ConnectionString
    Property RegionCode As String Implements IInFoDatReport.RegionCode
    Property RegionName As String Implements IInFoDatReport.RegionName
    Property ReportYear As Short Implements IInFoDatReport.ReportYear
    ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property
#End Region

#Region "IInFoDatReport Specific Methods"

    ''' <summary>
    ''' ConnectionString, RegionCode, RegionName and ReportYear must be set before this runs.
    ''' RegionCode and ReportYear filter the query, while RegionName appears only in the
    ''' heading. Each call adds another data source, data set, aggregates and render children.
    ''' ClearReport resets the render areas before a rebuild.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        ' ************************************************************************************
        ' DATABASE CONNECTIONS
        ' ************************************************************************************

        ' Create the data source using the report's connection string.
        Dim data As New C1.C1Preview.DataBinding.DataSource(C1.C1Preview.DataBinding.DataProviderEnum.OleDB, ConnectionString)

        ' ************************************************************************************
        ' DATA SOURCES
        ' ************************************************************************************

        ' Add the data source to the report data schema to make it available to the report.
        FMIPPrimaryDataSourceIndex = DataSchema.DataSources.Add(data)

        ' ************************************************************************************
        ' DATA SETS
        ' ************************************************************************************

        ' Build Primary Data Set Query
        Dim dataSetQuery As String = BuildDataSetQuery()

        ' Create the data set.
        Dim data1 As New C1.C1Preview.DataBinding.DataSet(DataSchema.DataSources(FMIPPrimaryDataSourceIndex), dataSetQuery)
        ' The row groups find the data set later by this name, so it must stay equal to
        ' ReportPrimaryDataSetName.
        data1.Name = ReportPrimaryDataSetName

        ' Add the data set to the report data schema to make it available to the report.
        DataSchema.DataSets.Add(data1)


        ' ************************************************************************************
        ' AGGREGATES
        ' ************************************************************************************

        ' NOTE: Aggregates will be build once their respective RenderTable is fully defined.


        ' ************************************************************************************
        ' PAGE STYLING
        ' ************************************************************************************

        ' STEP 1. SET LAYOUT PROPERTIES
        ' Set layout and page settings.
        BuildPageLayout()

        ' ************************************************************************************
        ' PAGE SECTIONS
        ' ************************************************************************************

        ' BUILD HEADER SECTIONS
        ' Build the report masthead, title and column headings for the primary table header.
        BuildReportHeading()
        ' Besides filling ColumnHeadingArea, this attaches it to ContentArea as its vertical
        ' header, which is why only TitleArea and ContentArea are added to Body below.
        BuildColumnHeadings()

        ' BUILD FOOTER SECTIONS
        ' Build the report footer children objects.
        BuildReportFooter()

        ' ************************************************************************************
        ' REPORT CONTENT AND ELEMENT STYLING 
        ' ************************************************************************************

        ' Build the Parent Content Table
        BuildReportContent()

        ' Render Areas Add the Parent Content Table to the actual report.
        Body.Children.Add(TitleArea)
        ' The order of adding sets the print order: the title block first, then the table with
        ' its column headings.
        Body.Children.Add(ContentArea)


        ' Generate runs last because it evaluates the bracketed field, aggregate and page
        ' expressions against the data schema and layout set up above. [PageCount] is only
        ' known once the whole document is paginated.
        Generate()

    End Sub


    ''' <summary>
    ''' This method was created to consolidate setting the page layout and page settings
    ''' into a single method for cleaner code.
    ''' </summary>
    Private Sub BuildPageLayout()
        With PageLayout.PageSettings
            .Landscape = True
            .LeftMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .RightMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .TopMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .BottomMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
        End With
    End Sub

    ''' <summary>
    ''' This method is used to centralize the SQL Statement which is use by the report to retrieve
    ''' the primary data set which this report is based on.
    ''' </summary>
    ''' <returns>The complete SQL statement that is used to retrieve the report's primary data.</returns>
    Private Function BuildDataSetQuery() As String
        Dim sb As New System.Text.StringBuilder

        sb.AppendLine("SELECT ")
        sb.AppendLine("Regions.RegionCode, ")
        sb.AppendLine("Agencies.AgencyName, ")
        sb.AppendLine("Reservations.ReservationCode, ")
        sb.AppendLine("Reservations.ForestName, ")
        sb.AppendLine("FMIP_Accomplishments.FiscalYear, ")
        sb.AppendLine("FMIP_Accomplishments.ForestClass, ")
        sb.AppendLine("FMIP_Accomplishments.ProjectCategory, ")
        sb.AppendLine("FMIP_Accomplishments.ProjectName, ")
        sb.AppendLine("FMIP_Accomplishments.StartYear, ")
        sb.AppendLine("FMIP_Accomplishments.CompletionYear, ")
        sb.AppendLine("FMIP_Accomplishments.FMIPDollars, ")
        sb.AppendLine("FMIP_Accomplishments.LocalDollars, ")
        sb.AppendLine("FMIP_Accomplishments.Comments ")
        ' Each additional join is wrapped in parentheses, the form Access SQL requires when a
        ' query has more than one join.
        sb.AppendLine("FROM ((Regions ")
        sb.AppendLine("INNER JOIN Agencies ")
        sb.AppendLine("ON Regions.RegionID = Agencies.RegionID) ")
        sb.AppendLine("INNER JOIN Reservations ")
        sb.AppendLine("ON Agencies.AgencyID = Reservations.AgencyID) ")
        sb.AppendLine("INNER JOIN FMIP_Accomplishments ")
        sb.AppendLine("ON Reservations.ReservationCode = FMIP_Accomplishments.ReservationCode ")
        ' Single quotes are doubled so that a region code containing an apostrophe stays
        ' inside the SQL string literal.
        sb.AppendFormat("WHERE ((Regions.RegionCode)='{0}') ", Replace(RegionCode, "'", "''"))
        sb.AppendLine()
        ' ReportYear is a Short and goes in unquoted as a numeric literal, e.g. 2015 gives
        ' "=2015".
        sb.AppendFormat("AND ((FMIP_Accomplishments.Fiscalyear)={0}) ", ReportYear)
        sb.AppendLine()
        ' The sort sets the printed order: reservations by forest name, then projects by
        ' category and name within each reservation.
        sb.Append("ORDER BY Reservations.ForestName, FMIP_Accomplishments.ProjectCategory, FMIP_Accomplishments.ProjectName;")

        Return sb.ToString
    End Function


    Private Sub BuildReportHeading()

        ' TITLE 1
        ' Create the Title and sub-title render text objects.
        Dim reportTitle As New C1.C1Preview.RenderText

        ' STEP 1 START *************************************** BEGIN EXTENDED PROPERTY STYLING
        ' Set Report Title and SubTitle Area. We can use these various area's when wanting to 
        ' supply our whole report with some default styles. A child object can overwrite the
        ' default style. But if not defined in the child area, the style from this parent area found in
        ' this region will be used.
        With TitleArea
            ' All elements in the Report Header Area will receive the following padding from the bottom.
            .Style.Spacing.Bottom = New C1.C1Preview.Unit(24, C1.C1Preview.UnitTypeEnum.Point)

            ' TITLE 1
            ' Report Title
            reportTitle.Text = "National Indian Forestry Database"
            With reportTitle
                .Style.Font = ReportHeadingFont
                ' This overrides the area's 24 pt bottom spacing for the main title only.
                .Style.Spacing.Bottom = New C1.C1Preview.Unit(10, C1.C1Preview.UnitTypeEnum.Point)
                .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            End With
            .Children.Add(reportTitle)

            .Children.Add(New C1.C1Preview.RenderText("Forest Management Inventories and Planning",
                                                      ReportSubHeadingFont,
                                                      C1.C1Preview.AlignHorzEnum.Center))

            ' For example, a ReportYear of 2015 gives "Project Accomplishments Listing -
            ' Fiscal Year 2015".
            .Children.Add(New C1.C1Preview.RenderText(String.Format("Project Accomplishments Listing - Fiscal Year {0}",
                                                                ReportYear),
                                                      ReportSubHeadingFont,
                                                      C1.C1Preview.AlignHorzEnum.Center))


            .Children.Add(New C1.C1Preview.RenderText(String.Format("{0} Region",
                                                                    RegionName),
                                                      ReportSubHeadingFont,
                                                      C1.C1Preview.AlignHorzEnum.Center))

        End With


    End Sub


    Private Sub BuildColumnHeadings()

        Dim columnHeadingTable As New C1.C1Preview.RenderTable
        ' At 0.25 pt, these lines match the content table's grid lines, so the heading and
        ' body borders look alike.
        Dim columnHeadingLine As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)

        ' Create the column heading render area, add the column heading table as a child, configure and assign style elements.
        ColumnHeadingArea.Children.Add(columnHeadingTable)
        ColumnHeadingArea.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont
        ' ContentArea is a field, so the table that BuildReportContent adds to it later shares
        ' this header.
        ContentArea.HeaderVert = ColumnHeadingArea

        ' STEP 3. STYLE RENDERTABLE / RENDERTABLES
        ' Set the RenderTable border (grid) line style.
        With columnHeadingTable

            ' Set Gridlines
            .Style.GridLines.All = columnHeadingLine

            ' Create Column Headings
            .Cells(0, 0).SpanRows = 2
            ' The column widths here must match those on the content table (0.5 in for column
            ' 0, then 0.75 in for columns 1, 3, 4, 5 and 6) so that the headings line up with
            ' the data. Columns 2 and 7 have no width and share the remaining space.
            .Cols(0).Width = "0.5in"
            .Cells(0, 0).Text = "Forest Class"

            .Cells(0, 1).SpanRows = 2
            .Cols(1).Width = "0.75in"
            .Cells(0, 1).Text = "Program Category"

            .Cells(0, 2).SpanRows = 2
            .Cells(0, 2).Text = "Project Name"

            ' The table has eight columns, 0 to 7. Start, Completion, FMIP and Local sit in
            ' row 1 under the two-column spans, while the other headings span both rows.
            .Cells(0, 3).SpanCols = 2
            .Cells(0, 3).Text = "Project Period"

            .Cells(0, 5).SpanCols = 2
            .Cells(0, 5).Text = "Actual Costs ($M)"

            .Cells(0, 7).SpanRows = 2
            .Cells(0, 7).Text = "Comments"


            .Cols(3).Width = "0.75in"
            .Cells(1, 3).Text = "Start"

            .Cols(4).Width = "0.75in"
            .Cells(1, 4).Text = "Completion"

            .Cols(5).Width = "0.75in"
            .Cells(1, 5).Text = "FMIP"

            .Cols(6).Width = "0.75in"
            .Cells(1, 6).Text = "Local"
        End With

    End Sub


    Private Sub BuildReportContent()
        ' STEP 1. CREATE THE RENDERTABLE
        ' Define a new Rendertable of objects
        Dim contentTable As New C1.C1Preview.RenderTable
        Dim contentTableGridStyle As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)


        With contentTable
            With .Style
                .GridLines.All = contentTableGridStyle

            End With
            .CellStyle.Padding.All = New C1.C1Preview.Unit(12, C1.C1Preview.UnitTypeEnum.Pixel)
        End With

        ' STEP 2. ADD ELEMENTS TO THE RENDERTABLE
        ' Determine the content items to render: the detail rows, the reservation totals
        ' and the report totals.

        ' STEP 2A. Add Primary Detail Report Row
        ' Add the first content section to the table, this is the called detail.
        BuildReportContentDetail(contentTable)
        ' STEP 2A. END Add Primary Report Row


        ' STEP 2C. Create Total by Reservation Group Report Row
        ' Add the reservation total by reservation sub-group heading to the content table.
        ' Use  BuildReportContentReservationTotalGroup to customize this section.
        BuildReportContentReservationTotalGroup(contentTable)
        ' STEP 2C. END Create Total by Reservation Group Report Row


        ' STEP 2D. Create Report Total Group Report Row
        ' Add the report total group to the content table.
        ' Use  BuildReportContentReportTotalGroup to customize this section.
        BuildReportContentReportTotalGroup(contentTable)
        ' STEP 2D. END Create Report Total Group Report Row

        ' STEP 2. END Add Row Groups to Content Table 


        ' STEP 3. CREATE ROW GROUPS AND DATA SETS
        ' Create the nested row groupings used by the content table. These row groups determine
        ' how the table will respond and when events will be fired based on nested grouping orders.
        Dim reservationGroup As C1.C1Preview.TableVectorGroup = contentTable.RowGroups(0, 3)
        With reservationGroup
            ' The group breaks whenever ReservationCode changes, which gives one heading and
            ' one totals row per reservation code.
            .DataBinding.Grouping.Expressions.Add("Fields!ReservationCode.Value")
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            ' A reservation block is not to be split across pages.
            .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.Never
        End With

        ' The detail row is nested inside the reservation group and bound to the same data
        ' set, so it repeats once for each record of the current reservation.
        Dim detailGroup As C1.C1Preview.TableVectorGroup = contentTable.RowGroups(1, 1)
        With detailGroup
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.Never
        End With

        ' The total row has no data binding, so it prints once per reservation, after that
        ' reservation's detail rows.
        Dim reservationTotalGroup As C1.C1Preview.TableVectorGroup = contentTable.RowGroups(2, 1)
        With reservationTotalGroup
            ' Unlike the reservation and detail groups, the total row may split when it is too
            ' large for the remaining space.
            .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfLarge
        End With


        ' STEP 4. Add Report Group Data Aggregates
        ' Add total group aggregates to the reservation group heading
        BuildReportContentCategoryTotalAggregates(reservationGroup)

        ' Add report total aggregates.
        BuildReportContentReportTotalAggregates(reservationGroup)


        ' STEP 5. ADD PRIMARY TABLES TO THE RENDER AREA
        ' Add the main report table object to the active parent render area.
        With ContentArea
            .Children.Add(contentTable)
            ' Right alignment is the default for the numeric columns. Text cells that should
            ' read left override it cell by cell.
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom

            .Style.Font = BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Used to configure the primary detail table to display individual project accomplishments. 
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(contentTable As C1.C1Preview.RenderTable)
        With contentTable
            ' The reservation heading row spans all eight columns.
            .Cells(0, 0).SpanCols = 8
            .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            ' The report engine evaluates bracketed expressions per record when Generate runs,
            ' so this prints the forest name followed by its reservation code in parentheses.
            .Cells(0, 0).Text = "[Fields!ForestName.Value] ([Fields!ReservationCode.Value])"


            .Cols(0).Width = "0.5in"
            .Cells(1, 0).Text = "[Fields!ForestClass.Value]"

            .Cols(1).Width = "0.75in"
            .Cells(1, 1).Text = "[Fields!ProjectCategory.Value]"

            .Cells(1, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(1, 2).Text = "[Fields!ProjectName.Value]"

            .Cols(3).Width = "0.75in"
            ' D prints plain digits without group separators, so a year of 2015 prints as
            ' "2015".
            .Cells(1, 3).Text = "[CInt(Fields!StartYear.Value).ToString(""D"")]"

            .Cols(4).Width = "0.75in"
            .Cells(1, 4).Text = "[CInt(Fields!CompletionYear.Value).ToString(""D"")]"

            .Cols(5).Width = "0.75in"
            ' CInt rounds half to even before C0 formats the value as whole currency, e.g.
            ' 1234.5 becomes 1234 and prints as "$1,234" under en-US culture.
            .Cells(1, 5).Text = "[CInt(Fields!FMIPDollars.Value).ToString(""C0"")]"

            .Cols(3).Width = "0.75in"
            .Cells(1, 6).Text = "[CInt(Fields!LocalDollars.Value).ToString(""C0"")]"

            .Cells(1, 7).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(1, 7).Text = "[Fields!Comments.Value]"


        End With
    End Sub

    ''' <summary>
    ''' Used to configure the Reservation Total group to display accomplishment totals by reservation.
    ''' </summary>
    Private Sub BuildReportContentReservationTotalGroup(contentTable As C1.C1Preview.RenderTable)
        With contentTable
            ' The label spans columns 0 to 2. Columns 3 and 4 stay empty, and the sums land
            ' under the FMIP and Local headings.
            .Cells(2, 0).SpanCols = 3
            .Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(2, 0).Style.Font = GroupHeadingFont
            .Cells(2, 0).Text = "[Fields!ForestName.Value] TOTALS"

            .Cols(5).Width = "0.75in"
            .Cells(2, 5).Text = "[CInt(Aggregates!ReservationTotalFMIPDollars.Value).ToString(""C0"")]"

            .Cols(6).Width = "0.75in"
            .Cells(2, 6).Text = "[CInt(Aggregates!ReservationTotalLocalDollars.Value).ToString(""C0"")]"

        End With
    End Sub

    ''' <summary>
    ''' Used to configure the Report total group to display accomplishment totals for the whole report.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As C1.C1Preview.RenderTable)
        With contentTable
            .Cells(3, 0).SpanCols = 3
            .Cells(3, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cells(3, 0).Style.Font = GroupHeadingFont
            .Cells(3, 0).Text = "REPORT TOTALS"

            .Cols(5).Width = "0.75in"
            .Cells(3, 5).Text = "[CInt(Aggregates!ReportTotalFMIPDollars.Value).ToString(""C0"")]"

            .Cols(6).Width = "0.75in"
            .Cells(3, 6).Text = "[CInt(Aggregates!ReportTotalLocalDollars.Value).ToString(""C0"")]"

        End With
    End Sub


    ''' <summary>
    ''' Aggregates are added only after the row groups exist, because each one takes the
    ''' reservation group's DataBinding. RunningEnum.Group makes the sums restart for each
    ''' reservation. The names must match the Aggregates! references in the reservation total
    ''' row.
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalAggregates(group As C1.C1Preview.TableVectorGroup)
        With DataSchema.Aggregates
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalFMIPDollars",
                                                        "Fields!FMIPDollars.Value",
                                                        group.DataBinding,
                                                        C1.C1Preview.DataBinding.RunningEnum.Group,
                                                        C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))

            .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalLocalDollars",
                                                        "Fields!LocalDollars.Value",
                                                        group.DataBinding,
                                                        C1.C1Preview.DataBinding.RunningEnum.Group,
                                                        C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' These are bound to the same reservation group as the reservation totals; they differ
    ''' only in using RunningEnum.All, which runs on past each reservation, instead of Group. The names must match the Aggregates!
    ''' references in the report total row.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(group As C1.C1Preview.TableVectorGroup)
        With DataSchema.Aggregates
            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalFMIPDollars",
                                                        "Fields!FMIPDollars.Value",
                                                        group.DataBinding,
                                                        C1.C1Preview.DataBinding.RunningEnum.All,
                                                        C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))

            .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalLocalDollars",
                                                        "Fields!LocalDollars.Value",
                                                        group.DataBinding,
                                                        C1.C1Preview.DataBinding.RunningEnum.All,
                                                        C1.C1Preview.DataBinding.AggregateFuncEnum.Sum))
        End With
    End Sub

    Private Sub BuildReportFooter()

        ' Build table used to house footer objects and assign to footer.
        Dim footerTable As New C1.C1Preview.RenderTable

        ' Initialize the PageFooter property to an instance of the RenderTable class.
        ' This table will serve as our footer layout table.
        PageLayout.PageFooter = footerTable


        ' Create two table cells to contain the information of interested.
        ' In this case, the above gridline is set to remain consistent with the detail table.
        PageLayout.PageFooter.Style.Borders.Top = C1.C1Preview.LineDef.Default
        ' Footer text is 6 pt, and the page number cell overrides it with BodyFont.
        PageLayout.PageFooter.Style.FontSize = 6

        ' Style the first column of the footer.
        footerTable.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
        footerTable.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right

        ' Footer can be any general text to remain consistent in the report.
        ' In this case, details of the report we are going to generate.
        footerTable.Cells(0, 0).Text = "FMIP05 Forest Management Inventories And Planning - Project Accomplishments Listing"

        ' Coding fields i.e. page numbers, total page count, etc. which will be auto-populated by the report engine.
        footerTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        footerTable.Cells(0, 1).Style.Font = BodyFont
    End Sub

    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        MyBase.Clear()
        ' New render areas are needed because BuildReport appends children to these fields.
        ' Reusing the old ones would print a second title and table after the first.
        TitleArea = New C1.C1Preview.RenderArea
        ColumnHeadingArea = New C1.C1Preview.RenderArea
        ContentArea = New C1.C1Preview.RenderArea
    End Sub

    ''' <summary>
    ''' The fonts are created per instance and referenced by the styles above, so they are
    ''' released only after the document itself is disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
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

End Class
