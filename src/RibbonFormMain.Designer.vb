Partial Class RibbonFormMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonFormMain))
        Dim Blend1 As System.Drawing.Drawing2D.Blend = New System.Drawing.Drawing2D.Blend()
        Me.C1ThemeControllerMain = New C1.Win.C1Themes.C1ThemeController()
        Me.C1StatusBarMain = New C1.Win.C1Ribbon.C1StatusBar()
        Me.RibbonLabelStatusBarRegion = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonSeparatorLeftStatusBar1 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonLabelStatusBarPeriod = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonLabelProgressMessage = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonProgressBarMain = New C1.Win.C1Ribbon.RibbonProgressBar()
        Me.RibbonSeparator3 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonLabelMainDataSourceName = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonSeparator5 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonLabelUserName = New C1.Win.C1Ribbon.RibbonLabel()
        Me.C1RibbonMain = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenuMain = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonButtonAppMenuOptions = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonAppMenuExit = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonAppMenuChooseDatasource = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButtonAppMenuLogOn = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonAppMenuLogOff = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator6 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButtonAppMenuSelectRegion = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonAppMenuSelectReportingPeriod = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonMenuAppMenuHelp = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButtonAppMenuHelpHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonAppMenuHelpAbout = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonBottomToolBar1 = New C1.Win.C1Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBarMain = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.RibbonToggleButtonConfigTBMainTaskGuide = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonButtonConfigTBMainHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonQatMain = New C1.Win.C1Ribbon.RibbonQat()
        Me.RibbonTabHome = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonTabCFA = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroupCFAReservations = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonComboBoxCFAReservations = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonGroupCFAReports = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonComboBoxCFAReports = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonTabForestDevelopment = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroupFDMode = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonToggleButtonFDAccomplishments = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButtonFDInventory = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButtonFDRequests = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonGroupFDActionsManagement = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButtonFDActionEdit = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonFDActionAdd = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonFDActionRemove = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroupFDReports = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonComboBoxFDReports = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonTabTimberSales = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroupTSActionsManagement = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButtonTSActionEdit = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonTSActionAdd = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonTSActionRemove = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroupTSReports = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonComboBoxTSReports = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonTabFMIP = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroupFMIPMode = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonToggleButtonFMIPStatus = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButtonFMIPDistributions = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButtonFMIPAccomplishments = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonSeparator4 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonToggleButtonFMIPRegionalDistributions = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonGroupFMIPReservations = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonComboBoxFMIPReservations = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonComboBoxFMIPComponents = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonGroupFMIPActionsManagement = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButtonFMIPActionEdit = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonFMIPActionAdd = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonFMIPActionRemove = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroupFMIPReports = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonComboBoxFMIPReports = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonTabFundingPosition = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonTopToolBar1 = New C1.Win.C1Ribbon.RibbonTopToolBar()
        Me.C1SplitContainerTaskGuide = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitterPanelTaskGuide = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.C1DynamicHelpTaskGuide = New C1.Win.C1DynamicHelp.C1DynamicHelp()
        Me.C1ToolBarTaskGuide = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandHolderMain = New C1.Win.C1Command.C1CommandHolder()
        Me.C1CommandAppMenuSelectRegion = New C1.Win.C1Command.C1Command()
        Me.C1CommandAppMenuSelectReportPeriod = New C1.Win.C1Command.C1Command()
        Me.C1CommandTaskGuideContents = New C1.Win.C1Command.C1Command()
        Me.C1CommandTaskGuideBack = New C1.Win.C1Command.C1Command()
        Me.C1CommandTaskGuideForward = New C1.Win.C1Command.C1Command()
        Me.C1CommandTaskGuideIndex = New C1.Win.C1Command.C1Command()
        Me.C1CommandTaskGuideSearch = New C1.Win.C1Command.C1Command()
        Me.C1CommandTaskGuidePin = New C1.Win.C1Command.C1Command()
        Me.C1CommandLinkTaskGuideBack = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLinkTaskGuideForward = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLinkTaskGuideContents = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLinkTaskGuideIndex = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLinkTaskGuideSearch = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLinkTaskGuidePin = New C1.Win.C1Command.C1CommandLink()
        Me.C1SizerMain = New C1.Win.C1Sizer.C1Sizer()
        Me.PanelForestManagementContents = New System.Windows.Forms.Panel()
        Me.C1SplitContainerFMIPContent = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitterPanelFMIPContentMain = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.C1SplitterPanelFMIPContentDetail = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.PanelTimberSalesContents = New System.Windows.Forms.Panel()
        Me.C1SplitContainerTSActionContent = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitterPanelTSActionsList = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.C1SplitterPanelTSActionEdit = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.PanelForestDevelopmentContents = New System.Windows.Forms.Panel()
        Me.C1SplitContainerFDActionContent = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitterPanelFDActionsList = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.C1SplitterPanelFDActionEdit = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.PanelCatalogOfForestAcresContents = New System.Windows.Forms.Panel()
        Me.C1SplitContainerCFAContent = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitterPanelCFAContent = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.PanelHomeContents = New System.Windows.Forms.Panel()
        Me.C1LabelPanelHomeContents = New C1.Win.C1Input.C1Label()
        Me.PanelFundingPositionContents = New System.Windows.Forms.Panel()
        Me.C1LabelPanelFundingPositionContents = New C1.Win.C1Input.C1Label()
        CType(Me.C1ThemeControllerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBarMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1RibbonMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SplitContainerTaskGuide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainerTaskGuide.SuspendLayout()
        Me.C1SplitterPanelTaskGuide.SuspendLayout()
        CType(Me.C1CommandHolderMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SizerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SizerMain.SuspendLayout()
        Me.PanelForestManagementContents.SuspendLayout()
        CType(Me.C1SplitContainerFMIPContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainerFMIPContent.SuspendLayout()
        Me.PanelTimberSalesContents.SuspendLayout()
        CType(Me.C1SplitContainerTSActionContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainerTSActionContent.SuspendLayout()
        Me.PanelForestDevelopmentContents.SuspendLayout()
        CType(Me.C1SplitContainerFDActionContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainerFDActionContent.SuspendLayout()
        Me.PanelCatalogOfForestAcresContents.SuspendLayout()
        CType(Me.C1SplitContainerCFAContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainerCFAContent.SuspendLayout()
        Me.PanelHomeContents.SuspendLayout()
        CType(Me.C1LabelPanelHomeContents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFundingPositionContents.SuspendLayout()
        CType(Me.C1LabelPanelFundingPositionContents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1ThemeControllerMain
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1ThemeControllerMain, Nothing)
        '
        'C1StatusBarMain
        '
        CType(Me.C1StatusBarMain, C1.Framework.XView).AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1StatusBarMain, Nothing)
        Me.C1StatusBarMain.LeftPaneItems.Add(Me.RibbonLabelStatusBarRegion)
        Me.C1StatusBarMain.LeftPaneItems.Add(Me.RibbonSeparatorLeftStatusBar1)
        Me.C1StatusBarMain.LeftPaneItems.Add(Me.RibbonLabelStatusBarPeriod)
        Me.C1StatusBarMain.Location = New System.Drawing.Point(0, 744)
        Me.C1StatusBarMain.Name = "C1StatusBarMain"
        Me.C1StatusBarMain.RightPaneItems.Add(Me.RibbonLabelProgressMessage)
        Me.C1StatusBarMain.RightPaneItems.Add(Me.RibbonProgressBarMain)
        Me.C1StatusBarMain.RightPaneItems.Add(Me.RibbonSeparator3)
        Me.C1StatusBarMain.RightPaneItems.Add(Me.RibbonLabelMainDataSourceName)
        Me.C1StatusBarMain.RightPaneItems.Add(Me.RibbonSeparator5)
        Me.C1StatusBarMain.RightPaneItems.Add(Me.RibbonLabelUserName)
        Me.C1StatusBarMain.Size = New System.Drawing.Size(1022, 22)
        Me.C1ThemeControllerMain.SetTheme(Me.C1StatusBarMain, "(default)")
        '
        'RibbonLabelStatusBarRegion
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonLabelStatusBarRegion, Nothing)
        Me.RibbonLabelStatusBarRegion.Name = "RibbonLabelStatusBarRegion"
        Me.RibbonLabelStatusBarRegion.Text = "Label"
        '
        'RibbonSeparatorLeftStatusBar1
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonSeparatorLeftStatusBar1, Nothing)
        Me.RibbonSeparatorLeftStatusBar1.Name = "RibbonSeparatorLeftStatusBar1"
        '
        'RibbonLabelStatusBarPeriod
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonLabelStatusBarPeriod, Nothing)
        Me.RibbonLabelStatusBarPeriod.Name = "RibbonLabelStatusBarPeriod"
        Me.RibbonLabelStatusBarPeriod.Text = "Label"
        '
        'RibbonLabelProgressMessage
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonLabelProgressMessage, Nothing)
        Me.RibbonLabelProgressMessage.Name = "RibbonLabelProgressMessage"
        Me.RibbonLabelProgressMessage.Text = "Label"
        '
        'RibbonProgressBarMain
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonProgressBarMain, Nothing)
        Me.RibbonProgressBarMain.Name = "RibbonProgressBarMain"
        '
        'RibbonSeparator3
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonSeparator3, Nothing)
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'RibbonLabelMainDataSourceName
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonLabelMainDataSourceName, Nothing)
        Me.RibbonLabelMainDataSourceName.Name = "RibbonLabelMainDataSourceName"
        Me.RibbonLabelMainDataSourceName.Text = "Label"
        '
        'RibbonSeparator5
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonSeparator5, Nothing)
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'RibbonLabelUserName
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonLabelUserName, Nothing)
        Me.RibbonLabelUserName.Name = "RibbonLabelUserName"
        Me.RibbonLabelUserName.Text = "Label"
        '
        'C1RibbonMain
        '
        Me.C1RibbonMain.ApplicationMenuHolder = Me.RibbonApplicationMenuMain
        CType(Me.C1RibbonMain, C1.Framework.XView).AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.C1RibbonMain.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1RibbonMain.ConfigToolBarHolder = Me.RibbonConfigToolBarMain
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1RibbonMain, Nothing)
        Me.C1RibbonMain.Location = New System.Drawing.Point(0, 0)
        Me.C1RibbonMain.Name = "C1RibbonMain"
        Me.C1RibbonMain.QatHolder = Me.RibbonQatMain
        Me.C1RibbonMain.Size = New System.Drawing.Size(1022, 143)
        Me.C1RibbonMain.Tabs.Add(Me.RibbonTabHome)
        Me.C1RibbonMain.Tabs.Add(Me.RibbonTabCFA)
        Me.C1RibbonMain.Tabs.Add(Me.RibbonTabForestDevelopment)
        Me.C1RibbonMain.Tabs.Add(Me.RibbonTabTimberSales)
        Me.C1RibbonMain.Tabs.Add(Me.RibbonTabFMIP)
        Me.C1RibbonMain.Tabs.Add(Me.RibbonTabFundingPosition)
        Me.C1ThemeControllerMain.SetTheme(Me.C1RibbonMain, "(default)")
        Me.C1RibbonMain.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenuMain
        '
        Me.RibbonApplicationMenuMain.BottomPaneItems.Add(Me.RibbonButtonAppMenuOptions)
        Me.RibbonApplicationMenuMain.BottomPaneItems.Add(Me.RibbonButtonAppMenuExit)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonApplicationMenuMain, Nothing)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonButtonAppMenuChooseDatasource)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonSeparator1)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonButtonAppMenuLogOn)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonButtonAppMenuLogOff)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonSeparator6)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonButtonAppMenuSelectRegion)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonButtonAppMenuSelectReportingPeriod)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonSeparator2)
        Me.RibbonApplicationMenuMain.LeftPaneItems.Add(Me.RibbonMenuAppMenuHelp)
        Me.RibbonApplicationMenuMain.Name = "RibbonApplicationMenuMain"
        Me.RibbonApplicationMenuMain.Text = "&File"
        '
        'RibbonButtonAppMenuOptions
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuOptions, Nothing)
        Me.RibbonButtonAppMenuOptions.Name = "RibbonButtonAppMenuOptions"
        Me.RibbonButtonAppMenuOptions.SmallImage = CType(resources.GetObject("RibbonButtonAppMenuOptions.SmallImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuOptions.Text = "Options"
        '
        'RibbonButtonAppMenuExit
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuExit, Nothing)
        Me.RibbonButtonAppMenuExit.Name = "RibbonButtonAppMenuExit"
        Me.RibbonButtonAppMenuExit.SmallImage = CType(resources.GetObject("RibbonButtonAppMenuExit.SmallImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuExit.Text = "E&xit"
        '
        'RibbonButtonAppMenuChooseDatasource
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuChooseDatasource, Nothing)
        Me.RibbonButtonAppMenuChooseDatasource.LargeImage = CType(resources.GetObject("RibbonButtonAppMenuChooseDatasource.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuChooseDatasource.Name = "RibbonButtonAppMenuChooseDatasource"
        Me.RibbonButtonAppMenuChooseDatasource.Text = "Choose InFoDat Database..."
        '
        'RibbonSeparator1
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonSeparator1, Nothing)
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'RibbonButtonAppMenuLogOn
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuLogOn, Nothing)
        Me.RibbonButtonAppMenuLogOn.LargeImage = CType(resources.GetObject("RibbonButtonAppMenuLogOn.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuLogOn.Name = "RibbonButtonAppMenuLogOn"
        Me.RibbonButtonAppMenuLogOn.Text = "Log On..."
        '
        'RibbonButtonAppMenuLogOff
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuLogOff, Nothing)
        Me.RibbonButtonAppMenuLogOff.LargeImage = CType(resources.GetObject("RibbonButtonAppMenuLogOff.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuLogOff.Name = "RibbonButtonAppMenuLogOff"
        Me.RibbonButtonAppMenuLogOff.Text = "Log Off..."
        '
        'RibbonSeparator6
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonSeparator6, Nothing)
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        '
        'RibbonButtonAppMenuSelectRegion
        '
        Me.C1CommandHolderMain.SetC1Command(Me.RibbonButtonAppMenuSelectRegion, Me.C1CommandAppMenuSelectRegion)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuSelectRegion, Nothing)
        Me.RibbonButtonAppMenuSelectRegion.LargeImage = CType(resources.GetObject("RibbonButtonAppMenuSelectRegion.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuSelectRegion.Name = "RibbonButtonAppMenuSelectRegion"
        Me.RibbonButtonAppMenuSelectRegion.Text = "Select Region..."
        '
        'RibbonButtonAppMenuSelectReportingPeriod
        '
        Me.C1CommandHolderMain.SetC1Command(Me.RibbonButtonAppMenuSelectReportingPeriod, Me.C1CommandAppMenuSelectReportPeriod)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuSelectReportingPeriod, Nothing)
        Me.RibbonButtonAppMenuSelectReportingPeriod.LargeImage = CType(resources.GetObject("RibbonButtonAppMenuSelectReportingPeriod.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuSelectReportingPeriod.Name = "RibbonButtonAppMenuSelectReportingPeriod"
        Me.RibbonButtonAppMenuSelectReportingPeriod.Text = "Set Reporting Period..."
        '
        'RibbonSeparator2
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonSeparator2, Nothing)
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'RibbonMenuAppMenuHelp
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonMenuAppMenuHelp, Nothing)
        Me.RibbonMenuAppMenuHelp.Items.Add(Me.RibbonButtonAppMenuHelpHelp)
        Me.RibbonMenuAppMenuHelp.Items.Add(Me.RibbonButtonAppMenuHelpAbout)
        Me.RibbonMenuAppMenuHelp.LargeImage = CType(resources.GetObject("RibbonMenuAppMenuHelp.LargeImage"), System.Drawing.Image)
        Me.RibbonMenuAppMenuHelp.Name = "RibbonMenuAppMenuHelp"
        Me.RibbonMenuAppMenuHelp.Text = "Help"
        '
        'RibbonButtonAppMenuHelpHelp
        '
        Me.C1CommandHolderMain.SetC1Command(Me.RibbonButtonAppMenuHelpHelp, Me.C1CommandTaskGuideContents)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuHelpHelp, Nothing)
        Me.RibbonButtonAppMenuHelpHelp.LargeImage = CType(resources.GetObject("RibbonButtonAppMenuHelpHelp.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuHelpHelp.Name = "RibbonButtonAppMenuHelpHelp"
        Me.RibbonButtonAppMenuHelpHelp.Text = "Help"
        '
        'RibbonButtonAppMenuHelpAbout
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonAppMenuHelpAbout, Nothing)
        Me.RibbonButtonAppMenuHelpAbout.LargeImage = CType(resources.GetObject("RibbonButtonAppMenuHelpAbout.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAppMenuHelpAbout.Name = "RibbonButtonAppMenuHelpAbout"
        Me.RibbonButtonAppMenuHelpAbout.Text = "About"
        '
        'RibbonBottomToolBar1
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonBottomToolBar1, Nothing)
        Me.RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
        '
        'RibbonConfigToolBarMain
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonConfigToolBarMain, Nothing)
        Me.RibbonConfigToolBarMain.Items.Add(Me.RibbonToggleButtonConfigTBMainTaskGuide)
        Me.RibbonConfigToolBarMain.Items.Add(Me.RibbonButtonConfigTBMainHelp)
        Me.RibbonConfigToolBarMain.Name = "RibbonConfigToolBarMain"
        '
        'RibbonToggleButtonConfigTBMainTaskGuide
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonConfigTBMainTaskGuide, Nothing)
        Me.RibbonToggleButtonConfigTBMainTaskGuide.Name = "RibbonToggleButtonConfigTBMainTaskGuide"
        Me.RibbonToggleButtonConfigTBMainTaskGuide.SmallImage = CType(resources.GetObject("RibbonToggleButtonConfigTBMainTaskGuide.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButtonConfigTBMainTaskGuide.ToolTip = "Show/Hide Task Guide"
        '
        'RibbonButtonConfigTBMainHelp
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonConfigTBMainHelp, Nothing)
        Me.RibbonButtonConfigTBMainHelp.Name = "RibbonButtonConfigTBMainHelp"
        Me.RibbonButtonConfigTBMainHelp.SmallImage = CType(resources.GetObject("RibbonButtonConfigTBMainHelp.SmallImage"), System.Drawing.Image)
        Me.RibbonButtonConfigTBMainHelp.ToolTip = "View Help"
        '
        'RibbonQatMain
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonQatMain, Nothing)
        Me.RibbonQatMain.Name = "RibbonQatMain"
        '
        'RibbonTabHome
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonTabHome, Nothing)
        Me.RibbonTabHome.Name = "RibbonTabHome"
        Me.RibbonTabHome.Text = "&Home"
        Me.RibbonTabHome.Visible = False
        '
        'RibbonTabCFA
        '
        Me.RibbonTabCFA.Groups.Add(Me.RibbonGroupCFAReservations)
        Me.RibbonTabCFA.Groups.Add(Me.RibbonGroupCFAReports)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonTabCFA, Nothing)
        Me.RibbonTabCFA.Name = "RibbonTabCFA"
        Me.RibbonTabCFA.Text = "&Catalog of Forest Acres"
        '
        'RibbonGroupCFAReservations
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupCFAReservations, Nothing)
        Me.RibbonGroupCFAReservations.Items.Add(Me.RibbonComboBoxCFAReservations)
        Me.RibbonGroupCFAReservations.Name = "RibbonGroupCFAReservations"
        Me.RibbonGroupCFAReservations.Text = "Reservation Selection"
        '
        'RibbonComboBoxCFAReservations
        '
        Me.RibbonComboBoxCFAReservations.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonComboBoxCFAReservations, Nothing)
        Me.RibbonComboBoxCFAReservations.Label = "&Reservation"
        Me.RibbonComboBoxCFAReservations.LabelWidth = 60
        Me.RibbonComboBoxCFAReservations.Name = "RibbonComboBoxCFAReservations"
        Me.RibbonComboBoxCFAReservations.TextAreaWidth = 250
        '
        'RibbonGroupCFAReports
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupCFAReports, Nothing)
        Me.RibbonGroupCFAReports.Items.Add(Me.RibbonComboBoxCFAReports)
        Me.RibbonGroupCFAReports.Name = "RibbonGroupCFAReports"
        Me.RibbonGroupCFAReports.Text = "Report Selection"
        '
        'RibbonComboBoxCFAReports
        '
        Me.RibbonComboBoxCFAReports.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonComboBoxCFAReports, Nothing)
        Me.RibbonComboBoxCFAReports.Label = "Report"
        Me.RibbonComboBoxCFAReports.Name = "RibbonComboBoxCFAReports"
        Me.RibbonComboBoxCFAReports.TextAreaWidth = 200
        '
        'RibbonTabForestDevelopment
        '
        Me.RibbonTabForestDevelopment.Groups.Add(Me.RibbonGroupFDMode)
        Me.RibbonTabForestDevelopment.Groups.Add(Me.RibbonGroupFDActionsManagement)
        Me.RibbonTabForestDevelopment.Groups.Add(Me.RibbonGroupFDReports)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonTabForestDevelopment, Nothing)
        Me.RibbonTabForestDevelopment.Name = "RibbonTabForestDevelopment"
        Me.RibbonTabForestDevelopment.Text = "Forest &Development"
        '
        'RibbonGroupFDMode
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupFDMode, Nothing)
        Me.RibbonGroupFDMode.Items.Add(Me.RibbonToggleButtonFDAccomplishments)
        Me.RibbonGroupFDMode.Items.Add(Me.RibbonToggleButtonFDInventory)
        Me.RibbonGroupFDMode.Items.Add(Me.RibbonToggleButtonFDRequests)
        Me.RibbonGroupFDMode.Name = "RibbonGroupFDMode"
        Me.RibbonGroupFDMode.Text = "Entry Type Selection"
        '
        'RibbonToggleButtonFDAccomplishments
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonFDAccomplishments, Nothing)
        Me.RibbonToggleButtonFDAccomplishments.LargeImage = My.Resources.Resources.Accomplishment
        Me.RibbonToggleButtonFDAccomplishments.Name = "RibbonToggleButtonFDAccomplishments"
        Me.RibbonToggleButtonFDAccomplishments.SmallImage = CType(resources.GetObject("RibbonToggleButtonFDAccomplishments.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButtonFDAccomplishments.Text = "Accomplishments"
        Me.RibbonToggleButtonFDAccomplishments.ToggleGroupName = "FDMode"
        '
        'RibbonToggleButtonFDInventory
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonFDInventory, Nothing)
        Me.RibbonToggleButtonFDInventory.LargeImage = My.Resources.Resources.InventoryStatus
        Me.RibbonToggleButtonFDInventory.Name = "RibbonToggleButtonFDInventory"
        Me.RibbonToggleButtonFDInventory.SmallImage = CType(resources.GetObject("RibbonToggleButtonFDInventory.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButtonFDInventory.Text = "Inventory"
        Me.RibbonToggleButtonFDInventory.ToggleGroupName = "FDMode"
        '
        'RibbonToggleButtonFDRequests
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonFDRequests, Nothing)
        Me.RibbonToggleButtonFDRequests.LargeImage = CType(resources.GetObject("RibbonToggleButtonFDRequests.LargeImage"), System.Drawing.Image)
        Me.RibbonToggleButtonFDRequests.Name = "RibbonToggleButtonFDRequests"
        Me.RibbonToggleButtonFDRequests.SmallImage = CType(resources.GetObject("RibbonToggleButtonFDRequests.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButtonFDRequests.Text = "Requests"
        Me.RibbonToggleButtonFDRequests.ToggleGroupName = "FDMode"
        '
        'RibbonGroupFDActionsManagement
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupFDActionsManagement, Nothing)
        Me.RibbonGroupFDActionsManagement.Items.Add(Me.RibbonButtonFDActionEdit)
        Me.RibbonGroupFDActionsManagement.Items.Add(Me.RibbonButtonFDActionAdd)
        Me.RibbonGroupFDActionsManagement.Items.Add(Me.RibbonButtonFDActionRemove)
        Me.RibbonGroupFDActionsManagement.Name = "RibbonGroupFDActionsManagement"
        Me.RibbonGroupFDActionsManagement.Text = "Entry Action"
        '
        'RibbonButtonFDActionEdit
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonFDActionEdit, Nothing)
        Me.RibbonButtonFDActionEdit.Name = "RibbonButtonFDActionEdit"
        Me.RibbonButtonFDActionEdit.SmallImage = My.Resources.Resources.Edit
        Me.RibbonButtonFDActionEdit.Text = "Edit"
        '
        'RibbonButtonFDActionAdd
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonFDActionAdd, Nothing)
        Me.RibbonButtonFDActionAdd.Name = "RibbonButtonFDActionAdd"
        Me.RibbonButtonFDActionAdd.SmallImage = My.Resources.Resources.Add
        Me.RibbonButtonFDActionAdd.Text = "Add"
        '
        'RibbonButtonFDActionRemove
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonFDActionRemove, Nothing)
        Me.RibbonButtonFDActionRemove.Name = "RibbonButtonFDActionRemove"
        Me.RibbonButtonFDActionRemove.SmallImage = My.Resources.Resources.Delete
        Me.RibbonButtonFDActionRemove.Text = "Remove"
        '
        'RibbonGroupFDReports
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupFDReports, Nothing)
        Me.RibbonGroupFDReports.Items.Add(Me.RibbonComboBoxFDReports)
        Me.RibbonGroupFDReports.Name = "RibbonGroupFDReports"
        Me.RibbonGroupFDReports.Text = "Report Selection"
        '
        'RibbonComboBoxFDReports
        '
        Me.RibbonComboBoxFDReports.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonComboBoxFDReports, Nothing)
        Me.RibbonComboBoxFDReports.Label = "Report"
        Me.RibbonComboBoxFDReports.Name = "RibbonComboBoxFDReports"
        Me.RibbonComboBoxFDReports.TextAreaWidth = 200
        '
        'RibbonTabTimberSales
        '
        Me.RibbonTabTimberSales.Groups.Add(Me.RibbonGroupTSActionsManagement)
        Me.RibbonTabTimberSales.Groups.Add(Me.RibbonGroupTSReports)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonTabTimberSales, Nothing)
        Me.RibbonTabTimberSales.Name = "RibbonTabTimberSales"
        Me.RibbonTabTimberSales.Text = "Timber &Sales"
        '
        'RibbonGroupTSActionsManagement
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupTSActionsManagement, Nothing)
        Me.RibbonGroupTSActionsManagement.Items.Add(Me.RibbonButtonTSActionEdit)
        Me.RibbonGroupTSActionsManagement.Items.Add(Me.RibbonButtonTSActionAdd)
        Me.RibbonGroupTSActionsManagement.Items.Add(Me.RibbonButtonTSActionRemove)
        Me.RibbonGroupTSActionsManagement.Name = "RibbonGroupTSActionsManagement"
        Me.RibbonGroupTSActionsManagement.Text = "Entry Action"
        '
        'RibbonButtonTSActionEdit
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonTSActionEdit, Nothing)
        Me.RibbonButtonTSActionEdit.Name = "RibbonButtonTSActionEdit"
        Me.RibbonButtonTSActionEdit.SmallImage = My.Resources.Resources.Edit
        Me.RibbonButtonTSActionEdit.Text = "Edit"
        '
        'RibbonButtonTSActionAdd
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonTSActionAdd, Nothing)
        Me.RibbonButtonTSActionAdd.Name = "RibbonButtonTSActionAdd"
        Me.RibbonButtonTSActionAdd.SmallImage = My.Resources.Resources.Add
        Me.RibbonButtonTSActionAdd.Text = "Add"
        '
        'RibbonButtonTSActionRemove
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonTSActionRemove, Nothing)
        Me.RibbonButtonTSActionRemove.Name = "RibbonButtonTSActionRemove"
        Me.RibbonButtonTSActionRemove.SmallImage = My.Resources.Resources.Delete
        Me.RibbonButtonTSActionRemove.Text = "Remove"
        '
        'RibbonGroupTSReports
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupTSReports, Nothing)
        Me.RibbonGroupTSReports.Items.Add(Me.RibbonComboBoxTSReports)
        Me.RibbonGroupTSReports.Name = "RibbonGroupTSReports"
        Me.RibbonGroupTSReports.Text = "Report Selection"
        '
        'RibbonComboBoxTSReports
        '
        Me.RibbonComboBoxTSReports.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonComboBoxTSReports, Nothing)
        Me.RibbonComboBoxTSReports.Label = "Report"
        Me.RibbonComboBoxTSReports.Name = "RibbonComboBoxTSReports"
        Me.RibbonComboBoxTSReports.TextAreaWidth = 200
        '
        'RibbonTabFMIP
        '
        Me.RibbonTabFMIP.Groups.Add(Me.RibbonGroupFMIPMode)
        Me.RibbonTabFMIP.Groups.Add(Me.RibbonGroupFMIPReservations)
        Me.RibbonTabFMIP.Groups.Add(Me.RibbonGroupFMIPActionsManagement)
        Me.RibbonTabFMIP.Groups.Add(Me.RibbonGroupFMIPReports)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonTabFMIP, Nothing)
        Me.RibbonTabFMIP.Name = "RibbonTabFMIP"
        Me.RibbonTabFMIP.Text = "Forest &Management Inventory and Planning"
        '
        'RibbonGroupFMIPMode
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupFMIPMode, Nothing)
        Me.RibbonGroupFMIPMode.Items.Add(Me.RibbonToggleButtonFMIPStatus)
        Me.RibbonGroupFMIPMode.Items.Add(Me.RibbonToggleButtonFMIPDistributions)
        Me.RibbonGroupFMIPMode.Items.Add(Me.RibbonToggleButtonFMIPAccomplishments)
        Me.RibbonGroupFMIPMode.Items.Add(Me.RibbonSeparator4)
        Me.RibbonGroupFMIPMode.Items.Add(Me.RibbonToggleButtonFMIPRegionalDistributions)
        Me.RibbonGroupFMIPMode.Name = "RibbonGroupFMIPMode"
        Me.RibbonGroupFMIPMode.Text = "Entry Type Selection"
        '
        'RibbonToggleButtonFMIPStatus
        '
        Me.RibbonToggleButtonFMIPStatus.CanDepress = False
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonFMIPStatus, Nothing)
        Me.RibbonToggleButtonFMIPStatus.LargeImage = My.Resources.Resources.InventoryStatus
        Me.RibbonToggleButtonFMIPStatus.Name = "RibbonToggleButtonFMIPStatus"
        Me.RibbonToggleButtonFMIPStatus.SmallImage = CType(resources.GetObject("RibbonToggleButtonFMIPStatus.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButtonFMIPStatus.Text = "Project Status"
        Me.RibbonToggleButtonFMIPStatus.ToggleGroupName = "FMIPMode"
        '
        'RibbonToggleButtonFMIPDistributions
        '
        Me.RibbonToggleButtonFMIPDistributions.CanDepress = False
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonFMIPDistributions, Nothing)
        Me.RibbonToggleButtonFMIPDistributions.LargeImage = My.Resources.Resources.FMIPDistributions
        Me.RibbonToggleButtonFMIPDistributions.Name = "RibbonToggleButtonFMIPDistributions"
        Me.RibbonToggleButtonFMIPDistributions.SmallImage = CType(resources.GetObject("RibbonToggleButtonFMIPDistributions.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButtonFMIPDistributions.Text = "Project Distributions"
        Me.RibbonToggleButtonFMIPDistributions.ToggleGroupName = "FMIPMode"
        '
        'RibbonToggleButtonFMIPAccomplishments
        '
        Me.RibbonToggleButtonFMIPAccomplishments.CanDepress = False
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonFMIPAccomplishments, Nothing)
        Me.RibbonToggleButtonFMIPAccomplishments.LargeImage = My.Resources.Resources.Accomplishment
        Me.RibbonToggleButtonFMIPAccomplishments.Name = "RibbonToggleButtonFMIPAccomplishments"
        Me.RibbonToggleButtonFMIPAccomplishments.Text = "Project Accomplishments"
        Me.RibbonToggleButtonFMIPAccomplishments.ToggleGroupName = "FMIPMode"
        '
        'RibbonSeparator4
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonSeparator4, Nothing)
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'RibbonToggleButtonFMIPRegionalDistributions
        '
        Me.RibbonToggleButtonFMIPRegionalDistributions.CanDepress = False
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonToggleButtonFMIPRegionalDistributions, Nothing)
        Me.RibbonToggleButtonFMIPRegionalDistributions.LargeImage = My.Resources.Resources.Request
        Me.RibbonToggleButtonFMIPRegionalDistributions.Name = "RibbonToggleButtonFMIPRegionalDistributions"
        Me.RibbonToggleButtonFMIPRegionalDistributions.SmallImage = CType(resources.GetObject("RibbonToggleButtonFMIPRegionalDistributions.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButtonFMIPRegionalDistributions.Text = "Regional Distributions"
        Me.RibbonToggleButtonFMIPRegionalDistributions.ToggleGroupName = "FMIPMode"
        '
        'RibbonGroupFMIPReservations
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupFMIPReservations, Nothing)
        Me.RibbonGroupFMIPReservations.Items.Add(Me.RibbonComboBoxFMIPReservations)
        Me.RibbonGroupFMIPReservations.Items.Add(Me.RibbonComboBoxFMIPComponents)
        Me.RibbonGroupFMIPReservations.Name = "RibbonGroupFMIPReservations"
        Me.RibbonGroupFMIPReservations.Text = "Reservation Selection"
        '
        'RibbonComboBoxFMIPReservations
        '
        Me.RibbonComboBoxFMIPReservations.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonComboBoxFMIPReservations, Nothing)
        Me.RibbonComboBoxFMIPReservations.Label = "&Reservation"
        Me.RibbonComboBoxFMIPReservations.LabelWidth = 60
        Me.RibbonComboBoxFMIPReservations.Name = "RibbonComboBoxFMIPReservations"
        Me.RibbonComboBoxFMIPReservations.TextAreaWidth = 250
        '
        'RibbonComboBoxFMIPComponents
        '
        Me.RibbonComboBoxFMIPComponents.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonComboBoxFMIPComponents, Nothing)
        Me.RibbonComboBoxFMIPComponents.Label = "Component"
        Me.RibbonComboBoxFMIPComponents.LabelWidth = 60
        Me.RibbonComboBoxFMIPComponents.Name = "RibbonComboBoxFMIPComponents"
        '
        'RibbonGroupFMIPActionsManagement
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupFMIPActionsManagement, Nothing)
        Me.RibbonGroupFMIPActionsManagement.Items.Add(Me.RibbonButtonFMIPActionEdit)
        Me.RibbonGroupFMIPActionsManagement.Items.Add(Me.RibbonButtonFMIPActionAdd)
        Me.RibbonGroupFMIPActionsManagement.Items.Add(Me.RibbonButtonFMIPActionRemove)
        Me.RibbonGroupFMIPActionsManagement.Name = "RibbonGroupFMIPActionsManagement"
        Me.RibbonGroupFMIPActionsManagement.Text = "Entry Action"
        '
        'RibbonButtonFMIPActionEdit
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonFMIPActionEdit, Nothing)
        Me.RibbonButtonFMIPActionEdit.Name = "RibbonButtonFMIPActionEdit"
        Me.RibbonButtonFMIPActionEdit.SmallImage = My.Resources.Resources.Edit
        Me.RibbonButtonFMIPActionEdit.Text = "Edit"
        '
        'RibbonButtonFMIPActionAdd
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonFMIPActionAdd, Nothing)
        Me.RibbonButtonFMIPActionAdd.Name = "RibbonButtonFMIPActionAdd"
        Me.RibbonButtonFMIPActionAdd.SmallImage = My.Resources.Resources.Add
        Me.RibbonButtonFMIPActionAdd.Text = "Add"
        '
        'RibbonButtonFMIPActionRemove
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonButtonFMIPActionRemove, Nothing)
        Me.RibbonButtonFMIPActionRemove.Name = "RibbonButtonFMIPActionRemove"
        Me.RibbonButtonFMIPActionRemove.SmallImage = My.Resources.Resources.Delete
        Me.RibbonButtonFMIPActionRemove.Text = "Remove"
        '
        'RibbonGroupFMIPReports
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonGroupFMIPReports, Nothing)
        Me.RibbonGroupFMIPReports.Items.Add(Me.RibbonComboBoxFMIPReports)
        Me.RibbonGroupFMIPReports.Name = "RibbonGroupFMIPReports"
        Me.RibbonGroupFMIPReports.Text = "Report Selection"
        '
        'RibbonComboBoxFMIPReports
        '
        Me.RibbonComboBoxFMIPReports.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonComboBoxFMIPReports, Nothing)
        Me.RibbonComboBoxFMIPReports.Label = "Report"
        Me.RibbonComboBoxFMIPReports.Name = "RibbonComboBoxFMIPReports"
        Me.RibbonComboBoxFMIPReports.TextAreaWidth = 200
        '
        'RibbonTabFundingPosition
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonTabFundingPosition, Nothing)
        Me.RibbonTabFundingPosition.Name = "RibbonTabFundingPosition"
        Me.RibbonTabFundingPosition.Text = "Funding &Position"
        Me.RibbonTabFundingPosition.Visible = False
        '
        'RibbonTopToolBar1
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.RibbonTopToolBar1, Nothing)
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'C1SplitContainerTaskGuide
        '
        CType(Me.C1SplitContainerTaskGuide, C1.Framework.XView).AutoSizeElement = C1.Framework.AutoSizeElement.WidthHeight
        Me.C1SplitContainerTaskGuide.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.C1SplitContainerTaskGuide.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.C1SplitContainerTaskGuide.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerTaskGuide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitContainerTaskGuide, Nothing)
        Me.C1SplitContainerTaskGuide.Location = New System.Drawing.Point(760, 10)
        Me.C1SplitContainerTaskGuide.Name = "C1SplitContainerTaskGuide"
        Me.C1SplitContainerTaskGuide.Panels.Add(Me.C1SplitterPanelTaskGuide)
        Me.C1SplitContainerTaskGuide.Size = New System.Drawing.Size(252, 581)
        Me.C1SplitContainerTaskGuide.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerTaskGuide.TabIndex = 0
        Me.C1ThemeControllerMain.SetTheme(Me.C1SplitContainerTaskGuide, "(default)")
        Me.C1SplitContainerTaskGuide.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Office2010
        Me.C1SplitContainerTaskGuide.UseParentVisualStyle = False
        '
        'C1SplitterPanelTaskGuide
        '
        Me.C1SplitterPanelTaskGuide.BackColor = System.Drawing.Color.Transparent
        Me.C1SplitterPanelTaskGuide.Controls.Add(Me.C1DynamicHelpTaskGuide)
        Me.C1SplitterPanelTaskGuide.Controls.Add(Me.C1ToolBarTaskGuide)
        Me.C1SplitterPanelTaskGuide.Height = 581
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelTaskGuide, Nothing)
        Me.C1SplitterPanelTaskGuide.Location = New System.Drawing.Point(0, 21)
        Me.C1SplitterPanelTaskGuide.Name = "C1SplitterPanelTaskGuide"
        Me.C1SplitterPanelTaskGuide.Size = New System.Drawing.Size(252, 560)
        Me.C1SplitterPanelTaskGuide.TabIndex = 0
        Me.C1SplitterPanelTaskGuide.Text = "Task Guide"
        '
        'C1DynamicHelpTaskGuide
        '
        Me.C1DynamicHelpTaskGuide.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DynamicHelpTaskGuide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DynamicHelpTaskGuide.Location = New System.Drawing.Point(0, 26)
        Me.C1DynamicHelpTaskGuide.Name = "C1DynamicHelpTaskGuide"
        Me.C1DynamicHelpTaskGuide.Size = New System.Drawing.Size(252, 534)
        Me.C1DynamicHelpTaskGuide.TabIndex = 1
        '
        'C1ToolBarTaskGuide
        '
        Me.C1ToolBarTaskGuide.AccessibleName = "Tool Bar"
        Me.C1ToolBarTaskGuide.AutoSize = False
        Me.C1ToolBarTaskGuide.CommandHolder = Me.C1CommandHolderMain
        Me.C1ToolBarTaskGuide.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLinkTaskGuideBack, Me.C1CommandLinkTaskGuideForward, Me.C1CommandLinkTaskGuideContents, Me.C1CommandLinkTaskGuideIndex, Me.C1CommandLinkTaskGuideSearch, Me.C1CommandLinkTaskGuidePin})
        Me.C1ToolBarTaskGuide.CustomizeOptions = CType(0, C1.Win.C1Command.CustomizeOptionsFlags)
        Me.C1ToolBarTaskGuide.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1ToolBarTaskGuide, Nothing)
        Me.C1ToolBarTaskGuide.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBarTaskGuide.Movable = False
        Me.C1ToolBarTaskGuide.Name = "C1ToolBarTaskGuide"
        Me.C1ToolBarTaskGuide.Size = New System.Drawing.Size(252, 26)
        Me.C1ToolBarTaskGuide.Text = "C1ToolBar1"
        Me.C1ThemeControllerMain.SetTheme(Me.C1ToolBarTaskGuide, "(default)")
        Me.C1ToolBarTaskGuide.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010
        Me.C1ToolBarTaskGuide.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010
        '
        'C1CommandHolderMain
        '
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandTaskGuideBack)
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandTaskGuideForward)
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandTaskGuideContents)
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandTaskGuideIndex)
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandTaskGuideSearch)
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandTaskGuidePin)
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandAppMenuSelectRegion)
        Me.C1CommandHolderMain.Commands.Add(Me.C1CommandAppMenuSelectReportPeriod)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandHolderMain, Nothing)
        Me.C1CommandHolderMain.Owner = Me
        '
        'C1CommandAppMenuSelectRegion
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandAppMenuSelectRegion, Nothing)
        Me.C1CommandAppMenuSelectRegion.Name = "C1CommandAppMenuSelectRegion"
        Me.C1CommandAppMenuSelectRegion.ShortcutText = ""
        Me.C1CommandAppMenuSelectRegion.Text = "Select Region..."
        '
        'C1CommandAppMenuSelectReportPeriod
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandAppMenuSelectReportPeriod, Nothing)
        Me.C1CommandAppMenuSelectReportPeriod.Name = "C1CommandAppMenuSelectReportPeriod"
        Me.C1CommandAppMenuSelectReportPeriod.ShortcutText = ""
        Me.C1CommandAppMenuSelectReportPeriod.Text = "Select Report Period..."
        '
        'C1CommandTaskGuideContents
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandTaskGuideContents, Nothing)
        Me.C1CommandTaskGuideContents.Icon = CType(resources.GetObject("C1CommandTaskGuideContents.Icon"), System.Drawing.Icon)
        Me.C1CommandTaskGuideContents.Name = "C1CommandTaskGuideContents"
        Me.C1CommandTaskGuideContents.ShortcutText = ""
        Me.C1CommandTaskGuideContents.Text = "Contents"
        '
        'C1CommandTaskGuideBack
        '
        Me.C1CommandTaskGuideBack.Enabled = False
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandTaskGuideBack, Nothing)
        Me.C1CommandTaskGuideBack.Icon = CType(resources.GetObject("C1CommandTaskGuideBack.Icon"), System.Drawing.Icon)
        Me.C1CommandTaskGuideBack.Name = "C1CommandTaskGuideBack"
        Me.C1CommandTaskGuideBack.ShortcutText = ""
        Me.C1CommandTaskGuideBack.Text = "Back"
        '
        'C1CommandTaskGuideForward
        '
        Me.C1CommandTaskGuideForward.Enabled = False
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandTaskGuideForward, Nothing)
        Me.C1CommandTaskGuideForward.Icon = CType(resources.GetObject("C1CommandTaskGuideForward.Icon"), System.Drawing.Icon)
        Me.C1CommandTaskGuideForward.Name = "C1CommandTaskGuideForward"
        Me.C1CommandTaskGuideForward.ShortcutText = ""
        Me.C1CommandTaskGuideForward.Text = "Forward"
        '
        'C1CommandTaskGuideIndex
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandTaskGuideIndex, Nothing)
        Me.C1CommandTaskGuideIndex.Icon = CType(resources.GetObject("C1CommandTaskGuideIndex.Icon"), System.Drawing.Icon)
        Me.C1CommandTaskGuideIndex.Name = "C1CommandTaskGuideIndex"
        Me.C1CommandTaskGuideIndex.ShortcutText = ""
        Me.C1CommandTaskGuideIndex.Text = "Index"
        '
        'C1CommandTaskGuideSearch
        '
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandTaskGuideSearch, Nothing)
        Me.C1CommandTaskGuideSearch.Icon = CType(resources.GetObject("C1CommandTaskGuideSearch.Icon"), System.Drawing.Icon)
        Me.C1CommandTaskGuideSearch.Name = "C1CommandTaskGuideSearch"
        Me.C1CommandTaskGuideSearch.ShortcutText = ""
        Me.C1CommandTaskGuideSearch.Text = "Search"
        '
        'C1CommandTaskGuidePin
        '
        Me.C1CommandTaskGuidePin.CheckAutoToggle = True
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandTaskGuidePin, Nothing)
        Me.C1CommandTaskGuidePin.Image = My.Resources.Resources.Unpinned
        Me.C1CommandTaskGuidePin.Name = "C1CommandTaskGuidePin"
        Me.C1CommandTaskGuidePin.ShortcutText = ""
        Me.C1CommandTaskGuidePin.Text = "Pin Topic"
        '
        'C1CommandLinkTaskGuideBack
        '
        Me.C1CommandLinkTaskGuideBack.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLinkTaskGuideBack.Command = Me.C1CommandTaskGuideBack
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandLinkTaskGuideBack, Nothing)
        '
        'C1CommandLinkTaskGuideForward
        '
        Me.C1CommandLinkTaskGuideForward.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLinkTaskGuideForward.Command = Me.C1CommandTaskGuideForward
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandLinkTaskGuideForward, Nothing)
        Me.C1CommandLinkTaskGuideForward.SortOrder = 1
        '
        'C1CommandLinkTaskGuideContents
        '
        Me.C1CommandLinkTaskGuideContents.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLinkTaskGuideContents.Command = Me.C1CommandTaskGuideContents
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandLinkTaskGuideContents, Nothing)
        Me.C1CommandLinkTaskGuideContents.SortOrder = 2
        '
        'C1CommandLinkTaskGuideIndex
        '
        Me.C1CommandLinkTaskGuideIndex.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLinkTaskGuideIndex.Command = Me.C1CommandTaskGuideIndex
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandLinkTaskGuideIndex, Nothing)
        Me.C1CommandLinkTaskGuideIndex.SortOrder = 3
        '
        'C1CommandLinkTaskGuideSearch
        '
        Me.C1CommandLinkTaskGuideSearch.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLinkTaskGuideSearch.Command = Me.C1CommandTaskGuideSearch
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandLinkTaskGuideSearch, Nothing)
        Me.C1CommandLinkTaskGuideSearch.SortOrder = 4
        '
        'C1CommandLinkTaskGuidePin
        '
        Me.C1CommandLinkTaskGuidePin.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLinkTaskGuidePin.Command = Me.C1CommandTaskGuidePin
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1CommandLinkTaskGuidePin, Nothing)
        Me.C1CommandLinkTaskGuidePin.SortOrder = 5
        Me.C1CommandLinkTaskGuidePin.Text = "Pin Topic"
        '
        'C1SizerMain
        '
        Me.C1SizerMain.Controls.Add(Me.PanelForestManagementContents)
        Me.C1SizerMain.Controls.Add(Me.PanelTimberSalesContents)
        Me.C1SizerMain.Controls.Add(Me.PanelForestDevelopmentContents)
        Me.C1SizerMain.Controls.Add(Me.PanelCatalogOfForestAcresContents)
        Me.C1SizerMain.Controls.Add(Me.PanelHomeContents)
        Me.C1SizerMain.Controls.Add(Me.PanelFundingPositionContents)
        Me.C1SizerMain.Controls.Add(Me.C1SplitContainerTaskGuide)
        Me.C1SizerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SizerMain.Gradient.BackColor2 = System.Drawing.Color.DimGray
        Blend1.Factors = New Single() {0.0!, 0.04!, 0.07!, 0.14!, 0.25!, 0.49!, 1.0!}
        Blend1.Positions = New Single() {0.0!, 0.15!, 0.3!, 0.48!, 0.64!, 0.8!, 1.0!}
        Me.C1SizerMain.Gradient.Blend = Blend1
        Me.C1SizerMain.Gradient.Mode = C1.Win.C1Sizer.GradientMode.ForwardDiagonal
        Me.C1SizerMain.GridDefinition = "96.6722129783694:False:False;" & Global.Microsoft.VisualBasic.ChrW(9) & "72.9941291585127:True:False;24.6575342465753:False:" & _
    "False;"
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SizerMain, Nothing)
        Me.C1SizerMain.Location = New System.Drawing.Point(0, 143)
        Me.C1SizerMain.Name = "C1SizerMain"
        Me.C1SizerMain.Padding = New System.Windows.Forms.Padding(10)
        Me.C1SizerMain.Size = New System.Drawing.Size(1022, 601)
        Me.C1SizerMain.TabIndex = 2
        Me.C1SizerMain.Text = "C1Sizer1"
        '
        'PanelForestManagementContents
        '
        Me.PanelForestManagementContents.Controls.Add(Me.C1SplitContainerFMIPContent)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.PanelForestManagementContents, Nothing)
        Me.PanelForestManagementContents.Location = New System.Drawing.Point(10, 10)
        Me.PanelForestManagementContents.Name = "PanelForestManagementContents"
        Me.PanelForestManagementContents.Size = New System.Drawing.Size(746, 581)
        Me.PanelForestManagementContents.TabIndex = 0
        Me.C1ThemeControllerMain.SetTheme(Me.PanelForestManagementContents, "(default)")
        Me.PanelForestManagementContents.Visible = False
        '
        'C1SplitContainerFMIPContent
        '
        CType(Me.C1SplitContainerFMIPContent, C1.Framework.XView).AutoSizeElement = C1.Framework.AutoSizeElement.WidthHeight
        Me.C1SplitContainerFMIPContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.C1SplitContainerFMIPContent.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.C1SplitContainerFMIPContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainerFMIPContent.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerFMIPContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitContainerFMIPContent, Nothing)
        Me.C1SplitContainerFMIPContent.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainerFMIPContent.Name = "C1SplitContainerFMIPContent"
        Me.C1SplitContainerFMIPContent.Panels.Add(Me.C1SplitterPanelFMIPContentMain)
        Me.C1SplitContainerFMIPContent.Panels.Add(Me.C1SplitterPanelFMIPContentDetail)
        Me.C1SplitContainerFMIPContent.Size = New System.Drawing.Size(746, 581)
        Me.C1SplitContainerFMIPContent.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerFMIPContent.TabIndex = 1
        Me.C1ThemeControllerMain.SetTheme(Me.C1SplitContainerFMIPContent, "(default)")
        Me.C1SplitContainerFMIPContent.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Office2010
        Me.C1SplitContainerFMIPContent.UseParentVisualStyle = False
        '
        'C1SplitterPanelFMIPContentMain
        '
        Me.C1SplitterPanelFMIPContentMain.Height = 231
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelFMIPContentMain, Nothing)
        Me.C1SplitterPanelFMIPContentMain.Location = New System.Drawing.Point(0, 21)
        Me.C1SplitterPanelFMIPContentMain.Name = "C1SplitterPanelFMIPContentMain"
        Me.C1SplitterPanelFMIPContentMain.Size = New System.Drawing.Size(746, 210)
        Me.C1SplitterPanelFMIPContentMain.SizeRatio = 40.0R
        Me.C1SplitterPanelFMIPContentMain.TabIndex = 0
        Me.C1SplitterPanelFMIPContentMain.Text = "Panel 1"
        '
        'C1SplitterPanelFMIPContentDetail
        '
        Me.C1SplitterPanelFMIPContentDetail.Height = 346
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelFMIPContentDetail, Nothing)
        Me.C1SplitterPanelFMIPContentDetail.Location = New System.Drawing.Point(0, 256)
        Me.C1SplitterPanelFMIPContentDetail.Name = "C1SplitterPanelFMIPContentDetail"
        Me.C1SplitterPanelFMIPContentDetail.Size = New System.Drawing.Size(746, 325)
        Me.C1SplitterPanelFMIPContentDetail.SizeRatio = 60.0R
        Me.C1SplitterPanelFMIPContentDetail.TabIndex = 1
        Me.C1SplitterPanelFMIPContentDetail.Text = "Panel 2"
        '
        'PanelTimberSalesContents
        '
        Me.PanelTimberSalesContents.Controls.Add(Me.C1SplitContainerTSActionContent)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.PanelTimberSalesContents, Nothing)
        Me.PanelTimberSalesContents.Location = New System.Drawing.Point(10, 10)
        Me.PanelTimberSalesContents.Name = "PanelTimberSalesContents"
        Me.PanelTimberSalesContents.Size = New System.Drawing.Size(746, 581)
        Me.PanelTimberSalesContents.TabIndex = 0
        Me.C1ThemeControllerMain.SetTheme(Me.PanelTimberSalesContents, "(default)")
        Me.PanelTimberSalesContents.Visible = False
        '
        'C1SplitContainerTSActionContent
        '
        CType(Me.C1SplitContainerTSActionContent, C1.Framework.XView).AutoSizeElement = C1.Framework.AutoSizeElement.WidthHeight
        Me.C1SplitContainerTSActionContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.C1SplitContainerTSActionContent.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.C1SplitContainerTSActionContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainerTSActionContent.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerTSActionContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitContainerTSActionContent, Nothing)
        Me.C1SplitContainerTSActionContent.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainerTSActionContent.Name = "C1SplitContainerTSActionContent"
        Me.C1SplitContainerTSActionContent.Panels.Add(Me.C1SplitterPanelTSActionsList)
        Me.C1SplitContainerTSActionContent.Panels.Add(Me.C1SplitterPanelTSActionEdit)
        Me.C1SplitContainerTSActionContent.Size = New System.Drawing.Size(746, 581)
        Me.C1SplitContainerTSActionContent.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerTSActionContent.TabIndex = 1
        Me.C1ThemeControllerMain.SetTheme(Me.C1SplitContainerTSActionContent, "(default)")
        Me.C1SplitContainerTSActionContent.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Office2010
        Me.C1SplitContainerTSActionContent.UseParentVisualStyle = False
        '
        'C1SplitterPanelTSActionsList
        '
        Me.C1SplitterPanelTSActionsList.Height = 202
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelTSActionsList, Nothing)
        Me.C1SplitterPanelTSActionsList.Location = New System.Drawing.Point(0, 21)
        Me.C1SplitterPanelTSActionsList.Name = "C1SplitterPanelTSActionsList"
        Me.C1SplitterPanelTSActionsList.Size = New System.Drawing.Size(746, 181)
        Me.C1SplitterPanelTSActionsList.SizeRatio = 35.0R
        Me.C1SplitterPanelTSActionsList.TabIndex = 0
        Me.C1SplitterPanelTSActionsList.Text = "Panel 1"
        '
        'C1SplitterPanelTSActionEdit
        '
        Me.C1SplitterPanelTSActionEdit.Height = 375
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelTSActionEdit, Nothing)
        Me.C1SplitterPanelTSActionEdit.Location = New System.Drawing.Point(0, 227)
        Me.C1SplitterPanelTSActionEdit.Name = "C1SplitterPanelTSActionEdit"
        Me.C1SplitterPanelTSActionEdit.Size = New System.Drawing.Size(746, 354)
        Me.C1SplitterPanelTSActionEdit.SizeRatio = 65.0R
        Me.C1SplitterPanelTSActionEdit.TabIndex = 1
        Me.C1SplitterPanelTSActionEdit.Text = "Panel 2"
        '
        'PanelForestDevelopmentContents
        '
        Me.PanelForestDevelopmentContents.Controls.Add(Me.C1SplitContainerFDActionContent)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.PanelForestDevelopmentContents, Nothing)
        Me.PanelForestDevelopmentContents.Location = New System.Drawing.Point(10, 10)
        Me.PanelForestDevelopmentContents.Name = "PanelForestDevelopmentContents"
        Me.PanelForestDevelopmentContents.Size = New System.Drawing.Size(746, 581)
        Me.PanelForestDevelopmentContents.TabIndex = 0
        Me.C1ThemeControllerMain.SetTheme(Me.PanelForestDevelopmentContents, "(default)")
        Me.PanelForestDevelopmentContents.Visible = False
        '
        'C1SplitContainerFDActionContent
        '
        CType(Me.C1SplitContainerFDActionContent, C1.Framework.XView).AutoSizeElement = C1.Framework.AutoSizeElement.WidthHeight
        Me.C1SplitContainerFDActionContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.C1SplitContainerFDActionContent.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.C1SplitContainerFDActionContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainerFDActionContent.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerFDActionContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitContainerFDActionContent, Nothing)
        Me.C1SplitContainerFDActionContent.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainerFDActionContent.Name = "C1SplitContainerFDActionContent"
        Me.C1SplitContainerFDActionContent.Panels.Add(Me.C1SplitterPanelFDActionsList)
        Me.C1SplitContainerFDActionContent.Panels.Add(Me.C1SplitterPanelFDActionEdit)
        Me.C1SplitContainerFDActionContent.Size = New System.Drawing.Size(746, 581)
        Me.C1SplitContainerFDActionContent.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerFDActionContent.TabIndex = 0
        Me.C1ThemeControllerMain.SetTheme(Me.C1SplitContainerFDActionContent, "(default)")
        Me.C1SplitContainerFDActionContent.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Office2010
        Me.C1SplitContainerFDActionContent.UseParentVisualStyle = False
        '
        'C1SplitterPanelFDActionsList
        '
        Me.C1SplitterPanelFDActionsList.Height = 202
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelFDActionsList, Nothing)
        Me.C1SplitterPanelFDActionsList.Location = New System.Drawing.Point(0, 21)
        Me.C1SplitterPanelFDActionsList.Name = "C1SplitterPanelFDActionsList"
        Me.C1SplitterPanelFDActionsList.Size = New System.Drawing.Size(746, 181)
        Me.C1SplitterPanelFDActionsList.SizeRatio = 35.0R
        Me.C1SplitterPanelFDActionsList.TabIndex = 0
        Me.C1SplitterPanelFDActionsList.Text = "Panel 1"
        '
        'C1SplitterPanelFDActionEdit
        '
        Me.C1SplitterPanelFDActionEdit.Height = 375
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelFDActionEdit, Nothing)
        Me.C1SplitterPanelFDActionEdit.Location = New System.Drawing.Point(0, 227)
        Me.C1SplitterPanelFDActionEdit.Name = "C1SplitterPanelFDActionEdit"
        Me.C1SplitterPanelFDActionEdit.Size = New System.Drawing.Size(746, 354)
        Me.C1SplitterPanelFDActionEdit.SizeRatio = 65.0R
        Me.C1SplitterPanelFDActionEdit.TabIndex = 1
        Me.C1SplitterPanelFDActionEdit.Text = "Panel 2"
        '
        'PanelCatalogOfForestAcresContents
        '
        Me.PanelCatalogOfForestAcresContents.Controls.Add(Me.C1SplitContainerCFAContent)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.PanelCatalogOfForestAcresContents, Nothing)
        Me.PanelCatalogOfForestAcresContents.Location = New System.Drawing.Point(10, 10)
        Me.PanelCatalogOfForestAcresContents.Name = "PanelCatalogOfForestAcresContents"
        Me.PanelCatalogOfForestAcresContents.Size = New System.Drawing.Size(746, 581)
        Me.PanelCatalogOfForestAcresContents.TabIndex = 1
        Me.C1ThemeControllerMain.SetTheme(Me.PanelCatalogOfForestAcresContents, "(default)")
        Me.PanelCatalogOfForestAcresContents.Visible = False
        '
        'C1SplitContainerCFAContent
        '
        CType(Me.C1SplitContainerCFAContent, C1.Framework.XView).AutoSizeElement = C1.Framework.AutoSizeElement.WidthHeight
        Me.C1SplitContainerCFAContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.C1SplitContainerCFAContent.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.C1SplitContainerCFAContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainerCFAContent.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerCFAContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitContainerCFAContent, Nothing)
        Me.C1SplitContainerCFAContent.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainerCFAContent.Name = "C1SplitContainerCFAContent"
        Me.C1SplitContainerCFAContent.Panels.Add(Me.C1SplitterPanelCFAContent)
        Me.C1SplitContainerCFAContent.Size = New System.Drawing.Size(746, 581)
        Me.C1SplitContainerCFAContent.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.C1SplitContainerCFAContent.TabIndex = 0
        Me.C1ThemeControllerMain.SetTheme(Me.C1SplitContainerCFAContent, "(default)")
        Me.C1SplitContainerCFAContent.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Office2010
        Me.C1SplitContainerCFAContent.UseParentVisualStyle = False
        '
        'C1SplitterPanelCFAContent
        '
        Me.C1SplitterPanelCFAContent.Height = 581
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1SplitterPanelCFAContent, Nothing)
        Me.C1SplitterPanelCFAContent.Location = New System.Drawing.Point(0, 21)
        Me.C1SplitterPanelCFAContent.Name = "C1SplitterPanelCFAContent"
        Me.C1SplitterPanelCFAContent.Size = New System.Drawing.Size(746, 560)
        Me.C1SplitterPanelCFAContent.TabIndex = 0
        Me.C1SplitterPanelCFAContent.Text = "Panel 1"
        '
        'PanelHomeContents
        '
        Me.PanelHomeContents.Controls.Add(Me.C1LabelPanelHomeContents)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.PanelHomeContents, Nothing)
        Me.PanelHomeContents.Location = New System.Drawing.Point(10, 10)
        Me.PanelHomeContents.Name = "PanelHomeContents"
        Me.PanelHomeContents.Size = New System.Drawing.Size(746, 581)
        Me.PanelHomeContents.TabIndex = 1
        Me.C1ThemeControllerMain.SetTheme(Me.PanelHomeContents, "(default)")
        Me.PanelHomeContents.Visible = False
        '
        'C1LabelPanelHomeContents
        '
        Me.C1LabelPanelHomeContents.AutoSize = True
        Me.C1LabelPanelHomeContents.BackColor = System.Drawing.Color.Transparent
        Me.C1LabelPanelHomeContents.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelPanelHomeContents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelPanelHomeContents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1LabelPanelHomeContents, Nothing)
        Me.C1LabelPanelHomeContents.Location = New System.Drawing.Point(3, 3)
        Me.C1LabelPanelHomeContents.Name = "C1LabelPanelHomeContents"
        Me.C1LabelPanelHomeContents.Size = New System.Drawing.Size(143, 13)
        Me.C1LabelPanelHomeContents.TabIndex = 1
        Me.C1LabelPanelHomeContents.Tag = Nothing
        Me.C1ThemeControllerMain.SetTheme(Me.C1LabelPanelHomeContents, "(default)")
        Me.C1LabelPanelHomeContents.Value = "PanelHomeContents"
        '
        'PanelFundingPositionContents
        '
        Me.PanelFundingPositionContents.Controls.Add(Me.C1LabelPanelFundingPositionContents)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.PanelFundingPositionContents, Nothing)
        Me.PanelFundingPositionContents.Location = New System.Drawing.Point(10, 10)
        Me.PanelFundingPositionContents.Name = "PanelFundingPositionContents"
        Me.PanelFundingPositionContents.Size = New System.Drawing.Size(746, 581)
        Me.PanelFundingPositionContents.TabIndex = 0
        Me.C1ThemeControllerMain.SetTheme(Me.PanelFundingPositionContents, "(default)")
        Me.PanelFundingPositionContents.Visible = False
        '
        'C1LabelPanelFundingPositionContents
        '
        Me.C1LabelPanelFundingPositionContents.AutoSize = True
        Me.C1LabelPanelFundingPositionContents.BackColor = System.Drawing.Color.Transparent
        Me.C1LabelPanelFundingPositionContents.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelPanelFundingPositionContents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelPanelFundingPositionContents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me.C1LabelPanelFundingPositionContents, Nothing)
        Me.C1LabelPanelFundingPositionContents.Location = New System.Drawing.Point(3, 3)
        Me.C1LabelPanelFundingPositionContents.Name = "C1LabelPanelFundingPositionContents"
        Me.C1LabelPanelFundingPositionContents.Size = New System.Drawing.Size(190, 13)
        Me.C1LabelPanelFundingPositionContents.TabIndex = 2
        Me.C1LabelPanelFundingPositionContents.Tag = Nothing
        Me.C1ThemeControllerMain.SetTheme(Me.C1LabelPanelFundingPositionContents, "(default)")
        Me.C1LabelPanelFundingPositionContents.Value = "PanelFundingPositionContents"
        '
        'RibbonFormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1022, 766)
        Me.Controls.Add(Me.C1SizerMain)
        Me.Controls.Add(Me.C1RibbonMain)
        Me.Controls.Add(Me.C1StatusBarMain)
        Me.C1DynamicHelpTaskGuide.SetHelpTopic(Me, Nothing)
        Me.Name = "RibbonFormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RibbonFormMain"
        Me.C1ThemeControllerMain.SetTheme(Me, "(default)")
        Me.VisualStyleHolder = C1.Win.C1Ribbon.VisualStyle.Custom
        CType(Me.C1ThemeControllerMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1StatusBarMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1RibbonMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SplitContainerTaskGuide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainerTaskGuide.ResumeLayout(False)
        Me.C1SplitterPanelTaskGuide.ResumeLayout(False)
        CType(Me.C1CommandHolderMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SizerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SizerMain.ResumeLayout(False)
        Me.PanelForestManagementContents.ResumeLayout(False)
        CType(Me.C1SplitContainerFMIPContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainerFMIPContent.ResumeLayout(False)
        Me.PanelTimberSalesContents.ResumeLayout(False)
        CType(Me.C1SplitContainerTSActionContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainerTSActionContent.ResumeLayout(False)
        Me.PanelForestDevelopmentContents.ResumeLayout(False)
        CType(Me.C1SplitContainerFDActionContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainerFDActionContent.ResumeLayout(False)
        Me.PanelCatalogOfForestAcresContents.ResumeLayout(False)
        CType(Me.C1SplitContainerCFAContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainerCFAContent.ResumeLayout(False)
        Me.PanelHomeContents.ResumeLayout(False)
        Me.PanelHomeContents.PerformLayout()
        CType(Me.C1LabelPanelHomeContents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFundingPositionContents.ResumeLayout(False)
        Me.PanelFundingPositionContents.PerformLayout()
        CType(Me.C1LabelPanelFundingPositionContents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
