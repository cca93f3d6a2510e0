Option Strict On
Option Explicit On
Option Infer Off

Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Is the Application Entry Point
''' </summary>
''' <remarks>
''' Creates and inits the Application Kernel
''' </remarks>
Public Class InFoDatBootStrapper
    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        ' Both calls must come before the first window is created. Windows Forms rejects this
        ' setting once a window exists.
        Application.SetCompatibleTextRenderingDefault(False)

        ' Get Logger
        Dim Logger As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Logger.Info(String.Format("{0} Starting", My.Application.Info.Title))

        ' Instantiate Application Context
        Dim AppContext As New InFoDatApplicationContext()

        ' Instantiate Application LoadState
        Dim LoadState As New StateApplicationLoading(AppContext)

        ' Assign Application Parts
        With AppContext
            ' The DataStore is assigned first because the DAL factory below reads .DataStore.
            .AssignDataStore(New DataStore With {.DataSource = My.Settings.InFoDatDataStoreFile})
            .AssignMainForm(New RibbonFormMain())
            .AssignSplashScreen(New SplashScreen())
            .AssignOptionsDialog(New RibbonFormDialogOptions())
            .AssignAboutDialog(New AboutBox())
            .AssignApplicationFactory(New InFoDatApplicationFactory())
            .AssignDalFactory(New InFoDatDalFactory(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, .DataStore))

            ' Initialize Application
            .InitializeApplication(LoadState)

            ' Run Application
            .RunApplication()

            ' Dispose
            .Dispose()
        End With

        ' This is logged only when RunApplication and Dispose return normally.
        Logger.Info(String.Format("{0} Exiting", My.Application.Info.Title))
    End Sub
End Class
