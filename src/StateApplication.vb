' Holds the application state that every concrete state shares: the context, the selected region,
' the fiscal period, the reservation list and the option panels, plus the actions the main form
' calls. Derived states override CheckForStateChange to decide which state comes next and put it
' into the context's CurrentApplicationState. Most public actions end by calling it, so a change
' of login or data source moves the application on. Region and period selections fetch
' reservations through a factory adapter and then ask the main form to reload its selection lists.
' UpdateApplicationStateUI resets the main form's status and menus to defaults that derived states
' then fill in.
Option Explicit On
Option Strict On

Imports C1.Win.C1Themes

Public Class StateApplication
    Implements IStateApplication

#Region " Class constants "

    ''' <summary>
    ''' Role name checked against the CSLA current user; only that role enables the database chooser
    ''' menu.
    ''' </summary>
    Private Const SuperAdminRoleName As String = "SuperAdministrator"

#End Region

#Region " Class variables "

    ''' <summary>
    ''' Required: the constructor throws when it is Nothing, so members dereference it without a
    ''' check.
    ''' </summary>
    Private StateApplicationContext As IInFoDatApplicationContext
    Private StateApplicationTitle As String = String.Empty
    ''' <summary>
    ''' Set by OpenDataSource or by a state's copy constructor; it is the only selection a new state
    ''' carries over from the previous one.
    ''' </summary>
    Private StateRegionSelectionList As IRegionList = Nothing
    ''' <summary>
    ''' Nothing until AssignSelectedRegion stores a region; RegionIsSelected and
    ''' FetchReservationListData depend on it.
    ''' </summary>
    Private StateSelectedRegion As IRegionListItem
    ''' <summary>
    ''' Starts at the current calendar year and quarter 1 each time a state object is built. Copy
    ''' constructors pass only the region list, so a state change resets region, period and
    ''' reservations to these defaults.
    ''' </summary>
    Private StateSelectedFiscalYear As Integer = Now.Year
    Private StateSelectedFiscalQuarter As Integer = 1
    Private StateReservationList As IReservationList
    ''' <summary>
    ''' Option panels keyed by page title; built lazily, once per state instance, and handed to the
    ''' options dialog.
    ''' </summary>
    Private StateOptionPanels As New Dictionary(Of String, Control)
    Private Logger As log4net.ILog

#End Region

#Region " Constructors "

    Public Sub New(context As IInFoDatApplicationContext)
        ' Each class in this hierarchy keeps its own private logger, named after its own type.
        Logger = log4net.LogManager.GetLogger(System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType)
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        ' Rejects a missing context before any field is set.
        If (context Is Nothing) Then ThrowContextParameterIsEmptyException()
        StateApplicationContext = context
        ' The title comes from the assembly's title attribute and does not change for the life of
        ' the object.
        StateApplicationTitle = My.Application.Info.Title

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Always throws ArgumentNullException naming the context parameter; it never returns normally.
    ''' </summary>
    Private Sub ThrowContextParameterIsEmptyException()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")
        Throw New ArgumentNullException("context", "context parameter can not be empty.")
    End Sub

#End Region

#Region " Public properties "

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property Title As String Implements IStateApplication.Title
        Get
            Return StateApplicationTitle
        End Get
    End Property

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property StateContext As IInFoDatApplicationContext Implements IStateApplication.StateContext
        Get
            Return StateApplicationContext
        End Get
    End Property

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property StateForm As IMainForm Implements IStateApplication.StateForm
        Get
            ' Reads through the context each time, so it follows whatever main form the context
            ' currently holds.
            Return StateContext.MainForm
        End Get
    End Property

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property SelectedRegion As IRegionListItem Implements IStateApplication.SelectedRegion
        Get
            Return StateSelectedRegion
        End Get
    End Property

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property RegionIsSelected As Boolean Implements IStateApplication.RegionIsSelected
        Get
            Return Not StateSelectedRegion Is Nothing
        End Get
    End Property

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property SelectedFiscalYear As Integer Implements IStateApplication.SelectedFiscalYear
        Get
            Return StateSelectedFiscalYear
        End Get
    End Property

    Public Overridable ReadOnly Property SelectedFiscalQuarter As Integer Implements IStateApplication.SelectedFiscalQuarter
        Get
            Return StateSelectedFiscalQuarter
        End Get
    End Property

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property SelectedReservationList As IReservationList Implements IStateApplication.SelectedReservationList
        Get
            Return StateReservationList
        End Get
    End Property

    ''' <inheritdoc/>
    Public Overridable Property RegionSelectionList As IRegionList Implements IStateApplication.RegionSelectionList
        Get
            Return StateRegionSelectionList
        End Get
        Set
            StateRegionSelectionList = Value
        End Set
    End Property

    ''' <inheritdoc/>
    Public Overridable ReadOnly Property UserIsSystemAdministrator As Boolean Implements IStateApplication.UserIsSystemAdministrator
        Get
            Return Csla.ApplicationContext.User.IsInRole(SuperAdminRoleName)
        End Get
    End Property

    Public Overridable ReadOnly Property UserIsAuthenticated As Boolean Implements IStateApplication.UserIsAuthenticated
        Get
            Return Csla.ApplicationContext.User.Identity.IsAuthenticated
        End Get
    End Property

    Public Overridable ReadOnly Property HasUnsavedData As Boolean Implements IStateApplication.HasUnsavedData
        Get
            ' This is not a pure read: when a dirty tab exists, the check also shows that tab's
            ' message to the user.
            Return UnsavedSubjectsExist()
        End Get
    End Property

#End Region

#Region " Private methods "

    ''' <summary>
    ''' Walks the main form's ribbon tabs and stops at the first one whose Tag holds a StateMainForm
    ''' with IsDirty set. It shows that form's existing-entry message and returns True. Tabs with no
    ''' Tag, or with another Tag type, are skipped. Reaching the end without a Return yields
    ''' Boolean's default, False, so with no tabs or no dirty forms the caller proceeds.
    ''' </summary>
    Private Function UnsavedSubjectsExist() As Boolean
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")
        For Each tab As C1.Win.C1Ribbon.RibbonTab In StateForm.ApplicationTabs
            If Not tab.Tag Is Nothing AndAlso TypeOf tab.Tag Is StateMainForm Then
                Dim stateTabForm As StateMainForm = CType(tab.Tag, StateMainForm)
                If stateTabForm.IsDirty Then
                    ' Only the first dirty tab is reported; later tabs are not examined.
                    stateTabForm.ShowExistingMessageFor(stateTabForm.CurrentEntryTypeName)
                    Return True
                End If
            End If
        Next
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Function

#End Region

#Region " Public methods "

    ''' <summary>
    ''' Order matters. The path must be assigned before the region list is fetched through the
    ''' context's DAL factory. The state check comes last, so the next state's copy constructor
    ''' carries the freshly fetched list.
    ''' </summary>
    Public Overridable Sub OpenDataSource(dataSourceFile As String) Implements IStateApplication.OpenDataSource
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        Logger.Debug($"Chosen data source file - {dataSourceFile}")

        StateContext.AssignDataSourcePath(dataSourceFile)
        FetchRegionSelectionList()

        CheckForStateChange()

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    Private Sub FetchRegionSelectionList()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        ' The context returns a general factory adapter. The cast throws InvalidCastException if
        ' the context maps RegionList to some other adapter type.
        Dim regionAdapter As RegionListFactoryAdapter = CType(StateContext.CreateDomainObjectFactoryAdapter(Of RegionList)(), RegionListFactoryAdapter)
        ' Replaces the whole list; the selected region is left as it was.
        StateRegionSelectionList = regionAdapter.FetchAllRegionList(StateContext.DalFactory)

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Passes String.Empty as the path and re-evaluates the state; the region list and the
    ''' selections in this object are left untouched.
    ''' </summary>
    Public Overridable Sub CloseDataSource() Implements IStateApplication.CloseDataSource
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        StateContext.AssignDataSourcePath(String.Empty)

        CheckForStateChange()

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' The base version throws NotImplementedException. Each concrete state except
    ''' StateApplicationNoState overrides it with its own transition rules, so on a NoState object
    ''' every action ending in this call throws.
    ''' </summary>
    Public Overridable Sub CheckForStateChange()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")
        Throw New NotImplementedException("Should override with implementation for method in derived class.")
    End Sub

    ''' <summary>
    ''' Only a different region triggers work. The new region is stored first because
    ''' FetchReservationListData reads SelectedRegion.RegionCode; then the main form reloads its
    ''' reservation lists. Example: going from Id 7 to Id 7 changes nothing, while going from Id 7
    ''' to Id 9 refetches.
    ''' </summary>
    Public Overridable Sub AssignSelectedRegion(newSelectedRegion As IRegionListItem) Implements IStateApplication.AssignSelectedRegion
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        If CurrentRegionIsDifferentThan(newSelectedRegion) Then
            StateSelectedRegion = newSelectedRegion
            FetchReservationListData()
            StateForm.LoadReservationSelectionLists()
        End If

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    Private Function CurrentRegionIsDifferentThan(newSelectedRegion As IRegionListItem) As Boolean
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        ' With no region yet, any region counts as different. Otherwise only Id is compared, so
        ' two items with equal Ids but other differing fields are treated as the same.
        If StateSelectedRegion Is Nothing Then
            Return True
        Else
            Return Not StateSelectedRegion.Id.Equals(newSelectedRegion.Id)
        End If
    End Function

    ''' <summary>
    ''' Precondition: SelectedRegion is set. Both callers guarantee this, one by assigning it just
    ''' before the call, the other by checking RegionIsSelected. Only the region code is passed to
    ''' the adapter, and the result replaces StateReservationList.
    ''' </summary>
    Private Sub FetchReservationListData()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        Dim reservationAdapter As ReservationListFactoryAdapter = CType(StateContext.CreateDomainObjectFactoryAdapter(Of ReservationList)(), ReservationListFactoryAdapter)
        StateReservationList = reservationAdapter.FetchReservationList(StateContext.DalFactory, SelectedRegion.RegionCode)

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' When any tab has unsaved data, the user sees that tab's message and the year and quarter
    ''' keep their old values. Otherwise the period is stored. If a region is chosen, reservations
    ''' are also refetched and the form's lists reloaded; with no region, only the period changes.
    ''' </summary>
    Public Overridable Sub AssignSelectedReportPeriod(fiscalYear As Integer, fiscalQuarter As Integer) Implements IStateApplication.AssignSelectedReportPeriod
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        If Not UnsavedSubjectsExist() Then
            StateSelectedFiscalYear = fiscalYear
            StateSelectedFiscalQuarter = fiscalQuarter

            If RegionIsSelected Then
                FetchReservationListData()
                StateForm.LoadReservationSelectionLists()
            End If

            Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
        End If
    End Sub

    ''' <summary>
    ''' Panels are built before the dialog is configured, so ContentPanels receives the populated
    ''' dictionary. The dialog comes from the context and is shown modally. CheckForStateChange runs
    ''' only after the dialog closes, so the state is re-evaluated once the user is done.
    ''' </summary>
    Public Overridable Sub ShowOptionsForm() Implements IStateApplication.ShowOptionsForm
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        BuildOptionsPanels()

        Dim optionsDialog As RibbonFormDialogOptions = StateContext.OptionsDialog

        optionsDialog.VisualTheme = My.Settings.InFoDatApplicationTheme
        optionsDialog.Icon = My.Resources.InFoDatAppIcon
        optionsDialog.ContentPanels = StateOptionPanels

        optionsDialog.ShowDialog()

        CheckForStateChange()

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Adds the General panel only once per instance; ContainsKey prevents the ArgumentException
    ''' that Dictionary.Add raises on a duplicate key. The view is switched into option-panel mode
    ''' before it is stored, and the cast to Control throws if the view is not a Control.
    ''' </summary>
    Private Sub BuildOptionsPanels()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        If Not StateOptionPanels.ContainsKey("General") Then
            Dim generalOptionsPanel As IOptionsPanel = New OptionsGeneralView()
            generalOptionsPanel.SetAsOptionPanel()
            StateOptionPanels.Add("General", CType(generalOptionsPanel, Control))
        End If

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    Public Overridable Sub ShowAboutForm() Implements IStateApplication.ShowAboutForm
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        StateContext.AboutDialog.ShowDialog()

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' First clears an existing login, or re-evaluates the state, and then hands the real log on to
    ''' whichever state is current afterwards. Example: in StateApplicationDataReady with a
    ''' logged-in user, LogOff logs out, the check installs StateApplicationAuthenticating, and that
    ''' state's LogOn override shows the dialog.
    ''' </summary>
    Public Overridable Sub LogOn() Implements IStateApplication.LogOn
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        If UserIsAuthenticated Then
            LogOff()
        Else
            CheckForStateChange()
        End If
        StateContext.CurrentApplicationState.LogOn()

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    Public Overridable Sub LogOff() Implements IStateApplication.LogOff
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        ' Signs out through the application's principal type, so the following check sees an
        ' unauthenticated user.
        InFoDatPrincipal.Logout()

        CheckForStateChange()

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Resets every status field to its logged-out default before applying current values, so
    ''' derived states only set what they add after calling this. Data-store access and login
    ''' together gate the region menu, the period menu and every ribbon tab; the log-on item is
    ''' always enabled.
    ''' </summary>
    Public Overridable Sub UpdateApplicationStateUI() Implements IStateApplication.UpdateApplicationStateUI
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        ' Read once, so every control below sees the same answer.
        Dim canConnectToDataStore As Boolean = StateContext.CanConnectToDataStore

        ' Reapplied from settings on every refresh, so a theme setting changed since the last
        ' refresh takes effect.
        C1ThemeController.ApplicationTheme = My.Settings.InFoDatApplicationTheme

        Dim mainForm As IMainForm = StateForm

        mainForm.Text = Title

        mainForm.MainUserName = "Not logged in"
        mainForm.MainStatusDataSourceName = String.Empty
        mainForm.MainStatusDataSourceToolTip = String.Empty
        mainForm.SelectedRegionStatusBarLabelText = String.Empty
        mainForm.SelectedPeriodStatusBarLabelText = String.Empty

        If UserIsAuthenticated Then
            mainForm.MainUserName = Csla.ApplicationContext.User.Identity.Name
        End If

        mainForm.TaskGuideFeatureIsActive = My.Settings.TaskGuideFeatureIsActive

        ' Only super administrators can pick a database.
        mainForm.ApplicationMenuChooseDatabase.Enabled = UserIsSystemAdministrator

        mainForm.ApplicationMenuLogOn.Enabled = True
        mainForm.ApplicationMenuLogOff.Enabled = UserIsAuthenticated

        mainForm.ApplicationMenuSelectRegion.Enabled = canConnectToDataStore AndAlso UserIsAuthenticated
        mainForm.ApplicationMenuSelectPeriod.Enabled = canConnectToDataStore AndAlso UserIsAuthenticated

        For Each tab As C1.Win.C1Ribbon.RibbonTab In mainForm.ApplicationTabs
            tab.Enabled = canConnectToDataStore AndAlso UserIsAuthenticated
        Next

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Returns the default application state
    ''' </summary>
    ''' <returns>The default application state</returns>
    Public Shared Function GetDefaultApplicationState(context As IInFoDatApplicationContext) As StateApplication
        ' A shared method has no instance, so it uses a local logger rather than the Logger field.
        Dim log As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType)
        log.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        ' The default is StateApplicationNoState, which adds no transition rules of its own.
        Dim defaultState As StateApplication = New StateApplicationNoState(context)

        log.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")

        Return defaultState
    End Function

#End Region

End Class
