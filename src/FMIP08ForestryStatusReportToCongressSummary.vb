Option Explicit On
Option Infer Off
Option Strict On

Imports System.Text
Imports C1.C1Preview

''' <summary>
''' Builds a report that displays summary information regarding management information for each region.
''' </summary>
Public Class FMIP08ForestryStatusReportToCongressSummary
    Inherits C1PrintDocument
    Implements IInFoDatReport

#Region " Class Level Variables"

    Private Const Name As String = "Forestry Status Report to Congress Summary"
    ''' <summary>
    ''' This name is the key BuildReportContent uses to find the dataset in DataSchema.DataSets.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FMIPData"
    Private FMIPPrimaryDataSourceIndex As Integer = 0


    ' Formatting fonts for generic conditions
    Private ReadOnly ReportHeadingFont As New System.Drawing.Font("Times New Roman", 14)
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Font("Arial", 10)

    ' Layout containers for functional areas of the report content
    Private TitleArea As New RenderArea
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(info As String)
        MyBase.New()
    End Sub

    Private Sub New(info As String, doNotResetPageSettingsToDefault As Boolean, doNotUpdatePageCount As Boolean)
        MyBase.New()
    End Sub

#Region " IInFoDatReport Interface"

    Public Property ConnectionString As String Implements IInFoDatReport.ConnectionString

    Public Property RegionCode As String Implements IInFoDatReport.RegionCode

    Public Property RegionName As String Implements IInFoDatReport.RegionName

    Public Property ReportYear As Short Implements IInFoDatReport.ReportYear


    Public ReadOnly Property ReportName As String Implements IInFoDatReport.ReportName
        Get
            ' The constant Name is the text returned as the report's name.
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' Initiates the FMIP08 Summary Report generation process
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        ' Create the report data source
        Dim dataSource As New DataBinding.DataSource(DataBinding.DataProviderEnum.OleDb, ConnectionString)

        ' Set the data sets queries
        Dim FMIP08DS As DataBinding.DataSet
        ' The year is formatted into the SQL text. ReportYear is a Short, so only an integer goes
        ' in. The WHERE clause does not reference the ReportYear query parameter added below.
        Dim FMIP08DSQuery As String = BuildDataSetQuery()

        ' Add the data source to the schema & assign the index to a variable
        FMIPPrimaryDataSourceIndex = DataSchema.DataSources.Add(dataSource)

        ' Create the data sets
        FMIP08DS = New DataBinding.DataSet(DataSchema.DataSources(FMIPPrimaryDataSourceIndex), FMIP08DSQuery) With {.Name = ReportPrimaryDataSetName}

        ' Add parameters to the FMIP08 Dataset
        FMIP08DS.Query.Parameters.Add(New DataBinding.QueryParameter("ReportYear", ReportYear))

        ' Add the FMIP08 data sets to the schema's data set collection (report is not correct if the dataset is not added to the schema collection)
        DataSchema.DataSets.Add(FMIP08DS)


        ' Configure and build the report page layout
        BuildPageLayout()

        ' Configure and build the report heading
        BuildReportHeading()

        ' Configure and build the column column headings
        BuildColumnHeadings()

        ' Configure and build the report footer
        BuildReportFooter()

        ' Configure and build the content
        BuildReportContent()

        ' Assemble and build the report
        Body.Children.Add(TitleArea)
        Body.Children.Add(ContentArea)
        Generate()

    End Sub

    ''' <summary>
    ''' Set the report's page layout characteristics
    ''' </summary>
    Private Sub BuildPageLayout()
        ' The report is landscape so the 12 columns, including the 2in and 1in ones, fit across
        ' the page inside 0.35in side margins.
        Dim ps As C1.C1Preview.C1PageSettings = PageLayout.PageSettings
        ps.Landscape = True
        ps.LeftMargin = New C1.C1Preview.Unit(0.35R, C1.C1Preview.UnitTypeEnum.Inch)
        ps.RightMargin = New C1.C1Preview.Unit(0.35R, C1.C1Preview.UnitTypeEnum.Inch)
        ps.TopMargin = New C1.C1Preview.Unit(0.5R, C1.C1Preview.UnitTypeEnum.Inch)
        ps.BottomMargin = New C1.C1Preview.Unit(0.5R, C1.C1Preview.UnitTypeEnum.Inch)
    End Sub

#Region "Data Binding Methods"

    ''' <summary>
    ''' Build the query needed to build the report
    ''' </summary>
    Private Function BuildDataSetQuery() As String

        Dim FMIP08SQL As New StringBuilder()

        FMIP08SQL.AppendLine("SELECT ")
        FMIP08SQL.AppendLine("RTCIndianForestryStatusReport.RegionName, ")
        FMIP08SQL.AppendLine("RTCIndianForestryStatusReport.ReservationName, ")
        FMIP08SQL.AppendLine("RTCIndianForestryStatusReport.FiscalYear, ")
        FMIP08SQL.AppendLine("RTCIndianForestryStatusReport.PlanPeriodStart, ")
        ' Each measure is wrapped in the Jet/Access IIf(IsNull(...),0,...) form so a null column
        ' reads as 0. The region and national sums then never meet a null value.
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.AccomplishedReforestAcres),0,RTCIndianForestryStatusReport.AccomplishedReforestAcres) AS AccomplishedReforestAcres, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.EndingReforestAcres),0,RTCIndianForestryStatusReport.EndingReforestAcres) AS EndingReforestAcres, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.AccomplishedCFSIAcres),0,RTCIndianForestryStatusReport.AccomplishedCFSIAcres) AS AccomplishedCFSIAcres, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.EndingCFSIAcres),0,RTCIndianForestryStatusReport.EndingCFSIAcres) AS EndingCFSIAcres, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.TotalAvailableMBM),0,RTCIndianForestryStatusReport.TotalAvailableMBM) AS TotalAvailableMBM, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.TotalAvailableCDS),0,RTCIndianForestryStatusReport.TotalAvailableCDS) AS TotalAvailableCDS, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.NetTimberVolumeOffered_MBM),0,RTCIndianForestryStatusReport.NetTimberVolumeOffered_MBM) AS NetTimberVolumeOffered_MBM, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.NetTimberVolumeSold_MBM),0,RTCIndianForestryStatusReport.NetTimberVolumeSold_MBM) AS NetTimberVolumeSold_MBM, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.GrossTimberVolumeHarvested_MBM),0,RTCIndianForestryStatusReport.GrossTimberVolumeHarvested_MBM) AS GrossTimberVolumeHarvested_MBM, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.TimberValueHarvested),0,RTCIndianForestryStatusReport.TimberValueHarvested) AS TimberValueHarvested, ")
        FMIP08SQL.AppendLine("IIf(IsNull(RTCIndianForestryStatusReport.ForestAcres),0,RTCIndianForestryStatusReport.ForestAcres) AS ForestAcres ")
        FMIP08SQL.AppendLine("FROM RTCIndianForestryStatusReport ")
        FMIP08SQL.AppendFormat("WHERE (((RTCIndianForestryStatusReport.FiscalYear)={0}));", ReportYear)

        Return FMIP08SQL.ToString()
    End Function
#End Region

#Region "Report Heading Methods"

    ''' <summary>
    ''' Builds the report heading
    ''' </summary>
    Private Sub BuildReportHeading()

        ' Build the heading elements
        Dim headingText As New RenderText()
        With TitleArea
            With .Style.Spacing
                ' The 24 point bottom spacing separates the title block from the table below it.
                .Bottom = New Unit(24, UnitTypeEnum.Point)
            End With

            ' Report Heading
            headingText.Text = "National Indian Forestry Database"
            With headingText
                With .Style
                    .Font = ReportHeadingFont
                    .Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                    .TextAlignHorz = AlignHorzEnum.Center
                End With
            End With
            .Children.Add(headingText)

            ' Report Qualifier
            .Children.Add(New RenderText("Report to Congress", ReportSubHeadingFont, AlignHorzEnum.Center))

            ' Report Qualifier
            .Children.Add(New RenderText(String.Format("Indian Forestry Status - Fiscal Year {0}", ReportYear), ReportSubHeadingFont, AlignHorzEnum.Center))

            ' Region Qualifier
            .Children.Add(New RenderText("National Summary", ReportSubHeadingFont, AlignHorzEnum.Center))

        End With

    End Sub

    ''' <summary>
    ''' Builds the column headings row for the table
    ''' </summary>
    Private Sub BuildColumnHeadings()
        Dim columnHead As New RenderTable()
        Dim gridLine As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ' Alter the column heading area
        With ColumnHeadingArea
            .Children.Add(columnHead)
            .Style.TextAlignHorz = AlignHorzEnum.Center
            .Style.TextAlignVert = AlignVertEnum.Center
            .Style.Font = ColumnHeadingFont
        End With

        ' Set the heading to repeat
        ContentArea.HeaderVert = ColumnHeadingArea

        ' Build the column headings
        With columnHead
            ' Area Name & Year
            With .Style.GridLines
                .All = gridLine
            End With
            ' Region and Management Plan Year span both heading rows. Each measure pair starts at
            ' an even column (2, 4, 6, 8, 10) and spans two columns, which makes 12 columns in
            ' all.
            .Cells(0, 0).SpanRows = 2
            ' Column 0 is 2in and column 11 is 1in in both the heading and content tables. The two
            ' tables must keep the same widths, or the headings will not line up over the data.
            .Cols(0).Width = CType("2in", Unit)
            .Cells(0, 0).Text = "Region"
            .Cells(0, 1).SpanRows = 2
            .Cells(0, 1).Text = "Management Plan Year"

            ' Reforestation
            .Cells(0, 2).SpanCols = 2
            .Cells(0, 2).Text = "Reforestation"

            ' Stand Improvement
            .Cells(0, 4).SpanCols = 2
            .Cells(0, 4).Text = "Stand Improvement"

            ' Available Volume
            .Cells(0, 6).SpanCols = 2
            .Cells(0, 6).Text = "Available Volume"

            ' Timber Volume
            .Cells(0, 8).SpanCols = 2
            .Cells(0, 8).Text = "Timber Volume"

            ' Timber Harvested
            .Cells(0, 10).SpanCols = 2
            .Cells(0, 10).Text = "Timber Harvested"

            ' Reforestation
            .Cells(1, 2).Text = "Planted Acres"
            .Cells(1, 3).Text = "Need Acres"

            ' Stand Improvement
            .Cells(1, 4).Text = "Thinned Acres"
            .Cells(1, 5).Text = "Need Acres"

            ' Available Volume
            .Cells(1, 6).Text = "Timberland (MMBM)"
            .Cells(1, 7).Text = "Woodland (MCDS)"

            ' Timber Volume
            .Cells(1, 8).Text = "Offered (MBM)"
            .Cells(1, 9).Text = "Sold (MBM)"

            ' Timber Harvested
            .Cells(1, 10).Text = "Volume (MBM)"
            .Cols(11).Width = CType("1in", Unit)
            .Cells(1, 11).Text = "Value ($)"

        End With


    End Sub

#End Region

#Region "Content Methods"

    ''' <summary>
    ''' Builds the Report Content area
    ''' </summary>
    Private Sub BuildReportContent()

        ' Create a content table
        Dim contentTable As New RenderTable()

        ' Create a grid line style
        Dim gridLine As New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ' Set the heading grid line
        With contentTable.Style
            .GridLines.All = gridLine
        End With

        ' Set content padding
        With contentTable.CellStyle.Padding
            ' 12 twips equals 0.6 point, since one twip is 1/20 point.
            .All = New Unit(12, UnitTypeEnum.Twips)
        End With

        ' Build the content table
        BuildReportContentDetail(contentTable)
        BuildReportContentReportTotalGroup(contentTable)

        ' Build table groups
        Dim rg As TableVectorGroup
        ' Row group (0, 1) covers only row 0, the detail row. Grouping on RegionName gives one
        ' printed row per region, and that row shows the region's sums.
        rg = contentTable.RowGroups(0, 1)
        With rg
            ' The grouping expression must name a column the query returns. RegionName is selected
            ' in BuildDataSetQuery.
            .DataBinding.Grouping.Expressions.Add("Fields!RegionName.Value")
            ' The dataset is found by ReportPrimaryDataSetName. BuildReport must add it to
            ' DataSchema.DataSets before this runs, or the lookup fails.
            .DataBinding.DataSource = DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.Repeat
            ' Build the table group aggregate calculation
            BuildReportContentCategoryTotalAggregates(rg)
        End With


        ' Build report total running total aggregates
        BuildReportContentReportTotalAggregates(rg)

        ' Set the content table cell alignment and font
        With ContentArea
            .Children.Add(contentTable)
            .Style.TextAlignHorz = AlignHorzEnum.Far
            .Style.TextAlignVert = AlignVertEnum.Center
            .Style.Font = BodyFont
        End With


    End Sub

    ''' <summary>
    ''' Builds the Report Detail row of the content table and populates the content of the row.
    ''' Any labels and calculations are built into the row fields.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(contentTable As RenderTable)

        With contentTable

            ' Area Description column format
            .Cols(0).Width = CType("2in", Unit)
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Near
            .Cells(0, 0).Text = "[Fields!RegionName.Value]"

            ' Plan Years
            .Cells(0, 1).Text = "[CInt(Aggregates!CategoryTotalPlanPeriodStart.Value).ToString(""D"")]"

            ' Reforestation
            .Cells(0, 2).Text = "[CInt(Aggregates!CategoryTotalAccomplishedReforestAcres.Value).ToString(""N0"")]"
            .Cells(0, 3).Text = "[CInt(Aggregates!CategoryTotalEndingReforestAcres.Value).ToString(""N0"")]"

            ' Stand Improvement
            .Cells(0, 4).Text = "[CInt(Aggregates!CategoryTotalAccomplishedCFSIAcres.Value).ToString(""N0"")]"
            .Cells(0, 5).Text = "[CInt(Aggregates!CategoryTotalEndingCFSIAcres.Value).ToString(""N0"")]"

            ' Available Volume
            .Cells(0, 6).Text = "[CInt(Aggregates!CategoryTotalTotalAvailableMBM.Value).ToString(""N0"")]"
            .Cells(0, 7).Text = "[CInt(Aggregates!CategoryTotalTotalAvailableCDS.Value).ToString(""N0"")]"

            ' Timber Volume
            .Cells(0, 8).Text = "[CInt(Aggregates!CategoryTotalNetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"
            .Cells(0, 9).Text = "[CInt(Aggregates!CategoryTotalNetTimberVolumeSold_MBM.Value).ToString(""N0"")]"

            ' Timber Harvested
            .Cells(0, 10).Text = "[CInt(Aggregates!CategoryTotalGrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cols(11).Width = CType("1in", Unit)
            ' The value column uses CDbl with C0, which is currency with no decimals in the
            ' current culture. For example, 1234567.89 prints as "$1,234,568" under en-US.
            .Cells(0, 11).Text = "[CDbl(Aggregates!CategoryTotalTimberValueHarvested.Value).ToString(""C0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Builds the Report Total highlight row for the Report Content table and populates the content of the row.
    ''' Any labels and calculations are built into the row fields.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(contentTable As RenderTable)

        ' Rows 4 and 5 lie outside the bound row group, so they render once, after all region
        ' rows. Row 4 spans all 12 columns (0 to 11) as the heading, and row 5 holds the values
        ' under the matching columns.
        With contentTable
            ' Overall total row heading
            .Cells(4, 0).SpanCols = 12
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Near
            .Cells(4, 0).Style.Font = GroupHeadingFont
            .Cells(4, 0).Text = "NATIONAL TOTALS"

            ' Plan Years
            .Cells(5, 1).Text = "[CInt(Aggregates!ReportTotalPlanPeriodStart.Value).ToString(""D"")]"

            ' Reforestation
            .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalAccomplishedReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 3).Text = "[CInt(Aggregates!ReportTotalEndingReforestAcres.Value).ToString(""N0"")]"

            ' Stand Improvement
            .Cells(5, 4).Text = "[CInt(Aggregates!ReportTotalAccomplishedCFSIAcres.Value).ToString(""N0"")]"
            .Cells(5, 5).Text = "[CInt(Aggregates!ReportTotalEndingCFSIAcres.Value).ToString(""N0"")]"

            ' Available Volume
            .Cells(5, 6).Text = "[CInt(Aggregates!ReportTotalTotalAvailableMBM.Value).ToString(""N0"")]"
            .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalAvailableCDS.Value).ToString(""N0"")]"

            ' Timber Volume
            .Cells(5, 8).Text = "[CInt(Aggregates!ReportTotalNetTimberVolumeOffered_MBM.Value).ToString(""N0"")]"
            .Cells(5, 9).Text = "[CInt(Aggregates!ReportTotalNetTimberVolumeSold_MBM.Value).ToString(""N0"")]"

            ' Timber Harvested
            .Cells(5, 10).Text = "[CInt(Aggregates!ReportTotalGrossTimberVolumeHarvested_MBM.Value).ToString(""N0"")]"
            .Cells(5, 11).Text = "[CDbl(Aggregates!ReportTotalTimberValueHarvested.Value).ToString(""C0"")]"

        End With

    End Sub

    ''' <summary>
    ''' Builds the aggregate calculations for each region group
    ''' </summary>
    Private Sub BuildReportContentCategoryTotalAggregates(group As TableVectorGroup)

        ' Each aggregate name must match, character for character, the name used in the cell text
        ' of BuildReportContentDetail. A renamed aggregate on one side only leaves that cell
        ' without a value.
        With DataSchema.Aggregates
            ' Plan Years
            .Add(New DataBinding.Aggregate("CategoryTotalPlanPeriodStart", "Fields!PlanPeriodStart.Value", group.DataBinding, DataBinding.RunningEnum.Group, DataBinding.AggregateFuncEnum.Max))

            ' Reforestation
            .Add(New DataBinding.Aggregate("CategoryTotalAccomplishedReforestAcres", "Fields!AccomplishedReforestAcres.Value", group.DataBinding, DataBinding.RunningEnum.Group))
            .Add(New DataBinding.Aggregate("CategoryTotalEndingReforestAcres", "Fields!EndingReforestAcres.Value", group.DataBinding, DataBinding.RunningEnum.Group))

            ' Stand Improvement
            .Add(New DataBinding.Aggregate("CategoryTotalAccomplishedCFSIAcres", "Fields!AccomplishedCFSIAcres.Value", group.DataBinding, DataBinding.RunningEnum.Group))
            .Add(New DataBinding.Aggregate("CategoryTotalEndingCFSIAcres", "Fields!EndingCFSIAcres.Value", group.DataBinding, DataBinding.RunningEnum.Group))

            ' Available Volume
            .Add(New DataBinding.Aggregate("CategoryTotalTotalAvailableMBM", "Fields!TotalAvailableMBM.Value", group.DataBinding, DataBinding.RunningEnum.Group))
            .Add(New DataBinding.Aggregate("CategoryTotalTotalAvailableCDS", "Fields!TotalAvailableCDS.Value", group.DataBinding, DataBinding.RunningEnum.Group))

            ' Timber Volume
            .Add(New DataBinding.Aggregate("CategoryTotalNetTimberVolumeOffered_MBM", "Fields!NetTimberVolumeOffered_MBM.Value", group.DataBinding, DataBinding.RunningEnum.Group))
            .Add(New DataBinding.Aggregate("CategoryTotalNetTimberVolumeSold_MBM", "Fields!NetTimberVolumeSold_MBM.Value", group.DataBinding, DataBinding.RunningEnum.Group))

            ' Timber Harvested
            .Add(New DataBinding.Aggregate("CategoryTotalGrossTimberVolumeHarvested_MBM", "Fields!GrossTimberVolumeHarvested_MBM.Value", group.DataBinding, DataBinding.RunningEnum.Group))
            .Add(New DataBinding.Aggregate("CategoryTotalTimberValueHarvested", "Fields!TimberValueHarvested.Value", group.DataBinding, DataBinding.RunningEnum.Group))
        End With

    End Sub


    ''' <summary>
    ''' Builds the aggregate calculations for the report totals
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(group As TableVectorGroup)

        ' These names must match the cell text in BuildReportContentReportTotalGroup exactly.
        ' ReportTotalAvailableCDS does not follow the doubled "TotalTotal" pattern of
        ' ReportTotalTotalAvailableMBM, and both sides use that spelling.
        With DataSchema.Aggregates
            ' Plan Years
            .Add(New DataBinding.Aggregate("ReportTotalPlanPeriodStart", "Fields!PlanPeriodStart.Value", group.DataBinding, DataBinding.RunningEnum.All, DataBinding.AggregateFuncEnum.Max))

            ' Reforestation
            .Add(New DataBinding.Aggregate("ReportTotalAccomplishedReforestAcres", "Fields!AccomplishedReforestAcres.Value", group.DataBinding, DataBinding.RunningEnum.All))
            .Add(New DataBinding.Aggregate("ReportTotalEndingReforestAcres", "Fields!EndingReforestAcres.Value", group.DataBinding, DataBinding.RunningEnum.All))

            ' Stand Improvement
            .Add(New DataBinding.Aggregate("ReportTotalAccomplishedCFSIAcres", "Fields!AccomplishedCFSIAcres.Value", group.DataBinding, DataBinding.RunningEnum.All))
            .Add(New DataBinding.Aggregate("ReportTotalEndingCFSIAcres", "Fields!EndingCFSIAcres.Value", group.DataBinding, DataBinding.RunningEnum.All))

            ' Available Volume
            .Add(New DataBinding.Aggregate("ReportTotalTotalAvailableMBM", "Fields!TotalAvailableMBM.Value", group.DataBinding, DataBinding.RunningEnum.All))
            .Add(New DataBinding.Aggregate("ReportTotalAvailableCDS", "Fields!TotalAvailableCDS.Value", group.DataBinding, DataBinding.RunningEnum.All))

            ' Timber Volume
            .Add(New DataBinding.Aggregate("ReportTotalNetTimberVolumeOffered_MBM", "Fields!NetTimberVolumeOffered_MBM.Value", group.DataBinding, DataBinding.RunningEnum.All))
            .Add(New DataBinding.Aggregate("ReportTotalNetTimberVolumeSold_MBM", "Fields!NetTimberVolumeSold_MBM.Value", group.DataBinding, DataBinding.RunningEnum.All))

            ' Timber Harvested
            .Add(New DataBinding.Aggregate("ReportTotalGrossTimberVolumeHarvested_MBM", "Fields!GrossTimberVolumeHarvested_MBM.Value", group.DataBinding, DataBinding.RunningEnum.All))
            .Add(New DataBinding.Aggregate("ReportTotalTimberValueHarvested", "Fields!TimberValueHarvested.Value", group.DataBinding, DataBinding.RunningEnum.All))

        End With

    End Sub


#End Region

#Region "Footer Methods"

    ''' <summary>
    ''' Build the report footer
    ''' </summary>
    Private Sub BuildReportFooter()

        ' Create a container for the footer
        Dim footer As New RenderTable()
        PageLayout.PageFooter = footer

        ' Create a line style to separate the footer from the content area of the report
        PageLayout.PageFooter.Style.Borders.Top = LineDef.Default
        ' The footer defaults to 6 point. The page number cell sets BodyFont, so it prints at 10
        ' point.
        PageLayout.PageFooter.Style.FontSize = 6

        ' Add the footer field values
        With footer

            ' Set cell alignment
            CType(.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Near
            CType(.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Far

            ' Add the footer content
            .Cells(0, 0).Text = "FMIP08 Report to Congress - Indian Forestry Status National Summary"
            ' [PageNo] and [PageCount] are filled in at generation, for example "3 of 7".
            .Cells(0, 1).Text = "[PageNo] of [PageCount]"
            .Cells(0, 1).Style.Font = BodyFont
        End With

    End Sub


#End Region

#End Region

#Region "Dispose Methods"

    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        ' New areas replace the old ones, which were already added to Body. A second BuildReport
        ' would otherwise add its heading text and table to containers that still hold the first
        ' run's children.
        Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub
    ''' <summary>
    ''' A call through this class, a C1PrintDocument or IDisposable reference also disposes these
    ''' fonts.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        If Not disposing Then Return

        ' Dispose of object variables
        If ReportHeadingFont IsNot Nothing Then
            ' The fonts are ReadOnly fields created with the instance, so they are released here
            ' once the base document is disposed.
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
