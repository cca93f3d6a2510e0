' Wraps one request as an IProcessActionCommand: the forest-management state handler given at
' construction receives ProcessFMIPHistoryEditAction on every ProcessAction call.
Imports log4net

Public Class FMIPHistoryEditCommand
    Implements IProcessActionCommand

    Private CommandStateHandler As StateMainFormForestManagement
    Private Logger As ILog

    ''' <summary>
    ''' The handler is stored unchecked, so a Nothing handler throws only once ProcessAction runs.
    ''' </summary>
    Public Sub New(ByVal stateHandler As StateMainFormForestManagement)
        Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Logger.Debug("X---X New - Start")
        CommandStateHandler = stateHandler
        Logger.Debug("X---X New - End")
    End Sub

    Public Sub ProcessAction() Implements IProcessActionCommand.ProcessAction
        Logger.Debug("X---X ProcessAction - Start")
        CommandStateHandler.ProcessFMIPHistoryEditAction()
        Logger.Debug("X---X ProcessAction - End")
    End Sub

End Class
