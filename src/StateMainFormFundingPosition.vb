Imports C1.Win.C1Ribbon

''' <summary>
''' Ribbon state for the funding position view. It holds no edits and loads no reports, and it shows
''' its content control only while the data store can be reached.
''' </summary>
Public Class StateMainFormFundingPosition
  Inherits StateMainForm

  ''' <summary>
  ''' The logger is named after the declaring class.
  ''' </summary>
  Private Logger As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

  Sub New(stateForm As RibbonFormMain, contentControl As Control)
    Logger.Debug("X---X New - Start")

    Me.StateForm = stateForm
    Me.ContentControl = contentControl

    Logger.Debug("X---X New - End")
  End Sub

  Public Overrides ReadOnly Property IsDirty As Boolean
    Get
      ' No editable data is held here, so there is never anything unsaved.
      Return False
    End Get
  End Property

  Public Overrides Sub LoadReports()
    Logger.Debug("X---X LoadReports - Start")

    ' Only pumps pending window messages; no report list is built.
    Application.DoEvents()

    Logger.Debug("X---X LoadReports - End")
  End Sub

  Public Overrides Sub UpdateMainFormUI()
    Logger.Debug("X---X UpdateMainFormUI - Start")

    ' The Suspend/Resume pair applies the visibility change in one layout pass.
    StateForm.SuspendLayout()
    ContentControl.Visible = StateForm.ApplicationContext.CanConnectToDataStore
    StateForm.ResumeLayout()

    Logger.Debug("X---X UpdateMainFormUI - End")
  End Sub

End Class
