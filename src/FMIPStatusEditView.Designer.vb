<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMIPStatusEditView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim NeedYearColumnHeader As System.Windows.Forms.ColumnHeader
        Dim NeededFundsColumnHeader As System.Windows.Forms.ColumnHeader
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMIPStatusEditView))
        Me.FMIPStatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.FundingAnalysisGroupBox = New System.Windows.Forms.GroupBox()
        Me.FMIPNeedRemoveButton = New System.Windows.Forms.Button()
        Me.FMIPNeedAddButton = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.AllSegmentNeedsListView = New System.Windows.Forms.ListView()
        Me.StatusRecordNumberColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.AvailFundsColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.SmallImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.FMIPNeedEditButton = New System.Windows.Forms.Button()
        Me.CurrentDatesGroupBox = New System.Windows.Forms.GroupBox()
        Me.EnvironmentalAssessmentTextBox = New System.Windows.Forms.TextBox()
        Me.ForestManagementPlanTextBox = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.IRMPPlanningTextBox = New System.Windows.Forms.TextBox()
        Me.ForestHistoryTextBox = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.InventoryAnalysisTextBox = New System.Windows.Forms.TextBox()
        Me.FieldInventoryTextBox = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.MappingDigitizingTextBox = New System.Windows.Forms.TextBox()
        Me.RemoteSensingTextBox = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PlanPeriodEndYearTextBox = New System.Windows.Forms.TextBox()
        Me.PlanPeriodStartYearTextBox = New System.Windows.Forms.TextBox()
        Me.AnnualAllowableCutTextBox = New System.Windows.Forms.TextBox()
        Me.RegularAllowableCutTextBox = New System.Windows.Forms.TextBox()
        Me.IndicatedAllowableCutTextBox = New System.Windows.Forms.TextBox()
        Me.CommercialVolumeTextBox = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ForestTypeLabel = New System.Windows.Forms.Label()
        Me.ReservationNameLabel = New System.Windows.Forms.Label()
        Me.AgencyNameLabel = New System.Windows.Forms.Label()
        Me.ReservationCodeLabel = New System.Windows.Forms.Label()
        Me.AgencyCodeLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CancelButton1 = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.C1ThemeControllerView = New C1.Win.C1Themes.C1ThemeController()
        NeedYearColumnHeader = New System.Windows.Forms.ColumnHeader()
        NeededFundsColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.FMIPStatusGroupBox.SuspendLayout()
        Me.FundingAnalysisGroupBox.SuspendLayout()
        Me.CurrentDatesGroupBox.SuspendLayout()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NeedYearColumnHeader
        '
        NeedYearColumnHeader.Text = "Need Year"
        NeedYearColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        NeedYearColumnHeader.Width = 67
        '
        'NeededFundsColumnHeader
        '
        NeededFundsColumnHeader.Text = "Needed Funds*"
        NeededFundsColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        NeededFundsColumnHeader.Width = 86
        '
        'FMIPStatusGroupBox
        '
        Me.FMIPStatusGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FMIPStatusGroupBox.Controls.Add(Me.FundingAnalysisGroupBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.CurrentDatesGroupBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.PlanPeriodEndYearTextBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.PlanPeriodStartYearTextBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.AnnualAllowableCutTextBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.RegularAllowableCutTextBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.IndicatedAllowableCutTextBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.CommercialVolumeTextBox)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label12)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label11)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label10)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label9)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label8)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label7)
        Me.FMIPStatusGroupBox.Controls.Add(Me.ForestTypeLabel)
        Me.FMIPStatusGroupBox.Controls.Add(Me.ReservationNameLabel)
        Me.FMIPStatusGroupBox.Controls.Add(Me.AgencyNameLabel)
        Me.FMIPStatusGroupBox.Controls.Add(Me.ReservationCodeLabel)
        Me.FMIPStatusGroupBox.Controls.Add(Me.AgencyCodeLabel)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label4)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label3)
        Me.FMIPStatusGroupBox.Controls.Add(Me.Label5)
        Me.FMIPStatusGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.FMIPStatusGroupBox.Name = "FMIPStatusGroupBox"
        Me.FMIPStatusGroupBox.Size = New System.Drawing.Size(651, 376)
        Me.FMIPStatusGroupBox.TabIndex = 13
        Me.FMIPStatusGroupBox.TabStop = False
        Me.C1ThemeControllerView.SetTheme(Me.FMIPStatusGroupBox, "(default)")
        '
        'FundingAnalysisGroupBox
        '
        Me.FundingAnalysisGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FundingAnalysisGroupBox.Controls.Add(Me.FMIPNeedRemoveButton)
        Me.FundingAnalysisGroupBox.Controls.Add(Me.FMIPNeedAddButton)
        Me.FundingAnalysisGroupBox.Controls.Add(Me.Label21)
        Me.FundingAnalysisGroupBox.Controls.Add(Me.AllSegmentNeedsListView)
        Me.FundingAnalysisGroupBox.Controls.Add(Me.FMIPNeedEditButton)
        Me.FundingAnalysisGroupBox.Location = New System.Drawing.Point(217, 136)
        Me.FundingAnalysisGroupBox.Name = "FundingAnalysisGroupBox"
        Me.FundingAnalysisGroupBox.Size = New System.Drawing.Size(427, 234)
        Me.FundingAnalysisGroupBox.TabIndex = 357
        Me.FundingAnalysisGroupBox.TabStop = False
        Me.FundingAnalysisGroupBox.Text = "Funding Analysis"
        Me.C1ThemeControllerView.SetTheme(Me.FundingAnalysisGroupBox, "(default)")
        '
        'FMIPNeedRemoveButton
        '
        Me.FMIPNeedRemoveButton.AllowDrop = True
        Me.FMIPNeedRemoveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FMIPNeedRemoveButton.Location = New System.Drawing.Point(294, 103)
        Me.FMIPNeedRemoveButton.Name = "FMIPNeedRemoveButton"
        Me.FMIPNeedRemoveButton.Size = New System.Drawing.Size(75, 23)
        Me.FMIPNeedRemoveButton.TabIndex = 359
        Me.FMIPNeedRemoveButton.Text = "Remove"
        Me.C1ThemeControllerView.SetTheme(Me.FMIPNeedRemoveButton, "(default)")
        Me.FMIPNeedRemoveButton.UseVisualStyleBackColor = True
        '
        'FMIPNeedAddButton
        '
        Me.FMIPNeedAddButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FMIPNeedAddButton.Location = New System.Drawing.Point(294, 74)
        Me.FMIPNeedAddButton.Name = "FMIPNeedAddButton"
        Me.FMIPNeedAddButton.Size = New System.Drawing.Size(75, 23)
        Me.FMIPNeedAddButton.TabIndex = 358
        Me.FMIPNeedAddButton.Text = "Add"
        Me.C1ThemeControllerView.SetTheme(Me.FMIPNeedAddButton, "(default)")
        Me.FMIPNeedAddButton.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(142, 13)
        Me.Label21.TabIndex = 357
        Me.Label21.Text = "*entry in thousands of dollars"
        Me.C1ThemeControllerView.SetTheme(Me.Label21, "(default)")
        '
        'AllSegmentNeedsListView
        '
        Me.AllSegmentNeedsListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AllSegmentNeedsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StatusRecordNumberColumnHeader, NeedYearColumnHeader, Me.AvailFundsColumnHeader, NeededFundsColumnHeader})
        Me.AllSegmentNeedsListView.FullRowSelect = True
        Me.AllSegmentNeedsListView.GridLines = True
        Me.AllSegmentNeedsListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.AllSegmentNeedsListView.HideSelection = False
        Me.AllSegmentNeedsListView.Location = New System.Drawing.Point(6, 29)
        Me.AllSegmentNeedsListView.MultiSelect = False
        Me.AllSegmentNeedsListView.Name = "AllSegmentNeedsListView"
        Me.AllSegmentNeedsListView.Size = New System.Drawing.Size(282, 198)
        Me.AllSegmentNeedsListView.SmallImageList = Me.SmallImageList
        Me.AllSegmentNeedsListView.TabIndex = 350
        Me.C1ThemeControllerView.SetTheme(Me.AllSegmentNeedsListView, "(default)")
        Me.AllSegmentNeedsListView.UseCompatibleStateImageBehavior = False
        Me.AllSegmentNeedsListView.View = System.Windows.Forms.View.Details
        '
        'StatusRecordNumberColumnHeader
        '
        Me.StatusRecordNumberColumnHeader.Text = ""
        Me.StatusRecordNumberColumnHeader.Width = 20
        '
        'AvailFundsColumnHeader
        '
        Me.AvailFundsColumnHeader.Text = "Avail Funds*"
        Me.AvailFundsColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.AvailFundsColumnHeader.Width = 86
        '
        'SmallImageList
        '
        Me.SmallImageList.ImageStream = CType(resources.GetObject("SmallImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SmallImageList.TransparentColor = System.Drawing.Color.Magenta
        Me.SmallImageList.Images.SetKeyName(0, "Pencil Edit_16.bmp")
        Me.SmallImageList.Images.SetKeyName(1, "Add_16.bmp")
        Me.SmallImageList.Images.SetKeyName(2, "Delete_16.bmp")
        '
        'FMIPNeedEditButton
        '
        Me.FMIPNeedEditButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FMIPNeedEditButton.Location = New System.Drawing.Point(294, 45)
        Me.FMIPNeedEditButton.Name = "FMIPNeedEditButton"
        Me.FMIPNeedEditButton.Size = New System.Drawing.Size(75, 23)
        Me.FMIPNeedEditButton.TabIndex = 356
        Me.FMIPNeedEditButton.Text = "Edit"
        Me.C1ThemeControllerView.SetTheme(Me.FMIPNeedEditButton, "(default)")
        Me.FMIPNeedEditButton.UseVisualStyleBackColor = True
        '
        'CurrentDatesGroupBox
        '
        Me.CurrentDatesGroupBox.Controls.Add(Me.EnvironmentalAssessmentTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.ForestManagementPlanTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label20)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label19)
        Me.CurrentDatesGroupBox.Controls.Add(Me.IRMPPlanningTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.ForestHistoryTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label18)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label17)
        Me.CurrentDatesGroupBox.Controls.Add(Me.InventoryAnalysisTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.FieldInventoryTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label16)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label15)
        Me.CurrentDatesGroupBox.Controls.Add(Me.MappingDigitizingTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.RemoteSensingTextBox)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label14)
        Me.CurrentDatesGroupBox.Controls.Add(Me.Label13)
        Me.CurrentDatesGroupBox.Location = New System.Drawing.Point(6, 136)
        Me.CurrentDatesGroupBox.Name = "CurrentDatesGroupBox"
        Me.CurrentDatesGroupBox.Size = New System.Drawing.Size(204, 234)
        Me.CurrentDatesGroupBox.TabIndex = 347
        Me.CurrentDatesGroupBox.TabStop = False
        Me.CurrentDatesGroupBox.Text = "Current Dates"
        Me.C1ThemeControllerView.SetTheme(Me.CurrentDatesGroupBox, "(default)")
        '
        'EnvironmentalAssessmentTextBox
        '
        Me.EnvironmentalAssessmentTextBox.Location = New System.Drawing.Point(144, 201)
        Me.EnvironmentalAssessmentTextBox.Name = "EnvironmentalAssessmentTextBox"
        Me.EnvironmentalAssessmentTextBox.Size = New System.Drawing.Size(50, 20)
        Me.EnvironmentalAssessmentTextBox.TabIndex = 15
        Me.EnvironmentalAssessmentTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.EnvironmentalAssessmentTextBox, "(default)")
        '
        'ForestManagementPlanTextBox
        '
        Me.ForestManagementPlanTextBox.Location = New System.Drawing.Point(144, 175)
        Me.ForestManagementPlanTextBox.Name = "ForestManagementPlanTextBox"
        Me.ForestManagementPlanTextBox.Size = New System.Drawing.Size(50, 20)
        Me.ForestManagementPlanTextBox.TabIndex = 14
        Me.ForestManagementPlanTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.ForestManagementPlanTextBox, "(default)")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 204)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(133, 13)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "Environmental Assessment"
        Me.C1ThemeControllerView.SetTheme(Me.Label20, "(default)")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 178)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(125, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Forest Management Plan"
        Me.C1ThemeControllerView.SetTheme(Me.Label19, "(default)")
        '
        'IRMPPlanningTextBox
        '
        Me.IRMPPlanningTextBox.Location = New System.Drawing.Point(144, 149)
        Me.IRMPPlanningTextBox.Name = "IRMPPlanningTextBox"
        Me.IRMPPlanningTextBox.Size = New System.Drawing.Size(50, 20)
        Me.IRMPPlanningTextBox.TabIndex = 11
        Me.IRMPPlanningTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.IRMPPlanningTextBox, "(default)")
        '
        'ForestHistoryTextBox
        '
        Me.ForestHistoryTextBox.Location = New System.Drawing.Point(144, 123)
        Me.ForestHistoryTextBox.Name = "ForestHistoryTextBox"
        Me.ForestHistoryTextBox.Size = New System.Drawing.Size(50, 20)
        Me.ForestHistoryTextBox.TabIndex = 10
        Me.ForestHistoryTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.ForestHistoryTextBox, "(default)")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(62, 152)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(78, 13)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "IRMP Planning"
        Me.C1ThemeControllerView.SetTheme(Me.Label18, "(default)")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(67, 126)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Forest History"
        Me.C1ThemeControllerView.SetTheme(Me.Label17, "(default)")
        '
        'InventoryAnalysisTextBox
        '
        Me.InventoryAnalysisTextBox.Location = New System.Drawing.Point(144, 97)
        Me.InventoryAnalysisTextBox.Name = "InventoryAnalysisTextBox"
        Me.InventoryAnalysisTextBox.Size = New System.Drawing.Size(50, 20)
        Me.InventoryAnalysisTextBox.TabIndex = 7
        Me.InventoryAnalysisTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.InventoryAnalysisTextBox, "(default)")
        '
        'FieldInventoryTextBox
        '
        Me.FieldInventoryTextBox.Location = New System.Drawing.Point(144, 71)
        Me.FieldInventoryTextBox.Name = "FieldInventoryTextBox"
        Me.FieldInventoryTextBox.Size = New System.Drawing.Size(50, 20)
        Me.FieldInventoryTextBox.TabIndex = 6
        Me.FieldInventoryTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.FieldInventoryTextBox, "(default)")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(46, 100)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(92, 13)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Inventory Analysis"
        Me.C1ThemeControllerView.SetTheme(Me.Label16, "(default)")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(62, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Field Inventory"
        Me.C1ThemeControllerView.SetTheme(Me.Label15, "(default)")
        '
        'MappingDigitizingTextBox
        '
        Me.MappingDigitizingTextBox.Location = New System.Drawing.Point(144, 45)
        Me.MappingDigitizingTextBox.Name = "MappingDigitizingTextBox"
        Me.MappingDigitizingTextBox.Size = New System.Drawing.Size(50, 20)
        Me.MappingDigitizingTextBox.TabIndex = 3
        Me.MappingDigitizingTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.MappingDigitizingTextBox, "(default)")
        '
        'RemoteSensingTextBox
        '
        Me.RemoteSensingTextBox.Location = New System.Drawing.Point(144, 19)
        Me.RemoteSensingTextBox.Name = "RemoteSensingTextBox"
        Me.RemoteSensingTextBox.Size = New System.Drawing.Size(50, 20)
        Me.RemoteSensingTextBox.TabIndex = 2
        Me.RemoteSensingTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.RemoteSensingTextBox, "(default)")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(45, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Mapping-Digitizing"
        Me.C1ThemeControllerView.SetTheme(Me.Label14, "(default)")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(53, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Remote Sensing"
        Me.C1ThemeControllerView.SetTheme(Me.Label13, "(default)")
        '
        'PlanPeriodEndYearTextBox
        '
        Me.PlanPeriodEndYearTextBox.Location = New System.Drawing.Point(91, 110)
        Me.PlanPeriodEndYearTextBox.Name = "PlanPeriodEndYearTextBox"
        Me.PlanPeriodEndYearTextBox.Size = New System.Drawing.Size(50, 20)
        Me.PlanPeriodEndYearTextBox.TabIndex = 346
        Me.PlanPeriodEndYearTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.PlanPeriodEndYearTextBox, "(default)")
        '
        'PlanPeriodStartYearTextBox
        '
        Me.PlanPeriodStartYearTextBox.Location = New System.Drawing.Point(91, 83)
        Me.PlanPeriodStartYearTextBox.Name = "PlanPeriodStartYearTextBox"
        Me.PlanPeriodStartYearTextBox.Size = New System.Drawing.Size(50, 20)
        Me.PlanPeriodStartYearTextBox.TabIndex = 345
        Me.PlanPeriodStartYearTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.PlanPeriodStartYearTextBox, "(default)")
        '
        'AnnualAllowableCutTextBox
        '
        Me.AnnualAllowableCutTextBox.Location = New System.Drawing.Point(544, 110)
        Me.AnnualAllowableCutTextBox.Name = "AnnualAllowableCutTextBox"
        Me.AnnualAllowableCutTextBox.Size = New System.Drawing.Size(100, 20)
        Me.AnnualAllowableCutTextBox.TabIndex = 344
        Me.AnnualAllowableCutTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.AnnualAllowableCutTextBox, "(default)")
        '
        'RegularAllowableCutTextBox
        '
        Me.RegularAllowableCutTextBox.Location = New System.Drawing.Point(544, 84)
        Me.RegularAllowableCutTextBox.Name = "RegularAllowableCutTextBox"
        Me.RegularAllowableCutTextBox.Size = New System.Drawing.Size(100, 20)
        Me.RegularAllowableCutTextBox.TabIndex = 343
        Me.RegularAllowableCutTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.RegularAllowableCutTextBox, "(default)")
        '
        'IndicatedAllowableCutTextBox
        '
        Me.IndicatedAllowableCutTextBox.Location = New System.Drawing.Point(302, 110)
        Me.IndicatedAllowableCutTextBox.Name = "IndicatedAllowableCutTextBox"
        Me.IndicatedAllowableCutTextBox.Size = New System.Drawing.Size(100, 20)
        Me.IndicatedAllowableCutTextBox.TabIndex = 342
        Me.IndicatedAllowableCutTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.IndicatedAllowableCutTextBox, "(default)")
        '
        'CommercialVolumeTextBox
        '
        Me.CommercialVolumeTextBox.Location = New System.Drawing.Point(302, 83)
        Me.CommercialVolumeTextBox.Name = "CommercialVolumeTextBox"
        Me.CommercialVolumeTextBox.Size = New System.Drawing.Size(100, 20)
        Me.CommercialVolumeTextBox.TabIndex = 341
        Me.CommercialVolumeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.CommercialVolumeTextBox, "(default)")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 13)
        Me.Label12.TabIndex = 340
        Me.Label12.Text = "Plan End Year"
        Me.C1ThemeControllerView.SetTheme(Me.Label12, "(default)")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 13)
        Me.Label11.TabIndex = 339
        Me.Label11.Text = "Plan Start Year"
        Me.C1ThemeControllerView.SetTheme(Me.Label11, "(default)")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(415, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 13)
        Me.Label10.TabIndex = 338
        Me.Label10.Text = "Annual Allowable Cut"
        Me.C1ThemeControllerView.SetTheme(Me.Label10, "(default)")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(415, 87)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 13)
        Me.Label9.TabIndex = 337
        Me.Label9.Text = "Regulated Allowable Cut"
        Me.C1ThemeControllerView.SetTheme(Me.Label9, "(default)")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(178, 110)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 13)
        Me.Label8.TabIndex = 336
        Me.Label8.Text = "Indicated Allowable Cut"
        Me.C1ThemeControllerView.SetTheme(Me.Label8, "(default)")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(178, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 335
        Me.Label7.Text = "Commercial Volume"
        Me.C1ThemeControllerView.SetTheme(Me.Label7, "(default)")
        '
        'ForestTypeLabel
        '
        Me.ForestTypeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ForestTypeLabel.Location = New System.Drawing.Point(104, 51)
        Me.ForestTypeLabel.Name = "ForestTypeLabel"
        Me.ForestTypeLabel.Size = New System.Drawing.Size(261, 15)
        Me.ForestTypeLabel.TabIndex = 334
        Me.C1ThemeControllerView.SetTheme(Me.ForestTypeLabel, "(default)")
        '
        'ReservationNameLabel
        '
        Me.ReservationNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReservationNameLabel.Location = New System.Drawing.Point(165, 33)
        Me.ReservationNameLabel.Name = "ReservationNameLabel"
        Me.ReservationNameLabel.Size = New System.Drawing.Size(200, 15)
        Me.ReservationNameLabel.TabIndex = 333
        Me.C1ThemeControllerView.SetTheme(Me.ReservationNameLabel, "(default)")
        '
        'AgencyNameLabel
        '
        Me.AgencyNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AgencyNameLabel.Location = New System.Drawing.Point(165, 15)
        Me.AgencyNameLabel.Name = "AgencyNameLabel"
        Me.AgencyNameLabel.Size = New System.Drawing.Size(200, 15)
        Me.AgencyNameLabel.TabIndex = 332
        Me.C1ThemeControllerView.SetTheme(Me.AgencyNameLabel, "(default)")
        '
        'ReservationCodeLabel
        '
        Me.ReservationCodeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReservationCodeLabel.Location = New System.Drawing.Point(104, 33)
        Me.ReservationCodeLabel.Name = "ReservationCodeLabel"
        Me.ReservationCodeLabel.Size = New System.Drawing.Size(55, 15)
        Me.ReservationCodeLabel.TabIndex = 331
        Me.C1ThemeControllerView.SetTheme(Me.ReservationCodeLabel, "(default)")
        '
        'AgencyCodeLabel
        '
        Me.AgencyCodeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AgencyCodeLabel.Location = New System.Drawing.Point(104, 15)
        Me.AgencyCodeLabel.Name = "AgencyCodeLabel"
        Me.AgencyCodeLabel.Size = New System.Drawing.Size(55, 15)
        Me.AgencyCodeLabel.TabIndex = 330
        Me.C1ThemeControllerView.SetTheme(Me.AgencyCodeLabel, "(default)")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(6, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 329
        Me.Label4.Text = "Reservation Code"
        Me.C1ThemeControllerView.SetTheme(Me.Label4, "(default)")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 328
        Me.Label3.Text = "Agency Code"
        Me.C1ThemeControllerView.SetTheme(Me.Label3, "(default)")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(6, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 327
        Me.Label5.Text = "Forest Type"
        Me.C1ThemeControllerView.SetTheme(Me.Label5, "(default)")
        '
        'CancelButton1
        '
        Me.CancelButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton1.Location = New System.Drawing.Point(579, 385)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton1.TabIndex = 11
        Me.CancelButton1.Text = "Cancel"
        Me.C1ThemeControllerView.SetTheme(Me.CancelButton1, "(default)")
        Me.CancelButton1.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(498, 385)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 10
        Me.OKButton.Text = "OK"
        Me.C1ThemeControllerView.SetTheme(Me.OKButton, "(default)")
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'FMIPStatusEditView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FMIPStatusGroupBox)
        Me.Controls.Add(Me.CancelButton1)
        Me.Controls.Add(Me.OKButton)
        Me.Name = "FMIPStatusEditView"
        Me.Size = New System.Drawing.Size(657, 411)
        Me.C1ThemeControllerView.SetTheme(Me, "(default)")
        Me.FMIPStatusGroupBox.ResumeLayout(False)
        Me.FMIPStatusGroupBox.PerformLayout()
        Me.FundingAnalysisGroupBox.ResumeLayout(False)
        Me.FundingAnalysisGroupBox.PerformLayout()
        Me.CurrentDatesGroupBox.ResumeLayout(False)
        Me.CurrentDatesGroupBox.PerformLayout()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents FMIPStatusGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents FundingAnalysisGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents FMIPNeedRemoveButton As System.Windows.Forms.Button
    Private WithEvents FMIPNeedAddButton As System.Windows.Forms.Button
    Private WithEvents Label21 As System.Windows.Forms.Label
    Private WithEvents AllSegmentNeedsListView As System.Windows.Forms.ListView
    Private WithEvents FMIPNeedEditButton As System.Windows.Forms.Button
    Private WithEvents CurrentDatesGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents EnvironmentalAssessmentTextBox As System.Windows.Forms.TextBox
    Private WithEvents ForestManagementPlanTextBox As System.Windows.Forms.TextBox
    Private WithEvents Label20 As System.Windows.Forms.Label
    Private WithEvents Label19 As System.Windows.Forms.Label
    Private WithEvents IRMPPlanningTextBox As System.Windows.Forms.TextBox
    Private WithEvents ForestHistoryTextBox As System.Windows.Forms.TextBox
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Label17 As System.Windows.Forms.Label
    Private WithEvents InventoryAnalysisTextBox As System.Windows.Forms.TextBox
    Private WithEvents FieldInventoryTextBox As System.Windows.Forms.TextBox
    Private WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents MappingDigitizingTextBox As System.Windows.Forms.TextBox
    Private WithEvents RemoteSensingTextBox As System.Windows.Forms.TextBox
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents PlanPeriodEndYearTextBox As System.Windows.Forms.TextBox
    Private WithEvents PlanPeriodStartYearTextBox As System.Windows.Forms.TextBox
    Private WithEvents AnnualAllowableCutTextBox As System.Windows.Forms.TextBox
    Private WithEvents RegularAllowableCutTextBox As System.Windows.Forms.TextBox
    Private WithEvents IndicatedAllowableCutTextBox As System.Windows.Forms.TextBox
    Private WithEvents CommercialVolumeTextBox As System.Windows.Forms.TextBox
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents ForestTypeLabel As System.Windows.Forms.Label
    Private WithEvents ReservationNameLabel As System.Windows.Forms.Label
    Private WithEvents AgencyNameLabel As System.Windows.Forms.Label
    Private WithEvents ReservationCodeLabel As System.Windows.Forms.Label
    Private WithEvents AgencyCodeLabel As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents CancelButton1 As System.Windows.Forms.Button
    Private WithEvents OKButton As System.Windows.Forms.Button
    Private WithEvents C1ThemeControllerView As C1.Win.C1Themes.C1ThemeController
    Private WithEvents SmallImageList As System.Windows.Forms.ImageList
    Private WithEvents StatusRecordNumberColumnHeader As System.Windows.Forms.ColumnHeader
    Private WithEvents AvailFundsColumnHeader As System.Windows.Forms.ColumnHeader

End Class
