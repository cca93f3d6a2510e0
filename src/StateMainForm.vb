' Serves as the base for the main form's tab states, each bound to the ribbon form and a content
' control. It tracks the selected reservation, and SetStateSelected with StateChangeCheck switches
' tabs by hiding the current content and making the chosen state the form's MainTabState.
' ProcessReport fills a report with the connection string, region and fiscal year taken from the
' form, builds it while a progress bar driven by the report's LongOperation event is shown, then
' offers a print preview. Subclasses supply dirtiness, report loading and UI updates.
Imports C1.C1Preview
Imports C1.Win.C1Preview
Imports log4net

Public MustInherit Class StateMainForm
#Region "Attributes"
    ''' <summary>
    ''' These two fields change together in MarkReservationSelected and MarkReservationUnSelected;
    ''' clearing always resets the flag to False and the item to Nothing.
    ''' </summary>
    Private StateReservationSelected As Boolean
    Private StateSelectedReservation As IReservationListItem
    Private Logger As ILog
#End Region
#Region "Properties"
    Private _StateForm As RibbonFormMain
    Private _ContentControl As Control
    Private _CurrentEntryTypeName As String

    Public MustOverride ReadOnly Property IsDirty As Boolean

    Protected Sub New()
        Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType)
    End Sub

    Public Overridable Property StateForm As RibbonFormMain
        Get
            Return _StateForm
        End Get
        Set(value As RibbonFormMain)
            _StateForm = value
        End Set
    End Property

    Public Overridable Property ContentControl As Control
        Get
            Return _ContentControl
        End Get
        Set(value As Control)
            _ContentControl = value
        End Set
    End Property

    Public Overridable Property CurrentEntryTypeName As String
        Get
            Return _CurrentEntryTypeName
        End Get
        Set(value As String)
            _CurrentEntryTypeName = value
        End Set
    End Property

    Public Overridable ReadOnly Property SelectedReservation() As IReservationListItem
        Get
            Return StateSelectedReservation
        End Get
    End Property

    Public Overridable ReadOnly Property ReservationIsSelected() As Boolean
        Get
            Return StateReservationSelected
        End Get
    End Property

#End Region

    '' General Methods
    Public Overridable Sub LoadReservationListData(listOfReservations As ReservationList)
        Logger.Debug("X---X LoadReservationListData - Start")
        ' Loading a list clears the selection, so no item from an earlier list stays selected.
        Me.MarkReservationUnSelected()
        Logger.Debug("X---X LoadReservationListData - End")
    End Sub

    ''' <summary>
    ''' The flag becomes True for whatever item is passed, including Nothing.
    ''' </summary>
    Public Overridable Sub MarkReservationSelected(reservationItem As IReservationListItem)
        Logger.Debug("X---X MarkReservationSelected - Start")
        StateReservationSelected = True
        StateSelectedReservation = reservationItem
        Logger.Debug("X---X MarkReservationSelected - End")
    End Sub

    Public Overridable Sub MarkReservationUnSelected()
        Logger.Debug("X---X MarkReservationUnSelected - Start")
        StateReservationSelected = False
        StateSelectedReservation = Nothing
        Logger.Debug("X---X MarkReservationUnSelected - End")
    End Sub

    Public Overridable Sub SetStateSelected(selectedState As StateMainForm)
        Logger.Debug("X---X SetStateSelected - Start")
        If selectedState IsNot Nothing Then
            ' Clear the data from the current selected tab (Form) so data can not be saved after changing a tab.
            StateChangeCheck(selectedState)
        End If

        Logger.Debug("X---X SetStateSelected - End")
    End Sub

    Protected Overridable Sub StateChangeCheck(selectedState As StateMainForm)
        Logger.Debug("X---X StateChangeCheck - Start")
        ' Compares against the form's current tab state; only a different state hides this state's
        ' content control and becomes current, so reselecting the same tab leaves the shown
        ' content alone.
        If Not StateForm.MainTabState.Equals(selectedState) Then
            ContentControl.Visible = False
            StateForm.MainTabState = selectedState
        End If
        Logger.Debug("X---X StateChangeCheck - End")
    End Sub

    Public Overridable Sub ShowExistingMessageFor(itemName As String)
        Logger.Debug("X---X ShowExistingMessageFor - Start")
        MessageBox.Show($"Please save or cancel currently displayed {itemName}.")
        Logger.Debug("X---X ShowExistingMessageFor - End")
    End Sub

    Public Overridable Sub ProcessAction(actionCommand As IProcessActionCommand)
        Logger.Debug("X---X ProcessAction - Start")
        ' A Nothing command is ignored rather than raising an error.
        If actionCommand IsNot Nothing Then actionCommand.ProcessAction()
        Logger.Debug("X---X ProcessAction - End")
    End Sub

#Region "Reports Method"
    Public MustOverride Sub LoadReports()
    Public MustOverride Sub UpdateMainFormUI()

    Public Overridable Sub ProcessReport(report As IInFoDatReport)
        Logger.Debug("X---X ProcessReport - Start")
        ' Set wait cursor
        Dim cr As Cursor = Cursor.Current
        ' The earlier cursor, kept in cr, is restored in the Finally block.
        Cursor.Current = Cursors.WaitCursor

        ' Show progress bar with message
        StateForm.MainProgressMessage.Text = $"Generating {report.ReportName} "
        StateForm.MainProgressMessage.Visible = True
        StateForm.MainStatusProgressBar.Value = 0
        StateForm.MainStatusProgressBar.Visible = True

        ' Subscribe to the LongOperation event.
        AddHandler CType(report, C1PrintDocument).LongOperation, AddressOf ProcessReportProgress
        ' The Try begins after the handler is attached, so Finally always detaches it and hides
        ' the progress UI even if BuildReport throws; such an exception then skips the preview
        ' below.
        Try

        ' Do events so that Progress Bar moves before CPU-expensive operation (not necessary if BuildReport is run on a separate thread)
        Application.DoEvents()

        ' Execute long-running operation.
        report.ConnectionString = StateForm.ApplicationContext.DataStore.ConnectionString
        report.RegionCode = StateForm.AppState.SelectedRegion.RegionCode
        report.RegionName = StateForm.AppState.SelectedRegion.Name
        ' CShort needs the selected fiscal year to fit a Short, -32768 to 32767, or it throws
        ' OverflowException.
        report.ReportYear = CShort(StateForm.AppState.SelectedFiscalYear)
        ' All four values are set before BuildReport, which runs on this thread and raises
        ' LongOperation as it works.
        report.BuildReport()

        Finally
        ' Remove LongOperation event handler
        RemoveHandler CType(report, C1PrintDocument).LongOperation, AddressOf ProcessReportProgress

        ' Hide the progress bar and its message.
        StateForm.MainStatusProgressBar.Visible = False
        StateForm.MainProgressMessage.Visible = False
        StateForm.MainProgressMessage.Text = String.Empty

        ' Restore default cursor
        Cursor.Current = cr
        End Try

        ' Present the PrintPreview at the end, inside a using so Dispose() is called correctly upon exit.
        Using dlg As New C1PrintPreviewDialog
            dlg.Document = report
            ' Cancel clears the built report; any other result leaves it as built.
            If dlg.ShowDialog() = DialogResult.Cancel Then
                ' Clear the report
                report.ClearReport()
            End If
        End Using
        Logger.Debug("X---X ProcessReport - End")
    End Sub

    ''' <summary>
    ''' Runs for each LongOperation raised during BuildReport. Complete is scaled to a percentage
    ''' and CInt rounds halves to even: 0.375 gives 37.5 and then 38, while 0.125 gives 12.5 and
    ''' then 12.
    ''' </summary>
    Private Sub ProcessReportProgress(sender As Object, e As LongOperationEventArgs)
        Logger.Debug("X---X ProcessReportProgress - Start")
        ' Update the progress bar value.
        StateForm.MainStatusProgressBar.Value = CInt(e.Complete * 100)
        Logger.Debug($"Report Progress Complete - {StateForm.MainStatusProgressBar.Value}%")

        ' Enforce screen redraw before returning control to the report render method.
        Application.DoEvents()
        Logger.Debug("X---X ProcessReportProgress - End")
    End Sub
#End Region

End Class
