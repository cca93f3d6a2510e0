' State for an authenticated user when the data store cannot be reached, with the database
' reported as unavailable on the status bar. Because the base UI refresh disables region, period
' and tabs without a connection, only log on, log off and, for super administrators, database
' choice stay enabled. Its check returns to log on if the user is signed out, and to the
' data-ready state once the store is reachable.
Option Explicit On
Option Strict On

Public Class StateApplicationNoData
    Inherits StateApplication

#Region " Class variables "
    Private Logger As log4net.ILog
#End Region

#Region " Constructor "

    ''' <summary>
    ''' Copy constructor. It chains to the context constructor so Logger is set, then carries over
    ''' only the region list.
    ''' </summary>
    Public Sub New(applicationState As StateApplication)
        MyClass.New(applicationState.StateContext)
        Logger.Debug($"X---X New - Start")

        Me.RegionSelectionList = applicationState.RegionSelectionList

        Logger.Debug($"X---X New - End")
    End Sub

    Public Sub New(context As IInFoDatApplicationContext)
        MyBase.New(context)
        Logger = log4net.LogManager.GetLogger(System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType)
        Logger.Debug($"X---X New - Start")

        Logger.Debug($"X---X New - End")
    End Sub

#End Region

    Public Overrides Sub CheckForStateChange()
        Logger.Debug($"X---X CheckForStateChange - Start")

        With StateContext
            ' Authentication is tested before connectivity; an authenticated user with no
            ' reachable store keeps this state.
            If Not UserIsAuthenticated Then
                .CurrentApplicationState = New StateApplicationAuthenticating(Me)
            ElseIf .CanConnectToDataStore Then
                .CurrentApplicationState = New StateApplicationDataReady(Me)
            End If
        End With

        Logger.Debug($"State check result - {StateContext.CurrentApplicationState.ToString()}")

        Logger.Debug($"X---X CheckForStateChange - End")
    End Sub

    Public Overrides Sub AssignSelectedRegion(newSelectedRegion As IRegionListItem)
        Logger.Debug($"X---X ShowSelectRegionForm - Start")

        MyBase.AssignSelectedRegion(newSelectedRegion)
        If Not SelectedRegion Is Nothing Then
            Logger.Info($"Selected Region - {SelectedRegion.Name}")
        End If

        Logger.Debug($"X---X ShowSelectRegionForm - End")
    End Sub

    Public Overrides Sub AssignSelectedReportPeriod(fiscalYear As Integer, fiscalQuarter As Integer)
        Logger.Debug($"X---X ShowSelectReportPeriodForm - Start")

        MyBase.AssignSelectedReportPeriod(fiscalYear, fiscalQuarter)
        Logger.Info($"Selected Period - {SelectedFiscalYear}")

        Logger.Debug($"X---X ShowSelectReportPeriodForm - End")
    End Sub

    Public Overrides Sub ShowOptionsForm()
        Logger.Debug($"X---X ShowOptionsForm - Start")

        Logger.Info($"Accessing application options")
        MyBase.ShowOptionsForm()

        Logger.Debug($"X---X ShowOptionsForm - End")
    End Sub

    ''' <summary>
    ''' Defers to the base LogOn, which logs off an authenticated user and then delegates to the
    ''' state installed by the resulting check.
    ''' </summary>
    Public Overrides Sub LogOn()
        Logger.Debug($"X---X LogOn - Start")

        MyBase.LogOn()

        Logger.Debug($"X---X LogOn - End")
    End Sub

    Public Overrides Sub LogOff()
        Logger.Debug($"X---X LogOff - Start")

        MyBase.LogOff()

        Logger.Debug($"X---X LogOff - End")
    End Sub

    Public Overrides Sub UpdateApplicationStateUI()
        Logger.Debug($"X---X UpdateApplicationStateUI - Start")

        MyBase.UpdateApplicationStateUI()

        Dim mainForm As IMainForm = StateForm

        ' Written after the base reset, which leaves these fields empty.
        mainForm.MainStatusDataSourceName = "Database Unavailable"
        mainForm.MainStatusDataSourceToolTip = "Database cannot be reached or is unspecified."

        Logger.Debug($"X---X UpdateApplicationStateUI - End")
    End Sub

End Class
