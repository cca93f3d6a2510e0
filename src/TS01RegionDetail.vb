' Builds a landscape C1 print document that lists timber-sales figures for each reservation of one
' region and fiscal year, followed by a report-totals row. ConnectionString, RegionCode,
' RegionName and ReportYear must be set before BuildReport runs. BuildReport registers an OLE DB
' data source and a named dataset whose SQL uses those values, builds the title, column headings,
' footer and a data-bound table, and then generates the document. Row 0 of the content table
' repeats once per dataset record, and the totals row reads sum aggregates bound to that same row
' group. ClearReport empties the document and replaces the render areas so the report can be built
' again.
Imports System.Text
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding

Public Class TS01RegionDetail
    Inherits C1PrintDocument
    Implements IInFoDatReport

    Private Const Name As String = "Regional Timber Sales Detail"
    ''' <summary>
    ''' Key shared by BuildReport, which adds the dataset under this name, and BuildReportContent,
    ''' which looks it up; the two must match.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "TSData"
    ''' <summary>
    ''' Holds the index returned when the data source is added; the dataset is created against that
    ''' entry.
    ''' </summary>
    Private TSPrimaryDataSourceIndex As Integer = 0

    ''' <summary>
    ''' These fonts are owned by this document and released in Dispose.
    ''' </summary>
    Private ReadOnly ReportHeadingFont As New Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)

    ''' <summary>
    ''' TitleArea and ContentArea are added to the body, while ColumnHeadingArea reaches the page
    ''' only as ContentArea's vertical header.
    ''' </summary>
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea


#Region " Public Construction "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The argument is ignored, so the result is the same as from the parameterless constructor.
    ''' </summary>
    Public Sub New(info As String)
    End Sub

    Private Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)
    End Sub

#End Region

#Region " IInFoDatReport Implementation "

    ''' <summary>
    ''' These four values feed the SQL and the headings, so they must be set before BuildReport
    ''' runs.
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

    Public Sub BuildReport() Implements IInFoDatReport.BuildReport
        ' The schema must hold the dataset before BuildReportContent binds the table to it by
        ' name, and that binding must exist before the aggregates are created from it.
        Dim ReportDataSource As New DataSource(DataProviderEnum.OleDb, ConnectionString)

        Dim PrimaryDataSetQuery As String = BuildDataSetQuery()

        TSPrimaryDataSourceIndex = DataSchema.DataSources.Add(ReportDataSource)
        Dim ReportPrimaryDataSet As New DataSet(DataSchema.DataSources(TSPrimaryDataSourceIndex), PrimaryDataSetQuery) With {.Name = ReportPrimaryDataSetName}
        DataSchema.DataSets.Add(ReportPrimaryDataSet)

        BuildPageLayout()
        BuildReportHeading()
        BuildColumnHeadings()
        BuildReportFooter()
        BuildReportContent()

        ' Nothing adds ColumnHeadingArea here; it is drawn through ContentArea.HeaderVert, which
        ' is set in BuildColumnHeadings.
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)

        ' Generate produces the pages, and the bracketed field, aggregate and page-number
        ' expressions are evaluated then, not when they are set.
        Generate()
    End Sub

    Private Sub BuildPageLayout()
        With PageLayout.PageSettings
            ' Landscape with half-inch margins leaves room for eleven columns; the set widths add
            ' up to 2.0 + 6 × 0.65 = 5.9 in, and columns 2, 6, 8 and 10 have no set width.
            .Landscape = True
            .LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
            .BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
        End With
    End Sub

    Private Function BuildDataSetQuery() As String
        Dim QueryBuilder As New StringBuilder
        QueryBuilder.AppendLine("SELECT ")
        QueryBuilder.AppendLine("TSTimberSalesReport.ReservationName, ")
        QueryBuilder.AppendLine("TSTimberSalesReport.ReservationCode, ")
        ' Access IIf/IsNull turns each null figure into 0, so the CInt cell expressions and Sum
        ' aggregates always see numbers; the X-suffixed aliases are the field names used
        ' elsewhere.
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.TotalAvailableMBM),0,TSTimberSalesReport.TotalAvailableMBM) AS TotalAvailableMBMX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.TotalAvailableCDS),0,TSTimberSalesReport.TotalAvailableCDS) AS TotalAvailableCDSX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.NetTimberVolumeOffered_MBM),0,TSTimberSalesReport.NetTimberVolumeOffered_MBM) AS NetTimberVolumeOffered_MBMX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.NetTimberVolumeSold_MBM),0,TSTimberSalesReport.NetTimberVolumeSold_MBM) AS NetTimberVolumeSold_MBMX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.GrossTimberVolumeHarvested_MBM),0,TSTimberSalesReport.GrossTimberVolumeHarvested_MBM) AS GrossTimberVolumeHarvested_MBMX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.TimberValueHarvested),0,TSTimberSalesReport.TimberValueHarvested) AS TimberValueHarvestedX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.TimberAcresHarvested),0,TSTimberSalesReport.TimberAcresHarvested) AS TimberAcresHarvestedX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.NonTimberValueHarvested_NotMBM),0,TSTimberSalesReport.NonTimberValueHarvested_NotMBM) AS NonTimberValueHarvested_NotMBMX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.VolumeCutInTrespass_MBM),0,TSTimberSalesReport.VolumeCutInTrespass_MBM) AS VolumeCutInTrespass_MBMX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.ValueCutInTrespass),0,TSTimberSalesReport.ValueCutInTrespass) AS ValueCutInTrespassX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.VolumeFreeUsePermits_MBM),0,TSTimberSalesReport.VolumeFreeUsePermits_MBM) AS VolumeFreeUsePermits_MBMX, ")
        QueryBuilder.AppendLine("IIf(IsNull(TSTimberSalesReport.ValueFreeUsePermits),0,TSTimberSalesReport.ValueFreeUsePermits) AS ValueFreeUsePermitsX ")
        QueryBuilder.AppendLine("FROM TSTimberSalesReport ")
        ' ReportYear is a Short and is written into the SQL as a bare number; this line ends with
        ' a space so that AND follows cleanly.
        QueryBuilder.AppendFormat("WHERE TSTimberSalesReport.FiscalYear = {0} ", ReportYear)
        ' The region code is embedded as a quoted literal: Nothing becomes an empty string and
        ' each single quote is doubled, so a'b becomes 'a''b'.
        QueryBuilder.AppendFormat("AND TSTimberSalesReport.RegionCode = '{0}'", If(RegionCode, String.Empty).Replace("'", "''"))
        ' Starts a new line so that ORDER BY does not run into the closing quote.
        QueryBuilder.AppendLine()
        QueryBuilder.Append("ORDER BY TSTimberSalesReport.ReservationName;")

        Return QueryBuilder.ToString()
    End Function

    Private Sub BuildReportHeading()
        With TitleArea
            ' 24 pt of space separates the four-line title from the table below it.
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)

            Dim HeadingText As New RenderText
            ' The first line is built out in full to add 10 pt of spacing under it, while the
            ' others use the RenderText constructor with a font and an alignment.
            With HeadingText
                .Text = "National Indian Forestry Database"
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With
            .Children.Add(HeadingText)
            .Children.Add(New RenderText("Timber Sales Reporting", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText($"Annual Timber Sales - Fiscal Year {ReportYear}", ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText($"{RegionName} Region", ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    Private Sub BuildColumnHeadings()
        ' One header row of eleven cells, indexed 0 to 10 the same way as the content table; a
        ' column added or moved in one table must be matched in the other.
        Dim headingTable As New RenderTable

        Dim border As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ColumnHeadingArea.Children.Add(headingTable)

        With ColumnHeadingArea
            .Style.TextAlignHorz = AlignHorzEnum.Center
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = ColumnHeadingFont
        End With

        ' Setting HeaderVert makes these headings a header of ContentArea rather than a separate
        ' child of the body.
        ContentArea.HeaderVert = ColumnHeadingArea

        With headingTable
            .Style.GridLines.All = border

            .Cols(0).Width = "2.0in"
            .Cells(0, 0).Text = "Forest Name"

            .Cols(1).Width = "0.65in"
            .Cells(0, 1).Text = "Gross Volume Actually Harvested (MBM)"
            .Cells(0, 2).Text = "Value Actually Harv ($)"

            .Cols(3).Width = "0.65in"
            .Cells(0, 3).Text = "Acres Actually Harv"

            .Cols(4).Width = "0.65in"
            .Cells(0, 4).Text = "Net Volume Offered (MBM)"
            .Cols(5).Width = "0.65in"
            .Cells(0, 5).Text = "Net Volume Sold (MBM)"
            .Cells(0, 6).Text = "Value Products Not Converted"

            .Cols(7).Width = "0.65in"
            .Cells(0, 7).Text = "Tresspass Volume Cut (MBM)"
            .Cells(0, 8).Text = "Respass Value Cut ($)"

            .Cols(9).Width = "0.65in"
            .Cells(0, 9).Text = "Free Use Volume (MBM)"
            .Cells(0, 10).Text = "Free Use Value ($)"
        End With
    End Sub

    Private Sub BuildReportContent()
        ' Row 0 holds the per-record cells, row 1 the REPORT TOTALS caption and row 2 the totals.
        Dim contentTable As New RenderTable
        Dim group As TableVectorGroup

        Dim border As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With contentTable
            .Style.GridLines.All = border

            ' The 12 pt padding applies to every cell of this table, including the caption and
            ' totals rows.
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Point)

            BuildReportContentDetail(contentTable)
            BuildReportContentReportTotalGroup(contentTable)

            ' RowGroups(0, 1) is the one-row group starting at row 0; binding it to the dataset
            ' repeats that row once per record, and TopToBottom lets the rows break across pages.
            group = .RowGroups(0, 1)
            With group
                .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
                .SplitBehavior = SplitBehaviorEnum.TopToBottom
                ' Writes the dataset's field count to the console; DirectCast throws
                ' InvalidCastException if the data source is not a DataSet.
                Console.WriteLine("Field Count {0}", DirectCast(.DataBinding.DataSource, DataSet).Fields.Count)
            End With

            ' RowGroups(1, 1) spans row 1 only, the REPORT TOTALS caption, and KeepTogether keeps
            ' that row from splitting across pages.
            .RowGroups(1, 1).SplitBehavior = SplitBehaviorEnum.KeepTogether

            ' This is called after the binding above is set, because each aggregate takes
            ' group.DataBinding as its scope.
            BuildReportContentReportTotalAggregates(group)
        End With

        With ContentArea
            .Children.Add(contentTable)
            ' Right alignment suits the numeric columns; column 0 and the caption override it with
            ' Left.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With
    End Sub

    Private Shared Sub BuildReportContentDetail(contentTable As RenderTable)
        With contentTable
            .Cols(0).Width = "2.0in"
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' Bracketed text is an expression evaluated for each record, so a name Pine with code
            ' 12 renders as Pine (12).
            .Cells(0, 0).Text = "[Fields!ReservationName.Value] ([Fields!ReservationCode.Value])"

            .Cols(1).Width = "0.65in"
            ' CInt rounds to a whole number before formatting, with halves going to the even
            ' number: 1234.5 becomes 1234 and shows as 1,234 with N0 under en-US, and values
            ' outside the Int32 range make the expression fail.
            .Cells(0, 1).Text = "[CInt(Fields!GrossTimberVolumeHarvested_MBMX.Value).ToString(""N0"")]"

            ' C2 formats the rounded integer as currency, so cents always show as .00; for
            ' example, 1234.56 becomes 1235 and shows as $1,235.00 under en-US.
            .Cells(0, 2).Text = "[CInt(Fields!TimberValueHarvestedX.Value).ToString(""C2"")]"

            .Cols(3).Width = "0.65in"
            .Cells(0, 3).Text = "[CInt(Fields!TimberAcresHarvestedX.Value).ToString(""N0"")]"

            .Cols(4).Width = "0.65in"
            .Cells(0, 4).Text = "[CInt(Fields!NetTimberVolumeOffered_MBMX.Value).ToString(""N0"")]"

            .Cols(5).Width = "0.65in"
            .Cells(0, 5).Text = "[CInt(Fields!NetTimberVolumeSold_MBMX.Value).ToString(""N0"")]"
            .Cells(0, 6).Text = "[CInt(Fields!NonTimberValueHarvested_NotMBMX.Value).ToString(""C2"")]"

            .Cols(7).Width = "0.65in"
            .Cells(0, 7).Text = "[CInt(Fields!VolumeCutInTrespass_MBMX.Value).ToString(""N0"")]"

            .Cells(0, 8).Text = "[CInt(Fields!ValueCutInTrespassX.Value).ToString(""C2"")]"

            .Cols(9).Width = "0.65in"
            .Cells(0, 9).Text = "[CInt(Fields!VolumeFreeUsePermits_MBMX.Value).ToString(""N0"")]"

            .Cells(0, 10).Text = "[CInt(Fields!ValueFreeUsePermitsX.Value).ToString(""C2"")]"
        End With
    End Sub

    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)
        With contentTable
            ' Spanning 11 columns makes the caption one cell covering columns 0 through 10.
            .Cells(1, 0).SpanCols = 11
            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 0).Style.Font = GroupHeadingFont
            .Cells(1, 0).Text = "REPORT TOTALS"

            .Cols(1).Width = "0.65in"
            ' Each Aggregates! name must match one registered in
            ' BuildReportContentReportTotalAggregates; column 0 of row 2 is left empty.
            .Cells(2, 1).Text = "[CInt(Aggregates!ReportTotalGrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cells(2, 2).Text = "[CInt(Aggregates!ReportTotalTimberValueHarvested.Value).ToString(""C2"")]"

            .Cols(3).Width = "0.65in"
            .Cells(2, 3).Text = "[CInt(Aggregates!ReportTotalTimberAcresHarvested.Value).ToString(""N0"")]"

            .Cols(4).Width = "0.65in"
            .Cells(2, 4).Text = "[CInt(Aggregates!ReportTotalNetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"

            .Cols(5).Width = "0.65in"
            .Cells(2, 5).Text = "[CInt(Aggregates!ReportTotalNetTimberVolumeSold_MBM.Value).ToString(""N0"")]"
            .Cells(2, 6).Text = "[CInt(Aggregates!ReportTotalNonTimberValueHarvested_NotMBM.Value).ToString(""C2"")]"

            .Cols(7).Width = "0.65in"
            .Cells(2, 7).Text = "[CInt(Aggregates!ReportTotalVolumeCutInTrespass_MBM.Value).ToString(""N0"")]"

            .Cells(2, 8).Text = "[CInt(Aggregates!ReportTotalValueCutInTrespass.Value).ToString(""C2"")]"

            .Cols(9).Width = "0.65in"
            .Cells(2, 9).Text = "[CInt(Aggregates!ReportTotalVolumeFreeUsePermits_MBM.Value).ToString(""N0"")]"

            .Cells(2, 10).Text = "[CInt(Aggregates!ReportTotalValueFreeUsePermits.Value).ToString(""C2"")]"
        End With
    End Sub

    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)
        With DataSchema.Aggregates
            ' Each aggregate sums one zero-filled X field over the bound detail group with
            ' RunningEnum.All, so reservations showing 10, 20 and 5 give a total of 35.
            .Add(New Aggregate("ReportTotalGrossTimberVolumeHarvested_MBM", "Fields!GrossTimberVolumeHarvested_MBMX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalTimberValueHarvested", "Fields!TimberValueHarvestedX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalTimberAcresHarvested", "Fields!TimberAcresHarvestedX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalNetTimberVolumeOffered_MBM", "Fields!NetTimberVolumeOffered_MBMX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalNetTimberVolumeSold_MBM", "Fields!NetTimberVolumeSold_MBMX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalNonTimberValueHarvested_NotMBM", "Fields!NonTimberValueHarvested_NotMBMX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalVolumeCutInTrespass_MBM", "Fields!VolumeCutInTrespass_MBMX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalValueCutInTrespass", "Fields!ValueCutInTrespassX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalVolumeFreeUsePermits_MBM", "Fields!VolumeFreeUsePermits_MBMX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalValueFreeUsePermits", "Fields!ValueFreeUsePermitsX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))

        End With
    End Sub

    Private Sub BuildReportFooter()
        ' A two-column table becomes the page footer, with the report name on the left and the
        ' page count on the right.
        Dim footerTable As New RenderTable

        PageLayout.PageFooter = footerTable
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' The footer is set to 6 pt, but the page-number cell uses BodyFont and so prints at 10
        ' pt.
        PageLayout.PageFooter.Style.FontSize = 6

        With footerTable
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cells(0, 0).Text = "TS01 Timber Sales - Regional Detail"

            ' [PageNo] and [PageCount] are filled in for each page when the document is generated,
            ' giving for example 2 of 5.
            .Cells(0, 1).Text = "[PageNo] of [PageCount]"
            .Cells(0, 1).Style.Font = BodyFont
        End With
    End Sub

    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        ' Fresh areas let a later BuildReport start from empty title, heading and content blocks.
        Clear()

        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

    ''' <summary>
    ''' The fonts are released whichever reference Dispose is called through.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The fonts are managed objects, so they are released only on an explicit dispose and not
        ' from a finalizer.
        If Not disposing Then Return

        If ReportHeadingFont IsNot Nothing Then ReportHeadingFont.Dispose()
        If ReportSubHeadingFont IsNot Nothing Then ReportSubHeadingFont.Dispose()
        If GroupHeadingFont IsNot Nothing Then GroupHeadingFont.Dispose()
        If ColumnHeadingFont IsNot Nothing Then ColumnHeadingFont.Dispose()
        If BodyFont IsNot Nothing Then BodyFont.Dispose()
    End Sub

#End Region

End Class
