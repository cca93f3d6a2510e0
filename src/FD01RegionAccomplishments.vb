' Builds a landscape, data-bound report of accomplishment rows for one fiscal year and one region,
' grouped by reservation, with a subtotal block after each reservation and grand totals at the
' end. Callers set ConnectionString, ReportYear, RegionCode and RegionName, then call BuildReport.
' BuildReport registers an OleDb data source and a named data set whose SQL comes from
' BuildDataSetQuery. It then runs the layout builders, adds the title and content areas to Body
' and calls Generate. The builders share the three RenderArea fields and the DataSchema, and cell
' expressions find data sets and aggregates only by name. ClearReport replaces the areas so the
' document can be built again.
Imports System.ComponentModel
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding

Public Class FD01RegionAccomplishments
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region "Fields (11)"

    ''' <summary>
    ''' Returned unchanged by ReportName.
    ''' </summary>
    Private Const Name As String = "Regional Accomplishment Listing"

    ''' <summary>
    ''' Used both to name the data set in BuildReport and to look it up for the row-group bindings
    ''' in BuildReportContent, so both uses must stay identical.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FDData"

    ''' <summary>
    ''' Holds the index that DataSources.Add returns, so BuildReport can fetch the same source back
    ''' when it creates the data set.
    ''' </summary>
    Private FDPrimaryDataSourceIndex As Int32 = 0

    ''' <summary>
    ''' The fonts are created once per instance, shared by style objects across the builders, and
    ''' released in Dispose.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman",
                                                   14.0!)

    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman",
                                                      12.0!)

    Private ReadOnly GroupHeadingFont As New Font("Arial",
                                                  12.0!,
                                                  FontStyle.Bold)

    Private ReadOnly ColumnHeadingFont As New Font("Arial",
                                                   8.0!,
                                                   FontStyle.Bold)

    Private ReadOnly BodyFont As New Font("Arial",
                                          10.0!)

    ''' <summary>
    ''' The three areas are not ReadOnly because ClearReport swaps in fresh instances before a
    ''' rebuild.
    ''' </summary>
    Private TitleArea As New RenderArea

    ''' <summary>
    ''' Never added to Body; BuildColumnHeadings attaches it as ContentArea's HeaderVert instead.
    ''' </summary>
    Private ColumnHeadingArea As New RenderArea

    Private ContentArea As New RenderArea

#End Region

#Region "Constructors (3)"

    ''' <summary>
    ''' None of the constructors set state; every field is ready from its initializer.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal info As String)
    End Sub

    Private Sub New(ByVal info As String,
                    ByVal doNotResetPageSettingsToDefault As Boolean,
                    ByVal doNotUpdatePageCount As Boolean)
    End Sub

#End Region

#Region "Properties (5)"

    ''' <summary>
    ''' Passed unchanged to the OleDb DataSource in BuildReport.
    ''' </summary>
    Public Property ConnectionString As String _
        Implements IInFoDatReport.ConnectionString

    ''' <summary>
    ''' Quoted into the WHERE clause by BuildDataSetQuery; Nothing is treated as an empty string
    ''' there.
    ''' </summary>
    Public Property RegionCode As String _
        Implements IInFoDatReport.RegionCode

    ''' <summary>
    ''' Read only by BuildReportHeading, so it must be set before BuildReport runs.
    ''' </summary>
    Public Property RegionName As String _
        Implements IInFoDatReport.RegionName

    ''' <summary>
    ''' Used both in the SQL filter and in the heading's fiscal-year line.
    ''' </summary>
    Public Property ReportYear As Short _
        Implements IInFoDatReport.ReportYear

    Public ReadOnly Property ReportName As String _
        Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

#End Region

#Region "Methods (9)"

    ' Public Methods (2) 

    Public Sub BuildReport() _
        Implements IInFoDatReport.BuildReport
        ' The provider is fixed to OleDb, so the SQL below uses the OleDb provider's dialect,
        ' including IIf and IsNull.
        Dim mainDataSource As _
          New DataSource(DataProviderEnum.OleDb,
                         Me.ConnectionString)

        Dim sqlQuery As String = BuildDataSetQuery()

        ' The source must be in DataSources before the data set is built on it, because the data
        ' set is created from the entry at the returned index.
        Me.FDPrimaryDataSourceIndex = _
            Me.DataSchema.DataSources.Add(mainDataSource)

        ' The data set has to be in the schema before BuildReportContent runs, because that method
        ' looks it up by ReportPrimaryDataSetName to bind the row groups.
        Dim dataSet As _
            New C1.C1Preview.DataBinding.DataSet(Me.DataSchema.DataSources(Me.FDPrimaryDataSourceIndex),
                        sqlQuery) With {.Name = ReportPrimaryDataSetName _
                                        }

        ' only need to add data set to data schema, but may also need to add relations,
        '    fields, and/or calculations here

        Me.DataSchema.DataSets.Add(dataSet)

        ' The order of the builders matters only in part. Page settings, heading, headings and
        ' footer are independent of one another. BuildReportContent needs the data set registered
        ' above.
        Me.BuildPageLayout()

        Me.BuildReportHeading()

        Me.BuildColumnHeadings()

        Me.BuildReportFooter()

        ' This call also registers every aggregate that the content cells reference by name.
        Me.BuildReportContent()

        ' Only TitleArea and ContentArea go into Body. The column headings come in through
        ' ContentArea.HeaderVert.
        Me.Body.Children.Add(Me.TitleArea)

        Me.Body.Children.Add(Me.ContentArea)

        ' Generate evaluates the bracketed field and aggregate expressions against the query
        ' results to produce the pages.
        Me.Generate()
    End Sub

    ''' <summary>
    ''' Call this between builds. Without it, a second BuildReport would add a second title and
    ''' content table to the areas that are already in use.
    ''' </summary>
    Public Sub ClearReport() _
        Implements IInFoDatReport.ClearReport

        MyBase.Clear()

        ' New areas are needed because the builders only ever add children to whatever instance
        ' the fields hold.
        Me.TitleArea = New RenderArea

        Me.ColumnHeadingArea = New RenderArea

        Me.ContentArea = New RenderArea
    End Sub

    ''' <summary>
    ''' The fonts are released whichever reference Dispose is called through.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Fonts are released only on an explicit Dispose, not from a finalizer path.
        If Not disposing Then Return

        ' Cleanup
        If Me.ReportHeadingFont IsNot Nothing Then Me.ReportHeadingFont.Dispose()
        If Me.ReportSubHeadingFont IsNot Nothing Then Me.ReportSubHeadingFont.Dispose()
        If Me.GroupHeadingFont IsNot Nothing Then Me.GroupHeadingFont.Dispose()
        If Me.ColumnHeadingFont IsNot Nothing Then Me.ColumnHeadingFont.Dispose()
        If Me.BodyFont IsNot Nothing Then Me.BodyFont.Dispose()
    End Sub

    ''' <summary>
    ''' Fills rows 0 and 1 of the content table. Row 0 is the reservation banner spanning all 13
    ''' columns, and row 1 is the per-record line. BuildReportContent binds row 1 to repeat for each
    ''' record inside the reservation group. The column widths match BuildColumnHeadings cell for
    ''' cell, so the two tables line up; change both together. Column 12 is never given a width.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(ByVal contentTable As RenderTable)
        With contentTable
            ' Row 0 - Reservation Code
            .Cells(0, 0).SpanCols = 13
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            ' Text in square brackets is an expression evaluated per data row, so this shows, for
            ' example, the name followed by the code in parentheses.
            .Cells(0, 0).Text = "[Fields!ReservationName.Value] ([Fields!ReservationCode.Value])"
            .Cols(0).Width = "0.5in"

            ' Row 1 - individual detail line
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Text = "[Fields!FundingSource.Value]"
            .Cols(1).Width = "0.65in"
            ' C1 formats as currency with one decimal place, so 1234.56 renders as $1,234.6 under
            ' a US culture. The X fields have already been null-mapped to 0 by the query, so CDbl
            ' gets a number.
            .Cells(1, 1).Text = "[CDbl(Fields!FundingAllocationX.Value).ToString(""C1"")]"
            .Cols(2).Width = "0.6in"
            ' CInt rounds before N0 formatting, so 12.6 acres shows as 13 and 2.5 shows as 2,
            ' because of banker's rounding.
            .Cells(1, 2).Text = "[CInt(Fields!PlantingAcresX.Value).ToString(""N0"")]"
            .Cols(3).Width = "0.6in"
            .Cells(1, 3).Text = "[CDbl(Fields!PlantingCostsX.Value).ToString(""C1"")]"
            .Cols(4).Width = "0.6in"
            .Cells(1, 4).Text = "[CInt(Fields!PrecommercialThinAcresX.Value).ToString(""N0"")]"
            .Cols(5).Width = "0.6in"
            .Cells(1, 5).Text = "[CDbl(Fields!PrecommercialThinCostsX.Value).ToString(""C1"")]"
            .Cols(6).Width = "0.7in"
            .Cells(1, 6).Style.TextAlignHorz = AlignHorzEnum.Left
            ' Text columns (6, 8, 12 and column 0) are left aligned explicitly, overriding the
            ' right alignment that ContentArea sets for numbers.
            .Cells(1, 6).Text = "[Fields!OtherProjectDescription.Value]"
            .Cols(7).Width = "0.7in"
            .Cells(1, 7).Text = "[CInt(Fields!OtherProjectAcresX.Value).ToString(""N0"")]"
            .Cols(8).Width = "0.6in"
            .Cells(1, 8).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 8).Text = "[Fields!OtherProjectMetric.Value]"
            .Cols(9).Width = "0.6in"
            .Cells(1, 9).Text = "[CDbl(Fields!OtherProjectCostsX.Value).ToString(""C1"")]"
            .Cols(10).Width = "0.5in"
            .Cells(1, 10).Text = "[CDbl(Fields!AdminCostsX.Value).ToString(""C1"")]"
            .Cols(11).Width = "0.6in"
            .Cells(1, 11).Text = "[CDbl(Fields!CarryoverFundsX.Value).ToString(""C1"")]"
            .Cells(1, 12).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 12).Text = "[Fields!Comments.Value]"
        End With
    End Sub

    ''' <summary>
    ''' Fills rows 2 and 3, which sit inside the reservation row group but outside the detail row,
    ''' so they appear once per reservation after its records. Row 3 reads the RunningEnum.Group
    ''' aggregates; columns 0, 6, 8 and 12 stay empty because there is nothing to sum there.
    ''' </summary>
    Private Shared Sub BuildReportContentReservationTotalGroup(ByVal contentTable As RenderTable)
        ' NOTE: Must use double brackets when a Field/Calculation/Aggregate in an expression
        ' conflicts with a Property of the RenderTable Class (e.g. Fields!Style, Calculation 
        ' that has the same name as a property [Can use ["CalcName]. Value"] syntax)

        With contentTable
            ' Reservation Totals
            .Cells(2, 0).SpanCols = 13
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' The title row is still evaluated in the group's data context, so
            ' Fields!ReservationName resolves to the current reservation.
            .Cells(2, 0).Text = "[Fields!ReservationName.Value] TOTALS"
            .Cells(3, 1).Text = "[CDbl(Aggregates!ReservationTotalFundsAllocated.Value).ToString(""C1"")]"
            .Cells(3, 2).Text = "[CInt(Aggregates!ReservationTotalPlantingAcres.Value).ToString(""N0"")]"
            .Cells(3, 3).Text = "[CDbl(Aggregates!ReservationTotalPlantingCosts.Value).ToString(""C1"")]"
            .Cells(3, 4).Text = "[CInt(Aggregates!ReservationTotalPrecommercialThinAcres.Value).ToString(""N0"")]"
            .Cells(3, 5).Text = "[CDbl(Aggregates!ReservationTotalPrecommercialThinCosts.Value).ToString(""C1"")]"
            .Cells(3, 7).Text = "[CInt(Aggregates!ReservationTotalOtherProjectAcres.Value).ToString(""N0"")]"
            .Cells(3, 9).Text = "[CDbl(Aggregates!ReservationTotalOtherProjectCosts.Value).ToString(""C1"")]"
            .Cells(3, 10).Text = "[CDbl(Aggregates!ReservationTotalAdminCosts.Value).ToString(""C1"")]"
            .Cells(3, 11).Text = "[CDbl(Aggregates!ReservationTotalCarryoverFunds.Value).ToString(""C1"")]"
        End With
    End Sub

    ''' <summary>
    ''' Registers one group-scoped Sum per numeric column, bound to the reservation group's
    ''' DataBinding, so each sum restarts at each new ReservationCode. For example, two records with
    ''' PlantingAcresX of 10 and 0 (the 0 having been null in the table) give a
    ''' ReservationTotalPlantingAcres of 10. The names must match the Aggregates! references in
    ''' BuildReportContentReservationTotalGroup, or the cells cannot resolve.
    ''' </summary>
    Private Sub BuildReportContentReservationTotalAggregates(ByVal group As TableVectorGroup)
        ' Aggregates live in the document-wide schema, so names must be unique across both
        ' aggregate builders.
        Dim aggregates As AggregateCollection = Me.DataSchema.Aggregates
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalFundsAllocated",
                                     "Fields!FundingAllocationX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalPlantingAcres",
                                     "Fields!PlantingAcresX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalPlantingCosts",
                                     "Fields!PlantingCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalPrecommercialThinAcres",
                                     "Fields!PrecommercialThinAcresX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalPrecommercialThinCosts",
                                     "Fields!PrecommercialThinCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalOtherProjectAcres",
                                     "Fields!OtherProjectAcresX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalOtherProjectCosts",
                                     "Fields!OtherProjectCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalAdminCosts",
                                     "Fields!AdminCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReservationTotalCarryoverFunds",
                                     "Fields!CarryoverFundsX.Value",
                                     group.DataBinding,
                                     RunningEnum.Group,
                                     AggregateFuncEnum.Sum))
    End Sub

    ''' <summary>
    ''' Builds a two-row heading table. Single-column headings span both rows, and the Planting,
    ''' Precomm Thin and Other Projects captions span their sub-columns on row 0. Their sub-captions
    ''' sit on row 1. The widths repeat those in BuildReportContentDetail; keep them in step so
    ''' headings sit over their data.
    ''' </summary>
    Private Sub BuildColumnHeadings()
        Dim columnHeadingTable As New RenderTable
        Dim border As LineDef = New LineDef(New Unit(0.25,
                                                     UnitTypeEnum.Point),
                                            Color.Black)
        ColumnHeadingArea.Children.Add(columnHeadingTable)
        ' Column Heading Area definitions
        ColumnHeadingArea.Style.TextAlignHorz = AlignHorzEnum.Center
        ColumnHeadingArea.Style.TextAlignVert = AlignVertEnum.Bottom
        ColumnHeadingArea.Style.Font = ColumnHeadingFont
        ' Making the heading area the content's vertical header ties it to ContentArea rather than
        ' placing it once in Body.
        ContentArea.HeaderVert = ColumnHeadingArea

        ' Column Heading Table definitions
        With columnHeadingTable
            ' The 0.25-point black grid matches the border that BuildReportContent uses, so
            ' heading and body rules look continuous.
            .Style.GridLines.All = border
            .Cols(0).Width = "0.5in"
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Text = "Funding Source"
            .Cols(1).Width = "0.65in"
            .Cells(0, 1).SpanRows = 2
            .Cells(0, 1).Text = "Amount of Funds Alloc ($M)"
            .Cells(0, 2).SpanCols = 2
            .Cells(0, 2).Text = "Planting"
            .Cells(0, 4).SpanCols = 2
            .Cells(0, 4).Text = "Precomm Thin"
            ' This span of 4 covers columns 6 through 9, matching the Type, Accomplish, Metric and
            ' Costs captions set on row 1.
            .Cells(0, 6).SpanCols = 4
            .Cells(0, 6).Text = "Other Projects"
            .Cols(10).Width = "0.5in"
            .Cells(0, 10).SpanRows = 2
            .Cells(0, 10).Text = "Admin Costs ($M)"
            .Cols(11).Width = "0.6in"
            .Cells(0, 11).SpanRows = 2
            .Cells(0, 11).Text = "Carryover Funds ($M)"
            .Cells(0, 12).SpanRows = 2
            .Cells(0, 12).Text = "Comments"

            .Cols(2).Width = "0.6in"
            .Cells(1, 2).Text = "Acres"
            .Cols(3).Width = "0.6in"
            .Cells(1, 3).Text = "Costs ($M)"
            .Cols(4).Width = "0.6in"
            .Cells(1, 4).Text = "Acres"
            .Cols(5).Width = "0.6in"
            .Cells(1, 5).Text = "Costs ($M)"
            .Cols(6).Width = "0.7in"
            .Cells(1, 6).Text = "Type"
            .Cols(7).Width = "0.7in"
            .Cells(1, 7).Text = "Accomplish"
            .Cols(8).Width = "0.6in"
            .Cells(1, 8).Text = "Metric"
            .Cols(9).Width = "0.6in"
            .Cells(1, 9).Text = "Costs ($M)"
        End With
    End Sub

    ''' <summary>
    ''' Sets landscape orientation with half-inch margins on all four sides. The fixed column
    ''' widths, about 7.25 inches before the Comments column, have to fit in what remains of the
    ''' page width.
    ''' </summary>
    Private Sub BuildPageLayout()
        Dim pageSetttings As C1.C1Preview.C1PageSettings =
                Me.PageLayout.PageSettings

        With pageSetttings
            .Landscape = True
            .LeftMargin = New Unit(0.5,
                                   UnitTypeEnum.Inch)
            .RightMargin = New Unit(0.5,
                                    UnitTypeEnum.Inch)
            .TopMargin = New Unit(0.5,
                                  UnitTypeEnum.Inch)
            .BottomMargin = New Unit(0.5,
                                     UnitTypeEnum.Inch)
        End With
    End Sub

    ''' <summary>
    ''' Assembles the data-bound content table. Rows 0 to 3 form the reservation group bound to the
    ''' data set and grouped on ReservationCode, and row 1 inside it is the detail row bound to the
    ''' same data set. Rows 4 and 5 hold the report totals outside any binding, so they render once.
    ''' The cell text must be set before the row groups are defined, since the groups address
    ''' existing rows by index.
    ''' </summary>
    Private Sub BuildReportContent()
        Dim contentTable As New RenderTable
        Dim border As LineDef =
                New LineDef(New Unit(0.25,
                                     UnitTypeEnum.Point),
                            Color.Black)
        ' Content table definitions
        With contentTable
            .Style.GridLines.All = border
            ' The 12-pixel padding applies to every cell through CellStyle, not to the table's
            ' outer edge.
            .CellStyle.Padding.All = New Unit(12,
                                              UnitTypeEnum.Pixel)
        End With

        Me.BuildReportContentDetail(contentTable)

        Me.BuildReportContentReservationTotalGroup(contentTable)

        Me.BuildReportContentReportTotalGroup(contentTable)

        ' Reservation Group
        Dim reservationGroup As TableVectorGroup =
                contentTable.RowGroups(0,
                                       4)

        With reservationGroup
            ' Grouping is on the code, while the query orders rows by ReservationName; the banner
            ' displays both values.
            .DataBinding.Grouping.Expressions.Add("Fields!ReservationCode.Value")
            .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
            ' Avoid asks the renderer to keep a reservation's block together on one page where it
            ' can.
            .SplitBehavior = SplitBehaviorEnum.Avoid
        End With

        ' Detail Row
        With contentTable.RowGroups(1,
                                    1)
            ' Binding the detail row to the same named data set is what makes it repeat once per
            ' record within the current reservation group.
            .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.Avoid
        End With

        ' Report Total Group and ReservationTotal
        contentTable.RowGroups(2,
                               1).SplitBehavior = SplitBehaviorEnum.Repeat

        ' Reservation Total Aggregate definitions
        Me.BuildReportContentReservationTotalAggregates(reservationGroup)

        ' Report Total Aggregate definitions
        Me.BuildReportContentReportTotalAggregates(reservationGroup)

        ' Content Area definitions
        With Me.ContentArea
            .Children.Add(contentTable)
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            ' Right alignment and BodyFont are the defaults for every content cell; individual
            ' cells override them for text columns and the report-total title.
            .Style.Font = Me.BodyFont
        End With
    End Sub

    ''' <summary>
    ''' Same fields as the reservation aggregates but with RunningEnum.All, which runs on past each
    ''' reservation. Names must match the Aggregates! references in
    ''' BuildReportContentReportTotalGroup.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As TableVectorGroup)
        Dim aggregates As AggregateCollection = Me.DataSchema.Aggregates
        ' Each entry uses the same X field as its reservation counterpart, so the final report
        ' total equals the sum of all reservation totals.
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalFundsAllocated",
                                     "Fields!FundingAllocationX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalPlantingAcres",
                                     "Fields!PlantingAcresX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalPlantingCosts",
                                     "Fields!PlantingCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalPrecommercialThinAcres",
                                     "Fields!PrecommercialThinAcresX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalPrecommercialThinCosts",
                                     "Fields!PrecommercialThinCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalOtherProjectAcres",
                                     "Fields!OtherProjectAcresX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalOtherProjectCosts",
                                     "Fields!OtherProjectCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalAdminCosts",
                                     "Fields!AdminCostsX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
        aggregates.Add(New C1.C1Preview.DataBinding.
                           Aggregate("ReportTotalCarryoverFunds",
                                     "Fields!CarryoverFundsX.Value",
                                     group.DataBinding,
                                     RunningEnum.All,
                                     AggregateFuncEnum.Sum))
    End Sub

    ''' <summary>
    ''' Fills rows 4 and 5, which fall outside every bound row group. They are therefore rendered
    ''' once, after all reservations, and read the RunningEnum.All aggregates. Columns 0, 6, 8 and
    ''' 12 of row 5 are left blank, as in the reservation totals.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As RenderTable)
        ' NOTE: Must use double brackets when a Field/Calculation/Aggregate in an expression
        ' conflicts with a Property of the RenderTable Class (e.g. Fields!Style, Calculation 
        ' that has the same name as a property [Can use ["CalcName]. Value"] syntax)

        With contentTable
            ' Report Totals
            .Cells(4, 0).SpanCols = 13
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' GroupHeadingFont (12-point bold Arial) overrides the content area's BodyFont for
            ' this title only.
            .Cells(4, 0).Style.Font = Me.GroupHeadingFont
            .Cells(4, 0).Text = "REPORT TOTALS"
            .Cells(5, 1).Text = "[CDbl(Aggregates!ReportTotalFundsAllocated.Value).ToString(""C1"")]"
            .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalPlantingAcres.Value).ToString(""N0"")]"
            .Cells(5, 3).Text = "[CDbl(Aggregates!ReportTotalPlantingCosts.Value).ToString(""C1"")]"
            .Cells(5, 4).Text = "[CInt(Aggregates!ReportTotalPrecommercialThinAcres.Value).ToString(""N0"")]"
            .Cells(5, 5).Text = "[CDbl(Aggregates!ReportTotalPrecommercialThinCosts.Value).ToString(""C1"")]"
            .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalOtherProjectAcres.Value).ToString(""N0"")]"
            .Cells(5, 9).Text = "[CDbl(Aggregates!ReportTotalOtherProjectCosts.Value).ToString(""C1"")]"
            .Cells(5, 10).Text = "[CDbl(Aggregates!ReportTotalAdminCosts.Value).ToString(""C1"")]"
            .Cells(5, 11).Text = "[CDbl(Aggregates!ReportTotalCarryoverFunds.Value).ToString(""C1"")]"
        End With
    End Sub

    ''' <summary>
    ''' Builds a two-column page footer: the report label on the left and the page counter on the
    ''' right. The footer itself is 6-point text, except the page counter, which uses BodyFont.
    ''' </summary>
    Private Sub BuildReportFooter()
        ' Page footer definitions
        Dim footer As New RenderTable
        ' Assigning the footer to PageLayout makes it repeat on each generated page rather than
        ' appear once in Body.
        Me.PageLayout.PageFooter = footer

        ' Enable this to verify the area covered by the report footer table use to help troubleshooting blank 3rd page
        Me.PageLayout.PageFooter.Style.Borders.Top = LineDef.Default

        ' Print this in almost compact font
        Me.PageLayout.PageFooter.Style.FontSize = 6.0!

        ' Left Column all Near
        CType(footer.Cols(0),
              TableVector).Style.TextAlignHorz = AlignHorzEnum.Left
        ' Right Column all Far
        CType(footer.Cols(1),
              TableVector).Style.TextAlignHorz = AlignHorzEnum.Right

        footer.Cells(0,
                     0).Text = "FD01 Forest Development - Regional Accomplishments"
        ' PageNo and PageCount are bracketed expressions that the renderer resolves per page, for
        ' example "2 of 5".
        footer.Cells(0,
                     1).Text = "[PageNo] of [PageCount]"
        footer.Cells(0,
                     1).Style.Font = BodyFont
    End Sub

    ''' <summary>
    ''' Stacks four centered lines in TitleArea: the main title in the 14-point font, then
    ''' subheadings in the 12-point font. The 24-point bottom spacing on the area separates it from
    ''' the content table.
    ''' </summary>
    Private Sub BuildReportHeading()
        Dim title As RenderText = New RenderText

        With Me.TitleArea
            .Style.Spacing.Bottom = New Unit(24,
                                             UnitTypeEnum.Point)
            title.Text = "National Indian Forestry Database"

            With title
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10,
                                                 UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With

            .Children.Add(title)
            .Children.Add(New RenderText("Forest Development Program",
                                         ReportSubHeadingFont,
                                         AlignHorzEnum.Center))
            ' ReportYear is formatted as a plain number, so a value of 2012 reads "Fiscal Year
            ' 2012".
            .Children.Add(New RenderText(String.Format(
                "Accomplished Projects/Activities - Fiscal Year {0}",
                Me.ReportYear),
                                         ReportSubHeadingFont,
                                         AlignHorzEnum.Center))
            .Children.Add(New RenderText(String.Format(
                "{0} Region",
                Me.RegionName),
                                         ReportSubHeadingFont,
                                         AlignHorzEnum.Center))
        End With
    End Sub

    ''' <summary>
    ''' Builds the OleDb SQL that feeds every field and aggregate. Each numeric column is wrapped as
    ''' IIf(IsNull(x),0,x) and given an X alias, so cells and Sum aggregates always receive a number
    ''' instead of Null. The aliases must match the Fields! names used in the cell and aggregate
    ''' expressions.
    ''' </summary>
    Private Function BuildDataSetQuery() As String
        Dim sqlQuery As New System.Text.StringBuilder

        sqlQuery.AppendLine("SELECT ")
        sqlQuery.AppendLine("FDAccomplishmentsReport.ReservationCode, ")
        sqlQuery.AppendLine("FDAccomplishmentsReport.ReservationName, ")
        sqlQuery.AppendLine("FDAccomplishmentsReport.FundingSource, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.FundingAllocation),0,FDAccomplishmentsReport.FundingAllocation) AS FundingAllocationX, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.PlantingAcres),0,FDAccomplishmentsReport.PlantingAcres) AS PlantingAcresX, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.PlantingCosts),0,FDAccomplishmentsReport.PlantingCosts) AS PlantingCostsX, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.PrecommercialThinAcres),0,FDAccomplishmentsReport.PrecommercialThinAcres) AS PrecommercialThinAcresX, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.PrecommercialThinCosts),0,FDAccomplishmentsReport.PrecommercialThinCosts) AS PrecommercialThinCostsX, ")
        sqlQuery.AppendLine("FDAccomplishmentsReport.OtherProjectDescription, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.OtherProjectAcres),0,FDAccomplishmentsReport.OtherProjectAcres) AS OtherProjectAcresX, ")
        sqlQuery.AppendLine("FDAccomplishmentsReport.OtherProjectMetric, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.OtherProjectCosts),0,FDAccomplishmentsReport.OtherProjectCosts) AS OtherProjectCostsX, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.AdminCosts),0,FDAccomplishmentsReport.AdminCosts) AS AdminCostsX, ")
        sqlQuery.AppendLine("IIf(IsNull(FDAccomplishmentsReport.CarryoverFunds),0,FDAccomplishmentsReport.CarryoverFunds) AS CarryoverFundsX, ")
        sqlQuery.AppendLine("FDAccomplishmentsReport.Comments ")
        sqlQuery.AppendLine("FROM FDAccomplishmentsReport ")
        ' ReportYear is a Short and is written unquoted as a numeric literal.
        sqlQuery.AppendFormat("WHERE FDAccomplishmentsReport.FiscalYear = {0} ",
                              Me.ReportYear)
        ' A null RegionCode becomes an empty string, and each single quote is doubled. For
        ' example, O'Neil becomes 'O''Neil' inside the literal.
        sqlQuery.AppendFormat("AND FDAccomplishmentsReport.RegionCode = '{0}'",
                              If(Me.RegionCode, String.Empty).Replace("'", "''"))
        ' AppendFormat adds no line break, so this separates the WHERE text from the ORDER BY
        ' clause.
        sqlQuery.AppendLine()
        sqlQuery.Append("ORDER BY FDAccomplishmentsReport.ReservationName;")

        Return sqlQuery.ToString
    End Function

#End Region
End Class
