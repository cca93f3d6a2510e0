' Minimal default state returned by GetDefaultApplicationState. It adds only a logger, so the base
' CheckForStateChange, which throws NotImplementedException, stays in effect.
Option Explicit On
Option Strict On

Public Class StateApplicationNoState
    Inherits StateApplication
    Private Logger As log4net.ILog

    Public Sub New(context As IInFoDatApplicationContext)
        MyBase.New(context)

        Logger = log4net.LogManager.GetLogger(System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType)
        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - Start")

        Logger.Debug($"X---X {System.Reflection.MethodInfo.GetCurrentMethod.Name} - End")
    End Sub

End Class
