' Wraps one request as an IProcessActionCommand: the stored forest-development state handler
' receives ProcessFDActionEditAction each time ProcessAction is called.
Imports log4net

Public Class FDActionEditCommand
    Implements IProcessActionCommand

    Private CommandStateHandler As StateMainFormForestDevelopment
    Private Logger As ILog

    ''' <summary>
    ''' Nothing is validated here; a Nothing handler throws only when ProcessAction later calls it.
    ''' </summary>
    Public Sub New(ByVal stateHandler As StateMainFormForestDevelopment)
        Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
        Logger.Debug("X---X New - Start")
        CommandStateHandler = stateHandler
        Logger.Debug("X---X New - End")
    End Sub

    Public Sub ProcessAction() Implements IProcessActionCommand.ProcessAction
        Logger.Debug("X---X ProcessAction - Start")
        CommandStateHandler.ProcessFDActionEditAction()
        Logger.Debug("X---X ProcessAction - End")
    End Sub

End Class
