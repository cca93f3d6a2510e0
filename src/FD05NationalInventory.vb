' Builds a landscape print document that summarizes forest-development inventory acres by region
' for one fiscal year. BuildReport registers an OleDb data source and a dataset whose SQL groups
' FDInventoryReport rows by RegionName and filters them by ReportYear. It then fills the page
' settings, title, column headings, footer and content table, and calls Generate. The heading
' table and the content table share one twelve-column layout, so the column positions in both must
' stay matched. ConnectionString and ReportYear must be set before BuildReport, and ClearReport
' replaces the three shared render areas before another build.
Imports System.Text
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding

Public Class FD05NationalInventory
	Inherits C1PrintDocument
	Implements IInFoDatReport

	''' <summary>
	''' Returned through ReportName.
	''' </summary>
	Private Const [Name] As String = "National Accomplished Inventory Summary"
	''' <summary>
	''' BuildReport gives the dataset this name, and BuildReportContent finds the dataset again by
	''' the same name, so the two uses must agree.
	''' </summary>
	Private Const ReportPrimaryDataSetName As String = "FDData"

	''' <summary>
	''' Holds the index that DataSources.Add returned, so the dataset is created on the source that
	''' was just registered.
	''' </summary>
	Private FDPrimaryDataSourceIndex As Integer = 0

	''' <summary>
	''' These fonts live as long as the document and are disposed in Dispose.
	''' </summary>
	Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
	Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
	Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
	Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
	Private ReadOnly BodyFont As New Font("Arial", 10)

	''' <summary>
	''' TitleArea and ContentArea are added to the body. ColumnHeadingArea is not added there; it is
	''' attached as ContentArea's HeaderVert instead.
	''' </summary>
	Private TitleArea As New RenderArea
	Private ColumnHeadingArea As New RenderArea
	Private ContentArea As New RenderArea

	Public Sub New()
		MyBase.New
	End Sub

	Public Sub New(ByVal info As String)
		MyBase.New
	End Sub

	Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
		MyBase.New
	End Sub

	Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString
	Public Property RegionCode As String Implements IInFoDatReport.RegionCode
	Public Property RegionName As String Implements IInFoDatReport.RegionName
	Public Property ReportYear As Short Implements IInFoDatReport.ReportYear
	Public ReadOnly Property [ReportName] As String Implements IInFoDatReport.ReportName
		Get
			Return Name
		End Get
	End Property

	''' <summary>
	''' The dataset is added to the schema before the layout builders run, because
	''' BuildReportContent looks it up by name to bind the detail rows.
	''' </summary>
	Public Sub BuildReport() Implements IInFoDatReport.BuildReport
		' Initialize the report object
		Dim report = Me

		' Create data source and datasets for each command
		Dim fdDataSource As New DataSource(DataProviderEnum.OleDb, ConnectionString)
		Dim fdDataSet As DataSet
		Dim fdSQL = BuildDataSetQuery()

		' Add the data sources to the schema
		FDPrimaryDataSourceIndex = report.DataSchema.DataSources.Add(fdDataSource)
		' The query text already contains ReportYear, so changing the year later has no effect
		' until the report is built again.
		fdDataSet = New DataSet(report.DataSchema.DataSources(FDPrimaryDataSourceIndex), fdSQL)
		fdDataSet.Name = ReportPrimaryDataSetName

		' Add the datasets to schema
		report.DataSchema.DataSets.Add(fdDataSet)

		' Build report layout
		BuildPageLayout()
		BuildReportHeading()
		BuildColumnHeadings()
		BuildReportFooter()
		' The content table is built last among the layout steps. It relies on the dataset being
		' registered, and it adds the total aggregates to the same DataSchema.
		BuildReportContent()

		' Add the header & table to body.
		report.Body.Children.Add(TitleArea)
		' The column headings reach the page through ContentArea.HeaderVert and are not added to
		' the body directly.
		report.Body.Children.Add(ContentArea)

		' Generate the Report
		report.Generate()
	End Sub

	Private Sub BuildPageLayout()
		With PageLayout.PageSettings
			.Landscape = True
			.LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
			.RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
			.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
			.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
		End With
	End Sub

	''' <summary>
	''' Returns one row per RegionName containing the record count and the sums of the five
	''' reforestation and five CFSI acre columns. Each AS alias is referenced by name in the Fields!
	''' expressions, so renaming an alias breaks the detail cells and the aggregates.
	''' </summary>
	Private Function BuildDataSetQuery() As String
		' SELECT clause.
		Dim sqlStringBuilder As New StringBuilder
		sqlStringBuilder.AppendLine("SELECT ")
		sqlStringBuilder.AppendLine("FDInventoryReport.RegionName, ")
		sqlStringBuilder.AppendLine("Count(FDInventoryReport.FDAnnualReportID) AS CountOfFDAnnualReportID, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.BeginningReforestAcres) AS SumOfBeginningReforestAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.AccomplishedReforestAcres) AS SumOfAccomplishedReforestAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.AdminReductionReforestAcres) AS SumOfAdminReductionReforestAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.AccruedReforestAcres) AS SumOfAccruedReforestAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.EndingReforestAcres) AS SumOfEndingReforestAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.BeginningCFSIAcres) AS SumOfBeginningCFSIAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.AccomplishedCFSIAcres) AS SumOfAccomplishedCFSIAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.AdminReductionCFSIAcres) AS SumOfAdminReductionCFSIAcres, ")
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.AccruedCFSIAcres) AS SumOfAccruedCFSIAcres, ")
		' This is the last select item, so it has no trailing comma before FROM.
		sqlStringBuilder.AppendLine("Sum(FDInventoryReport.EndingCFSIAcres) AS SumOfEndingCFSIAcres ")

		' FROM clause.
		sqlStringBuilder.AppendLine("FROM FDInventoryReport ")

		' WHERE clause.
		sqlStringBuilder.AppendFormat("WHERE FDInventoryReport.FiscalYear = {0} ", ReportYear)
		' AppendFormat adds no line break, so this ends the WHERE line before GROUP BY is
		' appended.
		sqlStringBuilder.AppendLine()

		' GROUP BY clause.
		sqlStringBuilder.Append("GROUP BY FDInventoryReport.RegionName ")

		' ORDER BY clause.
		sqlStringBuilder.Append("ORDER BY FDInventoryReport.RegionName;")

		Return sqlStringBuilder.ToString
	End Function


	Private Sub BuildReportHeading()
		' Title Text
		Dim reportTitle As New RenderText
		With TitleArea
			' The 24-point bottom spacing separates the whole title block from the table that
			' follows.
			.Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
			reportTitle.Text = "National Indian Forestry Database"
			With reportTitle
				.Style.Font = ReportHeadingFont
				.Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
				.Style.TextAlignHorz = AlignHorzEnum.Center
			End With
			.Children.Add(reportTitle)

			' Sub Title Text
			.Children.Add(New RenderText("Forest Development Program", ReportSubHeadingFont, AlignHorzEnum.Center))
			' The fiscal year shown in the title comes from the same ReportYear that filters the
			' query.
			.Children.Add(New RenderText($"Accomplished Inventory Summary - Fiscal Year {ReportYear}", ReportSubHeadingFont, AlignHorzEnum.Center))
			.Children.Add(New RenderText("National by Region", ReportSubHeadingFont, AlignHorzEnum.Center))
		End With
	End Sub

	''' <summary>
	''' Builds a two-row header over twelve columns. Columns 0 and 1 span both rows. Each stage
	''' heading from column 2 on spans two columns, with Reforestation on the left and CFSI on the
	''' right. For example, columns 2 and 3 fall under Inventory Beginning, and columns 10 and 11
	''' fall under Inventory Ending.
	''' </summary>
	Private Sub BuildColumnHeadings()

		' Main Table Object to hold column headings
		Dim columnHeadingTable As New RenderTable

		' Set border Style
		Dim ReportGridThickness As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
		With ColumnHeadingArea
			.Children.Add(columnHeadingTable)
			.Style.TextAlignHorz = AlignHorzEnum.Center
			.Style.TextAlignVert = AlignVertEnum.Far
			.Style.Font = ColumnHeadingFont
		End With
		ContentArea.HeaderVert = ColumnHeadingArea
		With columnHeadingTable
			.Style.GridLines.All = ReportGridThickness


			' Region
			.Cells(0, 0).SpanRows = 2
			' The 1.5in and 0.7in widths repeat the widths of content columns 0 and 1 so the
			' headings line up with the data.
			.Cols(0).Width = "1.5in"
			.Cells(0, 0).Text = "Region"

			' Record Count
			.Cols(1).Width = "0.7in"
			.Cells(0, 1).SpanRows = 2
			.Cells(0, 1).Text = "Record Count"

			' Inventory Beginning
			.Cells(0, 2).SpanCols = 2
			.Cells(0, 2).Text = "Inventory Beginning"
			.Cells(0, 4).SpanCols = 2
			.Cells(0, 4).Text = "Accomplishments"
			.Cells(0, 6).SpanCols = 2
			.Cells(0, 6).Text = "Admin Reductions"
			.Cells(0, 8).SpanCols = 2
			.Cells(0, 8).Text = "Accruals"
			.Cells(0, 10).SpanCols = 2
			.Cells(0, 10).Text = "Inventory Ending"

			.Cells(1, 2).Text = "Reforestation"
			.Cells(1, 3).Text = "CFSI"
			.Cells(1, 4).Text = "Reforestation"
			.Cells(1, 5).Text = "CFSI"
			.Cells(1, 6).Text = "Reforestation"
			.Cells(1, 7).Text = "CFSI"
			.Cells(1, 8).Text = "Reforestation"
			.Cells(1, 9).Text = "CFSI"
			.Cells(1, 10).Text = "Reforestation"
			.Cells(1, 11).Text = "CFSI"

		End With
	End Sub

	''' <summary>
	''' The content table has three rows. Row 0 is the detail row bound to the dataset, row 1 is the
	''' REPORT TOTALS heading, and row 2 holds the aggregate totals.
	''' </summary>
	Private Sub BuildReportContent()

		Dim reportContent As New RenderTable
		Dim detailGroup As TableVectorGroup

		' Set border Style.
		Dim ReportGridThickness As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)
		reportContent.Style.GridLines.All = ReportGridThickness

		' Set default content cell padding
		reportContent.CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Point)

		' Build the detail table row
		BuildReportContentDetail(reportContent)

		' Build the report total group and total aggregates
		BuildReportContentReportTotalGroup(reportContent)
		' RowGroups(0, 1) is the group that starts at row 0 and is one row high. Binding it to the
		' dataset repeats row 0 once per region record.
		detailGroup = reportContent.RowGroups(0, 1)
		With detailGroup
			.DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
			.SplitBehavior = SplitBehaviorEnum.SplitAfterDetail
		End With
		' RowGroups(1, 1) is the REPORT TOTALS heading row.
		reportContent.RowGroups(1, 1).SplitBehavior = SplitBehaviorEnum.SplitBefore
		' The aggregates are created after the detail group is bound, because each aggregate takes
		' the group's DataBinding as its scope.
		BuildReportContentReportTotalAggregates(detailGroup)

		' Add content table to Content Area
		With ContentArea
			.Children.Add(reportContent)
			.Style.TextAlignHorz = AlignHorzEnum.Far
			.Style.TextAlignVert = AlignVertEnum.Far
			.Style.Font = BodyFont
		End With
	End Sub

	''' <summary>
	''' Each cell text is a bracketed expression that is evaluated per record. CInt rounds the
	''' value, and "N0" adds thousands separators with no decimals, so 12345.6 becomes 12346 and
	''' prints as "12,346". The cells pair Reforestation and CFSI per stage in the heading's order.
	''' The fields are looked up by name, so the SQL column order does not matter.
	''' </summary>
	Private Shared Sub BuildReportContentDetail(contentTable As RenderTable)
		With contentTable
			.Cols(0).Width = "1.5in"
			.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Near
			.Cells(0, 0).Text = "[Fields!RegionName.Value]"
			.Cols(1).Width = "0.7in"
			.Cells(0, 1).Text = "[CInt(Fields!CountOfFDAnnualReportID.Value).ToString(""N0"")]"
			.Cells(0, 2).Text = "[CInt(Fields!SumOfBeginningReforestAcres.Value).ToString(""N0"")]"
			.Cells(0, 3).Text = "[CInt(Fields!SumOfBeginningCFSIAcres.Value).ToString(""N0"")]"
			.Cells(0, 4).Text = "[CInt(Fields!SumOfAccomplishedReforestAcres.Value).ToString(""N0"")]"
			.Cells(0, 5).Text = "[CInt(Fields!SumOfAccomplishedCFSIAcres.Value).ToString(""N0"")]"
			.Cells(0, 6).Text = "[CInt(Fields!SumOfAdminReductionReforestAcres.Value).ToString(""N0"")]"
			.Cells(0, 7).Text = "[CInt(Fields!SumOfAdminReductionCFSIAcres.Value).ToString(""N0"")]"
			.Cells(0, 8).Text = "[CInt(Fields!SumOfAccruedReforestAcres.Value).ToString(""N0"")]"
			.Cells(0, 9).Text = "[CInt(Fields!SumOfAccruedCFSIAcres.Value).ToString(""N0"")]"
			.Cells(0, 10).Text = "[CInt(Fields!SumOfEndingReforestAcres.Value).ToString(""N0"")]"
			.Cells(0, 11).Text = "[CInt(Fields!SumOfEndingCFSIAcres.Value).ToString(""N0"")]"
		End With
	End Sub

	''' <summary>
	''' Row 1 spans all twelve columns to act as a heading. Row 2 leaves column 0 empty and fills
	''' columns 1 to 11 from the aggregates named in BuildReportContentReportTotalAggregates.
	''' </summary>
	Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)

		With contentTable
			.Cells(1, 0).SpanCols = 12
			.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Near
			.Cells(1, 0).Style.Font = GroupHeadingFont
			.Cells(1, 0).Text = "REPORT TOTALS"
			.Cells(2, 1).Text = "[CInt(Aggregates!ReportTotalCountOfFDAnnualReportID.Value).ToString(""N0"")]"
			.Cells(2, 2).Text = "[CInt(Aggregates!ReportTotalSumOfBeginningReforestAcres.Value).ToString(""N0"")]"
			.Cells(2, 3).Text = "[CInt(Aggregates!ReportTotalSumOfBeginningCFSIAcres.Value).ToString(""N0"")]"
			.Cells(2, 4).Text = "[CInt(Aggregates!ReportTotalSumOfAccomplishedReforestAcres.Value).ToString(""N0"")]"
			.Cells(2, 5).Text = "[CInt(Aggregates!ReportTotalSumOfAccomplishedCFSIAcres.Value).ToString(""N0"")]"
			.Cells(2, 6).Text = "[CInt(Aggregates!ReportTotalSumOfAdminReductionReforestAcres.Value).ToString(""N0"")]"
			.Cells(2, 7).Text = "[CInt(Aggregates!ReportTotalSumOfAdminReductionCFSIAcres.Value).ToString(""N0"")]"
			.Cells(2, 8).Text = "[CInt(Aggregates!ReportTotalSumOfAccruedReforestAcres.Value).ToString(""N0"")]"
			.Cells(2, 9).Text = "[CInt(Aggregates!ReportTotalSumOfAccruedCFSIAcres.Value).ToString(""N0"")]"
			.Cells(2, 10).Text = "[CInt(Aggregates!ReportTotalSumOfEndingReforestAcres.Value).ToString(""N0"")]"
			.Cells(2, 11).Text = "[CInt(Aggregates!ReportTotalSumOfEndingCFSIAcres.Value).ToString(""N0"")]"

		End With

	End Sub

	''' <summary>
	''' Each aggregate sums one detail field over the bound group. As a running sum it accumulates
	''' record by record, so the totals row, which comes after the detail group, shows the sum over
	''' every region. The aggregate names must match the Aggregates! references in the totals row.
	''' </summary>
	Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
		Dim aggregates = Me.DataSchema.Aggregates

		aggregates.Add(New Aggregate("ReportTotalCountOfFDAnnualReportID", "Fields!CountOfFDAnnualReportID.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))

		' Acres
		aggregates.Add(New Aggregate("ReportTotalSumOfBeginningReforestAcres", "Fields!SumOfBeginningReforestAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfAccomplishedReforestAcres", "Fields!SumOfAccomplishedReforestAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfAdminReductionReforestAcres", "Fields!SumOfAdminReductionReforestAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfAccruedReforestAcres", "Fields!SumOfAccruedReforestAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfEndingReforestAcres", "Fields!SumOfEndingReforestAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))

		aggregates.Add(New Aggregate("ReportTotalSumOfBeginningCFSIAcres", "Fields!SumOfBeginningCFSIAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfAccomplishedCFSIAcres", "Fields!SumOfAccomplishedCFSIAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfAdminReductionCFSIAcres", "Fields!SumOfAdminReductionCFSIAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfAccruedCFSIAcres", "Fields!SumOfAccruedCFSIAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))
		aggregates.Add(New Aggregate("ReportTotalSumOfEndingCFSIAcres", "Fields!SumOfEndingCFSIAcres.Value", group.DataBinding, RunningEnum.Running, AggregateFuncEnum.Sum))

	End Sub

	''' <summary>
	''' The footer is a one-row, two-column table with the report label on the left and the page
	''' count on the right.
	''' </summary>
	Private Sub BuildReportFooter()
		' Main Table Object to hold the page footer
		Dim footerTable As New RenderTable
		With PageLayout
			.PageFooter = footerTable
			.PageFooter.Style.Borders.Top = LineDef.Default
			' The 6-point size applies to the footer as a whole. The page-number cell sets
			' BodyFont below, which overrides it for that cell.
			.PageFooter.Style.FontSize = 6
		End With
		' Format the two columns.
		CType(footerTable.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Near
		CType(footerTable.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Far
		' Report Name at Left
		footerTable.Cells(0, 0).Text = "FD05 Forest Development - National Accomplished Inventory Summary"
		' Page Number at Right
		footerTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"
		footerTable.Cells(0, 1).Style.Font = BodyFont
	End Sub

	Public Sub ClearReport() Implements IInFoDatReport.ClearReport
		' New render areas are created after the base Clear because the old ones still hold the
		' previous build's tables and text, and BuildReport adds children to these fields again.
		MyBase.Clear()
		TitleArea = New RenderArea
		ColumnHeadingArea = New RenderArea
		ContentArea = New RenderArea
	End Sub

	''' <summary>
	''' A call through this class, the base type or IDisposable also disposes the fonts.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' On the finalizer path, where disposing is False, the fonts are left alone and only the
		' base cleanup runs.
		If Not disposing Then Return

		If ReportHeadingFont IsNot Nothing Then ReportHeadingFont.Dispose()
		If ReportSubHeadingFont IsNot Nothing Then ReportSubHeadingFont.Dispose()
		If GroupHeadingFont IsNot Nothing Then GroupHeadingFont.Dispose()
		If ColumnHeadingFont IsNot Nothing Then ColumnHeadingFont.Dispose()
		If BodyFont IsNot Nothing Then BodyFont.Dispose()
	End Sub

End Class
