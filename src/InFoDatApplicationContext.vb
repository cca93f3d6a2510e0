' Holds the program's shared services and runs its start-up. Callers hand in the data store, main
' form, splash screen, dialogs and factories through the Assign methods. InitializeApplication
' then raises ApplicationStartingUp, which the class handles itself by showing the splash. It then
' installs the given state, lets that state open the data source the store already names when it
' can be reached, sets the main form icon, and raises ApplicationStartedUp, which closes the
' splash and finishes a loading state. RunApplication hands the context to the Windows Forms
' message loop, and the ApplicationExit handler saves user settings, including the path stored by
' AssignDataSourcePath.
Imports log4net

''' <summary>
''' Deriving from ApplicationContext ties the message loop started in RunApplication to the assigned
''' main form, and the interface lets other code reach these services without this concrete type.
''' </summary>
Public Class InFoDatApplicationContext
    Inherits ApplicationContext
    Implements IInFoDatApplicationContext

    ''' <summary>
    ''' Raised by OnApplicationStartup at the start of InitializeApplication, before the new state
    ''' is installed.
    ''' </summary>
    Public Event ApplicationStartingUp As EventHandler Implements IInFoDatApplicationContext.ApplicationStartingUp
    ''' <summary>
    ''' Raised by OnApplicationStartedup as the last step of InitializeApplication, after the main
    ''' form icon is set.
    ''' </summary>
    Public Event ApplicationStartedUp As EventHandler Implements IInFoDatApplicationContext.ApplicationStartedUp

    ' attributes
    Private ContextCurrentApplicationState As IStateApplication = Nothing
    ''' <summary>
    ''' Each of these fields starts as Nothing and is set only by its Assign method; the matching
    ''' getters return it unchecked, so callers can receive Nothing.
    ''' </summary>
    Private ContextSplash As SplashScreen = Nothing
    Private ContextOptionsDialog As RibbonFormDialogOptions = Nothing
    Private ContextAboutDialog As AboutBox = Nothing
    ''' <summary>
    ''' Members that read through the store call ThrowNoDataStoreAssignedException while this is
    ''' Nothing; Dispose disposes the store and clears the field.
    ''' </summary>
    Private ContextDataStore As IInFoDatDataStore = Nothing
    Private ContextApplicationFactory As IApplicationFactory = Nothing
    Private ContextDalFactory As Bofrp.Core.Data.IDalFactory = Nothing

    Private Logger As ILog

    ' Initializer
    Public Sub New()
        MyBase.New()

        Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ' Application.ApplicationExit is a static event, so Dispose removes this handler again;
        ' the no-state placeholder created next keeps CurrentApplicationState non-null until
        ' InitializeApplication installs the real state.
        AddHandler Application.ApplicationExit, AddressOf InFoDatApplicationContext_ApplicationExit


        ' Start up state for the application
        ContextCurrentApplicationState = New StateApplicationNoState(Me)

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub


    ''' <summary>
    ''' The setter is public and runs no checks or notifications, so any holder of the context can
    ''' switch the state directly.
    ''' </summary>
    Public Overridable Property CurrentApplicationState As IStateApplication Implements IInFoDatApplicationContext.CurrentApplicationState
        Get
            Return ContextCurrentApplicationState
        End Get
        Set(value As IStateApplication)
            ContextCurrentApplicationState = value
        End Set
    End Property


    Public Overridable ReadOnly Property DataStore As IInFoDatDataStore Implements IInFoDatApplicationContext.DataStore
        Get
            Return ContextDataStore
        End Get
    End Property

    ''' <summary>
    ''' The store is asked on every read, so the answer follows whatever data source is set on it at
    ''' that moment; InitializeApplication reads it once to log and once to decide.
    ''' </summary>
    Public Overridable ReadOnly Property CanConnectToDataStore As Boolean Implements IInFoDatApplicationContext.CanConnectToDataStore
        Get
            If ContextDataStore Is Nothing Then ThrowNoDataStoreAssignedException(System.Reflection.MethodBase.GetCurrentMethod().Name)
            Return ContextDataStore.CanConnectToDataSource()
        End Get
    End Property

    ''' <summary>
    ''' The caller passes its own method name so the message says who needed the store. From the
    ''' DataSource getter that name is get_DataSource, giving "get_DataSource is trying to access
    ''' the DataStore", a line break, then "and the DataStore property has not been assigned a
    ''' value."
    ''' </summary>
    Private Sub ThrowNoDataStoreAssignedException(methodName As String)
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        Throw New NullReferenceException(String.Format("{0} is trying to access the DataStore {1}and the DataStore property has not been assigned a value.", methodName, Environment.NewLine))
    End Sub


    Public Overridable ReadOnly Property DataSource As String Implements IInFoDatApplicationContext.DataSource
        Get
            If ContextDataStore Is Nothing Then ThrowNoDataStoreAssignedException(System.Reflection.MethodBase.GetCurrentMethod().Name)
            Return ContextDataStore.DataSource
        End Get
    End Property

    Public Overridable ReadOnly Property DataSourceLocation As String Implements IInFoDatApplicationContext.DataSourceLocation
        Get
            If ContextDataStore Is Nothing Then ThrowNoDataStoreAssignedException(System.Reflection.MethodBase.GetCurrentMethod().Name)
            Return ContextDataStore.DataSourceLocation
        End Get
    End Property

    Public Overridable ReadOnly Property DataSourceName As String Implements IInFoDatApplicationContext.DataSourceName
        Get
            If ContextDataStore Is Nothing Then ThrowNoDataStoreAssignedException(System.Reflection.MethodBase.GetCurrentMethod().Name)
            Return ContextDataStore.DataSourceName
        End Get
    End Property

    ''' <summary>
    ''' Shadows the Form-typed base property to expose the same object as IMainForm; a form set
    ''' through AssignMainForm implements IMainForm, so the cast back holds for it.
    ''' </summary>
    Public Overridable Shadows ReadOnly Property MainForm As IMainForm Implements IInFoDatApplicationContext.MainForm
        Get
            Return CType(MyBase.MainForm, IMainForm)
        End Get
    End Property

    Public Overridable ReadOnly Property SplashScreen As SplashScreen Implements IInFoDatApplicationContext.SplashScreen
        Get
            Return ContextSplash
        End Get
    End Property

    Public Overridable ReadOnly Property OptionsDialog As RibbonFormDialogOptions Implements IInFoDatApplicationContext.OptionsDialog
        Get
            Return ContextOptionsDialog
        End Get
    End Property

    Public Overridable ReadOnly Property AboutDialog As AboutBox Implements IInFoDatApplicationContext.AboutDialog
        Get
            Return ContextAboutDialog
        End Get
    End Property

    Public Overridable ReadOnly Property ApplicationFactory As IApplicationFactory Implements IInFoDatApplicationContext.ApplicationFactory
        Get
            Return ContextApplicationFactory
        End Get
    End Property

    Public Overridable ReadOnly Property DalFactory As Bofrp.Core.Data.IDalFactory Implements IInFoDatApplicationContext.DalFactory
        Get
            Return ContextDalFactory
        End Get
    End Property

    ' Methods

    Public Overridable Sub AssignDataSourcePath(dataSourceFilePath As String) Implements IInFoDatApplicationContext.AssignDataSourcePath
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        If ContextDataStore Is Nothing Then ThrowNoDataStoreAssignedException(System.Reflection.MethodBase.GetCurrentMethod().Name)

        Logger.Info(String.Format("Setting Data Source - {0}", dataSourceFilePath))
        ' The path goes both to the live store and to the InFoDatDataStoreFile user setting; the
        ' setting is written to disk only by the ApplicationExit handler.
        ContextDataStore.DataSource = dataSourceFilePath
        My.Settings.InFoDatDataStoreFile = dataSourceFilePath

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub AssignDataStore(dataStore As IInFoDatDataStore) Implements IInFoDatApplicationContext.AssignDataStore
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ContextDataStore = dataStore

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub AssignMainForm(mainForm As IMainForm) Implements IInFoDatApplicationContext.AssignMainForm
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ' The argument must be both an IMainForm and a Form: Nothing raises ArgumentNullException,
        ' and an implementation that is not a Form fails the CType below with
        ' InvalidCastException.
        If mainForm Is Nothing Then ThrowMainFormParameterIsEmptyException()

        ' The form receives its back-reference to this context before it becomes the base
        ' MainForm, whose closing ends the loop run by RunApplication.
        mainForm.ApplicationContext = Me
        MyBase.MainForm = CType(mainForm, Form)

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Private Sub ThrowMainFormParameterIsEmptyException()
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        Throw New ArgumentNullException("value", "mainForm parameter can not be an empty value.")
    End Sub

    Public Overridable Sub AssignSplashScreen(splash As SplashScreen) Implements IInFoDatApplicationContext.AssignSplashScreen
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ContextSplash = splash

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub AssignOptionsDialog(dialog As RibbonFormDialogOptions) Implements IInFoDatApplicationContext.AssignOptionsDialog
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ContextOptionsDialog = dialog

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub AssignAboutDialog(dialog As AboutBox) Implements IInFoDatApplicationContext.AssignAboutDialog
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ContextAboutDialog = dialog

        ' The dialog is filled from assembly information once, when it is assigned, rather than
        ' each time it is shown.
        With ContextAboutDialog
            .ApplicationTitle = My.Application.Info.Title
            .ApplicationSubtitle = My.Application.Info.Description
            .ApplicationCompany = My.Application.Info.CompanyName
            .ApplicationCopyRight = My.Application.Info.Copyright
            .ApplicationVersion = My.Application.Info.Version.ToString
        End With

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub AssignApplicationFactory(factory As IApplicationFactory) Implements IInFoDatApplicationContext.AssignApplicationFactory
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ContextApplicationFactory = factory

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub AssignDalFactory(factory As Bofrp.Core.Data.IDalFactory) Implements IInFoDatApplicationContext.AssignDalFactory
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        ContextDalFactory = factory

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    ''' <summary>
    ''' Passes the type argument straight to the application factory; with no factory assigned it
    ''' throws a NullReferenceException with an explanatory message instead of failing on the null
    ''' call.
    ''' </summary>
    Public Overridable Function CreateDomainObjectFactoryAdapter(Of T)() As IDomainObjectFactoryAdapter Implements IInFoDatApplicationContext.CreateDomainObjectFactoryAdapter
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        If ContextApplicationFactory Is Nothing Then ThrowNoApplicationFactoryAssignedException()
        Return ContextApplicationFactory.CreateDomainObjectFactoryAdapter(Of T)()
    End Function

    Private Sub ThrowNoApplicationFactoryAssignedException()
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        Throw New NullReferenceException("An application factory must be assigned prior to calling CreateDomainObjectFactoryAdapter method.")
    End Sub

    ''' <summary>
    ''' Same pattern as CreateDomainObjectFactoryAdapter, relying on the DAL factory and keeping its
    ''' class constraint on T.
    ''' </summary>
    Public Overridable Function CreateDataProvider(Of T As Class)() As T Implements IInFoDatApplicationContext.CreateDataProvider
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        If ContextDalFactory Is Nothing Then ThrowNoDalFactoryAssignedException()
        Return ContextDalFactory.CreateDataProvider(Of T)()
    End Function

    Private Sub ThrowNoDalFactoryAssignedException()
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        Throw New NullReferenceException("A data access layer factory must be assigned prior to calling CreateDataProvider method.")
    End Sub


    ''' <summary>
    ''' The store check comes first because DataSource and CanConnectToDataStore need it, and the
    ''' argument check comes before any event, so a rejected call never shows the splash. The main
    ''' form must already be assigned, because PrepareMainForm sets its icon.
    ''' </summary>
    Public Sub InitializeApplication(applicationState As IStateApplication) Implements IInFoDatApplicationContext.InitializeApplication
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        If ContextDataStore Is Nothing Then ThrowNoDataStoreAssignedException(System.Reflection.MethodBase.GetCurrentMethod().Name)
        If applicationState Is Nothing Then ThrowNoApplicationStateException()

        Me.OnApplicationStartup()

        ' Installed after ApplicationStartingUp, so the splash is already visible while the state
        ' opens the data source.
        CurrentApplicationState = applicationState

        Logger.Info("Fetching previous Data Source")
        Logger.Info(String.Format("Previous data source - {0}", Me.DataSource))
        Logger.Info(String.Format("Connected to previous data source - {0}", Me.CanConnectToDataStore))
        ' Only a reachable data source is opened through the state; otherwise the state starts
        ' without one.
        If Me.CanConnectToDataStore Then
            CurrentApplicationState.OpenDataSource(Me.DataSource)
        End If

        PrepareMainForm()
        ' Raised only after the icon is set, so its handler closes the splash once the main form
        ' is ready.
        Me.OnApplicationStartedup()
        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Private Sub ThrowNoApplicationStateException()
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        Throw New ArgumentNullException("applicationState", "An application state must be provided.")
    End Sub

    Private Sub PrepareMainForm()
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        With MainForm
            .Icon = My.Resources.InFoDatAppIcon
        End With
        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub


    ''' <summary>
    ''' Application.Run blocks until the context ends, normally when the main form closes, so the
    ''' End log line is written only after the message loop stops.
    ''' </summary>
    Public Sub RunApplication() Implements IInFoDatApplicationContext.RunApplication
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        Application.Run(Me)

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub


    ''' <summary>
    ''' These overridable hooks only raise the events; an override that skips the base call also
    ''' skips the splash handling wired to those events.
    ''' </summary>
    Public Overridable Sub OnApplicationStartup() Implements IInFoDatApplicationContext.OnApplicationStartup
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        RaiseEvent ApplicationStartingUp(Me, New EventArgs)
        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub OnApplicationStartedup() Implements IInFoDatApplicationContext.OnApplicationStartedup
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        RaiseEvent ApplicationStartedUp(Me, New EventArgs)
        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    ''' <summary>
    ''' The cleanup runs whether Dispose is called through an InFoDatApplicationContext,
    ''' ApplicationContext or IDisposable reference.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Base cleanup runs first; the owned splash and store are released only on an explicit
        ' Dispose, while the finalizer path, with disposing False, returns here.
        If Not disposing Then Return
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        If ContextSplash IsNot Nothing Then
            ContextSplash.Dispose()
            ContextSplash = Nothing
        End If

        If ContextDataStore IsNot Nothing Then
            CType(ContextDataStore, IDisposable).Dispose()
            ContextDataStore = Nothing
        End If

        ' Removing the static handler stops the Application class from keeping this disposed
        ' instance alive and from saving settings through it.
        RemoveHandler Application.ApplicationExit, AddressOf InFoDatApplicationContext_ApplicationExit
        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    ''' <summary>
    ''' Handles Me wires this handler and the ApplicationStartedUp one to the class's own events, so
    ''' every InitializeApplication shows and later closes the splash without outside subscribers.
    ''' </summary>
    Private Sub InFoDatApplicationContext_ApplicationStartingUp(sender As Object, e As EventArgs) Handles Me.ApplicationStartingUp
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        Me.ShowSplashScreen()

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    ''' <summary>
    ''' Refreshes the splash text from assembly information on every call; with no splash assigned,
    ''' only the message pump below runs.
    ''' </summary>
    Public Overridable Sub ShowSplashScreen() Implements IInFoDatApplicationContext.ShowSplashScreen
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        If ContextSplash IsNot Nothing Then
            With ContextSplash
                .ApplicationTitle = My.Application.Info.Title
                .ApplicationSubtitle = My.Application.Info.Description
                .ApplicationDescription = My.Application.Info.Description
                .ApplicationCopyRight = My.Application.Info.Copyright
                .ApplicationVersion = My.Application.Info.Version.ToString
                .Show()
            End With
        End If
        ' Processes pending window messages so the splash paints before start-up work continues on
        ' this thread.
        Application.DoEvents()

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Private Sub InFoDatApplicationContext_ApplicationStartedUp(sender As Object, e As EventArgs) Handles Me.ApplicationStartedUp
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        Me.CloseSplashScreen()
        ' Only a loading state is told that loading has finished; any other state is left as it
        ' is.
        If TypeOf (CurrentApplicationState) Is StateApplicationLoading Then
            CType(CurrentApplicationState, StateApplicationLoading).FinishedLoading()
        End If

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Public Overridable Sub CloseSplashScreen() Implements IInFoDatApplicationContext.CloseSplashScreen
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))

        If ContextSplash IsNot Nothing Then
            ' The splash is only closed here; Dispose disposes it later.
            ContextSplash.Close()
        End If

        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub

    Private Sub InFoDatApplicationContext_ApplicationExit(sender As Object, e As EventArgs)
        Logger.Debug(String.Format("X---X {0} - Start", System.Reflection.MethodBase.GetCurrentMethod().Name))
        ' Settings are saved once, on exit, which persists the InFoDatDataStoreFile value written
        ' by AssignDataSourcePath.
        My.Settings.Save()
        Logger.Debug("Settings saved")
        Logger.Debug(String.Format("X---X {0} - End", System.Reflection.MethodBase.GetCurrentMethod().Name))
    End Sub
End Class
