''' <summary>
''' A dialog for choosing a fiscal year and quarter. Event handlers copy the selected list row and
''' the checked radio button into two private fields, which the read-only properties return. On load
''' the year list is filled newest first and its first row is selected. The year field is also set
''' to match that first row, and quarter 1 is checked. OK and Cancel only set DialogResult and
''' close, leaving the properties to be read afterwards.
''' </summary>
Public Class RibbonFormPeriodSelection
#Region " Private Member Variables "
    Private DialogSelectedFiscalYear As Integer
    Private DialogSelectedFiscalQuarter As Integer
    Dim Logger As log4net.ILog
#End Region

#Region " New... "
    Sub New()
        Logger = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType)
        Logger.Debug("X---X New - Start")

        InitializeComponent()

        ' The shared CheckedChanged handler reads these tags with CInt, so each button's tag is
        ' its quarter number.
        RadioButtonQuarter1.Tag = 1
        RadioButtonQuarter2.Tag = 2
        RadioButtonQuarter3.Tag = 3
        RadioButtonQuarter4.Tag = 4

        Logger.Debug("X---X New - End")
    End Sub
#End Region

#Region "  Form and Control Properties "
    Public ReadOnly Property SelectedFiscalYear As Integer
        Get
            Return DialogSelectedFiscalYear
        End Get
    End Property
    Public ReadOnly Property SelectedFiscalQuarter As Integer
        Get
            Return DialogSelectedFiscalQuarter
        End Get
    End Property
#End Region

#Region "  Form and Control Events "
    Private Sub RibbonFormPeriodSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Logger.Debug("X---X RibbonFormPeriodSelection_Load - Start")

        ' The loop counts down from the year after the current one to 1900. So row 0 holds
        ' Now.Year + 1, and the list has Now.Year - 1898 entries.
        For index As Integer = Now.Year + 1 To 1900 Step -1
            C1ListFiscalYears.AddItem(index.ToString)
        Next index
        C1ListFiscalYears.SelectedIndex = 0

        ' This sets the field to match row 0 directly rather than relying on RowChange having
        ' fired.
        DialogSelectedFiscalYear = Now.Year + 1

        ' This sets the default quarter; the field itself is written only by
        ' RadioButtonQuarters_CheckedChanged.
        RadioButtonQuarter1.Checked = True


        Logger.Debug("X---X RibbonFormPeriodSelection_Load - End")
    End Sub
    Private Sub C1ButtonOk_Click(sender As Object, e As EventArgs) Handles C1ButtonOk.Click
        Logger.Debug("X---X C1ButtonOk_Click - Start")

        Me.DialogResult = DialogResult.OK
        Me.Close()

        Logger.Debug("X---X C1ButtonOk_Click - End")
    End Sub
    Private Sub C1ButtonCancel_Click(sender As Object, e As EventArgs) Handles C1ButtonCancel.Click
        Logger.Debug("X---X C1ButtonCancel_Click - Start")

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

        Logger.Debug("X---X C1ButtonCancel_Click - End")
    End Sub
    Private Sub C1ListFiscalYears_RowChange(sender As Object, e As EventArgs) Handles C1ListFiscalYears.RowChange
        Logger.Debug("X---X C1ListFiscalYears_RowChange - Start")

        ' SelectedText is one of the year strings added in Load, so CInt turns it back into the
        ' year.
        DialogSelectedFiscalYear = CInt(C1ListFiscalYears.SelectedText)

        Logger.Debug("X---X C1ListFiscalYears_RowChange - End")
    End Sub
    Private Sub RadioButtonQuarters_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonQuarter1.CheckedChanged, RadioButtonQuarter2.CheckedChanged, RadioButtonQuarter3.CheckedChanged, RadioButtonQuarter4.CheckedChanged
        Logger.Debug("X---X RadioButtonQuarters_CheckedChanged - Start")

        ' Each switch raises CheckedChanged on both the button losing its check and the one
        ' gaining it. Only the newly checked button updates the field.
        If CType(sender, RadioButton).Checked Then
            DialogSelectedFiscalQuarter = CInt(CType(sender, Control).Tag)
        End If

        Logger.Debug("X---X RadioButtonQuarters_CheckedChanged - End")
    End Sub

#End Region

End Class
