' Runs the main form for forest development records of the selected region. The user picks a mode
' (Accomplishments, Inventory or Requests), which builds an FDActionListView; edit and add actions
' then build an FDActionEditView for one item. UpdateMainFormUI places each view in its own panel,
' and it has to run after the action methods, because they do not touch the panels. The two view
' fields and StateSelectedMode are the shared state. Each action method replaces a view only when
' the current edit view has no unsaved changes, and otherwise calls ShowExistingMessageFor. Saving
' or closing the edit view rebuilds the list, and removing an item rebuilds it too.
Imports log4net

Public Class StateMainFormForestDevelopment
    Inherits StateMainForm
    Implements IDisposable

    ''' <summary>
    ''' Declared WithEvents so its ActionItemSaved and ViewClosed events reach the handlers below.
    ''' Nothing while no item is being edited.
    ''' </summary>
    Private WithEvents FDEditView As FDActionEditView
    ''' <summary>
    ''' The item list for the current mode and region. It is not WithEvents, so none of its events
    ''' are handled here.
    ''' </summary>
    Private FDListView As FDActionListView
    ''' <summary>
    ''' The mode whose list was last built. A reservation reload resets it to NoMode, so picking any
    ''' real mode afterwards counts as a change.
    ''' </summary>
    Private StateSelectedMode As FDTSModeType = FDTSModeType.NoMode

    Private Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

#Region "IDisposable Support"
    ''' <summary>
    ''' Disposes both views but leaves the fields set; only the Boolean overload below also clears
    ''' them.
    ''' </summary>
    Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
        Logger.Debug("X---X Dispose - Start")
        If Not Me.FDListView Is Nothing Then Me.FDListView.Dispose()
        If Not Me.FDEditView Is Nothing Then Me.FDEditView.Dispose()
        Logger.Debug("X---X Dispose - End")
    End Sub

    ' IDisposable
    Public Overridable Overloads Sub Dispose(disposing As Boolean)
        Logger.Debug("X---X Dispose - Start")
        ' Only the disposing path releases the views, the list first and then the edit view, and
        ' sets both fields to Nothing.
        If disposing Then
            If Not Me.FDListView Is Nothing Then
                Me.FDListView.Dispose()
                Me.FDListView = Nothing
            End If
            If Not Me.FDEditView Is Nothing Then
                Me.FDEditView.Dispose()
                Me.FDEditView = Nothing
            End If
        End If
        Logger.Debug("X---X Dispose - End")
    End Sub
#End Region

    ''' <summary>
    ''' CurrentEntryTypeName is not set here; ProcessFDModeAction sets it once a mode is chosen.
    ''' </summary>
    Public Sub New(stateForm As RibbonFormMain, contentControl As Control)
        Logger.Debug("X---X New - Start")
        Me.StateForm = stateForm
        Me.ContentControl = contentControl

        Logger.Debug("X---X New - End")
    End Sub

#Region "public methods"
    ''' <summary>
    ''' Unsaved edits can only live in the edit view, so with none there is nothing to lose.
    ''' </summary>
    Public Overrides ReadOnly Property IsDirty() As Boolean
        Get
            If Me.FDEditView Is Nothing Then
                Return False
            Else
                Return Me.FDEditView.IsDirty
            End If
        End Get
    End Property

    Public Overrides Sub LoadReservationListData(listOfReservations As ReservationList)
        Logger.Debug("X---X LoadReservationListData - Start")
        ' The reservation list itself is not used here and the base method is not called. A reload
        ' instead resets the mode, releases the pressed mode buttons and drops both views, so the
        ' user has to pick a mode again.
        Me.StateSelectedMode = FDTSModeType.NoMode
        Me.StateForm.ClearFDModePressedState()
        ' Views are disposed before the fields are cleared, and the fields are cleared even when
        ' they were already Nothing.
        If Me.FDListView IsNot Nothing Then Me.FDListView.Dispose()
        If Me.FDEditView IsNot Nothing Then Me.FDEditView.Dispose()
        Me.FDListView = Nothing
        Me.FDEditView = Nothing

        Logger.Debug("X---X LoadReservationListData - End")
    End Sub

    Public Overrides Sub LoadReports()
        Logger.Debug("X---X LoadReports - Start")

        Dim allReports As New List(Of IInFoDatReport)()
        allReports.Add(New FD01RegionAccomplishments())
        allReports.Add(New FD02RegionInventory())
        allReports.Add(New FD03RegionRequests())
        allReports.Add(New FD04NationalAccomplishments())
        allReports.Add(New FD05NationalInventory())
        allReports.Add(New FD06NationalRequests())

        ' Populate reports combobox
        Me.StateForm.FDReportSelector.Items.Clear()
        Me.StateForm.FDReportSelector.SelectedItem = Nothing
        For Each report As IInFoDatReport In allReports
            Dim reportSelector As C1.Win.C1Ribbon.RibbonButton = Me.StateForm.FDReportSelector.Items.Add(report.ReportName)
            reportSelector.Tag = report
        Next

        Logger.Debug("X---X LoadReports - End")
    End Sub

    Public Sub ProcessFDModeAction(mode As FDTSModeType)
        Logger.Debug("X---X ProcessFDModeAction - Start")

        'Why do we care?
        'If we just left FDActionEdit and switced from say Accomplishments to Inventory
        'We need to replace FDActionListView with new list
        If mode <> Me.StateSelectedMode Then
            ' Picking the current mode again does nothing. A dirty edit view blocks the switch:
            ' the pending-entry message is shown and the ribbon is set back to the previous mode,
            ' so the pressed button matches the list still on screen.
            If Not Me.FDEditView Is Nothing AndAlso Me.FDEditView.IsDirty Then
                Me.ShowExistingMessageFor(Me.CurrentEntryTypeName)
                'Reset Mode Ribbon button here
                Me.StateForm.SelectFDMode(Me.StateSelectedMode)
                Exit Sub
            Else
                ' Otherwise a clean edit view stays as it is, and UpdateFDActionEditUI hides it
                ' while its mode differs from the new list's mode.
                If Me.FDListView IsNot Nothing Then Me.FDListView.Dispose()
                ' The new list is built for the chosen mode, the selected region and the fiscal
                ' year narrowed to Short.
                Me.FDListView = New FDActionListView() With {.CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString,
                                                        .CurrentPlanYear = CShort(Me.StateForm.AppState.SelectedFiscalYear),
                                                        .RegionCode = Me.StateForm.AppState.SelectedRegion.RegionCode,
                                                        .ReportMode = mode
                                                        }
                ' The entry type name follows the mode; for example, Inventory gives "Forest
                ' Development Inventory record", which later pending-entry messages use.
                Me.CurrentEntryTypeName = String.Format("Forest Development {0} record", Me.FDListView.ReportMode.ToString())
                ' Recording the mode makes a repeated pick of the same mode do nothing.
                Me.StateSelectedMode = mode
                Logger.Info(String.Format("{0} mode selected", mode.ToString()))
            End If
        End If

        Logger.Debug("X---X ProcessFDModeAction - End")

    End Sub

    Public Sub ProcessFDActionEditAction()
        Logger.Debug("X---X ProcessFDActionEditAction - Start")
        'This one is a bit convoluted, but that's because
        'we can now click on Edit to do the actual edit
        'or double click on the list item.
        If Me.FDEditView Is Nothing OrElse Not Me.FDEditView.IsDirty Then
            ' A list with a selected item is required. If either is missing, nothing happens and
            ' no message is shown.
            If Not Me.FDListView Is Nothing Then
                If Not Me.FDListView.SelectedActionItem Is Nothing Then
                    ' The old clean view is disposed before the field is replaced. The new view's
                    ' mode comes from the item's ItemType, so UpdateFDActionEditUI shows it only
                    ' beside a list of that same mode.
                    If Me.FDEditView IsNot Nothing Then Me.FDEditView.Dispose()
                    Me.FDEditView = New FDActionEditView(Me.FDListView.SelectedActionItem) With {
                        .CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString,
                        .CurrentPlanYear = CShort(Me.StateForm.AppState.SelectedFiscalYear),
                        .RegionCode = Me.StateForm.AppState.SelectedRegion.RegionCode,
                        .ReportMode = Me.FDListView.SelectedActionItem.ItemType
                    }
                    Logger.Info(String.Format("Editing data for {0} forest development {1} item",
                               Me.FDListView.SelectedActionItem.ForestName, Me.FDListView.ReportMode.ToString()))
                End If
            End If
        Else
            Me.ShowExistingMessageFor(Me.CurrentEntryTypeName)
        End If

        Logger.Debug("X---X ProcessFDActionEditAction - End")
    End Sub

    Public Sub ProcessFDActionAddAction()
        Logger.Debug("X---X ProcessFDActionAddAction - Start")
        'Return New item based on what's in FDListView.ReportMode
        Dim newFDTSItem As IFDAnnualReportItem = Nothing
        ' The new item's class is chosen by the list's mode, and each one is built for the
        ' selected region and fiscal year. The item is made before the dirty check, so a blocked
        ' add just leaves it unused.
        Select Case Me.FDListView.ReportMode
            Case FDTSModeType.Accomplishments
                newFDTSItem = New FDAccomplishmentItem(Me.StateForm.AppState.SelectedRegion.RegionCode,
                                                       CShort(Me.StateForm.AppState.SelectedFiscalYear))

            Case FDTSModeType.Inventory
                newFDTSItem = New FDInventoryItem(Me.StateForm.AppState.SelectedRegion.RegionCode,
                                                  CShort(Me.StateForm.AppState.SelectedFiscalYear))
            Case FDTSModeType.Requests
                newFDTSItem = New FDPlannedProjectsItem(Me.StateForm.AppState.SelectedRegion.RegionCode,
                                                        CShort(Me.StateForm.AppState.SelectedFiscalYear))
        End Select

        ' Only a missing or clean edit view is replaced. The replacement takes its mode from the
        ' new item's ItemType, which keeps it visible next to the current list.
        If Me.FDEditView Is Nothing OrElse Not Me.FDEditView.IsDirty Then
            If Me.FDEditView IsNot Nothing Then Me.FDEditView.Dispose()
            Me.FDEditView = New FDActionEditView(newFDTSItem) With {
                .CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString,
                .CurrentPlanYear = CShort(Me.StateForm.AppState.SelectedFiscalYear),
                .RegionCode = Me.StateForm.AppState.SelectedRegion.RegionCode,
                .ReportMode = newFDTSItem.ItemType
            }
            Logger.Info(String.Format("Adding new forest development {0} item", Me.FDListView.ReportMode.ToString()))
        Else
            Me.ShowExistingMessageFor(Me.CurrentEntryTypeName)
        End If

        Logger.Debug("X---X ProcessFDActionAddAction - End")
    End Sub

    Public Sub ProcessFDActionRemoveAction()
        Logger.Debug("X---X ProcessFDActionRemoveAction - Start")
        'User wants to remove the currently selected item.
        'Overall, this works, however, if Remove is clicked immediately
        'after adding a new item and switching back to the accomplishment
        'list, the new item is still there so the user does not get 
        'fooled by the looks. However, if you remove it, it actually 
        'does not get removed until it gets the focus and you change a val
        '(which makes it dirty).
        If Me.FDEditView Is Nothing OrElse Not Me.FDEditView.IsDirty Then
            ' Like edit, remove needs a list with a selected item and otherwise does nothing.
            If Not Me.FDListView Is Nothing Then
                If Not Me.FDListView.SelectedActionItem Is Nothing Then
                    ' The item is captured here because the list is replaced before the item is
                    ' removed.
                    Dim selectedItem As IFDAnnualReportItem = Me.FDListView.SelectedActionItem
                    Logger.Info(String.Format("Removing forest development {0} item for {1}",
                               Me.FDListView.ReportMode.ToString(), selectedItem.ForestName))
                    ' Nothing is deleted unless the user answers Yes; any other answer only logs
                    ' the cancellation.
                    If MessageBox.Show(String.Format("Remove {0} {1} record?", selectedItem.ForestName, Me.FDListView.ReportMode.ToString),
                                       "Delete Record",
                                       MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' The item is cast to the class that matches the list's mode so that its
                        ' connection string can be set. An item of another class would make CType
                        ' throw InvalidCastException.
                        Select Case Me.FDListView.ReportMode
                            Case FDTSModeType.Accomplishments
                                CType(selectedItem, FDAccomplishmentItem).CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString
                            Case FDTSModeType.Inventory
                                CType(selectedItem, FDInventoryItem).CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString
                            Case FDTSModeType.Requests
                                CType(selectedItem, FDPlannedProjectsItem).CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString
                        End Select
                        ' Reload Data List
                        If Me.FDListView IsNot Nothing Then Me.FDListView.Dispose()
                        ' The list is rebuilt for the removed item's mode before Remove and Save
                        ' run on the captured item.
                        Me.FDListView = New FDActionListView() With {.CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString,
                                                    .CurrentPlanYear = CShort(Me.StateForm.AppState.SelectedFiscalYear),
                                                    .RegionCode = Me.StateForm.AppState.SelectedRegion.RegionCode,
                                                    .ReportMode = selectedItem.ItemType
                                                    }
                        'Finally Remove and Save the item
                        selectedItem.Remove()
                        selectedItem.Save()
                    Else
                        Logger.Info(String.Format("Removal of forest development {0} item for {1} canceled",
                                   Me.FDListView.ReportMode.ToString(), selectedItem.ForestName))
                    End If
                End If
            End If
        Else
            Me.ShowExistingMessageFor(Me.CurrentEntryTypeName)
        End If

        Logger.Debug("X---X ProcessFDActionRemoveAction - End")
    End Sub

    Public Overrides Sub ProcessReport(report As IInFoDatReport)
        Logger.Debug("X---X ProcessReport - Start")
        Logger.Info(String.Format("Processing Report - {0}", report.ReportName))
        MyBase.ProcessReport(report)
        ' After the base class handles the report, the selector is cleared so no report stays
        ' selected.
        Me.StateForm.FDReportSelector.SelectedItem = Nothing
        Logger.Debug("X---X ProcessReport - End")
    End Sub

    Public Overrides Sub UpdateMainFormUI()
        Logger.Debug("X---X UpdateMainFormUI - Start")
        Me.StateForm.SuspendLayout()

        ' The content area and the action management group depend only on a list existing, while
        ' the mode and report groups depend on a region being selected.
        Me.ContentControl.Visible = Not Me.FDListView Is Nothing
        Me.StateForm.FDModeGroup.Enabled = Me.StateForm.AppState.RegionIsSelected

        ' Turn Action Management Group ON/OFF
        Me.StateForm.FDActionsManagementGroup.Enabled = Not Me.FDListView Is Nothing

        Me.StateForm.FDReportGroup.Enabled = Me.StateForm.AppState.RegionIsSelected

        ' Update other items based on the presence of FDAction data
        Me.UpdateFDActionListUI()
        ' The list panel is updated before the edit panel, which shows the edit view only when its
        ' mode matches the list's mode.
        Me.UpdateFDActionEditUI()
        Me.StateForm.ResumeLayout()
        Logger.Debug("X---X UpdateMainFormUI - End")
    End Sub
#End Region

    Private Sub UpdateFDActionListUI()
        '1. If there is an FDTSListView for AppState, make sure it's on the FDActionsListPanel
        '2. Else Clear the FDActionsListPanel controls
        Logger.Debug("X---X UpdateFDActionListUI - Start")
        ' The list is shown only if it was built for the region selected now. After a region
        ' change, an old region's list is taken off the panel and the mode buttons are released;
        ' for example, a list for region 01 is removed once region 02 is selected.
        If Not Me.FDListView Is Nothing AndAlso Me.StateForm.AppState.SelectedRegion IsNot Nothing AndAlso Me.FDListView.RegionCode.Equals(Me.StateForm.AppState.SelectedRegion.RegionCode) Then
            Me.FDListView.Dock = DockStyle.Fill
            ' Re-adding is skipped when the panel already holds this list. The title, for example
            ' "Northern Forest Development Inventory", is set only when a new list arrives.
            If Not Me.StateForm.FDActionsListPanel.Controls.Contains(Me.FDListView) Then
                Me.StateForm.FDActionsListPanel.Text = String.Format("{0} Forest Development {1}", Me.StateForm.AppState.SelectedRegion.Name, Me.FDListView.ReportMode.ToString)
                Me.StateForm.FDActionsListPanel.Controls.Clear()
                Me.StateForm.FDActionsListPanel.Controls.Add(Me.FDListView)
            End If
        Else
            Me.StateForm.FDActionsListPanel.Text = String.Empty
            Me.StateForm.FDActionsListPanel.Controls.Clear()
            Me.StateForm.ClearFDModePressedState()
        End If
        Logger.Debug("X---X UpdateFDActionListUI - End")
    End Sub

    Private Sub UpdateFDActionEditUI()
        '1. If there is an FDTSEditView for AppState, make sure it's on the FDActionEditPanel
        '2. Else Clear the FDActionEditPanel controls
        Logger.Debug("X---X UpdateFDActionEditUI - Start")
        ' An edit view whose mode differs from the list's mode, such as an open Inventory item
        ' after a switch to Requests, stays alive but is taken off its panel, and the panel is
        ' hidden.
        If Not Me.FDEditView Is Nothing AndAlso Me.FDEditView.ReportMode = Me.FDListView.ReportMode Then
            Me.StateForm.FDActionEditPanel.Visible = True
            Me.FDEditView.Dock = DockStyle.Fill
            If Not Me.StateForm.FDActionEditPanel.Controls.Contains(Me.FDEditView) Then
                ' The title is the item's forest name followed by its mode, for example "Pine
                ' Ridge Accomplishments".
                Me.StateForm.FDActionEditPanel.Text = String.Format("{0} {1}", Me.FDEditView.ForestName, Me.FDEditView.ReportMode.ToString)
                Me.StateForm.FDActionEditPanel.Controls.Clear()
                Me.StateForm.FDActionEditPanel.Controls.Add(Me.FDEditView)
            End If
        Else
            Me.StateForm.FDActionEditPanel.Text = String.Empty
            Me.StateForm.FDActionEditPanel.Controls.Clear()
            Me.StateForm.FDActionEditPanel.Visible = False
        End If
        Logger.Debug("X---X UpdateFDActionEditUI - End")
    End Sub

#Region "event handlers"
    Private Sub FDEditView_ActionItemSaved(sender As Object, e As EventArgs) Handles FDEditView.ActionItemSaved
        Logger.Debug("X---X FDEditView_ActionItemSaved - Start")
        ' Reread and rebind data to selected region
        If Me.FDListView IsNot Nothing Then Me.FDListView.Dispose()
        ' The new list takes its mode from the sending view, so after a save the list matches the
        ' saved item's type even if that differs from StateSelectedMode. It appears only once
        ' UpdateMainFormUI runs.
        Me.FDListView = New FDActionListView() With {.CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString,
                                                     .CurrentPlanYear = CShort(Me.StateForm.AppState.SelectedFiscalYear),
                                                     .RegionCode = Me.StateForm.AppState.SelectedRegion.RegionCode,
                                                     .ReportMode = CType(sender, FDActionEditView).ReportMode
                                                    }
        Logger.Debug("X---X FDEditView_ActionItemSaved - End")
    End Sub

    ''' <summary>
    ''' Closing drops the edit view. An item still dirty holds edits that were not saved, so the
    ''' list is rebuilt as a save does and they leave it.
    ''' </summary>
    Private Sub FDEditView_ViewClosed(sender As Object, e As EventArgs) Handles FDEditView.ViewClosed
        Logger.Debug("X---X FDEditView_ViewClosed - Start")
        ' The save handler is called only to rebuild the list; nothing is saved here.
        If FDEditView.IsDirty Then FDEditView_ActionItemSaved(sender, e)
        ' The field is cleared before UpdateMainFormUI so the edit panel empties, and the view is
        ' disposed only after it has been taken off the panel.
        Dim tmpClosedView As FDActionEditView = Me.FDEditView
        Me.FDEditView = Nothing

        Me.UpdateMainFormUI()
        If tmpClosedView IsNot Nothing Then tmpClosedView.Dispose()
        Logger.Debug("X---X FDEditView_ViewClosed - End")
    End Sub
#End Region
End Class
