' Builds a landscape, data-bound print document of fiscal-year inventory acres for one region,
' with one block per reservation followed by report-wide totals. A caller sets ConnectionString,
' RegionCode, RegionName and ReportYear, then calls BuildReport. BuildReport registers an OleDb
' data source and a named query data set in DataSchema, fills the shared TitleArea,
' ColumnHeadingArea and ContentArea fields and the page footer, and then calls Generate. The
' content table's row groups look the data set up by the ReportPrimaryDataSetName key, and the
' aggregates are built on their binding, so the data set must exist before the content is built.
' ClearReport resets the document and replaces the three areas so the report can be built again.
Imports C1.C1Preview
Imports C1.C1Preview.DataBinding
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Text

Public Class FD02RegionInventory
    Inherits C1PrintDocument
    Implements IInFoDatReport


#Region " Implementation of IInfodatReport "

    ' Constants
    Private Const Name As String = "Regional Accomplished Inventory"
    ''' <summary>
    ''' Key under which the query data set is added to DataSchema and later looked up by both row
    ''' groups in BuildReportContent, so every use must spell it identically.
    ''' </summary>
    Private Const ReportPrimaryDataSetName As String = "FDData"

    ' Indexes
    Private FDPrimaryDataSourceIndex As Integer = 0

    ' Other fonts
    Private ReadOnly ReportHeadingFont As New System.Drawing.Font("Times New Roman", 14)
    ''' <summary>
    ''' These fonts are created once per instance, reused by every build of the report, and released
    ''' only in Dispose.
    ''' </summary>
    Private ReadOnly ReportSubHeadingFont As New Font("Times New Roman", 12)
    Private ReadOnly GroupHeadingFont As New Drawing.Font("Arial", 12, FontStyle.Bold)
    Private ReadOnly ColumnHeadingFont As New Drawing.Font("Arial", 8, FontStyle.Bold)
    Private ReadOnly BodyFont As New Drawing.Font("Arial", 10)

    ' Rendering Areas
    Private TitleArea As New RenderArea
    ''' <summary>
    ''' Never added to Body directly; BuildColumnHeadings attaches it to ContentArea as that area's
    ''' vertical header.
    ''' </summary>
    Private ColumnHeadingArea As New RenderArea
    Private ContentArea As New RenderArea

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal info As String)
        MyBase.New()
    End Sub

    Private Sub New(ByVal info As String, ByVal doNotResetPageSettingsToDefault As Boolean, ByVal doNotUpdatePageCount As Boolean)
        MyBase.New()
    End Sub

#End Region

#Region " Public Properties "

    Private _ConnectionString As String
    ''' <summary>
    ''' Read when BuildReport creates the OleDb data source, so it must be set before that call.
    ''' </summary>
    Public Property ConnectionString() As String Implements IInFoDatReport.ConnectionString
        Get
            Return _ConnectionString
        End Get
        Set(ByVal Value As String)
            _ConnectionString = Value
        End Set
    End Property

    Private _RegionCode As String
    ''' <summary>
    ''' Placed into the query's WHERE clause at build time; a Nothing value is replaced with
    ''' String.Empty before quoting.
    ''' </summary>
    Public Property RegionCode() As String Implements IInFoDatReport.RegionCode
        Get
            Return _RegionCode
        End Get
        Set(ByVal Value As String)
            _RegionCode = Value
        End Set
    End Property

    Private _RegionName As String
    ''' <summary>
    ''' Used only in the title text; String.Format renders a Nothing value as nothing, leaving just
    ''' " Region".
    ''' </summary>
    Public Property RegionName() As String Implements IInFoDatReport.RegionName
        Get
            Return _RegionName
        End Get
        Set(ByVal Value As String)
            _RegionName = Value
        End Set
    End Property

    Private _ReportYear As Short
    ''' <summary>
    ''' Filters the query's FiscalYear and appears in the subtitle; both read it during BuildReport,
    ''' so later changes need a rebuild.
    ''' </summary>
    Public Property ReportYear() As Short Implements IInFoDatReport.ReportYear
        Get
            Return _ReportYear
        End Get
        Set(ByVal Value As Short)
            _ReportYear = Value
        End Set
    End Property


    Public ReadOnly Property ReportName() As String Implements IInFoDatReport.ReportName
        Get
            Return Name
        End Get
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' The order matters: the data set must be in DataSchema before BuildReportContent looks it up
    ''' by name, and BuildColumnHeadings sets ContentArea's header before the content table goes
    ''' into that area. A second call without ClearReport adds another data source and data set to
    ''' the same schema.
    ''' </summary>
    Public Sub BuildReport() Implements IInFoDatReport.BuildReport

        ' Create the Primary Data Source
        Dim PrimaryDataSource As New DataSource(DataProviderEnum.OleDb, Me.ConnectionString)
        ' Add returns the position of the new source in the schema's list; the index is kept only
        ' to fetch that same source back for the data set.
        Me.FDPrimaryDataSourceIndex = Me.DataSchema.DataSources.Add(PrimaryDataSource)

        ' Create the DataSet and add it to the schema
        Dim PrimaryDataSet As New DataSet(Me.DataSchema.DataSources(FDPrimaryDataSourceIndex), BuildDataSetQuery) With {
            .Name = ReportPrimaryDataSetName
        }
        Me.DataSchema.DataSets.Add(PrimaryDataSet)

        ' Set Page Layout
        BuildPageLayout()

        ' Build Report Header
        BuildReportHeading()

        ' Build Column Headings
        BuildColumnHeadings()

        ' Build Report Footer
        BuildReportFooter()

        ' Build Report Content
        BuildReportContent()

        ' Final assembly of report
        Me.Body.Children.Add(TitleArea)
        ' ColumnHeadingArea is not added here because it travels with ContentArea as its header,
        ' and the footer lives on PageLayout rather than Body.
        Me.Body.Children.Add(ContentArea)
        ' Generate lays out the pages, fetching the data and evaluating the bracketed field and
        ' aggregate expressions, so all configuration must be complete before this call.
        Me.Generate()
    End Sub

    Private Sub BuildPageLayout()
        Dim PageSettings As C1PageSettings = Me.PageLayout.PageSettings

        ' Ten 0.8-inch numeric columns take 8 inches of width; landscape orientation with
        ' half-inch margins leaves the rest of the page width for the Comments column.
        PageSettings.Landscape = True
        PageSettings.LeftMargin = New Unit(0.5, UnitTypeEnum.Inch)
        PageSettings.RightMargin = New Unit(0.5, UnitTypeEnum.Inch)
        PageSettings.TopMargin = New Unit(0.5, UnitTypeEnum.Inch)
        PageSettings.BottomMargin = New Unit(0.5, UnitTypeEnum.Inch)
    End Sub

    ''' <summary>
    ''' Builds Access/Jet-style SQL (IIf, IsNull) for the OleDb provider. Each numeric column is
    ''' renamed with an X suffix, and those aliases are the names the cell expressions and
    ''' aggregates refer to.
    ''' </summary>
    Private Function BuildDataSetQuery() As String

        Dim QueryString As StringBuilder = New StringBuilder

        QueryString.AppendLine("SELECT ")
        QueryString.AppendLine("FDInventoryReport.ReservationCode, ")
        QueryString.AppendLine("FDInventoryReport.ReservationName, ")
        ' Nulls become 0 so that CInt in the cell expressions and the Sum aggregates always
        ' receive a number; a reservation with no value in a column prints 0.
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.BeginningReforestAcres),0,FDInventoryReport.BeginningReforestAcres) AS BeginningReforestAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.AccomplishedReforestAcres),0,FDInventoryReport.AccomplishedReforestAcres) AS AccomplishedReforestAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.AdminReductionReforestAcres),0,FDInventoryReport.AdminReductionReforestAcres) AS AdminReductionReforestAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.AccruedReforestAcres),0,FDInventoryReport.AccruedReforestAcres) AS AccruedReforestAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.EndingReforestAcres),0,FDInventoryReport.EndingReforestAcres) AS EndingReforestAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.BeginningCFSIAcres),0,FDInventoryReport.BeginningCFSIAcres) AS BeginningCFSIAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.AccomplishedCFSIAcres),0,FDInventoryReport.AccomplishedCFSIAcres) AS AccomplishedCFSIAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.AdminReductionCFSIAcres),0,FDInventoryReport.AdminReductionCFSIAcres) AS AdminReductionCFSIAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.AccruedCFSIAcres),0,FDInventoryReport.AccruedCFSIAcres) AS AccruedCFSIAcresX, ")
        QueryString.AppendLine("IIf(IsNull(FDInventoryReport.EndingCFSIAcres),0,FDInventoryReport.EndingCFSIAcres) AS EndingCFSIAcresX, ")
        QueryString.AppendLine("FDInventoryReport.Comments ")
        QueryString.AppendLine("FROM FDInventoryReport ")

        ' The year is written as a bare number, and the trailing space separates this text from
        ' the AND that follows on the same line.
        QueryString.AppendFormat("WHERE FDInventoryReport.FiscalYear = {0} ", Me.ReportYear)
        ' Single quotes are doubled so the value stays inside the SQL string literal; for example,
        ' AB'C becomes 'AB''C'.
        QueryString.AppendFormat("AND FDInventoryReport.RegionCode = '{0}'", If(Me.RegionCode, String.Empty).Replace("'", "''"))
        QueryString.AppendLine()

        ' Rows come back sorted by reservation name, which sets the order of the per-reservation
        ' blocks on the page.
        QueryString.Append("ORDER BY FDInventoryReport.ReservationName;")

        Return QueryString.ToString

    End Function

    ''' <summary>
    ''' Title lines stack vertically in TitleArea, and the 24-point bottom spacing separates the
    ''' whole block from the content that follows.
    ''' </summary>
    Private Sub BuildReportHeading()
        Dim ReportTitle As New RenderText
        With TitleArea
            .Style.Spacing.Bottom = New Unit(24, UnitTypeEnum.Point)
            ReportTitle.Text = "National Indian Forestry Database"
            With ReportTitle
                .Style.Font = ReportHeadingFont
                .Style.Spacing.Bottom = New Unit(10, UnitTypeEnum.Point)
                .Style.TextAlignHorz = AlignHorzEnum.Center
            End With
            .Children.Add(ReportTitle)
            .Children.Add(New RenderText("Forest Development Program", ReportSubHeadingFont, AlignHorzEnum.Center))
            ' ReportYear and RegionName are captured as literal text now, at build time, not
            ' re-read during generation.
            .Children.Add(New RenderText(String.Format("Accomplished Inventory - Fiscal Year {0}", Me.ReportYear), ReportSubHeadingFont, AlignHorzEnum.Center))
            .Children.Add(New RenderText(String.Format("{0} Region", Me.RegionName), ReportSubHeadingFont, AlignHorzEnum.Center))
        End With
    End Sub

    ''' <summary>
    ''' Two heading rows: row 0 has five captions, each spanning a pair of columns, plus Comments.
    ''' Row 1 labels each pair Reforestation then CFSI, matching the field order in the detail row's
    ''' columns 0 to 9.
    ''' </summary>
    Private Sub BuildColumnHeadings()
        Dim HeadingTable As RenderTable = New RenderTable
        Dim Border As LineDef = New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        ' Put Column Headings in the Page Header
        With ColumnHeadingArea
            .Children.Add(HeadingTable)
            .Style.TextAlignHorz = AlignHorzEnum.Center
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = Me.ColumnHeadingFont
        End With
        ' As ContentArea's HeaderVert, the heading table is drawn with the content rather than as
        ' its own Body child. Its column widths must match the content table's so the grid lines
        ' up.
        Me.ContentArea.HeaderVert = ColumnHeadingArea

        With HeadingTable

            .Style.GridLines.All = Border

            .Cells(0, 0).SpanCols = 2
            .Cells(0, 0).Text = "Inventory Beginning"
            .Cells(0, 2).SpanCols = 2
            .Cells(0, 2).Text = "Accomplishments"
            .Cells(0, 4).SpanCols = 2
            .Cells(0, 4).Text = "Admin Reductions"
            .Cells(0, 6).SpanCols = 2
            .Cells(0, 6).Text = "Accruals"
            .Cells(0, 8).SpanCols = 2
            .Cells(0, 8).Text = "Inventory Ending"
            ' Column 10 gets no width in either table, so Comments takes whatever width remains.
            .Cells(0, 10).Text = "Comments"

            .Cols(0).Width = "0.8in"
            .Cells(1, 0).Text = "Reforestation"
            .Cols(1).Width = "0.8in"
            .Cells(1, 1).Text = "CFSI"
            .Cols(2).Width = "0.8in"
            .Cells(1, 2).Text = "Reforestation"
            .Cols(3).Width = "0.8in"
            .Cells(1, 3).Text = "CFSI"
            .Cols(4).Width = "0.8in"
            .Cells(1, 4).Text = "Reforestation"
            .Cols(5).Width = "0.8in"
            .Cells(1, 5).Text = "CFSI"
            .Cols(6).Width = "0.8in"
            .Cells(1, 6).Text = "Reforestation"
            .Cols(7).Width = "0.8in"
            .Cells(1, 7).Text = "CFSI"
            .Cols(8).Width = "0.8in"
            .Cells(1, 8).Text = "Reforestation"
            .Cols(9).Width = "0.8in"
            .Cells(1, 9).Text = "CFSI"

        End With
    End Sub

    ''' <summary>
    ''' Rows 0–3 form one data-bound group per ReservationCode, with row 1 nested inside it and
    ''' repeated per record; rows 2 and 3 get no content. Rows 4–5 lie outside both groups, so the
    ''' totals print once after all reservations.
    ''' </summary>
    Private Sub BuildReportContent()
        ' Define the content table
        Dim ContentTable As RenderTable = New RenderTable
        Dim Border As LineDef = New LineDef(New Unit(0.25, UnitTypeEnum.Point), Color.Black)

        With ContentTable
            .Style.GridLines.All = Border
            ' 12 twips is 0.6 point of padding on every side of each cell.
            .CellStyle.Padding.All = New Unit(12, UnitTypeEnum.Twips)
        End With

        ' Add the Details to the table
        Me.BuildReportContentDetail(ContentTable)

        ' Add Category Total Group to the Table
        Me.BuildReportContentReportTotalGroup(ContentTable)

        ' Bind the table to the database
        Dim StateGroup As TableVectorGroup = ContentTable.RowGroups(0, 4)
        With StateGroup
            .DataBinding.Grouping.Expressions.Add("Fields!ReservationCode.Value")
            .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With

        ' Binding row 1 to the same data set inside the reservation group makes it repeat once for
        ' each record of the current reservation.
        With ContentTable.RowGroups(1, 1)
            .DataBinding.DataSource = Me.DataSchema.DataSets(ReportPrimaryDataSetName)
            .SplitBehavior = SplitBehaviorEnum.SplitIfNeeded
        End With

        ' Define Aggregates
        Me.BuildReportContentReportTotalAggregates(StateGroup)

        ' Dump the table into the area
        With ContentArea
            .Children.Add(ContentTable)
            ' Right alignment suits the numeric cells; the group header and Comments cells
            ' override it with Left alignment.
            .Style.TextAlignHorz = AlignHorzEnum.Right
            .Style.TextAlignVert = AlignVertEnum.Bottom
            .Style.Font = BodyFont
        End With

    End Sub

    ''' <summary>
    ''' Bracketed cell text is a script expression evaluated per record at Generate. CInt rounds and
    ''' "N0" adds group separators, so 1234.6 prints as 1,235 under an en-US culture.
    ''' </summary>
    Private Shared Sub BuildReportContentDetail(ByVal contentTable As RenderTable)
        With contentTable

            ' Spans all 11 columns so the reservation name and code form one shaded header line at
            ' the top of each group.
            .Cells(0, 0).SpanCols = 11
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(0, 0).Style.BackColor = Color.LightGray
            .Cells(0, 0).Text = "[Fields!ReservationName.Value] ([Fields!ReservationCode.Value])"

            .Cols(0).Width = "0.8in"
            .Cells(1, 0).Text = "[CInt(Fields!BeginningReforestAcresX.Value).ToString(""N0"")]"
            .Cols(1).Width = "0.8in"
            .Cells(1, 1).Text = "[CInt(Fields!BeginningCFSIAcresX.Value).ToString(""N0"")]"
            .Cols(2).Width = "0.8in"
            .Cells(1, 2).Text = "[CInt(Fields!AccomplishedReforestAcresX.Value).ToString(""N0"")]"
            .Cols(3).Width = "0.8in"
            .Cells(1, 3).Text = "[CInt(Fields!AccomplishedCFSIAcresX.Value).ToString(""N0"")]"
            .Cols(4).Width = "0.8in"
            .Cells(1, 4).Text = "[CInt(Fields!AdminReductionReforestAcresX.Value).ToString(""N0"")]"
            .Cols(5).Width = "0.8in"
            .Cells(1, 5).Text = "[CInt(Fields!AdminReductionCFSIAcresX.Value).ToString(""N0"")]"
            .Cols(6).Width = "0.8in"
            .Cells(1, 6).Text = "[CInt(Fields!AccruedReforestAcresX.Value).ToString(""N0"")]"
            .Cols(7).Width = "0.8in"
            .Cells(1, 7).Text = "[CInt(Fields!AccruedCFSIAcresX.Value).ToString(""N0"")]"
            .Cols(8).Width = "0.8in"
            .Cells(1, 8).Text = "[CInt(Fields!EndingReforestAcresX.Value).ToString(""N0"")]"
            .Cols(9).Width = "0.8in"
            .Cells(1, 9).Text = "[CInt(Fields!EndingCFSIAcresX.Value).ToString(""N0"")]"

            .Cells(1, 10).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(1, 10).Text = "[Fields!Comments.Value]"

        End With
    End Sub

    ''' <summary>
    ''' Row 5's expressions name aggregates that BuildReportContentReportTotalAggregates adds, so a
    ''' name changed in only one place would no longer resolve.
    ''' </summary>
    Private Sub BuildReportContentReportTotalGroup(ByVal contentTable As RenderTable)
        With contentTable

            .Cells(4, 0).SpanCols = 11
            .Cells(4, 0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cells(4, 0).Style.Font = Me.GroupHeadingFont
            .Cells(4, 0).Text = "REPORT TOTALS"

            .Cells(5, 0).Text = "[CInt(Aggregates!ReportTotalBeginningReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 1).Text = "[CInt(Aggregates!ReportTotalBeginningCFSIAcres.Value).ToString(""N0"")]"
            .Cells(5, 2).Text = "[CInt(Aggregates!ReportTotalAccomplishedReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 3).Text = "[CInt(Aggregates!ReportTotalAccomplishedCFSIAcres.Value).ToString(""N0"")]"
            .Cells(5, 4).Text = "[CInt(Aggregates!ReportTotalAdminReductionReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 5).Text = "[CInt(Aggregates!ReportTotalAdminReductionCFSIAcres.Value).ToString(""N0"")]"
            .Cells(5, 6).Text = "[CInt(Aggregates!ReportTotalAccruedReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 7).Text = "[CInt(Aggregates!ReportTotalAccruedCFSIAcres.Value).ToString(""N0"")]"
            .Cells(5, 8).Text = "[CInt(Aggregates!ReportTotalEndingReforestAcres.Value).ToString(""N0"")]"
            .Cells(5, 9).Text = "[CInt(Aggregates!ReportTotalEndingCFSIAcres.Value).ToString(""N0"")]"
        End With
    End Sub

    ''' <summary>
    ''' Each Sum is tied to the reservation group's data binding with RunningEnum.All, so it
    ''' accumulates over every record instead of restarting for each reservation. The totals row
    ''' therefore shows region-wide sums.
    ''' </summary>
    Private Sub BuildReportContentReportTotalAggregates(ByVal group As TableVectorGroup)
        With Me.DataSchema.Aggregates
            .Add(New Aggregate("ReportTotalBeginningReforestAcres", "Fields!BeginningReforestAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalAccomplishedReforestAcres", "Fields!AccomplishedReforestAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalAdminReductionReforestAcres", "Fields!AdminReductionReforestAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalAccruedReforestAcres", "Fields!AccruedReforestAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalEndingReforestAcres", "Fields!EndingReforestAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalBeginningCFSIAcres", "Fields!BeginningCFSIAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalAccomplishedCFSIAcres", "Fields!AccomplishedCFSIAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalAdminReductionCFSIAcres", "Fields!AdminReductionCFSIAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalAccruedCFSIAcres", "Fields!AccruedCFSIAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
            .Add(New Aggregate("ReportTotalEndingCFSIAcres", "Fields!EndingCFSIAcresX.Value", group.DataBinding, RunningEnum.All, AggregateFuncEnum.Sum))
        End With
    End Sub

    ''' <summary>
    ''' The footer is a one-row, two-column table, with a fixed report label on the left and page
    ''' numbering on the right.
    ''' </summary>
    Private Sub BuildReportFooter()
        Dim FooterTable As RenderTable = New RenderTable
        With Me.PageLayout
            .PageFooter = FooterTable
            .PageFooter.Style.Borders.Top = LineDef.Default
            .PageFooter.Style.FontSize = 6.0F
        End With

        FooterTable.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
        FooterTable.Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
        FooterTable.Cells(0, 0).Text = "FD02 Forest Development - Regional Accomplished Inventory"
        ' [PageNo] and [PageCount] are filled in by the document during generation, producing text
        ' such as "3 of 7".
        FooterTable.Cells(0, 1).Text = "[PageNo] of [PageCount]"
        FooterTable.Cells(0, 1).Style.Font = Me.BodyFont
    End Sub

    ''' <summary>
    ''' Clear empties the document. The three areas are replaced because the old ones still hold the
    ''' previous build's children and header link, and BuildReport would add to them again. The
    ''' fonts are ReadOnly and are kept for reuse.
    ''' </summary>
    Public Sub ClearReport() Implements IInFoDatReport.ClearReport
        Clear()
        TitleArea = New RenderArea
        ColumnHeadingArea = New RenderArea
        ContentArea = New RenderArea
    End Sub

#End Region

#End Region

#Region " IDisposable Implementation "

    ''' <summary>
    ''' A call through this class, the base type or IDisposable also disposes the fonts.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base document is disposed first; the fonts are released only when disposing is True,
        ' never on the finalizer path.
        MyBase.Dispose(disposing)
        If Not disposing Then Return
        If (Me.ReportHeadingFont Is Nothing = False) Then Me.ReportHeadingFont.Dispose()
        If (ReportSubHeadingFont Is Nothing = False) Then ReportSubHeadingFont.Dispose()
        If (GroupHeadingFont Is Nothing = False) Then GroupHeadingFont.Dispose()
        If (ColumnHeadingFont Is Nothing = False) Then ColumnHeadingFont.Dispose()
        If (BodyFont Is Nothing = False) Then BodyFont.Dispose()
    End Sub

#End Region


End Class
