' Builds an options dialog from a caller-supplied dictionary of named controls. On Load, each
' entry becomes a themed button in PanelSelector, tagged with its panel, and the panel itself is
' added to PanelContent, filling it and hidden. Clicking a button shows only the panel its Tag
' refers to. ContentPanels must be set before the form loads, and every value must implement
' IOptionsPanel, because OK and Cancel cast each one to call OnOK or OnCancel. On close, the
' handlers are removed and both containers are emptied.
Imports System.Reflection
Imports log4net

Imports C1.Win.C1Input
Imports C1.Win.C1Sizer
Imports C1.Win.C1Themes

''' <summary>
''' C1RibbonForm used as an options dialog.
''' </summary>
Public Class RibbonFormDialogOptions
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' The logger is named after the declaring type of the running method, which is this class.
    ''' </summary>
    Dim Logger As ILog = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType)

    Public Sub New()
        MyBase.New()

        Logger.Debug("X---X New - Start")

        ' This call is required by the designer.
        InitializeComponent()

        Logger.Debug("X---X New - End")

    End Sub

    ''' <summary>
    ''' Keys become both the name and the caption of each selector button; values are shown inside
    ''' PanelContent.
    ''' </summary>
    Private _ContentPanels As IDictionary(Of String, Control)
    ''' <summary>
    ''' Panels holding each group of controls
    ''' </summary>
    Public Property ContentPanels() As IDictionary(Of String, Control)
        Get
            Return _ContentPanels
        End Get
        Set(ByVal value As IDictionary(Of String, Control))
            _ContentPanels = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the options theme controller, so setting it changes the theme later applied to
    ''' each panel and button.
    ''' </summary>
    Public Property VisualTheme() As String
        Get
            Return C1ThemeControllerOptions.Theme
        End Get
        Set(ByVal value As String)
            C1ThemeControllerOptions.Theme = value
        End Set
    End Property

    Private Sub SetSelectionButtonHandlers()

        Logger.Debug("X---X SetSelectionButtonHandlers - Start")

        ' This runs after LoadContentPanels, so the generated buttons are already present; any
        ' control that is not a Button is skipped.
        For Each button As Control In PanelSelector.Controls
            If TypeOf button Is Button Then
                AddHandler CType(button, Button).Click, AddressOf Me.SelectionPanelButton_Click
            End If
        Next

        Logger.Debug("X---X SetSelectionButtonHandlers - End")

    End Sub

    Private Sub ClearSelectionButtonHandlers()

        Logger.Debug("X---X ClearSelectionButtonHandlers - Start")

        For Each button As Control In PanelSelector.Controls
            If TypeOf button Is Button Then
                RemoveHandler CType(button, Button).Click, AddressOf Me.SelectionPanelButton_Click
            End If
        Next

        Logger.Debug("X---X ClearSelectionButtonHandlers - End")

    End Sub

    Private Sub ClickFirstSelectionButton()

        Logger.Debug("X---X ClickFirstSelectionButton - Start")

        ' The loop scans from the highest index down and stops at the first Button it finds, so
        ' exactly one panel starts visible. If there are no buttons, every panel stays hidden.
        For index As Integer = PanelSelector.Controls.Count - 1 To 0 Step -1

            If TypeOf PanelSelector.Controls(index) Is Button Then

                PanelSelector.Controls(index).Select()
                ' The handler is called directly so the panel switch happens without a real click
                ' event.
                SelectionPanelButton_Click(PanelSelector.Controls(index), New EventArgs)

                Exit For

            End If

        Next

        Logger.Debug("X---X ClickFirstSelectionButton - End")

    End Sub

    Private Sub LoadContentPanels()

        Logger.Debug("X---X LoadContentPanels - Start")

        For Each key As String In ContentPanels.Keys

            ' A fresh button is made for each key; ClearPanels disposes these buttons when the
            ' form closes.
            Dim button As New C1Button
            Dim panel As Control = ContentPanels.Item(key)

            With panel
                C1ThemeControllerOptions.SetTheme(panel, Me.VisualTheme)
                .Name = key
                .Visible = False
                .Dock = DockStyle.Fill
            End With

            With button
                C1ThemeControllerOptions.SetTheme(button, Me.VisualTheme)
                ' With no application theme, the text is forced to black so the custom-styled
                ' button stays readable.
                If C1ThemeController.ApplicationTheme.Equals("(none)") Then button.ForeColor = Drawing.Color.Black
                .Name = key
                .Text = key
                .Height = 30
                .VisualStyle = VisualStyle.Custom
                .Dock = DockStyle.Top
                ' The Tag holds the panel reference that SelectionPanelButton_Click compares
                ' against to decide which panel to show.
                .Tag = panel
            End With

            PanelSelector.Controls.Add(button)
            PanelContent.Controls.Add(panel)

        Next

        Logger.Debug("X---X LoadContentPanels - End")

    End Sub

    Private Sub ClearPanels()

        Logger.Debug("X---X ClearPanels - Start")

        ' The buttons are collected before Clear, because Clear only detaches controls; only the
        ' generated buttons are disposed, and the panels stay with the ContentPanels owner.
        Dim buttons As New List(Of Control)
        For Each button As Control In Me.PanelSelector.Controls
            If TypeOf button Is C1Button Then buttons.Add(button)
        Next

        Me.PanelSelector.Controls.Clear()
        Me.PanelContent.Controls.Clear()

        For Each button As Control In buttons
            button.Dispose()
        Next

        Logger.Debug("X---X ClearPanels - End")

    End Sub

    Private Sub FormApplicationOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Logger.Debug("X---X FormApplicationOptions_Load - Start")

        Me.PanelSelector.BackColor = System.Drawing.Color.Transparent
        Me.PanelContent.BackColor = System.Drawing.Color.Transparent

        ' Order matters here: the buttons must exist before handlers are attached, and handlers
        ' must be in place before the first panel is selected.
        LoadContentPanels()
        SetSelectionButtonHandlers()
        ClickFirstSelectionButton()

        Logger.Debug("X---X FormApplicationOptions_Load - End")
    End Sub

    Private Sub FormApplicationOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Logger.Debug("X---X FormApplicationOptions_FormClosed - Start")

        ' Detaching the handlers first leaves no Click subscriptions pointing at this form when
        ' the buttons are removed.
        ClearSelectionButtonHandlers()
        ClearPanels()

        Logger.Debug("X---X FormApplicationOptions_FormClosed - End")
    End Sub

    Private Sub SelectionPanelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Logger.Debug("X---X SelectionPanelButton_Click - Start")

        Dim button As Button = CType(sender, Button)

        For Each Panel As Control In Me.PanelContent.Controls
            ' Equals on the Tag compares it with each hosted panel, so exactly the matching panel
            ' becomes visible and all others are hidden. A button without a Tag would fail here.
            If button.Tag.Equals(Panel) Then
                Panel.Visible = True
            Else
                Panel.Visible = False
            End If
        Next

        Logger.Debug("X---X SelectionPanelButton_Click - End")
    End Sub

    Private Sub C1ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1ButtonOK.Click
        Logger.Debug("X---X C1ButtonOK_Click - Start")

        ' Each value is cast to IOptionsPanel; a value that does not implement it throws an
        ' InvalidCastException partway through the loop.
        For Each panel As IOptionsPanel In Me.ContentPanels.Values
            panel.OnOK()
        Next

        Logger.Debug("X---X C1ButtonOK_Click - End")
    End Sub

    Private Sub C1ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1ButtonCancel.Click
        Logger.Debug("X---X C1ButtonCancel_Click - Start")

        ' Cancel notifies every panel in dictionary order, the same way OK does.
        For Each panel As IOptionsPanel In Me.ContentPanels.Values
            panel.OnCancel()
        Next

        Logger.Debug("X---X C1ButtonCancel_Click - End")
    End Sub

End Class
