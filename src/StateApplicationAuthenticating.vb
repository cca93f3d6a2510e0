' State for a user who has not yet logged on. It runs the log-on dialog and, once CSLA reports an
' authenticated user, moves to the data-ready or no-data state depending on whether the data store
' is reachable. During LogOn, the CheckingLogOn and StatusMessage fields drive a progress message
' on the main form, refreshed before and after the modal dialog. Its other actions log and defer
' to the base class.
Option Explicit On
Option Strict On

Public Class StateApplicationAuthenticating
    Inherits StateApplication

#Region " Class variables "
    ''' <summary>
    ''' True only between the start and end of LogOn; UpdateApplicationStateUI uses it to show the
    ''' progress message.
    ''' </summary>
    Private CheckingLogOn As Boolean = False
    Private StatusMessage As String
    Private Logger As log4net.ILog
#End Region

#Region " Constructor "

    ''' <summary>
    ''' Copy constructor. It chains to the context constructor so Logger exists before use, then
    ''' carries over only the region list.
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

        ' An unauthenticated user keeps this state.
        If UserIsAuthenticated Then
            ChangeCurrentApplicationState()
        End If

        Logger.Debug($"State check result - {StateContext.CurrentApplicationState.ToString()}")
        Logger.Debug($"X---X CheckForStateChange - End")
    End Sub

    Private Sub ChangeCurrentApplicationState()
        With StateContext
            If .CanConnectToDataStore Then
                .CurrentApplicationState = New StateApplicationDataReady(Me)
            Else
                .CurrentApplicationState = New StateApplicationNoData(Me)
            End If
        End With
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
    ''' Overrides LogOn without calling the base, whose version would delegate back to the current
    ''' state's LogOn. The first UI refresh shows the progress message while the modal dialog is
    ''' open. After the flags are cleared, the second refresh hides it. The state check moves on
    ''' only if the dialog produced an authenticated user; Cancel or failed verification leaves this
    ''' state installed.
    ''' </summary>
    Public Overrides Sub LogOn()
        Logger.Debug($"X---X LogOn - Start")

        MarkStateAsLoggingOnStarting()
        SetStateStatusMessageToLoggingOn()

        UpdateApplicationStateUI()

        ShowLogOnForm()

        ClearStateLogOnMessage()

        MarkStateAsLoggingOnComplete()

        UpdateApplicationStateUI()
        CheckForStateChange()

        Logger.Info($"Logged on as {Csla.ApplicationContext.User.Identity.Name}")

        Logger.Debug($"X---X LogOn - End")
    End Sub

    Private Sub MarkStateAsLoggingOnStarting()
        CheckingLogOn = True
    End Sub

    Private Sub SetStateStatusMessageToLoggingOn()
        StatusMessage = $"Logging on to {Title}..."
    End Sub

    ''' <summary>
    ''' On OK, the request verifies the credentials first. A failed check shows a message and
    ''' returns without changing the password or logging on. A requested password change happens
    ''' before LogOn. Any other dialog result does nothing. Using disposes the dialog on every path,
    ''' including Exit Sub.
    ''' </summary>
    Private Sub ShowLogOnForm()
        Using loginDialog As New RibbonFormLogon

            With loginDialog
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim logOnRequest As ILogOnRequest = New LogOnRequest(.UserName, .Password)
                    logOnRequest.VerifyUser()

                    If logOnRequest.UserIsVerified = False Then
                        ShowUnsuccessfulLogOnMessage()
                        Exit Sub
                    End If

                    If .ChangePasswordRequested Then
                        logOnRequest.ChangePassword(.NewPassword)
                    End If

                    logOnRequest.LogOn()

                End If
            End With

        End Using
    End Sub

    Private Sub ShowUnsuccessfulLogOnMessage()
        Dim caption As String = $"{Title} Log On Unsuccessful"
        MessageBox.Show($"Unable to verify user.{Environment.NewLine}Check user name or password and try to log on again.", caption)
    End Sub

    Private Sub ClearStateLogOnMessage()
        StatusMessage = String.Empty
    End Sub

    Private Sub MarkStateAsLoggingOnComplete()
        CheckingLogOn = False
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
        ' Runs after the base reset, so these settings are not overwritten.
        mainForm.MainProgressMessage.Visible = CheckingLogOn
        mainForm.MainProgressMessage.Text = StatusMessage

        Logger.Debug($"X---X UpdateApplicationStateUI - End")
    End Sub

End Class
