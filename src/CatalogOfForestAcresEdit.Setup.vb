' Partial class of a user control that shows a reservation's forest acre figures in labels and
' masked text boxes and lets the user accept or cancel edits. The designer fields and the three
' connection, plan-year and reservation properties are the state the load path reads. On Load the
' control warns if changes are pending, blanks the reservation labels, and zeroes every top-level
' masked box. It then sets the loading flag, loads the reservation and acre data and checks them.
' Finally it clears the flag and enables OK from the changed flag, which IsDirty also reports.
Imports Bofrp.Core.Data
Imports C1.Win.C1Report
Imports log4net

Partial Public Class CatalogOfForestAcresEdit
    Inherits UserControl

    ''' <summary>
    ''' Declared WithEvents so event handlers can attach through Handles clauses, and Public so code
    ''' outside the control can reach each line label.
    ''' </summary>
    Public WithEvents LabelLine22 As System.Windows.Forms.Label
    Public WithEvents LabelLine23 As System.Windows.Forms.Label
    Public WithEvents LabelLine24 As System.Windows.Forms.Label
    Public WithEvents LabelLine25 As System.Windows.Forms.Label
    Public WithEvents LabelLine26 As System.Windows.Forms.Label
    Public WithEvents LabelLine27 As System.Windows.Forms.Label
    Public WithEvents LabelLine21 As System.Windows.Forms.Label
    Public WithEvents LabelLine28 As System.Windows.Forms.Label
    Public WithEvents LabelLine09 As System.Windows.Forms.Label
    Public WithEvents LabelLine10 As System.Windows.Forms.Label
    Public WithEvents LabelLine11 As System.Windows.Forms.Label
    Public WithEvents LabelLine12 As System.Windows.Forms.Label
    Public WithEvents LabelLine13 As System.Windows.Forms.Label
    Public WithEvents LabelLine14 As System.Windows.Forms.Label
    Public WithEvents LabelLine15 As System.Windows.Forms.Label
    Public WithEvents LabelLine16 As System.Windows.Forms.Label
    Public WithEvents LabelLine29 As System.Windows.Forms.Label
    Public WithEvents LabelLine30 As System.Windows.Forms.Label
    Public WithEvents LabelLine31 As System.Windows.Forms.Label
    Public WithEvents LabelLine32 As System.Windows.Forms.Label
    Public WithEvents LabelLine33 As System.Windows.Forms.Label
    Public WithEvents LabelLine34 As System.Windows.Forms.Label
    Public WithEvents LabelLine35 As System.Windows.Forms.Label
    Public WithEvents LabelLine36 As System.Windows.Forms.Label
    Public WithEvents LabelLine45 As System.Windows.Forms.Label
    Public WithEvents LabelLine47 As System.Windows.Forms.Label
    Public WithEvents LabelLine49 As System.Windows.Forms.Label
    Public WithEvents LabelLine50 As System.Windows.Forms.Label
    Public WithEvents LabelLine51 As System.Windows.Forms.Label
    Public WithEvents LabelLine52 As System.Windows.Forms.Label
    Public WithEvents LabelLine53 As System.Windows.Forms.Label
    Public WithEvents LabelLine54 As System.Windows.Forms.Label
    Public WithEvents LabelLine55 As System.Windows.Forms.Label
    Public WithEvents LabelLine56 As System.Windows.Forms.Label
    Public WithEvents LabelLine57 As System.Windows.Forms.Label
    Public WithEvents LabelLine58 As System.Windows.Forms.Label
    Public WithEvents LabelLine59 As System.Windows.Forms.Label
    Public WithEvents LabelLine60 As System.Windows.Forms.Label
    Public WithEvents LabelLine46 As System.Windows.Forms.Label
    Public WithEvents LabelLine48 As System.Windows.Forms.Label
    Public WithEvents LabelLine08 As System.Windows.Forms.Label
    Public WithEvents LabelLine07 As System.Windows.Forms.Label
    Public WithEvents LabelLine17 As System.Windows.Forms.Label
    Public WithEvents LabelLine18 As System.Windows.Forms.Label
    Public WithEvents LabelLine19 As System.Windows.Forms.Label
    Public WithEvents LabelLine20 As System.Windows.Forms.Label
    Public WithEvents LabelLine44 As System.Windows.Forms.Label
    Public WithEvents LabelLine43 As System.Windows.Forms.Label
    Public WithEvents LabelLine42 As System.Windows.Forms.Label
    Public WithEvents LabelLine41 As System.Windows.Forms.Label
    Public WithEvents LabelLine40 As System.Windows.Forms.Label
    Public WithEvents LabelLine39 As System.Windows.Forms.Label
    Public WithEvents LabelLine38 As System.Windows.Forms.Label
    Public WithEvents LabelLine37 As System.Windows.Forms.Label
    Private WithEvents CancelButton1 As System.Windows.Forms.Button
    Private WithEvents OKButton As System.Windows.Forms.Button
    Private WithEvents GroupBoxErrors As System.Windows.Forms.GroupBox
    Private WithEvents ErrorsRichTextBox As System.Windows.Forms.RichTextBox
    Private WithEvents C1ThemeControllerView As C1.Win.C1Themes.C1ThemeController

#Region "Event Declarations"
#End Region

#Region " Class Variables "

    ''' <summary>
    ''' Set to True only between clearing and the end of CheckCFA in CFAEdit_Load, so other code can
    ''' tell loading from later edits.
    ''' </summary>
    Private CFADataIsLoading As Boolean = False
    ''' <summary>
    ''' Logger named after the declaring type; the Shared FormatAcreNumber cannot use this instance
    ''' field, so it fetches its own.
    ''' </summary>
    Private Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType)

#End Region

#Region " Public Properties "

    Public Property CurrentDBConnection As String

    Public Property CurrentPlanYear As Integer

    Public Property ReservationCode As String

    ''' <summary>
    ''' Read-only view of CFADataChanged, letting a host ask whether edits are unsaved without being
    ''' able to reset the flag.
    ''' </summary>
    Public ReadOnly Property IsDirty As Boolean
        Get
            Return CFADataChanged
        End Get
    End Property

#End Region

#Region " Constructor "

    Public Sub New()
        Me.Logger.Debug("X---X New - Start")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Logger.Debug("X---X New - End")
    End Sub

    ''' <summary>
    ''' Order matters: warn about pending edits before anything is cleared, then blank old values,
    ''' then load and check with the loading flag raised.
    ''' </summary>
    Private Sub CFAEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Logger.Debug("X---X CFAEdit_Load - Start")
        ' Checked first because the clear and load steps below overwrite whatever the user had
        ' entered.
        If (CFADataChanged) Then
            Me.UnsavedDataWarning()
        End If

        ' Blanking first keeps a previous reservation's values from showing if the load fills only
        ' some fields.
        Me.ClearReservationInfo()
        Me.ClearCFAChart()
        Me.CFADataIsLoading = True

        ' Hidden on every load so errors from an earlier check do not carry over.
        Me.GroupBoxErrors.Visible = False
        Me.LoadReservationData()
        Me.LoadCFAData()
        Me.CheckCFA()

        Me.CFADataIsLoading = False
        ' OK is clickable right after loading only when CFADataChanged is already True at this
        ' point.
        Me.OKButton.Enabled = Me.CFADataChanged
        Me.Logger.Debug("X---X CFAEdit_Load - End")
    End Sub

#End Region

#Region " Methods "


    Private Sub ClearReservationInfo()
        Me.Logger.Debug("X---X ClearReservationInfo - Start")
        Me.LabelAgencyCodeText.Text = String.Empty
        Me.LabelAgencyName.Text = String.Empty
        Me.LabelReservationCodeText.Text = String.Empty
        Me.LabelReservationName.Text = String.Empty
        Me.LabelPlanningYearText.Text = String.Empty
        Me.Logger.Debug("X---X ClearReservationInfo - End")
    End Sub

    Private Sub ClearCFAChart()
        Me.Logger.Debug("X---X ClearCFAChart - Start")
        ' Only direct children of the control are visited, so a masked box nested inside a group
        ' box or panel keeps its old text.
        For Each c As Control In Me.Controls
            If TypeOf (c) Is MaskedTextBox Then
                ' 0.0.ToString gives "0", which FormatAcreNumber turns into "0.00" under a culture
                ' that uses a period as the decimal separator.
                c.Text = FormatAcreNumber(0.0.ToString)
            End If
        Next
        Me.Logger.Debug("X---X ClearCFAChart - End")
    End Sub

    ''' <summary>
    ''' Parses the string with CDbl under the current culture, then formats it with two decimals and
    ''' group separators, e.g. "1234.5" becomes "1,234.50" in en-US; text that is not numeric makes
    ''' CDbl throw InvalidCastException.
    ''' </summary>
    Private Shared Function FormatAcreNumber(ByVal number As String) As String
        Dim Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod.DeclaringType)
        Logger.Debug("X---X FormatAcreNumber - Start")

        Return String.Format("{0:N2}", CDbl(number))
    End Function

#End Region

End Class
