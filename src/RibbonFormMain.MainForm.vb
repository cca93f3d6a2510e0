' Builds and runs the main ribbon window. The constructor gives each ribbon tab a per-area state
' object through the tab's Tag. It then puts command objects in the Tags of the mode and action
' buttons, each command bound to the state object of its own tab. Load hides the progress
' indicators, sizes the task guide column, refreshes the application state UI, loads the help
' topic map, and makes the catalog-of-forest-acres state current before redrawing. The IMainForm
' members expose the form's ribbon groups, selectors, splitter panels and status-bar labels, so
' the state objects can drive the UI without reaching the designer controls directly. Event
' handlers keep the task guide column and its navigation commands in step with the dynamic help
' browser, and hand data-source, log-on, log-off and region changes to the current application
' state before refreshing the UI.
Imports System.ComponentModel
Imports C1.Win.C1Ribbon
Partial Public Class RibbonFormMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm
    Implements IMainForm

    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses can bind to their events, as
    ''' the log-on and log-off click handlers below do.
    ''' </summary>
    Private WithEvents RibbonToggleButtonFMIPDistributions As C1.Win.C1Ribbon.RibbonToggleButton
    Private WithEvents RibbonToggleButtonFMIPAccomplishments As C1.Win.C1Ribbon.RibbonToggleButton
    Private WithEvents RibbonProgressBarMain As C1.Win.C1Ribbon.RibbonProgressBar
    Private WithEvents RibbonToggleButtonFMIPRegionalDistributions As C1.Win.C1Ribbon.RibbonToggleButton
    Private WithEvents RibbonLabelUserName As C1.Win.C1Ribbon.RibbonLabel
    Private WithEvents RibbonButtonAppMenuLogOn As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonButtonAppMenuLogOff As C1.Win.C1Ribbon.RibbonButton
    Private WithEvents RibbonLabelProgressMessage As C1.Win.C1Ribbon.RibbonLabel

    ''' <summary>
    ''' One logger for the class, named after the declaring type found by reflection, so the
    ''' Start/End debug traces written by the methods below are grouped under this form's type.
    ''' </summary>
    Private ReadOnly Logger As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

    ''' <summary>
    ''' The order matters. InitializeComponent must create the controls first.
    ''' InitializeMainFormStates must store the tab states in the tab Tags before InitializeCommands
    ''' reads them back by casting those Tags.
    ''' </summary>
    Public Sub New()
        Logger.Debug("X---X New - Start")
        Me.InitializeComponent()
        Me.InitializeMainFormStates()

        Me.InitializeCommands()
        ' Setup Task Guide
        Me.C1DynamicHelpTaskGuide.HelpSource = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\InFoDat2015.chm"
        Me.C1DynamicHelpTaskGuide.Resolver = New DynamicHelpCustomUIElementResolver
        Logger.Debug("X---X New - End")
    End Sub

    ''' <summary>
    ''' Each tab's Tag carries the state object for that area, built with this form and the panel
    ''' that area draws into. InitializeCommands and Load recover these objects by casting the Tag
    ''' with CType. The type stored here must therefore match each of those casts, or an
    ''' InvalidCastException is thrown while the form is being built or loaded.
    ''' </summary>
    Private Sub InitializeMainFormStates()
        Logger.Debug("X---X InitializeMainFormStates - Start")
        Me.RibbonTabCFA.Tag = New StateMainFormCatalogOfForestAcres(Me, Me.PanelCatalogOfForestAcresContents)
        Me.RibbonTabFMIP.Tag = New StateMainFormForestManagement(Me, Me.PanelForestManagementContents)
        Me.RibbonTabForestDevelopment.Tag = New StateMainFormForestDevelopment(Me, Me.PanelForestDevelopmentContents)
        Me.RibbonTabTimberSales.Tag = New StateMainFormTimberSales(Me, Me.PanelTimberSalesContents)
        Logger.Debug("X---X InitializeMainFormStates - End")
    End Sub

    Private Sub InitializeCommands()
        Logger.Debug("X---X InitializeCommands - Start")
        Me.InitializeForestDevelopmentCommands()
        Me.InitializeTimberSalesCommands()
        Me.InitializeFMIPCommands()
        Logger.Debug("X---X InitializeCommands - End")
    End Sub

    ''' <summary>
    ''' Binds the Forest Development mode toggles and the edit/add/remove buttons to command objects
    ''' that all share one tab state instance. For example, the Requests toggle gets a
    ''' SelectFDModeCommand carrying FDTSModeType.Requests, while Inventory and Accomplishments
    ''' differ only by the mode value passed.
    ''' </summary>
    Private Sub InitializeForestDevelopmentCommands()
        Logger.Debug("X---X InitializeForestDevelopmentCommands - Start")
        Dim LocalMainTabState As StateMainFormForestDevelopment =
            CType(Me.RibbonTabForestDevelopment.Tag, StateMainFormForestDevelopment)
        Me.RibbonToggleButtonFDAccomplishments.Tag =
            New SelectFDModeCommand(LocalMainTabState, FDTSModeType.Accomplishments)
        Me.RibbonToggleButtonFDInventory.Tag =
            New SelectFDModeCommand(LocalMainTabState, FDTSModeType.Inventory)
        Me.RibbonToggleButtonFDRequests.Tag =
            New SelectFDModeCommand(LocalMainTabState, FDTSModeType.Requests)
        Me.RibbonButtonFDActionEdit.Tag = New FDActionEditCommand(LocalMainTabState)
        Me.RibbonButtonFDActionAdd.Tag = New FDActionAddCommand(LocalMainTabState)
        Me.RibbonButtonFDActionRemove.Tag = New FDActionRemoveCommand(LocalMainTabState)
        Logger.Debug("X---X InitializeForestDevelopmentCommands - End")
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Forest Development, but only the three action buttons receive
    ''' commands here; no mode toggles are wired for the Timber Sales tab.
    ''' </summary>
    Private Sub InitializeTimberSalesCommands()
        Logger.Debug("X---X InitializeTimberSalesCommands - Start")
        Dim LocalMainTabState As StateMainFormTimberSales =
            CType(Me.RibbonTabTimberSales.Tag, StateMainFormTimberSales)
        Me.RibbonButtonTSActionEdit.Tag = New TSActionEditCommand(LocalMainTabState)
        Me.RibbonButtonTSActionAdd.Tag = New TSActionAddCommand(LocalMainTabState)
        Me.RibbonButtonTSActionRemove.Tag = New TSActionRemoveCommand(LocalMainTabState)
        Logger.Debug("X---X InitializeTimberSalesCommands - End")
    End Sub

    ''' <summary>
    ''' Binds the FMIP mode toggles and history action buttons to commands sharing the forest
    ''' management tab state. The cast succeeds only because InitializeMainFormStates already stored
    ''' a StateMainFormForestManagement in RibbonTabFMIP.Tag.
    ''' </summary>
    Private Sub InitializeFMIPCommands()
        Logger.Debug("X---X InitializeFMIPCommands - Start")
        Dim LocalMainTabState As StateMainFormForestManagement = CType(Me.RibbonTabFMIP.Tag, StateMainFormForestManagement)
        Me.RibbonToggleButtonFMIPStatus.Tag = New SelectFMIPModeCommand(LocalMainTabState, FMIPModeType.Status)
        Me.RibbonToggleButtonFMIPDistributions.Tag = New SelectFMIPModeCommand(LocalMainTabState, FMIPModeType.Distributions)
        Me.RibbonToggleButtonFMIPAccomplishments.Tag = New SelectFMIPModeCommand(LocalMainTabState, FMIPModeType.Accomplishments)
        ' The regional toggle uses a different command class but passes the same
        ' FMIPModeType.Distributions as the plain distributions toggle, so the two buttons differ
        ' by command type, not by mode value.
        Me.RibbonToggleButtonFMIPRegionalDistributions.Tag = New SelectFMIPModeRegionalCommand(LocalMainTabState, FMIPModeType.Distributions)
        Me.RibbonButtonFMIPActionEdit.Tag = New FMIPHistoryEditCommand(LocalMainTabState)
        Me.RibbonButtonFMIPActionAdd.Tag = New FMIPHistoryAddCommand(LocalMainTabState)
        Me.RibbonButtonFMIPActionRemove.Tag = New FMIPHistoryRemoveCommand(LocalMainTabState)
        Logger.Debug("X---X InitializeFMIPCommands - End")
    End Sub

#Region " IMainForm Implementation "
    ''' <summary>
    ''' Shadows hides the base Icon so that a public property of the same name can implement the
    ''' interface member. Get and set pass straight to the base form, so setting the icon through
    ''' IMainForm or on the form changes the same window icon.
    ''' </summary>
    Public Shadows Property Icon() As Icon Implements IMainForm.Icon
        Get
            Return MyBase.Icon
        End Get
        Set(ByVal value As Icon)
            MyBase.Icon = value
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to the base Text, the window caption, so IMainForm callers and the
    ''' form itself see one value.
    ''' </summary>
    Public Overloads Property Text() As String Implements IMainForm.Text
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before Load runs, because Load reads AppState, which dereferences this
    ''' context.
    ''' </summary>
    Public Property ApplicationContext As IInFoDatApplicationContext Implements IMainForm.ApplicationContext
    ''' <summary>
    ''' Nothing is cached here: each read asks ApplicationContext for its CurrentApplicationState,
    ''' so callers always get whichever state the context holds at that moment.
    ''' </summary>
    Public ReadOnly Property AppState As IStateApplication Implements IMainForm.AppState
        Get
            Return ApplicationContext.CurrentApplicationState
        End Get
    End Property
    ''' <summary>
    ''' Holds the state of the tab currently driving the form. Load sets it to the
    ''' catalog-of-forest-acres state, and the region handler redraws through whatever state it
    ''' holds then.
    ''' </summary>
    Public Property MainTabState As StateMainForm Implements IMainForm.MainTabState

    ''' <summary>
    ''' Reports the theme currently applied by the form's theme controller.
    ''' </summary>
    Public ReadOnly Property ApplicationThemeName As String Implements IMainForm.ApplicationThemeName
        Get
            Return C1ThemeControllerMain.Theme
        End Get
    End Property

    ''' <summary>
    ''' Returns the ribbon's live tab collection, not a copy of the tabs, so callers can reach each
    ''' tab and its Tag state object.
    ''' </summary>
    Public ReadOnly Property ApplicationTabs() As RibbonTabCollection Implements IMainForm.ApplicationTabs
        Get
            Return Me.C1RibbonMain.Tabs
        End Get
    End Property

    ''' <summary>
    ''' The region and period status-bar labels are exposed as plain strings, so state objects can
    ''' update the status bar without holding the label controls.
    ''' </summary>
    Public Property SelectedRegionStatusBarLabelText As String Implements IMainForm.SelectedRegionStatusBarLabelText
        Get
            Return Me.RibbonLabelStatusBarRegion.Text
        End Get
        Set(value As String)
            Me.RibbonLabelStatusBarRegion.Text = value
        End Set
    End Property

    Public Property SelectedPeriodStatusBarLabelText As String Implements IMainForm.SelectedPeriodStatusBarLabelText
        Get
            Return Me.RibbonLabelStatusBarPeriod.Text
        End Get
        Set(value As String)
            Me.RibbonLabelStatusBarPeriod.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the status strings, the progress label and bar are returned as controls, so callers
    ''' set Visible, Text and progress values themselves. Load starts both of them hidden.
    ''' </summary>
    Public ReadOnly Property MainProgressMessage As RibbonLabel Implements IMainForm.MainProgressMessage
        Get
            Return Me.RibbonLabelProgressMessage
        End Get
    End Property
    Public ReadOnly Property MainStatusProgressBar As RibbonProgressBar Implements IMainForm.MainStatusProgressBar
        Get
            Return Me.RibbonProgressBarMain
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the data-source label's text, the visible half of the data-source display
    ''' in the status bar.
    ''' </summary>
    Public Property MainStatusDataSourceName As String Implements IMainForm.MainStatusDataSourceName
        Get
            Return Me.RibbonLabelMainDataSourceName.Text
        End Get
        Set(value As String)
            Me.RibbonLabelMainDataSourceName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same label as MainStatusDataSourceName, so the name and its tooltip are two views
    ''' of one control.
    ''' </summary>
    Public Property MainStatusDataSourceToolTip As String Implements IMainForm.MainStatusDataSourceToolTip
        Get
            Return Me.RibbonLabelMainDataSourceName.ToolTip
        End Get
        Set(value As String)
            Me.RibbonLabelMainDataSourceName.ToolTip = value
        End Set
    End Property

    Public Property MainUserName As String Implements IMainForm.MainUserName
        Get
            Return Me.RibbonLabelUserName.Text
        End Get
        Set(value As String)
            Me.RibbonLabelUserName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this stores the flag and immediately re-applies the task guide layout through
    ''' SetupTaskGuide. As a result, the toggle button's visibility and the column width follow the
    ''' new value even after Load has run.
    ''' </summary>
    Public Property TaskGuideFeatureIsActive As Boolean Implements IMainForm.TaskGuideFeatureIsActive
        Get
            Return Me.FormTaskGuideIsActive
        End Get
        Set(ByVal value As Boolean)
            Me.FormTaskGuideIsActive = value
            Me.SetupTaskGuide()
        End Set
    End Property
    ' ==============================================================================================
    ' Ribbon Form layout
    ' ==============================================================================================
    ' Local UI Elements for Application Menu
    Public ReadOnly Property ApplicationMenuChooseDatabase() As RibbonButton Implements IMainForm.ApplicationMenuChooseDatabase
        Get
            Return Me.RibbonButtonAppMenuChooseDatasource
        End Get
    End Property
    Public ReadOnly Property ApplicationMenuSelectRegion() As RibbonButton Implements IMainForm.ApplicationMenuSelectRegion
        Get
            Return Me.RibbonButtonAppMenuSelectRegion
        End Get
    End Property
    Public ReadOnly Property ApplicationMenuSelectPeriod() As RibbonButton Implements IMainForm.ApplicationMenuSelectPeriod
        Get
            Return Me.RibbonButtonAppMenuSelectReportingPeriod
        End Get
    End Property
    Public ReadOnly Property ApplicationMenuLogOn() As RibbonButton Implements IMainForm.ApplicationMenuLogOn
        Get
            Return Me.RibbonButtonAppMenuLogOn
        End Get
    End Property
    Public ReadOnly Property ApplicationMenuLogOff() As RibbonButton Implements IMainForm.ApplicationMenuLogOff
        Get
            Return Me.RibbonButtonAppMenuLogOff
        End Get
    End Property

    ' Local UI Elements for Catalog of Forest Acres
    Public ReadOnly Property CFAReservationGroup() As RibbonGroup Implements IMainForm.CFAReservationGroup
        Get
            Return Me.RibbonGroupCFAReservations
        End Get
    End Property
    Public ReadOnly Property CFAReservationSelector() As RibbonComboBox Implements IMainForm.CFAReservationSelector
        Get
            Return Me.RibbonComboBoxCFAReservations
        End Get
    End Property
    Public ReadOnly Property CFAReportGroup() As RibbonGroup Implements IMainForm.CFAReportGroup
        Get
            Return Me.RibbonGroupCFAReports
        End Get
    End Property
    Public ReadOnly Property CFAReportSelector() As RibbonComboBox Implements IMainForm.CFAReportSelector
        Get
            Return Me.RibbonComboBoxCFAReports
        End Get
    End Property
    ''' <summary>
    ''' This splitter panel is a separate object from PanelCatalogOfForestAcresContents, which is
    ''' the panel given to the CFA tab state in InitializeMainFormStates.
    ''' </summary>
    Public ReadOnly Property CFAEntryPanel As C1.Win.C1SplitContainer.C1SplitterPanel Implements IMainForm.CFAEntryPanel
        Get
            Return Me.C1SplitterPanelCFAContent
        End Get
    End Property

    ' Local UI Elements for Forest Development
    Public ReadOnly Property FDModeGroup() As RibbonGroup Implements IMainForm.FDModeGroup
        Get
            Return Me.RibbonGroupFDMode
        End Get
    End Property
    Public ReadOnly Property FDActionsManagementGroup() As RibbonGroup Implements IMainForm.FDActionsManagementGroup
        Get
            Return Me.RibbonGroupFDActionsManagement
        End Get
    End Property
    ''' <summary>
    ''' Of the three Forest Development action buttons, only Edit has an IMainForm accessor in this
    ''' class; Add and Remove are reached here only through their command Tags.
    ''' </summary>
    Public ReadOnly Property FDActionEditButton() As RibbonButton Implements IMainForm.FDActionEditButton
        Get
            Return Me.RibbonButtonFDActionEdit
        End Get
    End Property
    Public ReadOnly Property FDReportGroup() As RibbonGroup Implements IMainForm.FDReportGroup
        Get
            Return Me.RibbonGroupFDReports
        End Get
    End Property
    Public ReadOnly Property FDReportSelector() As RibbonComboBox Implements IMainForm.FDReportSelector
        Get
            Return Me.RibbonComboBoxFDReports
        End Get
    End Property

    ''' <summary>
    ''' The actions list and the action editor live in separate splitter panels, so each can be
    ''' filled or cleared independently.
    ''' </summary>
    Public ReadOnly Property FDActionsListPanel As C1.Win.C1SplitContainer.C1SplitterPanel Implements IMainForm.FDActionsListPanel
        Get
            Return Me.C1SplitterPanelFDActionsList
        End Get
    End Property

    Public ReadOnly Property FDActionEditPanel As C1.Win.C1SplitContainer.C1SplitterPanel Implements IMainForm.FDActionEditPanel
        Get
            Return Me.C1SplitterPanelFDActionEdit
        End Get
    End Property

    ' Local UI Elements for Timber Sales
    Public ReadOnly Property TSActionsManagementGroup() As RibbonGroup Implements IMainForm.TSActionsManagementGroup
        Get
            Return Me.RibbonGroupTSActionsManagement
        End Get
    End Property
    Public ReadOnly Property TSReportGroup() As RibbonGroup Implements IMainForm.TSReportGroup
        Get
            Return Me.RibbonGroupTSReports
        End Get
    End Property
    Public ReadOnly Property TSReportSelector() As RibbonComboBox Implements IMainForm.TSReportSelector
        Get
            Return Me.RibbonComboBoxTSReports
        End Get
    End Property
    Public ReadOnly Property TSActionsListPanel As C1.Win.C1SplitContainer.C1SplitterPanel Implements IMainForm.TSActionsListPanel
        Get
            Return Me.C1SplitterPanelTSActionsList
        End Get
    End Property

    Public ReadOnly Property TSActionEditPanel As C1.Win.C1SplitContainer.C1SplitterPanel Implements IMainForm.TSActionEditPanel
        Get
            Return Me.C1SplitterPanelTSActionEdit
        End Get
    End Property

    ' Local UI Elements for Forest Management Inventory Plan
    Public ReadOnly Property FMIPModeGroup() As RibbonGroup Implements IMainForm.FMIPModeGroup
        Get
            Return Me.RibbonGroupFMIPMode
        End Get
    End Property

    Public ReadOnly Property FMIPActionsManagementGroup() As RibbonGroup Implements IMainForm.FMIPActionsManagementGroup
        Get
            Return Me.RibbonGroupFMIPActionsManagement
        End Get
    End Property

    Public ReadOnly Property FMIPReservationGroup() As RibbonGroup Implements IMainForm.FMIPReservationGroup
        Get
            Return Me.RibbonGroupFMIPReservations
        End Get
    End Property

    ''' <summary>
    ''' The reservation selector and the component selector are two separate combo boxes, each
    ''' returned as the control itself.
    ''' </summary>
    Public ReadOnly Property FMIPReservationSelector() As RibbonComboBox Implements IMainForm.FMIPReservationSelector
        Get
            Return Me.RibbonComboBoxFMIPReservations
        End Get
    End Property
    Public ReadOnly Property FMIPComponentSelector() As RibbonComboBox Implements IMainForm.FMIPComponentSelector
        Get
            Return Me.RibbonComboBoxFMIPComponents
        End Get
    End Property

    Public ReadOnly Property FMIPReportGroup() As RibbonGroup Implements IMainForm.FMIPReportGroup
        Get
            Return Me.RibbonGroupFMIPReports
        End Get
    End Property

    Public ReadOnly Property FMIPReportSelector() As RibbonComboBox Implements IMainForm.FMIPReportSelector
        Get
            Return Me.RibbonComboBoxFMIPReports
        End Get
    End Property

    ''' <summary>
    ''' The list panel maps to the main content splitter panel and the entry panel to the detail
    ''' one, matching the list/edit split used by the other tabs.
    ''' </summary>
    Public ReadOnly Property FMIPListPanel As C1.Win.C1SplitContainer.C1SplitterPanel Implements IMainForm.FMIPListPanel
        Get
            Return Me.C1SplitterPanelFMIPContentMain
        End Get
    End Property
    Public ReadOnly Property FMIPEntryPanel As C1.Win.C1SplitContainer.C1SplitterPanel Implements IMainForm.FMIPEntryPanel
        Get
            Return Me.C1SplitterPanelFMIPContentDetail
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The progress message and progress bar start hidden with an empty message, so nothing shows
    ''' until an operation turns them on. Before SetupTaskGuide runs, the designer width of column 1
    ''' is saved into TaskGuideWidth.
    ''' </summary>
    Private Sub RibbonFormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Logger.Debug("X---X Load - Start")
        Me.RibbonLabelProgressMessage.Visible = False
        Me.RibbonLabelProgressMessage.Text = String.Empty
        Me.RibbonProgressBarMain.Visible = False

        ' Initialize Task Guide Settings
        Me.TaskGuideWidth = Me.C1SizerMain.Grid.Columns(1).Size
        ' Initialize Application State
        AppState.UpdateApplicationStateUI()
        ' This call must come after TaskGuideWidth is captured. When the guide is inactive, it
        ' sets column 1 to 0, and capturing the width afterwards would save 0, so pressing the
        ' toggle later would restore a zero-width column.
        Me.SetupTaskGuide()
        ' With KeyPreview on, the form receives key events before the focused control does.
        Me.KeyPreview = True
        ' The topic map is loaded and then refreshed; both steps run after the help source and
        ' resolver were set in the constructor.
        Me.C1DynamicHelpTaskGuide.TopicMap.Load()
        Me.C1DynamicHelpTaskGuide.TopicMap.Refresh()
        ' The application state UI is refreshed a second time here, now that the task guide and
        ' topic map have been set up.
        AppState.UpdateApplicationStateUI()
        ' The CFA tab's state becomes the initial MainTabState, so the catalog-of-forest-acres
        ' area is the one drawn first.
        Me.MainTabState = CType(Me.RibbonTabCFA.Tag, StateMainForm)
        ' Report selection lists are loaded before the current tab state redraws the form with
        ' UpdateMainFormUI.
        Me.LoadReportSelectionLists()
        Me.MainTabState.UpdateMainFormUI()
        Logger.Debug("X---X Load - End")
    End Sub

    ''' <summary>
    ''' When the ribbon's visual style changes, the sizer's second gradient color is re-read from
    ''' the new style's color set, so the main layout background follows the ribbon style.
    ''' </summary>
    Private Sub RibbonFormMain_VisualStyleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisualStyleChanged
        Logger.Debug("X---X VisualStyleChanged - Start")
        Me.C1SizerMain.Gradient.BackColor2 = Me.RibbonStyle.ColorSet(CType(33, StyleColor))
        Logger.Debug("X---X VisualStyleChanged - End")
    End Sub

    ''' <summary>
    ''' Hooks the browser's CanGoBack and CanGoForward change events to the same handler used for
    ''' topic changes. Then either shows the toggle, pressed, with column 1 at the saved width, or
    ''' unpresses and hides the toggle and collapses column 1 to 0. The column size is set
    ''' explicitly after Pressed, so the layout is right whether or not the PressedChanged handler
    ''' also runs.
    ''' </summary>
    Private Sub SetupTaskGuide()
        Logger.Debug("X---X SetupTaskGuide - Start")
        AddHandler Me.C1DynamicHelpTaskGuide.Browser.CanGoBackChanged,
            AddressOf Me.TaskGuide_CurrentTopicChanged
        AddHandler Me.C1DynamicHelpTaskGuide.Browser.CanGoForwardChanged,
            AddressOf Me.TaskGuide_CurrentTopicChanged
        If (Me.FormTaskGuideIsActive) Then
            Me.RibbonToggleButtonConfigTBMainTaskGuide.Visible = True
            Me.RibbonToggleButtonConfigTBMainTaskGuide.Pressed = True
            Me.C1SizerMain.Grid.Columns(1).Size = Me.TaskGuideWidth
        Else
            Me.RibbonToggleButtonConfigTBMainTaskGuide.Pressed = False
            Me.RibbonToggleButtonConfigTBMainTaskGuide.Visible = False
            Me.C1SizerMain.Grid.Columns(1).Size = 0
        End If
        Logger.Debug("X---X SetupTaskGuide - End")
    End Sub

    ''' <summary>
    ''' Detaches the help browser handlers when the form closes, through ShutdownTaskGuide.
    ''' </summary>
    Private Sub RibbonFormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Logger.Debug("X---X FormClosed - Start")
        Me.ShutdownTaskGuide()
        Logger.Debug("X---X FormClosed - End")
    End Sub

    ''' <summary>
    ''' Removes the two CanGoBack/CanGoForward registrations that SetupTaskGuide added, leaving the
    ''' handler wired only through its own Handles clause.
    ''' </summary>
    Private Sub ShutdownTaskGuide()
        Logger.Debug("X---X ShutdownTaskGuide - Start")
        RemoveHandler Me.C1DynamicHelpTaskGuide.Browser.CanGoBackChanged,
            AddressOf Me.TaskGuide_CurrentTopicChanged
        RemoveHandler Me.C1DynamicHelpTaskGuide.Browser.CanGoForwardChanged,
            AddressOf Me.TaskGuide_CurrentTopicChanged
        Logger.Debug("X---X ShutdownTaskGuide - End")
    End Sub

#Region "Ribbon Toggle Command Handling - Toggle Dynamic Help"
    ''' <summary>
    ''' Opens the Contents tab of the external help. Any exception is caught and reported to the
    ''' user in a message box; it is not logged and does not propagate out of the click.
    ''' </summary>
    Private Sub RibbonButtonConfigTBMainHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButtonConfigTBMainHelp.Click
        Logger.Debug("X---X RibbonButtonConfigTBMainHelp_Click - Start")
        Try
            Me.C1DynamicHelpTaskGuide.ShowExternalHelp(C1.Win.C1DynamicHelp.HelpTab.Contents)
        Catch ex As System.Exception
            MessageBox.Show("Table of Contents for Help not available.")
        End Try
        Logger.Debug("X---X RibbonButtonConfigTBMainHelp_Click - End")
    End Sub

    ''' <summary>
    ''' Hiding the guide saves the current width before collapsing the column. For example, if the
    ''' user dragged column 1 to 250, TaskGuideWidth becomes 250 and the column becomes 0; pressing
    ''' again restores 250. The tooltip always names the action the next press will perform.
    ''' </summary>
    Private Sub RibbonToggleButtonConfigTBMainTaskGuide_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonToggleButtonConfigTBMainTaskGuide.PressedChanged
        Logger.Debug("X---X RibbonToggleButtonConfigTBMainTaskGuide_PressedChanged - Start")
        If (Me.RibbonToggleButtonConfigTBMainTaskGuide.Pressed) Then
            Me.RibbonToggleButtonConfigTBMainTaskGuide.ToolTip = "Hide Task Guide"
            Me.C1SizerMain.Grid.Columns(1).Size = Me.TaskGuideWidth
        Else
            Me.RibbonToggleButtonConfigTBMainTaskGuide.ToolTip = "Show Task Guide"
            Me.TaskGuideWidth = Me.C1SizerMain.Grid.Columns(1).Size
            Me.C1SizerMain.Grid.Columns(1).Size = 0
        End If
        Logger.Debug("X---X RibbonToggleButtonConfigTBMainTaskGuide_PressedChanged - End")
    End Sub

    ''' <summary>
    ''' Steps the help browser back one topic. The button's enabled state is kept current by
    ''' TaskGuide_CurrentTopicChanged.
    ''' </summary>
    Private Sub C1CommandTaskGuideBack_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTaskGuideBack.Click
        Logger.Debug("X---X C1CommandTaskGuideBack_Click - Start")
        Me.C1DynamicHelpTaskGuide.Browser.GoBack()
        Logger.Debug("X---X C1CommandTaskGuideBack_Click - End")
    End Sub

    ''' <summary>
    ''' Steps the help browser forward one topic, enabled under the same rule as the back command.
    ''' </summary>
    Private Sub C1CommandTaskGuideForward_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTaskGuideForward.Click
        Logger.Debug("X---X C1CommandTaskGuideForward_Click - Start")
        Me.C1DynamicHelpTaskGuide.Browser.GoForward()
        Logger.Debug("X---X C1CommandTaskGuideForward_Click - End")
    End Sub

    ''' <summary>
    ''' Runs on CurrentTopicChanged through its Handles clause, and on the browser's
    ''' CanGoBackChanged and CanGoForwardChanged through SetupTaskGuide. The back and forward
    ''' commands are therefore enabled exactly when the browser history allows a move.
    ''' </summary>
    Private Sub TaskGuide_CurrentTopicChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DynamicHelpTaskGuide.CurrentTopicChanged
        Logger.Debug("X---X TaskGuide_CurrentTopicChanged - Start")
        Me.C1CommandTaskGuideBack.Enabled = Me.C1DynamicHelpTaskGuide.Browser.CanGoBack
        Me.C1CommandTaskGuideForward.Enabled = Me.C1DynamicHelpTaskGuide.Browser.CanGoForward
        Logger.Debug("X---X TaskGuide_CurrentTopicChanged - End")
    End Sub

    Private Sub C1CommandTaskGuideContents_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTaskGuideContents.Click
        Logger.Debug("X---X C1CommandTaskGuideContents_Click - Start")
        Try
            ' As with the ribbon Help button, a missing help file becomes a message box.
            Me.C1DynamicHelpTaskGuide.ShowExternalHelp(C1.Win.C1DynamicHelp.HelpTab.Contents)
        Catch ex1 As System.Exception
            MessageBox.Show("Table of Contents for Help not available.")
        End Try
        Logger.Debug("X---X C1CommandTaskGuideContents_Click - End")
    End Sub

    ''' <summary>
    ''' Same pattern as Contents, but opens the Index tab and shows its own message when the index
    ''' cannot be opened.
    ''' </summary>
    Private Sub C1CommandTaskGuideIndex_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTaskGuideIndex.Click
        Logger.Debug("X---X C1CommandTaskGuideIndex_Click - Start")
        Try
            Me.C1DynamicHelpTaskGuide.ShowExternalHelp(C1.Win.C1DynamicHelp.HelpTab.Index)
        Catch ex As System.Exception
            MessageBox.Show("Index for Help not available.")
        End Try
        Logger.Debug("X---X C1CommandTaskGuideIndex_Click - End")
    End Sub

    ''' <summary>
    ''' Same pattern again for the Search tab, with a message naming Find.
    ''' </summary>
    Private Sub C1CommandTaskGuideSearch_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTaskGuideSearch.Click
        Logger.Debug("X---X C1CommandTaskGuideSearch_Click - Start")
        Try
            Me.C1DynamicHelpTaskGuide.ShowExternalHelp(C1.Win.C1DynamicHelp.HelpTab.Search)
        Catch ex As System.Exception
            MessageBox.Show("Find for Help not available.")
        End Try
        Logger.Debug("X---X C1CommandTaskGuideSearch_Click - End")
    End Sub

    ''' <summary>
    ''' IsPinnedDown follows the check state. The image and tooltip switch between the pinned and
    ''' unpinned resources, so the button always shows the current pin state.
    ''' </summary>
    Private Sub C1CommandTaskGuidePin_CheckedChanged(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.CheckedChangedEventArgs) Handles C1CommandTaskGuidePin.CheckedChanged
        Logger.Debug("X---X C1CommandTaskGuidePin_CheckedChanged - Start")
        Me.C1DynamicHelpTaskGuide.IsPinnedDown = Me.C1CommandTaskGuidePin.Checked
        If (Me.C1CommandTaskGuidePin.Checked) Then
            Me.C1CommandTaskGuidePin.Image = My.Resources.Pinned
            Me.C1CommandTaskGuidePin.ToolTipText = "Pinned topic"
        Else
            Me.C1CommandTaskGuidePin.Image = My.Resources.Unpinned
            Me.C1CommandTaskGuidePin.ToolTipText = "Pin topic"
        End If
        Logger.Debug("X---X C1CommandTaskGuidePin_CheckedChanged - End")
    End Sub
#End Region


#Region "Other Application Menu Button Handling"

    ''' <summary>
    ''' Any file chosen in the dialog is passed to the application state as the data source; a
    ''' cancelled dialog leaves it unchanged. The application state UI is refreshed after the dialog
    ''' closes in both cases.
    ''' </summary>
    Private Sub RibbonButtonChooseDatasource_Click(sender As Object, e As EventArgs) Handles RibbonButtonAppMenuChooseDatasource.Click
        Logger.Debug("X---X RibbonButtonChooseDatasource_Click - Start")
        Using openDlg As New System.Windows.Forms.OpenFileDialog
            If openDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                AppState.OpenDataSource(openDlg.FileName)
            End If
        End Using

        ' Update UI
        AppState.UpdateApplicationStateUI()
        Logger.Debug("X---X RibbonButtonChooseDatasource_Click - End")
    End Sub

    ''' <summary>
    ''' Each log-on or log-off call is followed by UpdateApplicationStateUI, so the menu and status
    ''' bar reflect the new state straight away.
    ''' </summary>
    Private Sub RibbonButtonAppMenuLogOn_Click(sender As Object, e As EventArgs) Handles RibbonButtonAppMenuLogOn.Click
        Logger.Debug("X---X RibbonButtonAppMenuLogOn_Click - Start")
        AppState.LogOn()
        AppState.UpdateApplicationStateUI()
        Logger.Debug("X---X RibbonButtonAppMenuLogOn_Click - End")
    End Sub
    Private Sub RibbonButtonAppMenuLogOff_Click(sender As Object, e As EventArgs) Handles RibbonButtonAppMenuLogOff.Click
        Logger.Debug("X---X RibbonButtonAppMenuLogOff_Click - Start")
        AppState.LogOff()
        AppState.UpdateApplicationStateUI()
        Logger.Debug("X---X RibbonButtonAppMenuLogOff_Click - End")
    End Sub

    ''' <summary>
    ''' The region can be changed only when the application state reports no unsaved data; otherwise
    ''' the click does nothing and shows no message. On OK, the chosen region is assigned and the
    ''' state UI refreshed; Cancel skips both.
    ''' </summary>
    Private Sub C1CommandAppMenuSelectRegion_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandAppMenuSelectRegion.Click
        Logger.Debug("X---X C1CommandAppMenuSelectRegion_Click - Start")
        If Not AppState.HasUnsavedData Then
            Using SelectionDlg As New RibbonFormRegionSelection
                Dim LocalAppState As IStateApplication = AppState()
                ' The dialog is filled from the application state's region list before it is
                ' shown, so it can only offer the regions that state provides.
                SelectionDlg.RegionSelectionList = LocalAppState.RegionSelectionList

                If SelectionDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    LocalAppState.AssignSelectedRegion(SelectionDlg.SelectedRegion)
                    LocalAppState.UpdateApplicationStateUI()
                End If
                LocalAppState = Nothing
            End Using
            ' Runs once the dialog is disposed, whatever its result, so the current tab state
            ' redraws even when the region did not change.
            Me.MainTabState.UpdateMainFormUI()
            Logger.Debug("X---X C1CommandAppMenuSelectRegion_Click - End")
        End If
    End Sub

#End Region

End Class
