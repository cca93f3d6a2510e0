' First state of the application, active while it loads. It refuses log on and log off, shows a
' loading message on the status bar, and moves to StateApplicationAuthenticating only after
' FinishedLoading is called. The flag set there is the only input its transition looks at; login
' and data-store status are not consulted. Region and period assignments log and defer to the base
' class.
Option Explicit On
Option Strict On

Public Class StateApplicationLoading
    Inherits StateApplication

#Region " Class variables "

    ''' <summary>
    ''' Set once by FinishedLoading and never cleared.
    ''' </summary>
    Private StateIsFinishedLoading As Boolean = False
    Private Logger As log4net.ILog

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Only a context constructor exists, so no earlier state's region list is carried in.
    ''' </summary>
    Public Sub New(context As IInFoDatApplicationContext)
        MyBase.New(context)

        Logger = log4net.LogManager.GetLogger(System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType)
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

#End Region

#Region " Public properties "

    Public Overridable ReadOnly Property IsFinishedLoading As Boolean
        Get
            Return StateIsFinishedLoading
        End Get
    End Property

#End Region

#Region " Public methods "

    Public Overridable Sub FinishedLoading()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        ' Set before the check, which otherwise leaves this state installed.
        StateIsFinishedLoading = True

        Logger.Debug($"Finished loading")

        CheckForStateChange()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Calls made before FinishedLoading only log the current state.
    ''' </summary>
    Public Overrides Sub CheckForStateChange()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        If StateIsFinishedLoading Then
            ChangeCurrentApplicationState()
        End If

        Logger.Debug($"State check result - {StateContext.CurrentApplicationState.ToString()}")
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Passing Me lets the next state copy this state's region list, which is Nothing unless
    ''' something assigned RegionSelectionList.
    ''' </summary>
    Private Sub ChangeCurrentApplicationState()
        StateContext.CurrentApplicationState = New StateApplicationAuthenticating(Me)
    End Sub

    Public Overrides Sub AssignSelectedRegion(newSelectedRegion As IRegionListItem)
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        MyBase.AssignSelectedRegion(newSelectedRegion)

        If Not SelectedRegion Is Nothing Then
            Logger.Info($"Selected Region - {SelectedRegion.Name}")
        End If

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    Public Overrides Sub AssignSelectedReportPeriod(fiscalYear As Integer, fiscalQuarter As Integer)
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        MyBase.AssignSelectedReportPeriod(fiscalYear, fiscalQuarter)

        Logger.Info($"Selected Period - {SelectedFiscalYear}")

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

    ''' <summary>
    ''' Both log on and log off throw NotSupportedException, so a caller must wait for the
    ''' transition out of this state before using either.
    ''' </summary>
    Public Overrides Sub LogOn()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")
        Throw New NotSupportedException($"LogOn method not supported when application is in loading state.{Environment.NewLine}Please select an InFoDat database first.")
    End Sub

    Public Overrides Sub LogOff()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")
        Throw New NotSupportedException($"LogOff method not supported when application is in loading state.{Environment.NewLine}Please select an InFoDat database first.")
    End Sub

    Public Overrides Sub UpdateApplicationStateUI()
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        MyBase.UpdateApplicationStateUI()

        Dim mainForm As IMainForm = StateForm

        ' Overrides the empty values written by the base reset.
        mainForm.MainStatusDataSourceName = "Loading..."
        mainForm.MainStatusDataSourceToolTip = "Loading application and accessing initial data."

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub
#End Region

End Class
