' Builds a landscape, printable report of planned project funding requests and estimated acres for
' one region and fiscal year, using the C1 preview document it inherits from. The caller sets
' ConnectionString, RegionCode, RegionName and ReportYear, then calls BuildReport, which registers
' an ADO data set from a generated SQL query, fills the shared TitleArea, ColumnHeadingArea and
' ContentArea render areas and generates the document. Content rows repeat per reservation with
' running subtotals, and a grand-total block follows once at the end. ClearReport must run between
' builds, because each build adds children to the same areas and schema.
Imports C1.C1Preview.DataBinding

Public Class FD03RegionRequests
  Inherits C1.C1Preview.C1PrintDocument
  Implements IInFoDatReport

  ''' <summary>
  ''' Returned through ReportName.
  ''' </summary>
  Private Const Name As String = "Regional Planned Projects Requests"
  ''' <summary>
  ''' Key that ties the data set added in BuildReport to the lookups in BuildReportContent; both
  ''' sides must use this same string.
  ''' </summary>
  Private Const ReportPrimaryDataSetName As String = "FDData"
  ''' <summary>
  ''' Overwritten in BuildReport with the position Add returns, so the data set is built on the
  ''' source just added rather than on slot 0.
  ''' </summary>
  Private FDPrimaryDataSourceIndex As Integer = 0

  ''' <summary>
  ''' Fonts are created once per instance, shared by styles across every build and released in
  ''' Dispose, not in ClearReport.
  ''' </summary>
  Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
  Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
  Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
  Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
  Private ReadOnly BodyFont As New Font("Arial", 10)

  ''' <summary>
  ''' These three areas are filled by the Build methods and replaced with fresh ones by ClearReport.
  ''' </summary>
  Private TitleArea As New C1.C1Preview.RenderArea
  Private ColumnHeadingArea As New C1.C1Preview.RenderArea
  Private ContentArea As New C1.C1Preview.RenderArea

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal info As String)
    MyBase.New()
  End Sub

  Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
    MyBase.New()
  End Sub

#Region " Properties "

  Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString

  Public Property RegionCode As String Implements IInFoDatReport.RegionCode

  Public Property RegionName As String Implements IInFoDatReport.RegionName

  ''' <summary>
  ''' Written into the SQL WHERE clause without quotes, so it is compared to FiscalYear as a number.
  ''' </summary>
  Public Property ReportYear As Short Implements IInFoDatReport.ReportYear

  Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
    Get
      Return Name
    End Get
  End Property

#End Region

#Region " Methods "

  Public Sub BuildReport() Implements IInFoDatReport.BuildReport
    ' The provider type is ADO; the query text built below uses IIf and IsNull.
    Dim FDDataSource As New C1.C1Preview.DataBinding.DataSource(C1.C1Preview.DataBinding.DataProviderEnum.ADO, Me.ConnectionString)
    Dim FDData As C1.C1Preview.DataBinding.DataSet

    Dim FDSQL As String = Me.BuildDataSetQuery

    ' The data source must be in the schema before the data set, since the data set is constructed
    ' from the schema entry at the stored index.
    Me.FDPrimaryDataSourceIndex = Me.DataSchema.DataSources.Add(FDDataSource)
    FDData = New C1.C1Preview.DataBinding.DataSet(Me.DataSchema.DataSources(Me.FDPrimaryDataSourceIndex), FDSQL)
    ' BuildReportContent looks this data set up by name, so the naming and adding here must come
    ' before that call.
    FDData.Name = ReportPrimaryDataSetName
    Me.DataSchema.DataSets.Add(FDData)

    ' BuildColumnHeadings must run before BuildReportContent's table is shown, because it links
    ' the headings to ContentArea through HeaderVert.
    Me.BuildPageLayout()
    Me.BuildReportHeading()
    Me.BuildColumnHeadings()
    Me.BuildReportFooter()
    Me.BuildReportContent()

    ' Only the title and content areas go into Body; the column headings reach the page through
    ' ContentArea.HeaderVert.
    Me.Body.Children.Add(TitleArea)
    Me.Body.Children.Add(ContentArea)

    ' Field, aggregate and page expressions in the cell texts, such as [PageNo] of [PageCount],
    ' are evaluated here against the bound data.
    Me.Generate()
  End Sub

  Private Sub BuildPageLayout()
    Dim pageSettings As C1.C1Preview.C1PageSettings = Me.PageLayout.PageSettings
    ' Landscape with half-inch margins leaves room for ten 0.8-inch columns (8 inches) plus the
    ' Comments column, which gets no explicit width.
    pageSettings.Landscape = True

    pageSettings.LeftMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
    pageSettings.RightMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
    pageSettings.TopMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
    pageSettings.BottomMargin = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
  End Sub

  Private Function BuildDataSetQuery() As String
    Dim SQL As New System.Text.StringBuilder

    ' Every numeric column is wrapped in IIf(IsNull(x),0,x) and renamed with an X suffix, so a
    ' NULL amount arrives as 0; the cell expressions and Sum aggregates refer to these X names,
    ' not to the raw columns.
    SQL.AppendLine("SELECT ")
    ' grouping fields
    SQL.AppendLine("FDRequestsReport.ReservationCode, ")
    SQL.AppendLine("FDRequestsReport.ReservationName, ")
    SQL.AppendLine("FDRequestsReport.FundingSource, ")

    ' total requested
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.TotalFundsRequested),0,FDRequestsReport.TotalFundsRequested) AS TotalFundsRequestedX, ")
    ' planned expenditures
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.PlantingFundsRequested),0,FDRequestsReport.PlantingFundsRequested) AS PlantingFundsRequestedX, ")
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.PrecommercialThinFundsRequested),0,FDRequestsReport.PrecommercialThinFundsRequested) AS PrecommercialThinFundsRequestedX, ")
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.OtherProjectsFundsRequested),0,FDRequestsReport.OtherProjectsFundsRequested) AS OtherProjectsFundsRequestedX, ")
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.AdminCostsRequested),0,FDRequestsReport.AdminCostsRequested) AS AdminCostsRequestedX, ")
    ' estimated accomplishments
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.EstPlantingAcres),0,FDRequestsReport.EstPlantingAcres) AS EstPlantingAcresX, ")
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.EstPrecommercialThinAcres),0,FDRequestsReport.EstPrecommercialThinAcres) AS EstPrecommercialThinAcresX, ")
    ' Not wrapped in IIf because it is text shown as is in the detail row.
    SQL.AppendLine("FDRequestsReport.OtherProjectsType, ")
    SQL.AppendLine("IIf(IsNull(FDRequestsReport.OtherProjectsEstAcres),0,FDRequestsReport.OtherProjectsEstAcres) AS OtherProjectsEstAcresX, ")

    ' comments
    SQL.AppendLine("FDRequestsReport.Comments ")
    SQL.AppendLine("FROM FDRequestsReport ")

    ' AppendFormat adds no line break, so the trailing space keeps FiscalYear and the AND clause
    ' apart on one line.
    SQL.AppendFormat("WHERE FDRequestsReport.FiscalYear = {0} ", Me.ReportYear)
    ' Doubling single quotes keeps a code such as O'B inside the literal as 'O''B'.
    SQL.AppendFormat("AND FDRequestsReport.RegionCode = '{0}'", Replace(Me.RegionCode, "'", "''"))
    SQL.AppendLine()

    ' Rows arrive ordered by ReservationName, the order in which reservation groups are printed.
    SQL.Append("ORDER BY FDRequestsReport.ReservationName;")
    Return SQL.ToString()
  End Function

  ''' <summary>
  ''' Stacks four centered lines: a title, a program line, the fiscal year line and the region line
  ''' built from RegionName.
  ''' </summary>
  Private Sub BuildReportHeading()
    Dim textTitle As New C1.C1Preview.RenderText()
    With Me.TitleArea
      ' The 24-point bottom spacing separates the whole title block from the table that follows.
      .Style.Spacing.Bottom = New C1.C1Preview.Unit(24, C1.C1Preview.UnitTypeEnum.Point)
      textTitle.Text = "National Indian Forestry Database"
      With textTitle
        .Style.Font = Me.ReportHeadingFont
        .Style.Spacing.Bottom = New C1.C1Preview.Unit(10, C1.C1Preview.UnitTypeEnum.Point)
        .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
      End With
      .Children.Add(textTitle)
      .Children.Add(New C1.C1Preview.RenderText("Forest Development Program", Me.ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
      .Children.Add(New C1.C1Preview.RenderText(String.Format("Planned Projects Requests - Fiscal Year {0}", Me.ReportYear), Me.ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
      .Children.Add(New C1.C1Preview.RenderText(String.Format("{0} Region", Me.RegionName), Me.ReportSubHeadingFont, C1.C1Preview.AlignHorzEnum.Center))
    End With
  End Sub

  ''' <summary>
  ''' Builds a two-row heading table whose columns line up with the 0.8-inch columns of the content
  ''' table.
  ''' </summary>
  Private Sub BuildColumnHeadings()
    Dim headerTable As New C1.C1Preview.RenderTable
    ' Quarter-point black grid lines, the same as the content table's, so heading and body borders
    ' match.
    Dim lineDef025 As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)

    ' pattern is to use ColumnHeadingArea to center and sets the font of the
    ' row header table
    Me.ColumnHeadingArea.Children.Add(headerTable)
    ' Alignment and font set on the area are picked up by the heading table inside it.
    Me.ColumnHeadingArea.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
    Me.ColumnHeadingArea.Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
    Me.ColumnHeadingArea.Style.Font = Me.ColumnHeadingFont

    ' need to assign ColumnHeadingArea to HeaderVert
    Me.ContentArea.HeaderVert = Me.ColumnHeadingArea

    With headerTable
      .Style.GridLines.All = lineDef025
      .Cols(0).Width = "0.8in"
      ' Funding Source and Total Request span both heading rows, since they have no subheadings in
      ' row 1.
      .Cells(0, 0).SpanRows = 2
      .Cells(0, 0).Text = "Funding Source"
      .Cols(1).Width = "0.8in"
      .Cells(0, 1).SpanRows = 2
      .Cells(0, 1).Text = "Total Request Amount ($M)"

      ' Spans columns 2 to 5, the four expenditure subheadings in row 1.
      .Cells(0, 2).SpanCols = 4
      .Cells(0, 2).Text = "Planned Expenditures ($M)"
      ' Spans columns 6 to 9, matching the acreage and Other Projects type columns in row 1.
      .Cells(0, 6).SpanCols = 4
      .Cells(0, 6).Text = "Estimated Accomplishments"
      ' Column 10 gets no width here or in the content table, so both tables size it the same way.
      .Cells(0, 10).Text = "Comments"

      .Cols(2).Width = "0.8in"
      .Cells(1, 2).Text = "Planting"
      .Cols(3).Width = "0.8in"
      .Cells(1, 3).Text = "PreCom Thin"
      .Cols(4).Width = "0.8in"
      .Cells(1, 4).Text = "Other Projects"
      .Cols(5).Width = "0.8in"
      .Cells(1, 5).Text = "Admin Costs"

      .Cols(6).Width = "0.8in"
      .Cells(1, 6).Text = "Planting"
      .Cols(7).Width = "0.8in"
      .Cells(1, 7).Text = "PreCom Thin"
      .Cols(8).Width = "0.8in"
      .Cells(1, 8).Text = "Other Projects"
      .Cols(9).Width = "0.8in"
      .Cells(1, 9).Text = "Accomplished"
    End With
  End Sub

  ''' <summary>
  ''' Builds a six-row template: row 0 reservation heading, row 1 detail, rows 2 and 3 reservation
  ''' totals, rows 4 and 5 report totals, then binds row ranges to the data.
  ''' </summary>
  Private Sub BuildReportContent()
    Dim contentTable As New C1.C1Preview.RenderTable
    Dim detailGroup As C1.C1Preview.TableVectorGroup
    Dim lineDef025 As New C1.C1Preview.LineDef(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Point), Color.Black)

    With contentTable
      .Style.GridLines.All = lineDef025
      ' Padding applies to every cell of the content table, not the heading table.
      .CellStyle.Padding.All = New C1.C1Preview.Unit(12, C1.C1Preview.UnitTypeEnum.Pixel)
    End With

    ' ====================
    ' Detail Rows
    ' ====================
    Me.BuildReportContentDetail(contentTable)

    ' ====================
    ' Reservation Totals
    ' ====================
    Me.BuildReportContentReservationTotalGroup(contentTable)

    ' ====================
    ' Report Totals
    ' ====================
    Me.BuildReportContentReportTotalGroup(contentTable)

    ' ====================
    ' Group, bind to data, and set splits
    ' ====================
    ' group rows 0 to 3 by reservation
    detailGroup = contentTable.RowGroups(0, 4)
    ' Rows 0 to 3 repeat once per distinct ReservationCode; rows 4 and 5 sit outside this group
    ' and print once after all groups.
    With detailGroup
      ' Groups by code while rows arrive sorted by name; a new group starts whenever the code
      ' changes from one row to the next.
      .DataBinding.Grouping.Expressions.Add("Fields!ReservationCode.Value")
      .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
      .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfNecessary
    End With

    ' bind the detail row to the primary data set
    With contentTable.RowGroups(1, 1)
      ' Nested inside the reservation group, row 1 repeats once per data record of the current
      ' reservation.
      .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
      .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfNecessary
    End With
    With contentTable.RowGroups(2, 1)
      ' The reservation totals label uses Stick instead of SplitIfNecessary.
      .SplitBehavior = C1.C1Preview.SplitBehaviorEnum.Stick
    End With

    ' ====================
    ' Aggregates
    ' ====================
    Me.BuildReportContentReservationTotalAggregates(detailGroup)
    ' Both sets of aggregates hang off the reservation group's binding; the Group running mode
    ' restarts each reservation, while Total runs across all of them.
    Me.BuildReportContentReportTotalAggregates(detailGroup)

    ' ====================
    ' Pattern for adding content to report
    ' ====================
    With Me.ContentArea
      .Children.Add(contentTable)
      ' Far alignment right-aligns the numbers; text cells override it with Near.
      .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
      .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
      .Style.Font = Me.BodyFont
    End With
  End Sub

  ''' <summary>
  ''' Fills rows 0 and 1: the reservation heading and the per-record detail line; Shared because it
  ''' touches only the table passed in.
  ''' </summary>
  Private Shared Sub BuildReportContentDetail(ByVal contentTable As C1.C1Preview.RenderTable)
    With contentTable
      ' Spanning all 11 columns gives the heading a single gray band across the table.
      .Cells(0, 0).SpanCols = 11
      .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
      .Cells(0, 0).Style.BackColor = Color.LightGray
      ' Evaluated per group, for example a reservation "Alpha" with code "AB" prints as Alpha
      ' (AB).
      .Cells(0, 0).Text = "[Fields!ReservationName.Value] ([Fields!ReservationCode.Value])"

      .Cols(0).Width = "0.8in"
      .Cells(1, 0).Text = "[Fields!FundingSource.Value]"
      .Cols(1).Width = "0.8in"
      ' CInt rounds before formatting, so 1234.6 becomes 1235 and C0 prints it as currency with no
      ' decimals; a 0 from the query's IIf prints as a zero amount rather than failing on NULL.
      .Cells(1, 1).Text = "[CInt(Fields!TotalFundsRequestedX.Value).ToString(""C0"")]"

      .Cols(2).Width = "0.8in"
      .Cells(1, 2).Text = "[CInt(Fields!PlantingFundsRequestedX.Value).ToString(""C0"")]"
      .Cols(3).Width = "0.8in"
      .Cells(1, 3).Text = "[CInt(Fields!PrecommercialThinFundsRequestedX.Value).ToString(""C0"")]"
      .Cols(4).Width = "0.8in"
      .Cells(1, 4).Text = "[CInt(Fields!OtherProjectsFundsRequestedX.Value).ToString(""C0"")]"
      .Cols(5).Width = "0.8in"
      .Cells(1, 5).Text = "[CInt(Fields!AdminCostsRequestedX.Value).ToString(""C0"")]"

      .Cols(6).Width = "0.8in"
      .Cells(1, 6).Text = "[CInt(Fields!EstPlantingAcresX.Value).ToString(""N0"")]"
      .Cols(7).Width = "0.8in"
      .Cells(1, 7).Text = "[CInt(Fields!EstPrecommercialThinAcresX.Value).ToString(""N0"")]"
      .Cols(8).Width = "0.8in"
      ' Column 8 holds the Other Projects type text, so it is left-aligned while the numeric
      ' columns stay right-aligned.
      .Cells(1, 8).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
      .Cells(1, 8).Text = "[Fields!OtherProjectsType.Value]"
      .Cols(9).Width = "0.8in"
      .Cells(1, 9).Text = "[CInt(Fields!OtherProjectsEstAcresX.Value).ToString(""N0"")]"

      ' Comments is free text, left-aligned like the type column.
      .Cells(1, 10).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
      .Cells(1, 10).Text = "[Fields!Comments.Value]"
    End With
  End Sub

  ''' <summary>
  ''' Fills rows 2 and 3 with the reservation label and its subtotals, read from aggregates
  ''' registered later in BuildReportContentReservationTotalAggregates.
  ''' </summary>
  Private Shared Sub BuildReportContentReservationTotalGroup(ByVal contentTable As C1.C1Preview.RenderTable)
    With contentTable
      .Cells(2, 0).SpanCols = 11
      .Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
      .Cells(2, 0).Text = "[Fields!ReservationName.Value] TOTALS"

      ' Columns 0 and 8 of this row stay blank: one holds a text funding source, the other a text
      ' project type, neither of which is summed.
      .Cells(3, 1).Text = "[CInt(Aggregates!ReservationTotalTotalFundsRequested.Value).ToString(""C0"")]"
      .Cells(3, 2).Text = "[CInt(Aggregates!ReservationTotalPlantingFundsRequested.Value).ToString(""C0"")]"
      .Cells(3, 3).Text = "[CInt(Aggregates!ReservationTotalPrecommercialThinFundsRequested.Value).ToString(""C0"")]"
      .Cells(3, 4).Text = "[CInt(Aggregates!ReservationTotalOtherProjectsFundsRequested.Value).ToString(""C0"")]"
      .Cells(3, 5).Text = "[CInt(Aggregates!ReservationTotalAdminCostsRequested.Value).ToString(""C0"")]"
      .Cells(3, 6).Text = "[CInt(Aggregates!ReservationTotalEstPlantingAcres.Value).ToString(""N0"")]"
      .Cells(3, 7).Text = "[CInt(Aggregates!ReservationTotalEstPrecommercialThinAcres.Value).ToString(""N0"")]"
      .Cells(3, 9).Text = "[CInt(Aggregates!ReservationTotalOtherProjectsEstAcres.Value).ToString(""N0"")]"
    End With
  End Sub

  ''' <summary>
  ''' Fills rows 4 and 5 with the grand totals; unlike the detail builder it is an instance method
  ''' because it reads GroupHeadingFont.
  ''' </summary>
  Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As C1.C1Preview.RenderTable)
    With contentTable
      .Cells(4, 0).SpanCols = 11
      .Cells(4, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
      ' Only this label gets the bold group font; other cells keep the content area's body font.
      .Cells(4, 0).Style.Font = Me.GroupHeadingFont
      .Cells(4, 0).Text = "REPORT TOTALS"

      ' The names after Aggregates! must match those registered in
      ' BuildReportContentReportTotalAggregates exactly, or the cell has nothing to evaluate.
      .Cells(5, 1).Text = "[CInt(Aggregates!ReportTotalTotalFundsRequested.Value).ToString(""C0"")]"
      .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalPlantingFundsRequested.Value).ToString(""C0"")]"
      .Cells(5, 3).Text = "[CInt(Aggregates!ReportTotalPrecommercialThinFundsRequested.Value).ToString(""C0"")]"
      .Cells(5, 4).Text = "[CInt(Aggregates!ReportTotalOtherProjectsFundsRequested.Value).ToString(""C0"")]"
      .Cells(5, 5).Text = "[CInt(Aggregates!ReportTotalAdminCostsRequested.Value).ToString(""C0"")]"
      .Cells(5, 6).Text = "[CInt(Aggregates!ReportTotalEstPlantingAcres.Value).ToString(""N0"")]"
      .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalEstPrecommercialThinAcres.Value).ToString(""N0"")]"
      .Cells(5, 9).Text = "[CInt(Aggregates!ReportTotalOtherProjectsEstAcres.Value).ToString(""N0"")]"
    End With
  End Sub

  ''' <summary>
  ''' Registers one Sum aggregate per numeric column that resets for each reservation group, feeding
  ''' row 3.
  ''' </summary>
  Private Sub BuildReportContentReservationTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
    With Me.DataSchema.Aggregates
      ' Sums the X column from the query, so a NULL amount counts as 0; for two records of 100 and
      ' 250 the row shows 350.
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalTotalFundsRequested", "Fields!TotalFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))

      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalPlantingFundsRequested", "Fields!PlantingFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalPrecommercialThinFundsRequested", "Fields!PrecommercialThinFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalOtherProjectsFundsRequested", "Fields!OtherProjectsFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalAdminCostsRequested", "Fields!AdminCostsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))

      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalEstPlantingAcres", "Fields!EstPlantingAcresX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalEstPrecommercialThinAcres", "Fields!EstPrecommercialThinAcresX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReservationTotalOtherProjectsEstAcres", "Fields!OtherProjectsEstAcresX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Group, AggregateFuncEnum.Sum))
    End With
  End Sub

  ''' <summary>
  ''' Registers the same eight sums with running mode Total, so they accumulate over every
  ''' reservation and feed row 5.
  ''' </summary>
  Private Sub BuildReportContentReportTotalAggregates(ByVal group As C1.C1Preview.TableVectorGroup)
    With Me.DataSchema.Aggregates
      ' Names are prefixed ReportTotal to keep them distinct from the ReservationTotal set in the
      ' shared schema aggregate list.
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalTotalFundsRequested", "Fields!TotalFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))

      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalPlantingFundsRequested", "Fields!PlantingFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalPrecommercialThinFundsRequested", "Fields!PrecommercialThinFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalOtherProjectsFundsRequested", "Fields!OtherProjectsFundsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalAdminCostsRequested", "Fields!AdminCostsRequestedX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))

      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalEstPlantingAcres", "Fields!EstPlantingAcresX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalEstPrecommercialThinAcres", "Fields!EstPrecommercialThinAcresX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))
      .Add(New C1.C1Preview.DataBinding.Aggregate("ReportTotalOtherProjectsEstAcres", "Fields!OtherProjectsEstAcresX.Value", group.DataBinding, C1.C1Preview.DataBinding.RunningEnum.Total, AggregateFuncEnum.Sum))
    End With
  End Sub

  ''' <summary>
  ''' Puts a one-row, two-column table in the page footer with a top border: the report code on the
  ''' left and the page counter on the right.
  ''' </summary>
  Private Sub BuildReportFooter()
    Dim footerTable As New C1.C1Preview.RenderTable
    Me.PageLayout.PageFooter = footerTable
    Me.PageLayout.PageFooter.Style.Borders.Top = C1.C1Preview.LineDef.Default
    ' The 6-point size covers the left label; the page counter cell overrides it with BodyFont.
    Me.PageLayout.PageFooter.Style.FontSize = 6

    CType(footerTable.Cols(0), C1.C1Preview.TableVector).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
    CType(footerTable.Cols(1), C1.C1Preview.TableVector).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
    footerTable.Cells(0, 0).Text = "FD03 Forest Development - Regional Project Requests"
    ' PageNo and PageCount are filled in per page when the document is generated.
    footerTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"
    footerTable.Cells(0, 1).Style.Font = Me.BodyFont
  End Sub

#End Region

  ''' <summary>
  ''' Resets the document so BuildReport can run again with new property values.
  ''' </summary>
  Public Sub ClearReport() Implements IInFoDatReport.ClearReport
    ' Clear empties the document; the areas are then replaced so the next build does not add to
    ' children left from the last one.
    Me.Clear()
    Me.TitleArea = New C1.C1Preview.RenderArea
    Me.ColumnHeadingArea = New C1.C1Preview.RenderArea
    Me.ContentArea = New C1.C1Preview.RenderArea
  End Sub

#Region " IDisposable Support "

  ''' <summary>
  ''' Base disposal runs first, then the five fonts are released only on an explicit Dispose, since
  ''' they are managed objects that the finalizer path must not touch.
  ''' </summary>
  Protected Overrides Sub Dispose(disposing As Boolean)
    MyBase.Dispose(disposing)
    If Not disposing Then Return

    If (Me.ReportHeadingFont IsNot Nothing) Then
      Me.ReportHeadingFont.Dispose()
    End If

    If (Me.ReportSubHeadingFont IsNot Nothing) Then
      Me.ReportSubHeadingFont.Dispose()
    End If

    If (Me.GroupHeadingFont IsNot Nothing) Then
      Me.GroupHeadingFont.Dispose()
    End If

    If (Me.ColumnHeadingFont IsNot Nothing) Then
      Me.ColumnHeadingFont.Dispose()
    End If

    If (Me.BodyFont IsNot Nothing) Then
      Me.BodyFont.Dispose()
    End If
  End Sub

#End Region

End Class
