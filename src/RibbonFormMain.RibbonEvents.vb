' Routes the main ribbon's clicks, tab selections, combo box changes and toggle presses into the
' application's state objects. Application-wide choices go to AppState, and tab-specific ones go
' to MainTabState, which is then asked to refresh the form through UpdateMainFormUI. Each ribbon
' tab carries its StateMainForm in its Tag, and action buttons carry an IProcessActionCommand in
' theirs, so handlers cast the Tag instead of branching on which control fired. The IMainForm
' members run the other way: the state objects call them to fill each tab's reservation and report
' lists and to set which FD or FMIP mode toggle shows as pressed. Handlers change state first and
' refresh the UI second, so the refresh sees the new state.
Imports C1.Win.C1Command
Imports C1.Win.C1Sizer
Imports C1.Win.C1SplitContainer
Imports C1.Win.C1Ribbon
Imports InFoDat.State

Partial Public Class RibbonFormMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm
    Implements IMainForm

    'MAIN FORM

    'FD/FVS AND FMIP

    'FMIP

#Region "C1Ribbon.RibbonItem.Click Events"

#Region "RibbonButtonAppMenu Events"
    ''' <summary>
    ''' Only an OK result stores the chosen fiscal year and quarter and refreshes the
    ''' application-level UI. The tab refresh after the Using block runs on Cancel as well, so the
    ''' current tab is redrawn either way.
    ''' </summary>
    Private Sub C1CommandAppMenuSelectReportPeriod_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandAppMenuSelectReportPeriod.Click
        Logger.Debug("X---X C1CommandAppMenuSelectReportPeriod_Click - Start")

        ' The Using block disposes the dialog once its selections have been read.
        Using formPeriodSelection As New RibbonFormPeriodSelection

            If formPeriodSelection.ShowDialog() = DialogResult.OK Then
                Me.AppState.AssignSelectedReportPeriod(formPeriodSelection.SelectedFiscalYear, formPeriodSelection.SelectedFiscalQuarter)
                Me.AppState.UpdateApplicationStateUI()
            End If
        End Using
        Me.MainTabState.UpdateMainFormUI()

        Logger.Debug("X---X C1CommandAppMenuSelectReportPeriod_Click - End")
    End Sub

    Private Sub RibbonButtonAppMenuHelpAbout_Click(sender As Object, e As EventArgs) Handles RibbonButtonAppMenuHelpAbout.Click
        Logger.Debug("X---X RibbonButtonAppMenuHelpAbout_Click - Start")

        AppState.ShowAboutForm()

        Logger.Debug("X---X RibbonButtonAppMenuHelpAbout_Click - End")
    End Sub

    ''' <summary>
    ''' The application UI is refreshed after the options form closes whatever the user did there,
    ''' so any changed option shows at once.
    ''' </summary>
    Private Sub RibbonButtonAppMenuOptions_Click(sender As Object, e As EventArgs) Handles RibbonButtonAppMenuOptions.Click
        Logger.Debug("X---X RibbonButtonAppMenuOptions_Click - Start")

        With AppState
            .ShowOptionsForm()
            .UpdateApplicationStateUI()
        End With

        Logger.Debug("X---X RibbonButtonAppMenuOptions_Click - End")
    End Sub

    Private Sub RibbonButtonAppMenuExit_Click(sender As Object, e As EventArgs) Handles RibbonButtonAppMenuExit.Click
        Logger.Debug("X---X RibbonButtonAppMenuExit_Click - Start")

        ' Close raises the form's closing events; the end log line still runs after Close returns.
        Me.Close()

        Logger.Debug("X---X RibbonButtonAppMenuExit_Click - End")
    End Sub
#End Region

#Region "RibbonTab Events"
    ''' <summary>
    ''' One handler serves all six tabs, so each of these tabs must have a StateMainForm in its Tag
    ''' or the cast throws. Nothing happens while MainTabState is not yet set.
    ''' </summary>
    Private Sub OnRibbonTabSelectTab(sender As Object, e As EventArgs) _
        Handles RibbonTabFundingPosition.Select, RibbonTabFMIP.Select, RibbonTabForestDevelopment.Select,
            RibbonTabTimberSales.Select, RibbonTabHome.Select, RibbonTabCFA.Select
        Logger.Debug("X---X OnRibbonTabSelectTab - Start")

        If MainTabState IsNot Nothing Then
            ' The tab's state is marked selected before the refresh, so UpdateMainFormUI draws the
            ' newly chosen tab.
            MainTabState.SetStateSelected(CType(CType(sender, RibbonTab).Tag, StateMainForm))
            MainTabState.UpdateMainFormUI()
        End If

        Logger.Debug("X---X OnRibbonTabSelectTab - End")
    End Sub
#End Region

#Region "Combo Box Events"
    ''' <summary>
    ''' Shared by the CFA and FMIP reservation combos. Each item's Tag must implement
    ''' IReservationListItem. A cleared selection or a missing tab state leaves the state and UI
    ''' untouched.
    ''' </summary>
    Private Sub OnSelectedReservationChanged(ByVal sender As Object, ByVal e As EventArgs) _
       Handles RibbonComboBoxCFAReservations.SelectedIndexChanged, RibbonComboBoxFMIPReservations.SelectedIndexChanged
        Logger.Debug("X---X OnSelectedReservationChanged - Start")

        Dim cmbReservation As RibbonComboBox = CType(sender, RibbonComboBox)

        Dim reservation As IReservationListItem = Nothing
        If (cmbReservation.SelectedItem IsNot Nothing) Then
            If (Me.MainTabState IsNot Nothing) Then
                reservation = CType(cmbReservation.SelectedItem.Tag, IReservationListItem)

                Me.MainTabState.MarkReservationSelected(reservation)

                Me.MainTabState.UpdateMainFormUI()
            End If
        End If

        Logger.Debug("X---X OnSelectedReservationChanged - End")
    End Sub

    ''' <summary>
    ''' Shared by the report combos of four tabs. Unlike the reservation handler, it makes no
    ''' UpdateMainFormUI call, leaving all follow-up to ProcessReport.
    ''' </summary>
    Private Sub OnSelectedReportChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles RibbonComboBoxCFAReports.SelectedIndexChanged, RibbonComboBoxFMIPReports.SelectedIndexChanged,
            RibbonComboBoxFDReports.SelectedIndexChanged, RibbonComboBoxTSReports.SelectedIndexChanged
        Logger.Debug("X---X OnSelectedReportChanged - Start")

        Dim cmbReport As RibbonComboBox = CType(sender, RibbonComboBox)

        If (cmbReport.SelectedItem IsNot Nothing AndAlso Me.MainTabState IsNot Nothing) Then
            Dim report As IInFoDatReport = CType(cmbReport.SelectedItem.Tag, IInFoDatReport)
            ' The item's Tag must not be Nothing, because ReportName is read before the report is
            ' processed.
            Logger.Debug($"Report Selected - {report.ReportName}")

            Me.MainTabState.ProcessReport(report)
        End If

        Logger.Debug("X---X OnSelectedReportChanged - End")
    End Sub
#End Region

#Region "FD / TS / FVS RibbonToggleButton"
    ''' <summary>
    ''' PressedButton is the pressed button of the toggle group. When none is pressed, for example
    ''' after ClearFDModePressedState sets every FD toggle to False, it is Nothing and no action
    ''' runs.
    ''' </summary>
    Private Sub OnFDModePressedButtonChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles RibbonToggleButtonFDAccomplishments.PressedButtonChanged
        Logger.Debug("X---X OnFDModePressedButtonChanged - Start")

        Dim rtb As RibbonToggleButton = CType(sender, RibbonToggleButton)

        If (rtb.PressedButton IsNot Nothing) Then
            Me.MainTabState.ProcessAction(CType(rtb.PressedButton.Tag, IProcessActionCommand))

            Me.MainTabState.UpdateMainFormUI()
        End If

        Logger.Debug("X---X OnFDModePressedButtonChanged - End")
    End Sub

    ''' <summary>
    ''' Add, Remove and Edit on the FD and FMIP tabs share this handler; each button's Tag holds the
    ''' command to run, so the handler never needs to know which button fired.
    ''' </summary>
    Private Sub OnFDFMIPActionButtonClicked(ByVal sender As Object, ByVal e As EventArgs) _
       Handles RibbonButtonFDActionAdd.Click, RibbonButtonFDActionRemove.Click,
               RibbonButtonFMIPActionAdd.Click, RibbonButtonFMIPActionRemove.Click,
               RibbonButtonFDActionEdit.Click, RibbonButtonFMIPActionEdit.Click
        Logger.Debug("X---X OnFDFMIPActionButtonClicked - Start")

        Dim rtb As RibbonButton = CType(sender, RibbonButton)

        Me.MainTabState.ProcessAction(CType(rtb.Tag, IProcessActionCommand))

        Me.MainTabState.UpdateMainFormUI()
        Logger.Debug("X---X OnFDFMIPActionButtonClicked - End")
    End Sub
#End Region

#Region "TS RibbonButtons"
    ''' <summary>
    ''' Same Tag-driven pattern as the FD/FMIP buttons, for the timber sales Add, Remove and Edit
    ''' buttons.
    ''' </summary>
    Private Sub OnTSActionButtonClicked(ByVal sender As Object, ByVal e As EventArgs) _
       Handles RibbonButtonTSActionAdd.Click, RibbonButtonTSActionRemove.Click, RibbonButtonTSActionEdit.Click
        Logger.Debug("X---X OnTSActionButtonClicked - Start")

        Dim rtb As RibbonButton = CType(sender, RibbonButton)

        Me.MainTabState.ProcessAction(CType(rtb.Tag, IProcessActionCommand))

        Me.MainTabState.UpdateMainFormUI()
        Logger.Debug("X---X OnTSActionButtonClicked - End")
    End Sub
#End Region

#Region "FMIP RibbonToggleButton"
    Private Sub OnFMIPModePressedButtonChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles RibbonToggleButtonFMIPStatus.PressedButtonChanged
        Logger.Debug("X---X OnFMIPModePressedButtonChanged - Start")

        Dim rtb As RibbonToggleButton = CType(sender, RibbonToggleButton)

        If (rtb.PressedButton IsNot Nothing) Then

            'Tell our state to process the action
            Me.MainTabState.ProcessAction(CType(rtb.PressedButton.Tag, IProcessActionCommand))

            Me.MainTabState.UpdateMainFormUI()
        End If

        Logger.Debug("X---X OnFMIPModePressedButtonChanged - End")
    End Sub

    ''' <summary>
    ''' The cast to StateMainFormForestManagement assumes this combo only changes while the forest
    ''' management state is current; any other state makes the cast throw. Each item's Tag must be a
    ''' ManagementComponentListItem.
    ''' </summary>
    Private Sub RibbonComboBoxFMIPComponents_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles RibbonComboBoxFMIPComponents.SelectedIndexChanged
        Logger.Debug("X---X RibbonComboBoxFMIPComponents_SelectedIndexChanged - Start")

        Dim cmbComponent As RibbonComboBox = CType(sender, RibbonComboBox)

        If (cmbComponent.SelectedItem IsNot Nothing AndAlso Me.MainTabState IsNot Nothing) Then

            Dim component As ManagementComponentListItem = CType(cmbComponent.SelectedItem.Tag, ManagementComponentListItem)
            Logger.Debug($"Forest Component Selected - {component.ComponentDescription}")
            CType(MainTabState, StateMainFormForestManagement).ForestComponentSelected(component)

            Me.MainTabState.UpdateMainFormUI()

        End If

        Logger.Debug("X---X RibbonComboBoxFMIPComponents_SelectedIndexChanged - End")
    End Sub
#End Region

#End Region

#Region "Other Context menu requests"

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        ' Ctrl+Shift+A flips the dynamic help authoring mode on or off. The base call comes
        ' afterwards, so KeyDown subscribers still receive the key.
        If e.KeyCode = Keys.A And e.Control And e.Shift Then
            Me.C1DynamicHelpTaskGuide.AuthoringMode = Not Me.C1DynamicHelpTaskGuide.AuthoringMode
        End If

        MyBase.OnKeyDown(e)
    End Sub

#End Region

#Region "IMainForm"

    ''' <summary>
    ''' Gives every tab whose Tag is a StateMainForm the same reservation list from AppState, and
    ''' skips tabs without one. The list must be a ReservationList, or the cast throws.
    ''' </summary>
    Public Sub LoadReservationSelectionLists() Implements IMainForm.LoadReservationSelectionLists
        Logger.Debug("X---X LoadReservationSelectionLists - Start")

        For Each tab As C1.Win.C1Ribbon.RibbonTab In C1RibbonMain.Tabs
            If (tab.Tag IsNot Nothing AndAlso TypeOf tab.Tag Is StateMainForm) Then
                CType(tab.Tag, StateMainForm).LoadReservationListData(CType(Me.AppState.SelectedReservationList, ReservationList))
            End If
        Next

        Logger.Debug("X---X LoadReservationSelectionLists - End")
    End Sub

    ''' <summary>
    ''' Each tab state loads its own reports; tabs without a StateMainForm Tag are skipped.
    ''' </summary>
    Public Sub LoadReportSelectionLists() Implements IMainForm.LoadReportSelectionLists
        Logger.Debug("X---X LoadReportSelectionLists - Start")

        For Each tab As C1.Win.C1Ribbon.RibbonTab In C1RibbonMain.Tabs
            If (tab.Tag IsNot Nothing AndAlso TypeOf tab.Tag Is StateMainForm) Then
                CType(tab.Tag, StateMainForm).LoadReports()
            End If
        Next

        Logger.Debug("X---X LoadReportSelectionLists - End")
    End Sub

#Region "FD - Ribbon Pressed"
    ''' <summary>
    ''' Unpresses all three FD toggles, so a following SelectFDMode call leaves only the chosen one
    ''' pressed.
    ''' </summary>
    Public Sub ClearFDModePressedState() Implements IMainForm.ClearFDModePressedState
        Logger.Debug("X---X ClearFDModePressedState - Start")

        Me.RibbonToggleButtonFDAccomplishments.Pressed = False
        Me.RibbonToggleButtonFDInventory.Pressed = False
        Me.RibbonToggleButtonFDRequests.Pressed = False

        Logger.Debug("X---X ClearFDModePressedState - End")
    End Sub
    Public Sub SelectFDMode(mode As FDTSModeType) Implements IMainForm.SelectFDMode
        Logger.Debug("X---X SelectFDMode - Start")

        ' A mode matching none of the three cases leaves the toggles as they were.
        Select Case mode
            Case FDTSModeType.Accomplishments
                Me.RibbonToggleButtonFDAccomplishments.Pressed = True
            Case FDTSModeType.Inventory
                Me.RibbonToggleButtonFDInventory.Pressed = True
            Case FDTSModeType.Requests
                Me.RibbonToggleButtonFDRequests.Pressed = True
        End Select

        Logger.Debug("X---X SelectFDMode - End")
    End Sub
#End Region

#Region "FMIP - Ribbon Pressed"
    ''' <summary>
    ''' Unpresses all four FMIP toggles, the regional distributions toggle included, before
    ''' SelectFMIPMode presses one.
    ''' </summary>
    Public Sub ClearFMIPModePressedState() Implements IMainForm.ClearFMIPModePressedState
        Logger.Debug("X---X ClearFMIPModePressedState - Start")

        Me.RibbonToggleButtonFMIPStatus.Pressed = False
        Me.RibbonToggleButtonFMIPDistributions.Pressed = False
        Me.RibbonToggleButtonFMIPAccomplishments.Pressed = False
        Me.RibbonToggleButtonFMIPRegionalDistributions.Pressed = False

        Logger.Debug("X---X ClearFMIPModePressedState - End")
    End Sub
    Public Sub SelectFMIPMode(mode As FMIPModeType) Implements IMainForm.SelectFMIPMode
        Logger.Debug("X---X SelectFMIPMode - Start")

        Select Case mode
            Case FMIPModeType.Status
                Me.RibbonToggleButtonFMIPStatus.Pressed = True
            ' Distributions maps to two toggles, chosen from what the list panel shows. If any
            ' FMIPHistoryListView among FMIPListPanel's direct child controls is in
            ' RegionDistribution view mode, the regional toggle is pressed. If the panel holds no
            ' such list, or only lists in other modes, the project distributions toggle is
            ' pressed.
            Case FMIPModeType.Distributions
                ' The toggle of the distributions list on screen, project or regional.
                If Me.FMIPListPanel.Controls.OfType(Of FMIPHistoryListView).Any(Function(list) list.ViewMode = FMIPHistoryContentType.RegionDistribution) Then
                    Me.RibbonToggleButtonFMIPRegionalDistributions.Pressed = True
                Else
                    Me.RibbonToggleButtonFMIPDistributions.Pressed = True
                End If
            Case FMIPModeType.Accomplishments
                Me.RibbonToggleButtonFMIPAccomplishments.Pressed = True
        End Select

        Logger.Debug("X---X SelectFMIPMode - End")
    End Sub
#End Region

#End Region

End Class
