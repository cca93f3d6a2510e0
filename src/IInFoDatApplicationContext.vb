' Contract for the application-wide context: the Assign methods inject the data store, main form,
' splash screen, dialogs and factories, and the rest of the program reads them back through
' properties. Startup is spread over InitializeApplication, which receives the starting
' IStateApplication, RunApplication, and a pair of events with matching On methods; the interface
' itself fixes no call order.
Imports System.Windows.Forms
Imports Quarara.Core.Data

'''<summary>
'''Defines the apis for the application context class.
'''</summary>
''' <summary>
''' Single object that holds the application's shared services and dialogs. Each Assign method sets
''' the value that the matching read-only property returns.
''' </summary>
Public Interface IInFoDatApplicationContext

    Event ApplicationStartingUp As EventHandler
    Event ApplicationStartedUp As EventHandler

    Property CurrentApplicationState As IStateApplication

    ReadOnly Property DataStore As IInFoDatDataStore
    ReadOnly Property CanConnectToDataStore As Boolean
    ReadOnly Property DataSource As String
    ReadOnly Property DataSourceLocation As String
    ReadOnly Property DataSourceName As String

    ReadOnly Property MainForm As IMainForm
    ReadOnly Property SplashScreen As SplashScreen
    ReadOnly Property OptionsDialog As RibbonFormDialogOptions
    ReadOnly Property AboutDialog As AboutBox

    ReadOnly Property ApplicationFactory As IApplicationFactory
    ReadOnly Property DalFactory As IDalFactory
    ''' <summary>
    ''' Data-source details are set only through this single path, since DataSource,
    ''' DataSourceLocation and DataSourceName have no Assign method of their own.
    ''' </summary>
    Sub AssignDataSourcePath(ByVal dataSourceFilePath As String)
    Sub AssignDataStore(ByVal dataStore As IInFoDatDataStore)
    Sub AssignMainForm(ByVal mainForm As IMainForm)
    Sub AssignSplashScreen(ByVal splash As SplashScreen)
    Sub AssignOptionsDialog(ByVal dialog As RibbonFormDialogOptions)
    Sub AssignAboutDialog(ByVal dialog As AboutBox)
    Sub AssignApplicationFactory(ByVal factory As IApplicationFactory)
    Sub AssignDalFactory(ByVal factory As IDalFactory)

    Function CreateDomainObjectFactoryAdapter(Of T)() As IDomainObjectFactoryAdapter
    ''' <summary>
    ''' The Class constraint limits T to reference types, so interfaces such as IRegionData or
    ''' IReservationData qualify.
    ''' </summary>
    Function CreateDataProvider(Of T As Class)() As T

    Sub InitializeApplication(ByVal applicationState As IStateApplication)
    Sub RunApplication()
    Sub OnApplicationStartup()
    Sub OnApplicationStartedup()

    Sub ShowSplashScreen()
    Sub CloseSplashScreen()

End Interface
