Imports C1.Win.C1Ribbon

''' <summary>
''' Drives the timber sales ribbon state with one list view of items and at most one edit view. The
''' list view is disposed and rebuilt when reservation data loads, after a removal and after a save.
''' Add, edit and remove are refused with a message while an edit view is open. Only
''' UpdateMainFormUI places the views into the form's panels, so views made by the other methods
''' appear once it runs. Closing the edit view clears the field and refreshes the UI.
''' </summary>
Public Class StateMainFormTimberSales
  Inherits StateMainForm
  Implements IDisposable

  Private TSListView As FDActionListView
  ''' <summary>
  ''' WithEvents hooks ActionItemSaved and ViewClosed on each new instance assigned here, and
  ''' assigning Nothing unhooks them.
  ''' </summary>
  Private WithEvents TSEditView As FDActionEditView

  Private Logger As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

  ''' <summary>
  ''' Disposes whichever views exist but leaves both fields pointing at them.
  ''' </summary>
  Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
    Logger.Debug("X---X Dispose - Start")

    If TSListView IsNot Nothing Then
      TSListView.Dispose()
    End If
    If TSEditView IsNot Nothing Then
      TSEditView.Dispose()
    End If

    Logger.Debug("X---X Dispose - End")
  End Sub

  ''' <summary>
  ''' With disposing True it disposes the views and clears both fields. With False it only logs.
  ''' </summary>
  Public Overridable Overloads Sub Dispose(disposing As Boolean)
    Logger.Debug("X---X Dispose - Start")

    If disposing Then
      If TSListView IsNot Nothing Then
        TSListView.Dispose()
        TSListView = Nothing
      End If
      If TSEditView IsNot Nothing Then
        TSEditView.Dispose()
        TSEditView = Nothing
      End If
    End If

    Logger.Debug("X---X Dispose - End")
  End Sub

  Sub New(stateForm As RibbonFormMain, contentControl As Control)
    Logger.Debug("X---X New - Start")

    Me.StateForm = stateForm
    Me.ContentControl = contentControl
    ' Passed to ShowExistingMessageFor when an edit view is already open.
    CurrentEntryTypeName = "Timber Sales entry"

    Logger.Debug("X---X New - End")
  End Sub

  Public Overrides ReadOnly Property IsDirty As Boolean
    Get
      ' With no edit view open there is nothing unsaved.
      Return If(TSEditView Is Nothing, False, TSEditView.IsDirty)
    End Get
  End Property

  Public Overrides Sub LoadReservationListData(listOfReservations As ReservationList)
    Logger.Debug("X---X LoadReservationListData - Start")

    ' The old list is disposed before being replaced. The new one reads the selected region, so
    ' SelectedRegion must be set, and CShort throws OverflowException for a fiscal year outside
    ' the Short range.
    If TSListView IsNot Nothing Then TSListView.Dispose()
    TSListView = New FDActionListView() With {
        .CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString,
        .CurrentPlanYear = CShort(StateForm.AppState.SelectedFiscalYear),
        .RegionCode = StateForm.AppState.SelectedRegion.RegionCode,
        .ReportMode = FDTSModeType.TimberSales
    }

    Logger.Debug("X---X LoadReservationListData - End")
  End Sub

  Public Overrides Sub LoadReports()
    Logger.Debug("X---X LoadReports - Start")

    Dim tmpAvailableReports As New List(Of IInFoDatReport)
    tmpAvailableReports.Add(New TS01RegionDetail())
    tmpAvailableReports.Add(New TS02NationalSummary())

    'Fill report names in ribbon tab
    StateForm.TSReportSelector.Items.Clear()
    ' Clears the selection along with the items so no report from an earlier state stays chosen.
    StateForm.TSReportSelector.SelectedItem = Nothing
    For Each tmpReport As IInFoDatReport In tmpAvailableReports
      ' The item shows the report's name and keeps the report instance in Tag.
      StateForm.TSReportSelector.Items.Add(tmpReport.ReportName).Tag = tmpReport
    Next

    Logger.Debug("X---X LoadReports - End")
  End Sub

  Public Sub ProcessTSActionEditAction()
    Logger.Debug("X---X ProcessTSActionEditAction - Start")

    ' Needs TSListView to exist already. With nothing selected the call does nothing.
    If TSEditView Is Nothing Then
      If TSListView.SelectedActionItem IsNot Nothing Then
        If TSEditView IsNot Nothing Then TSEditView.Dispose()
        TSEditView = New FDActionEditView(TSListView.SelectedActionItem) With {
            .CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString,
            .CurrentPlanYear = CShort(StateForm.AppState.SelectedFiscalYear),
            .RegionCode = StateForm.AppState.SelectedRegion.RegionCode,
            .ReportMode = CType(TSListView.SelectedActionItem.ItemType, FDTSModeType)
        }
        Logger.Info(String.Format("Editing data for {0} timber sales item", TSListView.SelectedActionItem.ForestName))
      End If
    Else
      ShowExistingMessageFor(CurrentEntryTypeName)
    End If

    Logger.Debug("X---X ProcessTSActionEditAction - End")
  End Sub

  Public Sub ProcessTSActionAddAction()
    Logger.Debug("X---X ProcessTSActionAddAction - Start")

    ' The new item is built for the selected region and fiscal year even when an edit view is
    ' open, and is then discarded.
    Dim tmpNewTSItem As New TSAnnualReportItem(StateForm.AppState.SelectedRegion.RegionCode, CShort(StateForm.AppState.SelectedFiscalYear))
    If TSEditView Is Nothing Then
      If TSEditView IsNot Nothing Then TSEditView.Dispose()
      TSEditView = New FDActionEditView(tmpNewTSItem) With {
          .CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString,
          .CurrentPlanYear = CShort(StateForm.AppState.SelectedFiscalYear),
          .RegionCode = StateForm.AppState.SelectedRegion.RegionCode,
          .ReportMode = CType(tmpNewTSItem.ItemType, FDTSModeType)
      }
      Logger.Info("Adding new timber sale item")
    Else
      ShowExistingMessageFor(CurrentEntryTypeName)
    End If

    Logger.Debug("X---X ProcessTSActionAddAction - End")
  End Sub

  Public Sub ProcessTSActionRemoveAction()
    Logger.Debug("X---X ProcessTSActionRemoveAction - Start")

    If TSEditView Is Nothing Then
      ' With nothing selected, no prompt is shown.
      If TSListView.SelectedActionItem IsNot Nothing Then
        Dim tmpTSItem As IFDAnnualReportItem = TSListView.SelectedActionItem

        Logger.Info(String.Format("Removing timber sale item for {0}", tmpTSItem.ForestName))

        ' Answering No only logs the cancellation.
        If MessageBox.Show(String.Format("Remove {0} {1} record?", tmpTSItem.ForestName, TSListView.ReportMode.ToString), "Delete Record", MessageBoxButtons.YesNo) = DialogResult.Yes Then
          ' The cast needs the selected item to be a TSAnnualReportItem; any other implementation
          ' throws InvalidCastException.
          CType(tmpTSItem, TSAnnualReportItem).CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString
          tmpTSItem.Remove()
          tmpTSItem.Save()

          ' The list is rebuilt from the store so it reflects the removal.
          If TSListView IsNot Nothing Then TSListView.Dispose()
          TSListView = New FDActionListView() With {
            .CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString,
            .CurrentPlanYear = CShort(StateForm.AppState.SelectedFiscalYear),
            .RegionCode = StateForm.AppState.SelectedRegion.RegionCode,
            .ReportMode = FDTSModeType.TimberSales
          }
        Else
          Logger.Info(String.Format("Removal of timber sale item for {0} canceled", tmpTSItem.ForestName))
        End If
      End If
    Else
      ShowExistingMessageFor(CurrentEntryTypeName)
    End If

    Logger.Debug("X---X ProcessTSActionRemoveAction - End")
  End Sub

  Public Overrides Sub ProcessReport(report As IInFoDatReport)
    Logger.Debug("X---X ProcessReport - Start")

    Logger.Info(String.Format("Processing Report - {0}", report.ReportName))

    MyBase.ProcessReport(report)
    ' Cleared after the base processing so the ribbon shows no report as chosen.
    StateForm.TSReportSelector.SelectedItem = Nothing

    Logger.Debug("X---X ProcessReport - End")
  End Sub

  Public Overrides Sub UpdateMainFormUI()
    Logger.Debug("X---X UpdateMainFormUI - Start")

    StateForm.SuspendLayout()

    ' The content, the actions group and the reports group all follow whether a region is
    ' selected.
    ContentControl.Visible = StateForm.AppState.RegionIsSelected
    StateForm.TSActionsManagementGroup.Enabled = StateForm.AppState.RegionIsSelected
    StateForm.TSReportGroup.Enabled = StateForm.AppState.RegionIsSelected

    UpdateTSActionListUI()
    UpdateTSActionEditUI()

    StateForm.ResumeLayout()

    Logger.Debug("X---X UpdateMainFormUI - End")
  End Sub

  Private Sub UpdateTSActionListUI()
    Logger.Debug("X---X UpdateTSActionListUI - Start")

    ' A list built for another region fails the RegionCode check, so the panel is emptied until a
    ' new list is loaded. For example, switching from region A to B leaves a list for A, and the
    ' panel clears.
    If TSListView IsNot Nothing AndAlso StateForm.AppState.SelectedRegion IsNot Nothing AndAlso TSListView.RegionCode.Equals(StateForm.AppState.SelectedRegion.RegionCode) Then
      TSListView.Dock = DockStyle.Fill
      ' The Contains check avoids clearing and re-adding the same control on every refresh, so the
      ' title is only set when the list is first placed.
      If Not StateForm.TSActionsListPanel.Controls.Contains(TSListView) Then
        StateForm.TSActionsListPanel.Text = String.Format("{0} Timber Sales", StateForm.AppState.SelectedRegion.Name)
        StateForm.TSActionsListPanel.Controls.Clear()
        StateForm.TSActionsListPanel.Controls.Add(TSListView)
      End If
    Else
      StateForm.TSActionsListPanel.Text = String.Empty
      StateForm.TSActionsListPanel.Controls.Clear()
    End If

    Logger.Debug("X---X UpdateTSActionListUI - End")
  End Sub

  Private Sub UpdateTSActionEditUI()
    Logger.Debug("X---X UpdateTSActionEditUI - Start")

    ' The edit panel is visible only while an edit view exists.
    If TSEditView IsNot Nothing Then
      StateForm.TSActionEditPanel.Visible = True
      TSEditView.Dock = DockStyle.Fill
      If Not StateForm.TSActionEditPanel.Controls.Contains(TSEditView) Then
        StateForm.TSActionEditPanel.Text = String.Format("{0} Timber Sales", TSEditView.ForestName)
        StateForm.TSActionEditPanel.Controls.Clear()
        StateForm.TSActionEditPanel.Controls.Add(TSEditView)
      End If
    Else
      StateForm.TSActionEditPanel.Text = String.Empty
      StateForm.TSActionEditPanel.Controls.Clear()
      StateForm.TSActionEditPanel.Visible = False
    End If

    Logger.Debug("X---X UpdateTSActionEditUI - End")
  End Sub

  Private Sub TSEditView_ActionItemSaved(sender As Object, e As EventArgs) Handles TSEditView.ActionItemSaved
    Logger.Debug("X---X TSEditView_ActionItemSaved - Start")

    If TSListView IsNot Nothing Then TSListView.Dispose()
    ' The rebuilt list takes the saving view's report mode, so it shows the kind of item just
    ' saved.
    TSListView = New FDActionListView() With {
      .CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString,
      .CurrentPlanYear = CShort(StateForm.AppState.SelectedFiscalYear),
      .RegionCode = StateForm.AppState.SelectedRegion.RegionCode,
      .ReportMode = CType(sender, FDActionEditView).ReportMode
    }

    Logger.Debug("X---X TSEditView_ActionItemSaved - End")
  End Sub

  Private Sub TSEditView_ViewClosed(sender As Object, e As EventArgs) Handles TSEditView.ViewClosed
    Logger.Debug("X---X TSEditView_ViewClosed - Start")

    ' A still dirty item holds edits that were not saved; the list is rebuilt as after a save.
    If TSEditView.IsDirty Then TSEditView_ActionItemSaved(sender, e)
    ' The field is cleared before UpdateMainFormUI so the edit panel is emptied and hidden.
    ' Clearing the WithEvents field also unhooks the handlers.
    Dim tmpClosedView As FDActionEditView = TSEditView
    TSEditView = Nothing
    UpdateMainFormUI()
    ' The view is disposed only after it has been taken out of the panel.
    If tmpClosedView IsNot Nothing Then tmpClosedView.Dispose()

    Logger.Debug("X---X TSEditView_ViewClosed - End")
  End Sub

End Class
