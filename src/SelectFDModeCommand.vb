' Wraps a mode switch as an IProcessActionCommand: the constructor captures a forest-development
' state handler and an FDTSModeType value, and ProcessAction passes that value to
' ProcessFDModeAction.
Imports log4net

Public Class SelectFDModeCommand
    Implements IProcessActionCommand

    Private CommandStateHandler As StateMainFormForestDevelopment
    Private CommandMode As FDTSModeType
    Private Logger As ILog

    Public Sub New(ByVal stateHandler As StateMainFormForestDevelopment, ByVal mode As FDTSModeType)
        Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Logger.Debug("X---X New - Start")
        CommandStateHandler = stateHandler
        CommandMode = mode
        Logger.Debug("X---X New - End")
    End Sub

    ''' <summary>
    ''' The mode is fixed at construction, so every run of one instance requests the same mode.
    ''' </summary>
    Public Sub ProcessAction() Implements IProcessActionCommand.ProcessAction
        Logger.Debug("X---X ProcessAction - Start")
        CommandStateHandler.ProcessFDModeAction(CommandMode)
        Logger.Debug("X---X ProcessAction - End")
    End Sub

End Class
