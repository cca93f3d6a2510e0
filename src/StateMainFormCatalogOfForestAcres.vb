' Runs the main form while the user works on forest acre catalog entries. It fills the ribbon's
' reservation and report selectors and builds one CatalogOfForestAcresEdit for the selected
' reservation. Picking a reservation goes through the base class and then ProcessEditCFAAction,
' which replaces the edit view only when the current one has no unsaved changes. The view is put
' into the entry panel only when UpdateMainFormUI runs. The edit view field is the shared state:
' IsDirty, UpdateMainFormUI and both Dispose methods read it, and closing the view clears it
' through MarkReservationUnSelected.
Imports log4net

Public Class StateMainFormCatalogOfForestAcres
    Inherits StateMainForm
    Implements IDisposable

    ''' <summary>
    ''' Declared WithEvents so the ViewClosed handler below receives the view's event. Nothing means
    ''' no reservation is being edited, which IsDirty treats as clean and UpdateMainFormUI treats as
    ''' an empty panel.
    ''' </summary>
    Private WithEvents CFAEditView As CatalogOfForestAcresEdit

    ''' <summary>
    ''' One logger for the class, named after the declaring type found by reflection.
    ''' </summary>
    Private Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

#Region "IDisposable Support"
    ''' <summary>
    ''' Disposes the edit view but leaves the field pointing at it; only the Boolean overload also
    ''' sets the field to Nothing.
    ''' </summary>
    Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
        Logger.Debug("X---X Dispose - Start")
        If Not Me.CFAEditView Is Nothing Then Me.CFAEditView.Dispose()
        Logger.Debug("X---X Dispose - End")
    End Sub

    ' IDisposable
    Public Overridable Overloads Sub Dispose(disposing As Boolean)
        Logger.Debug("X---X Dispose - Start")
        ' The edit view is released only when disposing is True, and the field is cleared so a
        ' later IsDirty read returns False.
        If disposing Then
            If Not Me.CFAEditView Is Nothing Then
                Me.CFAEditView.Dispose()
                Me.CFAEditView = Nothing
            End If
        End If
        Logger.Debug("X---X Dispose - End")
    End Sub
#End Region

    ''' <summary>
    ''' CurrentEntryTypeName is the label passed to ShowExistingMessageFor when an edit with pending
    ''' changes blocks a new one.
    ''' </summary>
    Public Sub New(stateForm As RibbonFormMain, contentControl As Control)
        Logger.Debug("X---X New - Start")
        Me.StateForm = stateForm
        Me.ContentControl = contentControl
        Me.CurrentEntryTypeName = "Catalog of Forest Acres entry"

        Logger.Debug("X---X New - End")
    End Sub

#Region "public methods"
    Public Overrides ReadOnly Property IsDirty() As Boolean
        Get
            ' Unsaved edits can only live in the current edit view, so with no view there is
            ' nothing to lose.
            If Me.CFAEditView Is Nothing Then
                Return False
            Else
                Return Me.CFAEditView.IsDirty
            End If
        End Get
    End Property

    Public Overrides Sub LoadReservationListData(listOfReservations As ReservationList)
        Logger.Debug("X---X LoadReservationListData - Start")
        MyBase.LoadReservationListData(listOfReservations)

        ' The items and the selection are cleared first so that a reload replaces the list instead
        ' of appending to it.
        Me.StateForm.CFAReservationSelector.Items.Clear()
        Me.StateForm.CFAReservationSelector.SelectedItem = Nothing
        For Each item As ReservationListItem In listOfReservations
            ' Each button shows the forest name and keeps the whole ReservationListItem in Tag.
            Dim reservationListItem As C1.Win.C1Ribbon.RibbonButton = Me.StateForm.CFAReservationSelector.Items.Add(item.ForestName)
            reservationListItem.Tag = item
        Next

        Logger.Debug("X---X LoadReservationListData - End")
    End Sub

    Public Overrides Sub LoadReports()
        Logger.Debug("X---X LoadReports - Start")

        ' The four catalog report objects are created anew on every load, and each button keeps
        ' its report instance in Tag.
        Dim allReports As New List(Of IInFoDatReport)()
        allReports.Add(New CFA03RegionListing())
        allReports.Add(New CFA04RegionSummary())
        allReports.Add(New CFA05NationalListing())
        allReports.Add(New CFA06NationalSummary())

        ' Populate reports combobox
        Me.StateForm.CFAReportSelector.Items.Clear()
        Me.StateForm.CFAReportSelector.SelectedItem = Nothing
        For Each report As IInFoDatReport In allReports
            Dim reportSelector As C1.Win.C1Ribbon.RibbonButton = Me.StateForm.CFAReportSelector.Items.Add(report.ReportName)
            reportSelector.Tag = report
        Next

        Logger.Debug("X---X LoadReports - End")
    End Sub

    Public Overrides Sub MarkReservationSelected(reservationItem As IReservationListItem)
        Logger.Debug("X---X MarkReservationSelected - Start")
        Logger.Info(String.Format("Reservation Selected - {0}", reservationItem.ForestName))
        ' The base call runs before ProcessEditCFAAction, which reads SelectedReservation for the
        ' reservation code and forest name.
        MyBase.MarkReservationSelected(reservationItem)
        Me.ProcessEditCFAAction()
        Logger.Debug("X---X MarkReservationSelected - End")
    End Sub

    Public Overrides Sub MarkReservationUnSelected()
        Logger.Debug("X---X MarkReservationUnSelected - Start")
        MyBase.MarkReservationUnSelected()
        ' The field is cleared before the old view is disposed, so nothing reading CFAEditView
        ' meets a disposed control. The next UpdateMainFormUI then empties the entry panel.
        Dim closedView As CatalogOfForestAcresEdit = Me.CFAEditView
        Me.CFAEditView = Nothing
        If closedView IsNot Nothing Then closedView.Dispose()
        ' Leaves no reservation shown as selected on the ribbon.
        Me.StateForm.CFAReservationSelector.SelectedItem = Nothing

        Logger.Debug("X---X MarkReservationUnSelected - End")
    End Sub

    Public Sub ProcessEditCFAAction()
        Logger.Debug("X---X ProcessEditCFAAction - Start")
        ' A new view is built when none exists or the current one is clean. A dirty view is kept
        ' and ShowExistingMessageFor is called instead, so this method never drops unsaved edits.
        If Me.CFAEditView Is Nothing OrElse Not Me.CFAEditView.IsDirty Then
            ' The old view is disposed only after its replacement is assigned, so the field never
            ' points at a disposed control.
            Dim previousView As CatalogOfForestAcresEdit = Me.CFAEditView
            Me.CFAEditView = New CatalogOfForestAcresEdit() With {
                    .CurrentDBConnection = Me.StateForm.ApplicationContext.DataStore.ConnectionString,
                    .CurrentPlanYear = Me.StateForm.AppState.SelectedFiscalYear,
                    .ReservationCode = Me.SelectedReservation.ReservationCode
                }
            If previousView IsNot Nothing Then previousView.Dispose()
            Logger.Info(String.Format("Editing CFA data for {0}", Me.SelectedReservation.ForestName))
        Else
            Me.ShowExistingMessageFor(Me.CurrentEntryTypeName)
        End If
        Logger.Debug("X---X ProcessEditCFAAction - End")
    End Sub

    Public Overrides Sub ProcessReport(report As IInFoDatReport)
        Logger.Debug("X---X ProcessReport - Start")
        Logger.Info(String.Format("Processing Report - {0}", report.ReportName))
        MyBase.ProcessReport(report)
        ' After the base class handles the report, the selector is cleared so no report stays
        ' selected.
        Me.StateForm.CFAReportSelector.SelectedItem = Nothing
        Logger.Debug("X---X ProcessReport - End")
    End Sub

    Public Overrides Sub UpdateMainFormUI()
        Logger.Debug("X---X UpdateMainFormUI - Start")
        ' Layout is suspended around the changes so the panel swap is laid out once, on
        ' ResumeLayout.
        Me.StateForm.SuspendLayout()

        ' Turn entry, reservation and report group ON/OFF
        Me.ContentControl.Visible = Me.ReservationIsSelected
        Me.StateForm.CFAReservationGroup.Enabled = Me.StateForm.AppState.RegionIsSelected
        Me.StateForm.CFAReportGroup.Enabled = Me.StateForm.AppState.RegionIsSelected

        If Me.CFAEditView Is Nothing Then
            Me.StateForm.CFAEntryPanel.Text = String.Empty
            Me.StateForm.CFAEntryPanel.Controls.Clear()
        Else
            Me.CFAEditView.Dock = DockStyle.Fill

            ' The panel is rebuilt only when it does not already hold this view, so repeated
            ' updates do not remove and re-add the same control. A new view replaces whatever was
            ' there and sets the title; for example, forest Pine Ridge with code 12 gives Pine
            ' Ridge (12).
            If Not Me.StateForm.CFAEntryPanel.Controls.Contains(Me.CFAEditView) Then
                Me.StateForm.CFAEntryPanel.Text = String.Format("{0} ({1})", Me.SelectedReservation.ForestName, Me.SelectedReservation.ReservationCode)
                Me.StateForm.CFAEntryPanel.Controls.Clear()
                Me.StateForm.CFAEntryPanel.Controls.Add(Me.CFAEditView)
            End If
        End If
        Me.StateForm.ResumeLayout()
        Logger.Debug("X---X UpdateMainFormUI - End")
    End Sub
#End Region

#Region "event handlers"
    Private Sub CFAEditView_ViewClosed(sender As Object, e As EventArgs) Handles CFAEditView.ViewClosed
        Logger.Debug("X---X CFAEditView_ViewClosed - Start")
        ' Closing runs the same teardown as unselecting a reservation. The refresh then empties
        ' the entry panel, because the field is now Nothing.
        Me.MarkReservationUnSelected()
        Me.UpdateMainFormUI()
        Logger.Debug("X---X CFAEditView_ViewClosed - End")
    End Sub

#End Region
End Class
