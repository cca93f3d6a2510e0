' Drives the forest management and inventory planning (FMIP) part of the main ribbon form. It
' fills the reservation, component and report selectors, switches between status, distribution and
' accomplishment modes, and builds, replaces and disposes the list and edit views hosted in the
' form's list and entry panels. Mode switches and new history edits are refused while an editor
' they would replace is dirty. Region distribution edits, adds and removals wait for an unlock key
' that is entered once per instance. UpdateMainFormUI reads the mode and which views exist to
' decide what the ribbon and panels show, and the editors' closed and saved events rebuild the
' list and clear the fields so a new editor can open.
Imports System.ComponentModel
Imports System.Text
Imports InFoDat.ConfigurationSchema
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.Linq
Imports Csla.Data
Imports System.Data.OleDb
Imports Quarara.DLMS.Engine.Library
Imports C1.Win.C1Ribbon
Public Class StateMainFormForestManagement
    Inherits StateMainForm
    Implements IDisposable


#Region "FMIP Management Constants"

    ''' <summary>
    ''' ShowRegionUnlockMessage compares the text typed into its input box with this constant; an
    ''' exact match sets RegionDistributionUnlocked.
    ''' </summary>
    Private Const RegionDistributionUnlockKey = "5550100100"
#End Region
#Region "FMIP Form State"

    ''' <summary>
    ''' Starts as NoMode so the first ProcessFMIPModeAction call with a real mode passes its change
    ''' check; LoadReservationListData puts it back to NoMode.
    ''' </summary>
    Private StateSelectedMode As FMIPModeType = FMIPModeType.NoMode
    ''' <summary>
    ''' ProcessAction sets this from the command type before the base class handles the command. It
    ''' decides whether Distributions mode builds a project or a regional list, and whether history
    ''' actions first ask for the unlock key.
    ''' </summary>
    Private StateHistoryContentType As FMIPHistoryContentType
    ''' <summary>
    ''' Hosted in FMIPListPanel. It is never refreshed in place: a mode switch, a save or a removal
    ''' disposes it and builds a new one.
    ''' </summary>
    Private FMIPHistoryListView As FMIPHistoryListView
    ''' <summary>
    ''' Declared WithEvents so its ViewClosed event is handled below; at most one status editor
    ''' exists at a time.
    ''' </summary>
    Private WithEvents FMIPStatusEditView As FMIPStatusEditView
    ''' <summary>
    ''' While this is not Nothing, history edit and remove actions are refused and add only shows a
    ''' message. The ViewClosed handler clears it again.
    ''' </summary>
    Private WithEvents FMIPHistoryEditView As FMIPHistoryEditView
    ''' <summary>
    ''' Only ForestComponentSelected sets this to True, and only MarkComponentUnselected sets it to
    ''' False.
    ''' </summary>
    Private StateForestComponentIsSelected As Boolean
    ''' <summary>
    ''' No code here sets this back to False, so after one correct key the gate stays open for the
    ''' life of this instance.
    ''' </summary>
    Private RegionDistributionUnlocked As Boolean
#End Region
#Region "Logger"
    ''' <summary>
    ''' The log4net logger is named after the declaring class, which is found by reflection at field
    ''' initialisation.
    ''' </summary>
    Private Logger As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
#End Region
#Region "Class Disposal"
    ''' <summary>
    ''' Disposes the status editor and the history list but leaves both fields pointing at the
    ''' disposed objects.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Logger.Debug("X---X Dispose - Start")
        If FMIPStatusEditView IsNot Nothing Then FMIPStatusEditView.Dispose()
        If FMIPHistoryListView IsNot Nothing Then FMIPHistoryListView.Dispose()
        Logger.Debug("X---X Dispose - End")
    End Sub

    ''' <summary>
    ''' Acts only when disposing is True. It also sets the fields to Nothing, so later IsNot Nothing
    ''' checks treat the views as gone.
    ''' </summary>
    Public Overridable Sub Dispose(disposing As Boolean)
        Logger.Debug("X---X Dispose - Start")
        If disposing = True Then
            If FMIPStatusEditView IsNot Nothing Then
                FMIPStatusEditView.Dispose()
                FMIPStatusEditView = Nothing
            End If
            If FMIPHistoryListView IsNot Nothing Then
                FMIPHistoryListView.Dispose()
                FMIPHistoryListView = Nothing
            End If
        End If
        Logger.Debug("X---X Dispose - End")
    End Sub


#End Region
#Region "Class New"
    ''' <summary>
    ''' Only stores the form and the content control, which the base class and every method here
    ''' use. No view exists until a mode or a component is chosen.
    ''' </summary>
    Public Sub New(stateForm As RibbonFormMain, contentControl As Control)
        Logger.Debug("X---X New - Start")
        Me.StateForm = stateForm
        Me.ContentControl = contentControl
        Logger.Debug("X---X New - End")
    End Sub

#End Region
    ''' <summary>
    ''' A Boolean starts False, so with no editor open the result is False. Otherwise it is True if
    ''' either editor has unsaved changes.
    ''' </summary>
    Public Overrides ReadOnly Property IsDirty As Boolean
        Get
            Dim result As Boolean
            If FMIPStatusEditView IsNot Nothing Then result = result Or FMIPStatusEditView.IsDirty
            If FMIPHistoryEditView IsNot Nothing Then result = result Or FMIPHistoryEditView.IsDirty
            Return result
        End Get
    End Property

    Public ReadOnly Property ForestComponentIsSelected As Boolean
        Get
            Return StateForestComponentIsSelected
        End Get
    End Property

    ''' <summary>
    ''' Order matters: the base loads first, then the selector and both selections are cleared, the
    ''' mode returns to NoMode and the ribbon's mode buttons are released before the list is
    ''' refilled. Each item's Tag holds its ReservationListItem so selection handlers can recover
    ''' it.
    ''' </summary>
    Public Overrides Sub LoadReservationListData(listOfReservations As ReservationList)
        Logger.Debug("X---X LoadReservationListData - Start")
        MyBase.LoadReservationListData(listOfReservations)
        StateForm.FMIPReservationSelector.Items.Clear()
        MarkReservationUnSelected()
        MarkComponentUnselected()
        StateSelectedMode = FMIPModeType.NoMode
        StateForm.ClearFMIPModePressedState()
        For Each reservationItem As ReservationListItem In listOfReservations
            StateForm.FMIPReservationSelector.Items.Add(reservationItem.ForestName).Tag = reservationItem

        Next
        ' All three views belonged to the previous reservation list. They are disposed even when
        ' dirty, and the fields are cleared so the next mode or component choice builds fresh
        ' ones.
        If FMIPStatusEditView IsNot Nothing Then FMIPStatusEditView.Dispose()
        If FMIPHistoryListView IsNot Nothing Then FMIPHistoryListView.Dispose()
        If FMIPHistoryEditView IsNot Nothing Then FMIPHistoryEditView.Dispose()
        FMIPStatusEditView = Nothing
        FMIPHistoryListView = Nothing
        FMIPHistoryEditView = Nothing
        Logger.Debug("X---X LoadReservationListData - End")
    End Sub

    ''' <summary>
    ''' Builds the fixed list of eight report objects in the order they appear in the selector. Each
    ''' item's Tag holds the report so ProcessReport receives the object itself.
    ''' </summary>
    Public Overrides Sub LoadReports()
        Logger.Debug("X---X LoadReports - Start")
        Dim reportList As New List(Of IInFoDatReport)

        reportList.Add(New FMIP01ProjectVolume())

        reportList.Add(New FMIP02ProjectPlans())

        reportList.Add(New FMIP03ProjectRequests())

        reportList.Add(New FMIP04ProjectDistributions())
        reportList.Add(New FMIP05ProjectAccomplishments())
        reportList.Add(New FMIP06RegionDistributions())

        reportList.Add(New FMIP07ForestryStatusReportToCongress())
        reportList.Add(New FMIP08ForestryStatusReportToCongressSummary())

        StateForm.FMIPReportSelector.Items.Clear()
        ' Leaves no report preselected after the refill.
        StateForm.FMIPReportSelector.SelectedItem = (Nothing)

        For Each report As IInFoDatReport In reportList
            StateForm.FMIPReportSelector.Items.Add(report.ReportName).Tag = report
        Next

        Logger.Debug("X---X LoadReports - End")
    End Sub

    ''' <summary>
    ''' The currently chosen component item is remembered before LoadComponentListData clears and
    ''' refills the selector. The new list is then searched for an item with the same ComponentCode.
    ''' For example, if code X was chosen and the new reservation also has X, X is selected again;
    ''' if it does not, nothing is selected. The method ends with a UI pass.
    ''' </summary>
    Public Overrides Sub MarkReservationSelected(reservationItem As IReservationListItem)
        Logger.Debug("X---X MarkReservationSelected - Start")
        Logger.Info(String.Format("Reservation Selected - {0}", reservationItem.ForestName))
        MyBase.MarkReservationSelected(reservationItem)
        ' Stays Nothing when no component was chosen, which skips the reselect loop.
        Dim selectedComponent As RibbonItem = Nothing
        If ForestComponentIsSelected = True Then
            selectedComponent = StateForm.FMIPComponentSelector.SelectedItem
        End If
        LoadComponentListData()
        If selectedComponent IsNot Nothing AndAlso StateForm.FMIPComponentSelector.Items.Count > 0 Then
            For Each item As RibbonItem In StateForm.FMIPComponentSelector.Items
                ' Items are matched by ComponentCode rather than by identity, because the reload
                ' created new item objects. Both casts rely on every Tag having been set by
                ' LoadComponentListData.
                If DirectCast(item.Tag, ManagementComponentListItem).ComponentCode.Equals(DirectCast(selectedComponent.Tag, ManagementComponentListItem).ComponentCode) Then
                    StateForm.FMIPComponentSelector.SelectedItem = item
                    Exit For
                End If
            Next
        End If
        If ForestComponentIsSelected AndAlso StateForm.FMIPComponentSelector.Items.Count > 0 Then
            ProcessEditFMIPStatusAction(DirectCast(DirectCast(StateForm.FMIPComponentSelector.SelectedItem, RibbonItem).Tag, ManagementComponentListItem))
        End If
        UpdateMainFormUI()
        Logger.Debug("X---X MarkReservationSelected - End")
    End Sub

    ''' <summary>
    ''' The status editor opens only when a reservation is selected. The flag is set either way,
    ''' even if ProcessEditFMIPStatusAction refuses because the current editor is dirty.
    ''' </summary>
    Public Sub ForestComponentSelected(componenentItem As ManagementComponentListItem)
        Logger.Debug("X---X ForestComponentSelected - Start")
        Logger.Info(String.Format("Forest Component Selected - {0}", componenentItem.ComponentDescription))
        If ReservationIsSelected = True Then
            ProcessEditFMIPStatusAction(componenentItem)
        End If
        StateForestComponentIsSelected = True
        Logger.Debug("X---X ForestComponentSelected - End")
    End Sub

    ''' <summary>
    ''' SelectedReservation must not be Nothing, because its ReservationCode is read. Each item's
    ''' Tag holds its ManagementComponentListItem for the selection handlers.
    ''' </summary>
    Private Sub LoadComponentListData()
        Logger.Debug("X---X LoadComponentListData - Start")
        Dim listOfComponents As List(Of ManagementComponentListItem) = GetManagementComponentListData(SelectedReservation.ReservationCode)

        StateForm.FMIPComponentSelector.Items.Clear()
        MarkComponentUnselected()
        For Each componentItem As ManagementComponentListItem In listOfComponents
            StateForm.FMIPComponentSelector.Items.Add(componentItem.ComponentDescription).Tag = componentItem
        Next
        Logger.Debug("X---X LoadComponentListData - End")
    End Sub

    ''' <summary>
    ''' One query joins class descriptions to status details and returns distinct class code and
    ''' description pairs for classes that have status rows for this reservation. Class "F" is left
    ''' out, and the rows are sorted by description.
    ''' </summary>
    Private Function GetManagementComponentListData(reservationID As String) As List(Of ManagementComponentListItem)
        Logger.Debug("X---X GetManagementComponentListData - Start")
        Dim listOfComponents As New List(Of ManagementComponentListItem)
        Dim sqlCommand As New StringBuilder
        ' In CSLA the False argument tells GetManager that the first argument is a connection
        ' string and not a database name. The Using block below releases this method's reference
        ' to the shared manager.
        Dim dbManager As ConnectionManager(Of OleDbConnection) = ConnectionManager(Of OleDbConnection).GetManager(StateForm.ApplicationContext.DataStore.ConnectionString, False)
        With sqlCommand
            .AppendLine("SELECT DISTINCT ")
            .AppendLine("FMIP_ForestClassDescriptions.ForestClass, ")
            .AppendLine("FMIP_ForestClassDescriptions.ForestClassDescription ")

            .AppendLine("FROM FMIP_ForestClassDescriptions ")

            .AppendLine("INNER JOIN FMIP_StatusDetails ")
            .AppendLine("ON FMIP_ForestClassDescriptions.ForestClass = FMIP_StatusDetails.ForestClass ")
            ' OleDb binds "?" placeholders by position, so the parameter added below fills this
            ' one regardless of its name. A null reservationID is bound as an empty string.
            .Append("WHERE (FMIP_ForestClassDescriptions.ForestClass <> ""F"") AND (FMIP_StatusDetails.ReservationCode=?) ")
            ' Ends the WHERE line, which was written with Append.
            .AppendLine()
            .AppendLine("ORDER BY FMIP_ForestClassDescriptions.ForestClassDescription;")
        End With
        Using dbManager
        Using dbCommand As OleDbCommand = dbManager.Connection.CreateCommand
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = sqlCommand.ToString
            dbCommand.Parameters.AddWithValue("@ReservationCode", If(reservationID, String.Empty))
            Using dBReader As OleDbDataReader = dbCommand.ExecuteReader()
                While dBReader.Read
                    ' Columns are looked up by name. GetString throws if either column holds NULL.
                    listOfComponents.Add(New ManagementComponentListItem(dBReader.GetString(dBReader.GetOrdinal("ForestClass")), dBReader.GetString(dBReader.GetOrdinal("ForestClassDescription"))))
                End While
            End Using
        End Using
        End Using
        Logger.Debug("X---X GetManagementComponentListData - End")
        Return listOfComponents
    End Function

    ''' <summary>
    ''' The base class clears its own selection first, then the ribbon selector is emptied to match.
    ''' </summary>
    Public Overrides Sub MarkReservationUnSelected()
        Logger.Debug("X---X MarkReservationUnSelected - Start")
        MyBase.MarkReservationUnSelected()
        StateForm.FMIPReservationSelector.SelectedItem = Nothing
        Logger.Debug("X---X MarkReservationUnSelected - End")
    End Sub

    ''' <summary>
    ''' Clears both the ribbon selection and the flag, so ForestComponentIsSelected reads False
    ''' until the next ForestComponentSelected call.
    ''' </summary>
    Private Sub MarkComponentUnselected()
        Logger.Debug("X---X MarkComponentUnselected - Start")
        StateForm.FMIPComponentSelector.SelectedItem = Nothing
        StateForestComponentIsSelected = False
        Logger.Debug("X---X MarkComponentUnselected - End")
    End Sub


    ''' <summary>
    ''' The regional command type is tested first, so a command matching both checks counts as
    ''' regional. Other commands leave StateHistoryContentType unchanged. The value is recorded
    ''' before the base class routes the command.
    ''' </summary>
    Public Overrides Sub ProcessAction(actionCommand As IProcessActionCommand)
        Logger.Debug("X---X ProcessAction - Start")
        If actionCommand IsNot Nothing Then
            If TypeOf actionCommand Is SelectFMIPModeRegionalCommand Then
                StateHistoryContentType = FMIPHistoryContentType.RegionDistribution
            ElseIf TypeOf actionCommand Is SelectFMIPModeCommand Then
                StateHistoryContentType = FMIPHistoryContentType.ProjectDistribution
            End If
        End If
        MyBase.ProcessAction(actionCommand)
        Logger.Debug("X---X ProcessAction - End")
    End Sub

    Public Sub ProcessFMIPModeAction(mode As FMIPModeType)
        Logger.Debug("X---X ProcessFMIPModeAction - Start")
        ' Re-selecting the current mode does nothing, so the open list and edit views survive.
        ' Switching between project and regional distributions rebuilds the list for the new kind.
        If mode <> StateSelectedMode OrElse (FMIPHistoryListView IsNot Nothing AndAlso mode = FMIPModeType.Distributions AndAlso FMIPHistoryListView.ViewMode <> StateHistoryContentType) Then
            ' Each branch first refuses the switch if an editor the new mode would replace is
            ' dirty. It names the pending entry through ShowExistingMessageFor and presses the old
            ' mode's ribbon button again. Exit Sub leaves StateSelectedMode unchanged. For
            ' example, pressing Distributions with a dirty status editor keeps Status mode.
            Select Case mode
                Case FMIPModeType.Status
                    If FMIPHistoryEditView IsNot Nothing AndAlso FMIPHistoryEditView.IsDirty Then
                        ShowExistingMessageFor(CurrentEntryTypeName)
                        'reset the UI back to the current state mode
                        StateForm.SelectFMIPMode(StateSelectedMode)
                        Exit Sub
                    End If
                    ' The Status branch builds no view, because the status editor comes from
                    ' choosing a component. This name is used in messages and log lines.
                    CurrentEntryTypeName = "FMIP Status entry"
                Case FMIPModeType.Distributions
                    If FMIPStatusEditView IsNot Nothing AndAlso FMIPStatusEditView.IsDirty Then
                        ShowExistingMessageFor(CurrentEntryTypeName)
                        'reset the UI back to the current state mode
                        StateForm.SelectFMIPMode(StateSelectedMode)
                        Exit Sub
                    End If
                    If FMIPHistoryEditView IsNot Nothing AndAlso FMIPHistoryEditView.IsDirty Then
                        ShowExistingMessageFor(CurrentEntryTypeName)
                        'reset the UI back to the current state mode
                        StateForm.SelectFMIPMode(StateSelectedMode)
                        Exit Sub
                    Else
                        Select Case StateHistoryContentType
                            Case FMIPHistoryContentType.ProjectDistribution
                                CurrentEntryTypeName = "FMIP Project Distribution entry"
                            Case FMIPHistoryContentType.RegionDistribution
                                CurrentEntryTypeName = "FMIP Regional Distribution entry"
                        End Select
                        If FMIPHistoryListView IsNot Nothing Then FMIPHistoryListView.Dispose()
                        ' The new list covers the selected fiscal year and region, so
                        ' SelectedRegion must not be Nothing here. A clean history editor of
                        ' another kind may remain open; UpdateFMIPHistoryEditUI hides it unless
                        ' its ViewMode matches this list.
                        FMIPHistoryListView = New FMIPHistoryListView With {.CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString, .CurrentPlanYear = StateForm.AppState.SelectedFiscalYear, .RegionCode = StateForm.AppState.SelectedRegion.RegionCode, .ViewMode = StateHistoryContentType}
                    End If
                Case FMIPModeType.Accomplishments
                    If FMIPStatusEditView IsNot Nothing AndAlso FMIPStatusEditView.IsDirty Then
                        ShowExistingMessageFor(CurrentEntryTypeName)
                        'reset the UI back to the current state mode
                        StateForm.SelectFMIPMode(StateSelectedMode)
                        Exit Sub
                    End If
                    If FMIPHistoryEditView IsNot Nothing AndAlso FMIPHistoryEditView.IsDirty Then
                        ShowExistingMessageFor(CurrentEntryTypeName)
                        'reset the UI back to the current state mode
                        StateForm.SelectFMIPMode(StateSelectedMode)
                        Exit Sub
                    Else
                        CurrentEntryTypeName = "FMIP Accomplishment entry"
                        If FMIPHistoryListView IsNot Nothing Then FMIPHistoryListView.Dispose()
                        ' Accomplishments always use the Accomplishment view mode, whatever
                        ' StateHistoryContentType holds.
                        FMIPHistoryListView = New FMIPHistoryListView With {.CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString, .CurrentPlanYear = StateForm.AppState.SelectedFiscalYear, .RegionCode = StateForm.AppState.SelectedRegion.RegionCode, .ViewMode = FMIPHistoryContentType.Accomplishment}
                    End If
            End Select
            ' Reached only when no branch refused, so a refused switch keeps the old mode.
            StateSelectedMode = mode
            Logger.Info((String.Format("{0} mode selected", CurrentEntryTypeName)))
        End If
        Logger.Debug("X---X ProcessFMIPModeAction - End")
    End Sub

    ''' <summary>
    ''' A status editor is replaced only when none exists or the current one is clean; otherwise the
    ''' user is told and the dirty editor stays. The new editor is keyed by fiscal year, reservation
    ''' code and component code.
    ''' </summary>
    Private Sub ProcessEditFMIPStatusAction(componenentItem As ManagementComponentListItem)
        Logger.Debug("X---X ProcessEditFMIPStatusAction - Start")
        If FMIPStatusEditView Is Nothing OrElse Not FMIPStatusEditView.IsDirty Then
            If FMIPStatusEditView IsNot Nothing Then FMIPStatusEditView.Dispose()
            FMIPStatusEditView = New FMIPStatusEditView With {.CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString, .CurrentPlanYear = StateForm.AppState.SelectedFiscalYear, .ReservationCode = SelectedReservation.ReservationCode, .ForestTypeCode = componenentItem.ComponentCode, .ForestTypeName = componenentItem.ComponentDescription}
            Logger.Info(String.Format("Editing {0} data for {1}", CurrentEntryTypeName, SelectedReservation.ForestName))
        Else
            ShowExistingMessageFor(CurrentEntryTypeName)
        End If
        Logger.Debug("X---X ProcessEditFMIPStatusAction - End")
    End Sub

    ''' <summary>
    ''' Opens an editor only when none is open and a row is selected in the list. In regional mode
    ''' while locked, the key is asked for and the method returns even if the key was right, so the
    ''' user repeats the edit once the gate is open.
    ''' </summary>
    Public Sub ProcessFMIPHistoryEditAction()
        Logger.Debug("X---X ProcessFMIPHistoryEditAction - Start")
        If FMIPHistoryEditView Is Nothing Then
            If FMIPHistoryListView IsNot Nothing AndAlso FMIPHistoryListView.SelectedHistoryItem IsNot Nothing Then
                If StateHistoryContentType = FMIPHistoryContentType.RegionDistribution AndAlso RegionDistributionUnlocked = False Then
                    ShowRegionUnlockMessage()
                    Exit Sub
                End If
                If FMIPHistoryEditView IsNot Nothing Then FMIPHistoryEditView.Dispose()
                ' The editor's ViewMode comes from the selected item's type, which
                ' UpdateFMIPHistoryEditUI compares with the list's mode.
                FMIPHistoryEditView = New FMIPHistoryEditView(FMIPHistoryListView.SelectedHistoryItem) With {.CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString, .RegionCode = StateForm.AppState.SelectedRegion.RegionCode, .ViewMode = FMIPHistoryListView.SelectedHistoryItem.ItemType}
                Logger.Info(String.Format("Editing {0} data for {1}", CurrentEntryTypeName, FMIPHistoryListView.SelectedHistoryItem.ForestName))
            End If
        Else
            ShowExistingMessageFor(CurrentEntryTypeName)
        End If
        Logger.Debug("X---X ProcessFMIPHistoryEditAction - End")
    End Sub

    ''' <summary>
    ''' The unlock check runs before anything is built. FMIPHistoryListView must exist, because its
    ''' ViewMode picks the concrete item type. Each new item gets the selected region, the fiscal
    ''' year and the connection string.
    ''' </summary>
    Public Sub ProcessFMIPHistoryAddAction()
        Logger.Debug("X---X ProcessFMIPHistoryAddAction - Start")
        Dim newHistoryItem As IHistoryItem = Nothing
        If StateHistoryContentType = FMIPHistoryContentType.RegionDistribution AndAlso RegionDistributionUnlocked = False Then
            ShowRegionUnlockMessage()
            Exit Sub
        End If
        Select Case FMIPHistoryListView.ViewMode
            Case FMIPHistoryContentType.ProjectDistribution
                newHistoryItem = New FMIPProjectDistributionItem(StateForm.AppState.SelectedRegion.RegionCode, StateForm.AppState.SelectedFiscalYear)
                DirectCast(newHistoryItem, FMIPProjectDistributionItem).CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString
            Case FMIPHistoryContentType.RegionDistribution
                newHistoryItem = New FMIPRegionDistributionItem(StateForm.AppState.SelectedRegion.RegionCode, StateForm.AppState.SelectedFiscalYear)
                DirectCast(newHistoryItem, FMIPRegionDistributionItem).CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString
            Case FMIPHistoryContentType.Accomplishment
                newHistoryItem = New FMIPAccomplishmentItem(StateForm.AppState.SelectedRegion.RegionCode, StateForm.AppState.SelectedFiscalYear)
                DirectCast(newHistoryItem, FMIPAccomplishmentItem).CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString
        End Select
        ' Only one history editor can be open at a time. If one is open, the item built above is
        ' discarded and the message names the list's mode, for example "ProjectDistribution
        ' record".
        If FMIPHistoryEditView Is Nothing Then
            If FMIPHistoryEditView IsNot Nothing Then FMIPHistoryEditView.Dispose()
            FMIPHistoryEditView = New FMIPHistoryEditView(newHistoryItem) With {.CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString, .RegionCode = StateForm.AppState.SelectedRegion.RegionCode, .ViewMode = newHistoryItem.ItemType}
            Logger.Info(String.Format("Adding new {0}", CurrentEntryTypeName))
        Else
            ShowExistingMessageFor(String.Format("{0} record", FMIPHistoryListView.ViewMode.ToString))
        End If
        Logger.Debug("X---X ProcessFMIPHistoryAddAction - End")
    End Sub

    ''' <summary>
    ''' Needs no open editor and a selected row. Regional rows need the unlock key, and the method
    ''' returns after the prompt. After a Yes, the item gets the connection string through its
    ''' concrete type, the list is rebuilt for the item's type, and then Remove and Save run on the
    ''' item.
    ''' </summary>
    Public Sub ProcessFMIPHistoryRemoveAction()
        Logger.Debug("X---X ProcessFMIPHistoryRemoveAction - Start")
        If FMIPHistoryEditView Is Nothing Then
            If FMIPHistoryListView IsNot Nothing AndAlso FMIPHistoryListView.SelectedHistoryItem IsNot Nothing Then
                If StateHistoryContentType = FMIPHistoryContentType.RegionDistribution AndAlso RegionDistributionUnlocked = False Then
                    ShowRegionUnlockMessage()
                    Exit Sub
                End If
                Dim historyItem As IHistoryItem = FMIPHistoryListView.SelectedHistoryItem
                Logger.Info(String.Format("Removing {0} for {1}", CurrentEntryTypeName, FMIPHistoryListView.SelectedHistoryItem.ForestName))
                ' The enum's ToString gives the member name, so the prompt reads like "Remove
                ' <forest> ProjectDistribution record?".
                If MessageBox.Show(String.Format("Remove {0} {1} record?", historyItem.ForestName, FMIPHistoryListView.ViewMode.ToString), "Delete Record", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Select Case FMIPHistoryListView.ViewMode
                        Case FMIPHistoryContentType.ProjectDistribution
                            DirectCast(historyItem, FMIPProjectDistributionItem).CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString
                        Case FMIPHistoryContentType.RegionDistribution
                            DirectCast(historyItem, FMIPRegionDistributionItem).CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString
                        Case FMIPHistoryContentType.Accomplishment
                            DirectCast(historyItem, FMIPAccomplishmentItem).CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString
                    End Select
                    If FMIPHistoryListView IsNot Nothing Then FMIPHistoryListView.Dispose()
                    FMIPHistoryListView = New FMIPHistoryListView With {.CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString, .CurrentPlanYear = StateForm.AppState.SelectedFiscalYear, .RegionCode = StateForm.AppState.SelectedRegion.RegionCode, .ViewMode = historyItem.ItemType}
                    historyItem.Remove()
                    historyItem.Save()
                Else
                    Logger.Info(String.Format("Removal of {0} for {1} canceled", CurrentEntryTypeName, FMIPHistoryListView.SelectedHistoryItem.ForestName))
                End If
            End If
        Else
            ShowExistingMessageFor(String.Format("{0} record", FMIPHistoryListView.ViewMode.ToString))
        End If
        Logger.Debug("X---X ProcessFMIPHistoryRemoveAction - End")
    End Sub

    ''' <summary>
    ''' A wrong key brings up a Retry/Cancel box. Retry calls this method again, so the prompt
    ''' repeats until the key matches or the user picks Cancel, and each retry adds a stack frame.
    ''' </summary>
    Private Sub ShowRegionUnlockMessage()
        Logger.Debug("X---X ShowRegionUnlockMessage - Start")
        If InputBox("Enter the Region Distribution unlock key.", , ) = RegionDistributionUnlockKey Then
            RegionDistributionUnlocked = True
        Else
            If MessageBox.Show("Sorry but that was the incorrect unlock key.", My.Application.Info.Title, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = DialogResult.Retry Then
                ShowRegionUnlockMessage()
            End If
        End If
        Logger.Debug("X---X ShowRegionUnlockMessage - End")
    End Sub

    ''' <summary>
    ''' The base class runs the report. The selector is then cleared so no report stays selected.
    ''' </summary>
    Public Overrides Sub ProcessReport(report As IInFoDatReport)
        Logger.Debug("X---X ProcessReport - Start")
        Logger.Info(String.Format("Processing Report - {0}", report.ReportName))
        MyBase.ProcessReport(report)
        StateForm.FMIPReportSelector.SelectedItem = Nothing
        Logger.Debug("X---X ProcessReport - End")
    End Sub

    ''' <summary>
    ''' Layout is suspended while several groups change visibility at once. The mode and report
    ''' groups are enabled only when a region is selected. Each mode then shows its own groups, and
    ''' the content control is visible only when that mode's main view exists.
    ''' </summary>
    Public Overrides Sub UpdateMainFormUI()
        Logger.Debug("X---X UpdateMainFormUI - Start")
        StateForm.SuspendLayout()
        StateForm.FMIPModeGroup.Enabled = StateForm.AppState.RegionIsSelected
        StateForm.FMIPReportGroup.Enabled = StateForm.AppState.RegionIsSelected
        Select Case StateSelectedMode
            Case FMIPModeType.Status 'The status mode has been selected
                StateForm.FMIPReservationGroup.Visible = True
                StateForm.FMIPReservationGroup.Enabled = StateForm.AppState.RegionIsSelected
                ' The component selector is enabled only when a reservation is chosen and it
                ' returned at least one component.
                StateForm.FMIPComponentSelector.Enabled = ReservationIsSelected AndAlso StateForm.FMIPComponentSelector.Items.Count > 0
                StateForm.FMIPActionsManagementGroup.Visible = False
                ContentControl.Visible = FMIPStatusEditView IsNot Nothing
                UpdateFMIPStatusEditUI()
            Case FMIPModeType.Accomplishments, FMIPModeType.Distributions 'The Accomplishment or Project Distribution or Regional Distribution mode has been selected
                StateForm.FMIPReservationGroup.Visible = False
                StateForm.FMIPActionsManagementGroup.Visible = True
                StateForm.FMIPActionsManagementGroup.Enabled = FMIPHistoryListView IsNot Nothing
                ContentControl.Visible = FMIPHistoryListView IsNot Nothing
                UpdateFMIPHistoryListUI()
                UpdateFMIPHistoryEditUI()
            Case Else 'The mode is not selected
                StateForm.FMIPReservationGroup.Visible = False
                StateForm.FMIPActionsManagementGroup.Visible = False
                ContentControl.Visible = False
        End Select
        StateForm.ResumeLayout()
        Logger.Debug("X---X UpdateMainFormUI - End")
    End Sub

    ''' <summary>
    ''' Status mode never uses the list panel, so that panel is emptied. The entry panel's title and
    ''' contents are set only when this editor is not already hosted, so repeated UI passes don't
    ''' re-add it.
    ''' </summary>
    Private Sub UpdateFMIPStatusEditUI()
        Logger.Debug("X---X UpdateFMIPStatusEditUI - Start")
        StateForm.FMIPListPanel.Visible = False
        StateForm.FMIPListPanel.Text = String.Empty
        StateForm.FMIPListPanel.Controls.Clear()
        If FMIPStatusEditView IsNot Nothing Then
            StateForm.FMIPEntryPanel.Visible = True
            FMIPStatusEditView.Dock = DockStyle.Fill
            If Not StateForm.FMIPEntryPanel.Controls.Contains(FMIPStatusEditView) Then
                StateForm.FMIPEntryPanel.Text = String.Format("{0} ({1}) Forest Management and Inventory Planning Status", SelectedReservation.ForestName, SelectedReservation.ReservationCode)
                StateForm.FMIPEntryPanel.Controls.Clear()
                StateForm.FMIPEntryPanel.Controls.Add(FMIPStatusEditView)
            End If
        Else

            StateForm.FMIPEntryPanel.Visible = False
            StateForm.FMIPEntryPanel.Text = String.Empty
            StateForm.FMIPEntryPanel.Controls.Clear()
        End If
        Logger.Debug("X---X UpdateFMIPStatusEditUI - End")
    End Sub

    Private Sub UpdateFMIPHistoryListUI()
        Logger.Debug("X---X UpdateFMIPHistoryListUI - Start")
        ' The list is shown only when it was built for the region now selected. If the region
        ' changed or none is selected, the panel is emptied and the ribbon's mode buttons are
        ' released.
        If FMIPHistoryListView IsNot Nothing AndAlso StateForm.AppState.SelectedRegion IsNot Nothing AndAlso FMIPHistoryListView.RegionCode.Equals(StateForm.AppState.SelectedRegion.RegionCode) Then
            StateForm.FMIPListPanel.Visible = True
            FMIPHistoryListView.Dock = DockStyle.Fill
            If Not StateForm.FMIPListPanel.Controls.Contains(FMIPHistoryListView) Then
                ' The title uses the mode's enum name, for example "<region> Forest Management and
                ' Inventory Planning Distributions", with " - Regional" added for region
                ' distributions.
                StateForm.FMIPListPanel.Text = String.Format("{0} Forest Management and Inventory Planning {1}", StateForm.AppState.SelectedRegion.Name, StateSelectedMode.ToString)
                If StateHistoryContentType = FMIPHistoryContentType.RegionDistribution Then
                    StateForm.FMIPListPanel.Text = String.Format("{0} - Regional", StateForm.FMIPListPanel.Text)
                End If
                StateForm.FMIPListPanel.Controls.Clear()
                StateForm.FMIPListPanel.Controls.Add(FMIPHistoryListView)
            End If
        Else
            StateForm.FMIPListPanel.Visible = False
            StateForm.FMIPListPanel.Text = String.Empty
            StateForm.FMIPListPanel.Controls.Clear()
            StateForm.ClearFMIPModePressedState()
        End If
        Logger.Debug("X---X UpdateFMIPHistoryListUI - End")
    End Sub

    Private Sub UpdateFMIPHistoryEditUI()
        Logger.Debug("X---X UpdateFMIPHistoryEditUI - Start")
        ' An open editor is shown only when its ViewMode equals the list's. When they differ it is
        ' hidden from the panel but not disposed, so its state remains.
        If FMIPHistoryEditView IsNot Nothing AndAlso FMIPHistoryEditView.ViewMode = FMIPHistoryListView.ViewMode Then
            StateForm.FMIPEntryPanel.Visible = True
            FMIPHistoryEditView.Dock = DockStyle.Fill
            If Not StateForm.FMIPEntryPanel.Controls.Contains(FMIPHistoryEditView) Then
                StateForm.FMIPEntryPanel.Text = String.Format("{0} {1}", FMIPHistoryEditView.ForestName, StateSelectedMode.ToString)
                StateForm.FMIPEntryPanel.Controls.Clear()
                StateForm.FMIPEntryPanel.Controls.Add(FMIPHistoryEditView)
            End If
        Else
            StateForm.FMIPEntryPanel.Visible = False
            StateForm.FMIPEntryPanel.Text = String.Empty
            StateForm.FMIPEntryPanel.Controls.Clear()
        End If
        Logger.Debug("X---X UpdateFMIPHistoryEditUI - End")
    End Sub


    ''' <summary>
    ''' The field is cleared before the UI pass so the UI sees no editor. The closed view is
    ''' disposed only afterwards, once that pass has had the chance to empty the entry panel in
    ''' Status mode.
    ''' </summary>
    Private Sub FMIPStatusEditView_ViewClosed(sender As Object, e As EventArgs) Handles FMIPStatusEditView.ViewClosed
        Logger.Debug("X---X FMIPStatusEditView_ViewClosed - Start")
        Dim tmpClosedView As FMIPStatusEditView = FMIPStatusEditView
        FMIPStatusEditView = Nothing
        UpdateMainFormUI()
        If tmpClosedView IsNot Nothing Then tmpClosedView.Dispose()
        Logger.Debug("X---X FMIPStatusEditView_ViewClosed - End")
    End Sub

    ''' <summary>
    ''' Rebuilds the list with the saving editor's ViewMode so the saved data is reloaded. The
    ''' sender must be an FMIPHistoryEditView; ViewClosed also calls this directly with its own
    ''' sender.
    ''' </summary>
    Private Sub FMIPHistoryEditView_HistoryItemSaved(sender As Object, e As EventArgs) Handles FMIPHistoryEditView.HistoryItemSaved
        Logger.Debug("X---X FMIPHistoryEditView_HistoryItemSaved - Start")
        If FMIPHistoryListView IsNot Nothing Then FMIPHistoryListView.Dispose()
        FMIPHistoryListView = New FMIPHistoryListView With {.CurrentDBConnection = StateForm.ApplicationContext.DataStore.ConnectionString, .CurrentPlanYear = StateForm.AppState.SelectedFiscalYear, .RegionCode = StateForm.AppState.SelectedRegion.RegionCode, .ViewMode = DirectCast(sender, FMIPHistoryEditView).ViewMode}
        Logger.Debug("X---X FMIPHistoryEditView_HistoryItemSaved - End")
    End Sub

    Private Sub FMIPHistoryEditView_ViewClosed(sender As Object, e As EventArgs) Handles FMIPHistoryEditView.ViewClosed
        Logger.Debug("X---X FMIPHistoryEditView_ViewClosed - Start")
        ' A still dirty item holds edits that were not saved; the list is rebuilt as after a save.
        ' Clearing the WithEvents field detaches its handlers and lets a new edit or add start.
        If FMIPHistoryEditView.IsDirty Then FMIPHistoryEditView_HistoryItemSaved(sender, e)
        ' Uses the same order as the status editor close: clear the field, run the UI pass, then
        ' dispose the closed view.
        Dim tmpClosedView As FMIPHistoryEditView = FMIPHistoryEditView
        FMIPHistoryEditView = Nothing
        UpdateMainFormUI()
        If tmpClosedView IsNot Nothing Then tmpClosedView.Dispose()
        Logger.Debug("X---X FMIPHistoryEditView_ViewClosed - End")
    End Sub

End Class
