Option Explicit On
Option Infer Off

Imports log4net
Imports System.Reflection

''' <summary>
''' Lets the user view and/or modify the General Options
''' </summary>
''' <remarks></remarks>
Public Class OptionsGeneralView
    Implements IOptionsPanel

#Region " Member variables and objects "
    ''' <summary>
    ''' States if the view is being used as a Options Dialog
    ''' </summary>
    ''' <remarks></remarks>
    Private UsedAsOptionsPanel As Boolean

#Region " Log4Net Definition "
    ''' <summary>
    ''' The Log4net Logger
    ''' </summary>
    ''' <remarks></remarks>
    Private Logger As ILog = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType)
#End Region
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Public Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Logger.Debug("X---X New - Start")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Logger.Debug("X---X New - End")
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Sets the view as an Option Panel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetAsOptionPanel() Implements IOptionsPanel.SetAsOptionPanel
        Logger.Debug("X---X SetAsOptionPanel - Start")

        Me.UsedAsOptionsPanel = True

        Logger.Debug("X---X SetAsOptionPanel - End")
    End Sub

    ''' <summary>
    ''' Handles cancelling the options panel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnCancel() Implements IOptionsPanel.OnCancel
        Logger.Debug("X---X OnCancel - Start")
        ' Nothing reaches My.Settings before OK, so Cancel has no stored values to roll back.
        Cancel()
        Logger.Debug("X---X OnCancel - End")
    End Sub

    ''' <summary>
    ''' Handles saving the options panel
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnOK() Implements IOptionsPanel.OnOK
        Logger.Debug("X---X OnOK - Start")

        ' Save only writes to My.Settings. No theme is applied to open windows here.
        Save()

        Logger.Debug("X---X OnOK - End")
    End Sub

    ''' <summary>
    ''' Saves the contents of the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Save()
        Logger.Debug("X---X Save - Start")

        ' Only a theme that differs from the one now applied is written, so an unchanged choice
        ' leaves the stored setting as it is. The comparison is case-sensitive: "office2010blue"
        ' against "Office2010Blue" counts as a change.
        If Not Me.C1ComboApplicationTheme.Text.Equals(C1.Win.C1Themes.C1ThemeController.ApplicationTheme) Then
            ' The combo's text is stored as it stands, whether picked from the list or typed.
            My.Settings.InFoDatApplicationTheme = Me.C1ComboApplicationTheme.Text
        End If
        ' The Task Guide flag is written on every OK, changed or not.
        My.Settings.TaskGuideFeatureIsActive = Me.C1CheckBoxTaskGuideIsActive.Checked

        Logger.Debug("X---X Save - End")
    End Sub

    ''' <summary>
    ''' Cancels any changes that were done in the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Cancel()
        Logger.Debug("X---X Cancel - Start")

        ' Nothing to cancel, since no data was displayed yet

        ' Causes the thread to yield in case the Designer should be 
        ' closed before the thread actually completes execution.
        Application.DoEvents()

        Logger.Debug("X---X Cancel - End")
    End Sub

    ''' <summary>
    ''' Handles the Load event of this control
    ''' </summary>
    ''' <param name="sender">The object that triggered this event</param>
    ''' <param name="e">EventArgs object that contains this event arguments</param>
    ''' <remarks></remarks>
    Private Sub OptionsGeneralView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Logger.Debug("X---X OptionsGeneralView_Load - Start")

        ' Load the List of Existing Themes
        LoadApplicationThemeList()

        ' Load Task Guide Activation
        Me.C1CheckBoxTaskGuideIsActive.Checked = My.Settings.TaskGuideFeatureIsActive

        Logger.Debug("X---X OptionsGeneralView_Load - End")
    End Sub

    ''' <summary>
    ''' Reads the list of Existing Application Themes and displays it in a combo box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadApplicationThemeList()
        Logger.Debug("X---X LoadApplicationThemeList - Start")

        ' Get Combo Reference
        With Me.C1ComboApplicationTheme

            ' If this view's controller has no explicit theme, the combo starts on the
            ' application-wide theme. Otherwise it starts on the controller's own theme.
            If Me.C1ThemeControllerView.Theme.Equals("(default)") Then
                .Text = C1.Win.C1Themes.C1ThemeController.ApplicationTheme
            Else
                .Text = Me.C1ThemeControllerView.Theme
            End If

            ' Adds the required column headers.
            .AddItemTitles("Theme Name")

            ' Makes sure the combo's drop-down is wide enough.
            .DropDownWidth = .Width
            ' Lets the combo's drop-down list expand the width whenever has too little space
            .ExtendRightColumn = True

            ' Adds the C1Theme Themes.
            For Each theme As String In C1.Win.C1Themes.C1ThemeController.GetThemes()
                ' The list is filled after Text is set, so the current theme shows even if its
                ' name is not among the listed themes.
                .AddItem(theme)
            Next
        End With

        Logger.Debug("X---X LoadApplicationThemeList - End")
    End Sub

    ''' <summary>
    ''' This runs on every show and hide. Each time, it replaces the dark designer background (28,
    ''' 28, 28) with Transparent, so the host dialog's background shows through.
    ''' </summary>
    Private Sub OptionsGeneralView_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Logger.Debug("X---X OptionsGeneralView_VisibleChanged - Start")

        ' Set Transparent Backcolor
        Me.BackColor = Color.Transparent
        Me.PanelApplicationTheme.BackColor = Color.Transparent
        Me.PanelTaskGuide.BackColor = Color.Transparent

        ' Change ForeColor to Black because of Form Background is ColorEnum.None
        If C1.Win.C1Themes.C1ThemeController.ApplicationTheme.Equals("(none)") Then
            ' Only direct children are set here. Nested controls inherit ForeColor from their
            ' panel unless they set their own.
            For Each ctl As Control In Me.Controls
                ctl.ForeColor = System.Drawing.Color.Black
            Next
        End If

        Logger.Debug("X---X OptionsGeneralView_VisibleChanged - End")
    End Sub
#End Region

End Class
