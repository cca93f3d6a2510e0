Partial Public Class RibbonFormMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    #Region "Fields"

    Private WithEvents C1ThemeControllerMain As C1.Win.C1Themes.C1ThemeController
    Private WithEvents C1StatusBarMain As C1.Win.C1Ribbon.C1StatusBar
    Private WithEvents C1RibbonMain As C1.Win.C1Ribbon.C1Ribbon
    Private WithEvents RibbonApplicationMenuMain As C1.Win.C1Ribbon.RibbonApplicationMenu
    Private WithEvents RibbonConfigToolBarMain As C1.Win.C1Ribbon.RibbonConfigToolBar
    Private WithEvents RibbonQatMain As C1.Win.C1Ribbon.RibbonQat
    Private WithEvents RibbonLabelMainDataSourceName As C1.Win.C1Ribbon.RibbonLabel
    Private WithEvents RibbonButtonAppMenuChooseDatasource As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonAppMenuOptions As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonAppMenuExit As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents C1SizerMain As C1.Win.C1Sizer.C1Sizer
    Private WithEvents RibbonButtonConfigTBMainHelp As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonToggleButtonConfigTBMainTaskGuide As C1.Win.C1Ribbon.RibbonToggleButton
    Private WithEvents C1SplitContainerTaskGuide As C1.Win.C1SplitContainer.C1SplitContainer
    Private WithEvents C1SplitterPanelTaskGuide As C1.Win.C1SplitContainer.C1SplitterPanel
    Private WithEvents C1ToolBarTaskGuide As C1.Win.C1Command.C1ToolBar
    Private WithEvents C1CommandHolderMain As C1.Win.C1Command.C1CommandHolder
    Private WithEvents C1CommandTaskGuideBack As C1.Win.C1Command.C1Command
    Private WithEvents C1CommandLinkTaskGuideBack As C1.Win.C1Command.C1CommandLink
    Private WithEvents C1DynamicHelpTaskGuide As C1.Win.C1DynamicHelp.C1DynamicHelp
    Private WithEvents C1CommandLinkTaskGuideContents As C1.Win.C1Command.C1CommandLink
    Private WithEvents C1CommandLinkTaskGuideForward As C1.Win.C1Command.C1CommandLink
    Private WithEvents C1CommandTaskGuideIndex As C1.Win.C1Command.C1Command
    Private WithEvents C1CommandLinkTaskGuideIndex As C1.Win.C1Command.C1CommandLink
    Private WithEvents C1CommandTaskGuideForward As C1.Win.C1Command.C1Command
    Private WithEvents C1CommandTaskGuideContents As C1.Win.C1Command.C1Command
    Private WithEvents C1CommandTaskGuideSearch As C1.Win.C1Command.C1Command
    Private WithEvents C1CommandLinkTaskGuideSearch As C1.Win.C1Command.C1CommandLink
    Private WithEvents C1CommandTaskGuidePin As C1.Win.C1Command.C1Command
    Private WithEvents C1CommandLinkTaskGuidePin As C1.Win.C1Command.C1CommandLink
    Private WithEvents RibbonTabCFA As C1.Win.C1Ribbon.RibbonTab
    Private WithEvents RibbonTabFMIP As C1.Win.C1Ribbon.RibbonTab
    Private WithEvents RibbonTabFundingPosition As C1.Win.C1Ribbon.RibbonTab
    Private WithEvents RibbonTabForestDevelopment As C1.Win.C1Ribbon.RibbonTab
    Private WithEvents RibbonTabTimberSales As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Private WithEvents RibbonButtonAppMenuSelectRegion As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonAppMenuSelectReportingPeriod As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator2 As C1.Win.C1Ribbon.RibbonSeparator
    Private WithEvents RibbonMenuAppMenuHelp As C1.Win.C1Ribbon.RibbonMenu
    Private WithEvents RibbonButtonAppMenuHelpHelp As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonAppMenuHelpAbout As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents PanelCatalogOfForestAcresContents As Windows.Forms.Panel
    Private WithEvents PanelForestManagementContents As Windows.Forms.Panel
    Private WithEvents PanelFundingPositionContents As Windows.Forms.Panel
    Private WithEvents PanelForestDevelopmentContents As Windows.Forms.Panel
    Private WithEvents PanelTimberSalesContents As Windows.Forms.Panel
    Private WithEvents C1LabelPanelFundingPositionContents As C1.Win.C1Input.C1Label
    Private WithEvents PanelHomeContents As Windows.Forms.Panel
    Private WithEvents C1LabelPanelHomeContents As C1.Win.C1Input.C1Label
    Private WithEvents RibbonTabHome As C1.Win.C1Ribbon.RibbonTab

    #End Region

End Class
