' Wraps a mode switch as an IProcessActionCommand: a forest-management state handler and an
' FMIPModeType value are captured at construction and passed to ProcessFMIPModeAction on each run.
Imports log4net

Public Class SelectFMIPModeRegionalCommand
    Implements IProcessActionCommand

    Private CommandStateHandler As StateMainFormForestManagement
    Private CommandMode As FMIPModeType
    Private Logger As ILog

    Public Sub New(ByVal stateHandler As StateMainFormForestManagement, ByVal mode As FMIPModeType)
        Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Logger.Debug("X---X New - Start")
        CommandStateHandler = stateHandler
        CommandMode = mode
        Logger.Debug("X---X New - End")
    End Sub

    ''' <summary>
    ''' This is the same call SelectFMIPModeCommand makes; the two classes differ only in the logger
    ''' name taken from their type.
    ''' </summary>
    Public Sub ProcessAction() Implements IProcessActionCommand.ProcessAction
        Logger.Debug("X---X ProcessAction - Start")
        CommandStateHandler.ProcessFMIPModeAction(CommandMode)
        Logger.Debug("X---X ProcessAction - End")
    End Sub

End Class
