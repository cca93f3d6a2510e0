' Contract the main window offers to the rest of the program, so other code can drive the UI
' without a concrete form type. It hands out the C1 ribbon groups, combo-box selectors, buttons
' and splitter panels for each mode tab, plus status-bar texts and a progress bar. It also lets
' callers set the application context and main tab state. Callers fill the selector lists through
' the two Load methods and switch modes through the Select methods, whose arguments come from
' FDTSModeType and FMIPModeType.
Imports C1.Win.C1Ribbon
Imports C1.Win.C1SplitContainer

Public Interface IMainForm
  Inherits IDisposable

  Property Icon() As System.Drawing.Icon

    Property Text() As String
    ''' <summary>
    ''' Settable, so a context can be attached to an existing form instance, while AppState can only
    ''' be read.
    ''' </summary>
    Property ApplicationContext() As IInFoDatApplicationContext
    ReadOnly Property AppState() As IStateApplication

    Property MainTabState As StateMainForm

    ReadOnly Property ApplicationThemeName() As String

    ReadOnly Property ApplicationTabs() As C1.Win.C1Ribbon.RibbonTabCollection

    Property SelectedRegionStatusBarLabelText() As String
    Property SelectedPeriodStatusBarLabelText() As String

    ReadOnly Property MainProgressMessage() As RibbonLabel
    ReadOnly Property MainStatusProgressBar() As RibbonProgressBar
    Property MainStatusDataSourceName As String
    Property MainStatusDataSourceToolTip As String
    Property MainUserName As String

    Property TaskGuideFeatureIsActive() As Boolean

#Region "Backstage (Application Menu (Tab)) Members"
    ReadOnly Property ApplicationMenuChooseDatabase() As RibbonButton
    ReadOnly Property ApplicationMenuSelectRegion() As RibbonButton
    ReadOnly Property ApplicationMenuSelectPeriod() As RibbonButton
    ReadOnly Property ApplicationMenuLogOn() As RibbonButton
    ReadOnly Property ApplicationMenuLogOff() As RibbonButton

#End Region

#Region "CFA Mode (Tab)"

    ReadOnly Property CFAReservationGroup() As RibbonGroup
    ReadOnly Property CFAReservationSelector() As RibbonComboBox

    ReadOnly Property CFAReportGroup() As RibbonGroup
    ReadOnly Property CFAReportSelector() As RibbonComboBox

    ReadOnly Property CFAEntryPanel() As C1SplitterPanel
#End Region


#Region "FD Modes (Tab)"
    ReadOnly Property FDModeGroup As C1.Win.C1Ribbon.RibbonGroup
    ReadOnly Property FDActionsManagementGroup As C1.Win.C1Ribbon.RibbonGroup
    ReadOnly Property FDActionEditButton As RibbonButton

    ReadOnly Property FDReportGroup As C1.Win.C1Ribbon.RibbonGroup
    ReadOnly Property FDReportSelector As RibbonComboBox

    ReadOnly Property FDActionsListPanel As C1SplitterPanel
    ReadOnly Property FDActionEditPanel As C1SplitterPanel
#End Region

#Region "TS Modes (Tab)"

    ''' <summary>
    ''' Unlike the FD tab, the TS tab exposes no mode group or edit button through this interface.
    ''' </summary>
    ReadOnly Property TSActionsManagementGroup As C1.Win.C1Ribbon.RibbonGroup

    ReadOnly Property TSReportGroup As C1.Win.C1Ribbon.RibbonGroup
    ReadOnly Property TSReportSelector As RibbonComboBox

    ReadOnly Property TSActionsListPanel As C1SplitterPanel
    ReadOnly Property TSActionEditPanel As C1SplitterPanel

#End Region

#Region "FMIP Modes (Tab)"
    ReadOnly Property FMIPModeGroup As C1.Win.C1Ribbon.RibbonGroup
    ReadOnly Property FMIPActionsManagementGroup As C1.Win.C1Ribbon.RibbonGroup

    ReadOnly Property FMIPReservationGroup As RibbonGroup
    ReadOnly Property FMIPReservationSelector As RibbonComboBox

    ReadOnly Property FMIPComponentSelector As RibbonComboBox

    ReadOnly Property FMIPReportGroup As C1.Win.C1Ribbon.RibbonGroup
    ReadOnly Property FMIPReportSelector As RibbonComboBox

    ReadOnly Property FMIPListPanel As C1SplitterPanel
    ReadOnly Property FMIPEntryPanel As C1SplitterPanel

#End Region

    Sub LoadReservationSelectionLists()
   
    Sub LoadReportSelectionLists()

#Region "FD Specific Commands"
    Sub ClearFDModePressedState()
    ''' <summary>
    ''' FDTSModeType includes NoMode (-1) alongside the four mode values, so callers can pass it
    ''' here.
    ''' </summary>
    Sub SelectFDMode(ByVal mode As FDTSModeType)
#End Region

#Region "FMIP Specific Comands"
    Sub ClearFMIPModePressedState()
    ''' <summary>
    ''' FMIPModeType likewise includes NoMode (-1) besides Status, Distributions and
    ''' Accomplishments.
    ''' </summary>
    Sub SelectFMIPMode(ByVal mode As FMIPModeType)
#End Region

End Interface
