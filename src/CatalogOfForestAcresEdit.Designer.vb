Partial Class CatalogOfForestAcresEdit
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GroupBoxErrors = New System.Windows.Forms.GroupBox()
        Me.ErrorsRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.LabelPlanningYearText = New System.Windows.Forms.Label()
        Me.LabelReservationName = New System.Windows.Forms.Label()
        Me.LabelAgencyName = New System.Windows.Forms.Label()
        Me.LabelReservationCodeText = New System.Windows.Forms.Label()
        Me.LabelAgencyCodeText = New System.Windows.Forms.Label()
        Me.MaskedTextBoxReservationAcres = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxForestAcres = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxNonForestAcres = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUnrvAcres = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVAccs = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVAccsTimb = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVAccsWood = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVAccsTimbComm = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVAccsTimbNcom = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVAccsWoodComm = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVAccsWoodNcom = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVInac = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVInacTimb = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVInacWood = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVInacTimbProd = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVInacTimbUnpr = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVInacWoodProd = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxUNRVInacWoodUnpr = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxResvAcres = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVAccs = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVInac = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVAccsTimb = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVAccsWood = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVAccsTimbProd = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVAccsTimbUnpr = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVAccsWoodProd = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVAccsWoodUnpr = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVInacWood = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVInacTimbProd = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVInacTimbUnpr = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVInacWoodProd = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVInacTimb = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBoxRESVInacWoodUnpr = New System.Windows.Forms.MaskedTextBox()
        Me.LabelReservationCode = New System.Windows.Forms.Label()
        Me.LabelAgencyCode = New System.Windows.Forms.Label()
        Me.LabelPlanningYear = New System.Windows.Forms.Label()
        Me.LabelsReservationAcres = New System.Windows.Forms.Label()
        Me.LabelForestAcres = New System.Windows.Forms.Label()
        Me.LabelNonForestAcres = New System.Windows.Forms.Label()
        Me.LabelUnrvAcres = New System.Windows.Forms.Label()
        Me.LabelUNRVAccs = New System.Windows.Forms.Label()
        Me.LabelUNRVAccsTimb = New System.Windows.Forms.Label()
        Me.LabelUNRVAccsWood = New System.Windows.Forms.Label()
        Me.LabelUNRVAccsTimbComm = New System.Windows.Forms.Label()
        Me.LabelUNRVAccsTimbNcom = New System.Windows.Forms.Label()
        Me.LabelUNRVAccsWoodComm = New System.Windows.Forms.Label()
        Me.LabelUNRVAccsWoodNcom = New System.Windows.Forms.Label()
        Me.LabelUNRVInac = New System.Windows.Forms.Label()
        Me.LabelUNRVInacTimb = New System.Windows.Forms.Label()
        Me.LabelUNRVInacWood = New System.Windows.Forms.Label()
        Me.LabelUNRVInacTimbProd = New System.Windows.Forms.Label()
        Me.LabelUNRVInacTimbUnpr = New System.Windows.Forms.Label()
        Me.LabelUNRVInacWoodProd = New System.Windows.Forms.Label()
        Me.LabelUNRVInacWoodUnpr = New System.Windows.Forms.Label()
        Me.LabelResvAcres = New System.Windows.Forms.Label()
        Me.LabelRESVAccs = New System.Windows.Forms.Label()
        Me.LabelRESVInac = New System.Windows.Forms.Label()
        Me.LabelRESVAccsTimb = New System.Windows.Forms.Label()
        Me.LabelRESVAccsWood = New System.Windows.Forms.Label()
        Me.LabelRESVAccsTimbProd = New System.Windows.Forms.Label()
        Me.LabelRESVAccsTimbUnpr = New System.Windows.Forms.Label()
        Me.LabelRESVAccsWoodProd = New System.Windows.Forms.Label()
        Me.LabelRESVAccsWoodUnpr = New System.Windows.Forms.Label()
        Me.LabelRESVInacTimb = New System.Windows.Forms.Label()
        Me.LabelRESVInacWood = New System.Windows.Forms.Label()
        Me.LabelRESVInacTimbProd = New System.Windows.Forms.Label()
        Me.LabelRESVInacTimbUnpr = New System.Windows.Forms.Label()
        Me.LabelRESVInacWoodProd = New System.Windows.Forms.Label()
        Me.LabelRESVInacWoodUnpr = New System.Windows.Forms.Label()
        Me.LabelLine01 = New System.Windows.Forms.Label()
        Me.LabelLine02 = New System.Windows.Forms.Label()
        Me.LabelLine03 = New System.Windows.Forms.Label()
        Me.LabelLine04 = New System.Windows.Forms.Label()
        Me.LabelIdentifier01 = New System.Windows.Forms.Label()
        Me.LabelIdentifier02 = New System.Windows.Forms.Label()
        Me.LabelIdentifier03 = New System.Windows.Forms.Label()
        Me.LabelIdentifier04 = New System.Windows.Forms.Label()
        Me.LabelIdentifier05 = New System.Windows.Forms.Label()
        Me.LabelIdentifier06 = New System.Windows.Forms.Label()
        Me.LabelIdentifier07 = New System.Windows.Forms.Label()
        Me.LabelIdentifier08 = New System.Windows.Forms.Label()
        Me.LabelIdentifier09 = New System.Windows.Forms.Label()
        Me.LabelIdentifier10 = New System.Windows.Forms.Label()
        Me.LabelIdentifier11 = New System.Windows.Forms.Label()
        Me.LabelIdentifier12 = New System.Windows.Forms.Label()
        Me.LabelIdentifier13 = New System.Windows.Forms.Label()
        Me.LabelIdentifier15 = New System.Windows.Forms.Label()
        Me.LabelIdentifier16 = New System.Windows.Forms.Label()
        Me.LabelIdentifier17 = New System.Windows.Forms.Label()
        Me.LabelIdentifier14 = New System.Windows.Forms.Label()
        Me.LabelLine05 = New System.Windows.Forms.Label()
        Me.LabelLine06 = New System.Windows.Forms.Label()
        Me.LabelLine22 = New System.Windows.Forms.Label()
        Me.LabelLine23 = New System.Windows.Forms.Label()
        Me.LabelLine24 = New System.Windows.Forms.Label()
        Me.LabelLine25 = New System.Windows.Forms.Label()
        Me.LabelLine26 = New System.Windows.Forms.Label()
        Me.LabelLine27 = New System.Windows.Forms.Label()
        Me.LabelLine21 = New System.Windows.Forms.Label()
        Me.LabelLine28 = New System.Windows.Forms.Label()
        Me.LabelLine09 = New System.Windows.Forms.Label()
        Me.LabelLine10 = New System.Windows.Forms.Label()
        Me.LabelLine11 = New System.Windows.Forms.Label()
        Me.LabelLine12 = New System.Windows.Forms.Label()
        Me.LabelLine13 = New System.Windows.Forms.Label()
        Me.LabelLine14 = New System.Windows.Forms.Label()
        Me.LabelLine15 = New System.Windows.Forms.Label()
        Me.LabelLine16 = New System.Windows.Forms.Label()
        Me.LabelLine29 = New System.Windows.Forms.Label()
        Me.LabelLine30 = New System.Windows.Forms.Label()
        Me.LabelLine31 = New System.Windows.Forms.Label()
        Me.LabelLine32 = New System.Windows.Forms.Label()
        Me.LabelLine33 = New System.Windows.Forms.Label()
        Me.LabelLine34 = New System.Windows.Forms.Label()
        Me.LabelLine35 = New System.Windows.Forms.Label()
        Me.LabelLine36 = New System.Windows.Forms.Label()
        Me.LabelLine45 = New System.Windows.Forms.Label()
        Me.LabelLine47 = New System.Windows.Forms.Label()
        Me.LabelLine49 = New System.Windows.Forms.Label()
        Me.LabelLine50 = New System.Windows.Forms.Label()
        Me.LabelLine51 = New System.Windows.Forms.Label()
        Me.LabelLine52 = New System.Windows.Forms.Label()
        Me.LabelLine53 = New System.Windows.Forms.Label()
        Me.LabelLine54 = New System.Windows.Forms.Label()
        Me.LabelLine55 = New System.Windows.Forms.Label()
        Me.LabelLine56 = New System.Windows.Forms.Label()
        Me.LabelLine57 = New System.Windows.Forms.Label()
        Me.LabelLine58 = New System.Windows.Forms.Label()
        Me.LabelLine59 = New System.Windows.Forms.Label()
        Me.LabelLine60 = New System.Windows.Forms.Label()
        Me.LabelLine46 = New System.Windows.Forms.Label()
        Me.LabelLine48 = New System.Windows.Forms.Label()
        Me.LabelLine08 = New System.Windows.Forms.Label()
        Me.LabelLine07 = New System.Windows.Forms.Label()
        Me.LabelLine17 = New System.Windows.Forms.Label()
        Me.LabelLine18 = New System.Windows.Forms.Label()
        Me.LabelLine19 = New System.Windows.Forms.Label()
        Me.LabelLine20 = New System.Windows.Forms.Label()
        Me.LabelLine44 = New System.Windows.Forms.Label()
        Me.LabelLine43 = New System.Windows.Forms.Label()
        Me.LabelLine42 = New System.Windows.Forms.Label()
        Me.LabelLine41 = New System.Windows.Forms.Label()
        Me.LabelLine40 = New System.Windows.Forms.Label()
        Me.LabelLine39 = New System.Windows.Forms.Label()
        Me.LabelLine38 = New System.Windows.Forms.Label()
        Me.LabelLine37 = New System.Windows.Forms.Label()
        Me.CancelButton1 = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.C1ThemeControllerView = New C1.Win.C1Themes.C1ThemeController()
        Me.GroupBoxErrors.SuspendLayout()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxErrors
        '
        Me.GroupBoxErrors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxErrors.Controls.Add(Me.ErrorsRichTextBox)
        Me.GroupBoxErrors.Location = New System.Drawing.Point(7, 263)
        Me.GroupBoxErrors.Name = "GroupBoxErrors"
        Me.GroupBoxErrors.Size = New System.Drawing.Size(233, 239)
        Me.GroupBoxErrors.TabIndex = 480
        Me.GroupBoxErrors.TabStop = False
        Me.GroupBoxErrors.Text = "Errors"
        Me.C1ThemeControllerView.SetTheme(Me.GroupBoxErrors, "(default)")
        Me.GroupBoxErrors.Visible = False
        '
        'ErrorsRichTextBox
        '
        Me.ErrorsRichTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorsRichTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.ErrorsRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ErrorsRichTextBox.Location = New System.Drawing.Point(6, 19)
        Me.ErrorsRichTextBox.Name = "ErrorsRichTextBox"
        Me.ErrorsRichTextBox.ReadOnly = True
        Me.ErrorsRichTextBox.Size = New System.Drawing.Size(221, 214)
        Me.ErrorsRichTextBox.TabIndex = 327
        Me.ErrorsRichTextBox.TabStop = False
        Me.ErrorsRichTextBox.Text = ""
        '
        'LabelPlanningYearText
        '
        Me.LabelPlanningYearText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPlanningYearText.Location = New System.Drawing.Point(105, 43)
        Me.LabelPlanningYearText.Name = "LabelPlanningYearText"
        Me.LabelPlanningYearText.Size = New System.Drawing.Size(55, 15)
        Me.LabelPlanningYearText.TabIndex = 479
        Me.C1ThemeControllerView.SetTheme(Me.LabelPlanningYearText, "(default)")
        '
        'LabelReservationName
        '
        Me.LabelReservationName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelReservationName.Location = New System.Drawing.Point(166, 25)
        Me.LabelReservationName.Name = "LabelReservationName"
        Me.LabelReservationName.Size = New System.Drawing.Size(200, 15)
        Me.LabelReservationName.TabIndex = 478
        Me.C1ThemeControllerView.SetTheme(Me.LabelReservationName, "(default)")
        '
        'LabelAgencyName
        '
        Me.LabelAgencyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelAgencyName.Location = New System.Drawing.Point(166, 7)
        Me.LabelAgencyName.Name = "LabelAgencyName"
        Me.LabelAgencyName.Size = New System.Drawing.Size(200, 15)
        Me.LabelAgencyName.TabIndex = 477
        Me.C1ThemeControllerView.SetTheme(Me.LabelAgencyName, "(default)")
        '
        'LabelReservationCodeText
        '
        Me.LabelReservationCodeText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelReservationCodeText.Location = New System.Drawing.Point(105, 25)
        Me.LabelReservationCodeText.Name = "LabelReservationCodeText"
        Me.LabelReservationCodeText.Size = New System.Drawing.Size(55, 15)
        Me.LabelReservationCodeText.TabIndex = 476
        Me.C1ThemeControllerView.SetTheme(Me.LabelReservationCodeText, "(default)")
        '
        'LabelAgencyCodeText
        '
        Me.LabelAgencyCodeText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelAgencyCodeText.Location = New System.Drawing.Point(105, 7)
        Me.LabelAgencyCodeText.Name = "LabelAgencyCodeText"
        Me.LabelAgencyCodeText.Size = New System.Drawing.Size(55, 15)
        Me.LabelAgencyCodeText.TabIndex = 475
        Me.C1ThemeControllerView.SetTheme(Me.LabelAgencyCodeText, "(default)")
        '
        'MaskedTextBoxReservationAcres
        '
        Me.MaskedTextBoxReservationAcres.AllowPromptAsInput = False
        Me.MaskedTextBoxReservationAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxReservationAcres.Location = New System.Drawing.Point(125, 184)
        Me.MaskedTextBoxReservationAcres.Name = "MaskedTextBoxReservationAcres"
        Me.MaskedTextBoxReservationAcres.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxReservationAcres.Size = New System.Drawing.Size(81, 20)
        Me.MaskedTextBoxReservationAcres.TabIndex = 329
        Me.MaskedTextBoxReservationAcres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxReservationAcres, "(default)")
        '
        'MaskedTextBoxForestAcres
        '
        Me.MaskedTextBoxForestAcres.AllowPromptAsInput = False
        Me.MaskedTextBoxForestAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxForestAcres.Location = New System.Drawing.Point(125, 210)
        Me.MaskedTextBoxForestAcres.Name = "MaskedTextBoxForestAcres"
        Me.MaskedTextBoxForestAcres.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxForestAcres.Size = New System.Drawing.Size(81, 20)
        Me.MaskedTextBoxForestAcres.TabIndex = 330
        Me.MaskedTextBoxForestAcres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxForestAcres, "(default)")
        '
        'MaskedTextBoxNonForestAcres
        '
        Me.MaskedTextBoxNonForestAcres.AllowPromptAsInput = False
        Me.MaskedTextBoxNonForestAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxNonForestAcres.Location = New System.Drawing.Point(125, 236)
        Me.MaskedTextBoxNonForestAcres.Name = "MaskedTextBoxNonForestAcres"
        Me.MaskedTextBoxNonForestAcres.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxNonForestAcres.Size = New System.Drawing.Size(81, 20)
        Me.MaskedTextBoxNonForestAcres.TabIndex = 331
        Me.MaskedTextBoxNonForestAcres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxNonForestAcres, "(default)")
        '
        'MaskedTextBoxUnrvAcres
        '
        Me.MaskedTextBoxUnrvAcres.AllowPromptAsInput = False
        Me.MaskedTextBoxUnrvAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUnrvAcres.Location = New System.Drawing.Point(255, 106)
        Me.MaskedTextBoxUnrvAcres.Name = "MaskedTextBoxUnrvAcres"
        Me.MaskedTextBoxUnrvAcres.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUnrvAcres.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUnrvAcres.TabIndex = 332
        Me.MaskedTextBoxUnrvAcres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUnrvAcres.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUnrvAcres, "(default)")
        '
        'MaskedTextBoxUNRVAccs
        '
        Me.MaskedTextBoxUNRVAccs.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVAccs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVAccs.Location = New System.Drawing.Point(352, 46)
        Me.MaskedTextBoxUNRVAccs.Name = "MaskedTextBoxUNRVAccs"
        Me.MaskedTextBoxUNRVAccs.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVAccs.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVAccs.TabIndex = 333
        Me.MaskedTextBoxUNRVAccs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVAccs.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVAccs, "(default)")
        '
        'MaskedTextBoxUNRVAccsTimb
        '
        Me.MaskedTextBoxUNRVAccsTimb.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVAccsTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVAccsTimb.Location = New System.Drawing.Point(452, 18)
        Me.MaskedTextBoxUNRVAccsTimb.Name = "MaskedTextBoxUNRVAccsTimb"
        Me.MaskedTextBoxUNRVAccsTimb.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVAccsTimb.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVAccsTimb.TabIndex = 334
        Me.MaskedTextBoxUNRVAccsTimb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVAccsTimb.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVAccsTimb, "(default)")
        '
        'MaskedTextBoxUNRVAccsWood
        '
        Me.MaskedTextBoxUNRVAccsWood.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVAccsWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVAccsWood.Location = New System.Drawing.Point(452, 74)
        Me.MaskedTextBoxUNRVAccsWood.Name = "MaskedTextBoxUNRVAccsWood"
        Me.MaskedTextBoxUNRVAccsWood.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVAccsWood.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVAccsWood.TabIndex = 335
        Me.MaskedTextBoxUNRVAccsWood.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVAccsWood.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVAccsWood, "(default)")
        '
        'MaskedTextBoxUNRVAccsTimbComm
        '
        Me.MaskedTextBoxUNRVAccsTimbComm.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVAccsTimbComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVAccsTimbComm.Location = New System.Drawing.Point(557, 6)
        Me.MaskedTextBoxUNRVAccsTimbComm.Name = "MaskedTextBoxUNRVAccsTimbComm"
        Me.MaskedTextBoxUNRVAccsTimbComm.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVAccsTimbComm.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVAccsTimbComm.TabIndex = 336
        Me.MaskedTextBoxUNRVAccsTimbComm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVAccsTimbComm.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVAccsTimbComm, "(default)")
        '
        'MaskedTextBoxUNRVAccsTimbNcom
        '
        Me.MaskedTextBoxUNRVAccsTimbNcom.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVAccsTimbNcom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVAccsTimbNcom.Location = New System.Drawing.Point(557, 30)
        Me.MaskedTextBoxUNRVAccsTimbNcom.Name = "MaskedTextBoxUNRVAccsTimbNcom"
        Me.MaskedTextBoxUNRVAccsTimbNcom.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVAccsTimbNcom.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVAccsTimbNcom.TabIndex = 337
        Me.MaskedTextBoxUNRVAccsTimbNcom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVAccsTimbNcom.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVAccsTimbNcom, "(default)")
        '
        'MaskedTextBoxUNRVAccsWoodComm
        '
        Me.MaskedTextBoxUNRVAccsWoodComm.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVAccsWoodComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVAccsWoodComm.Location = New System.Drawing.Point(557, 62)
        Me.MaskedTextBoxUNRVAccsWoodComm.Name = "MaskedTextBoxUNRVAccsWoodComm"
        Me.MaskedTextBoxUNRVAccsWoodComm.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVAccsWoodComm.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVAccsWoodComm.TabIndex = 338
        Me.MaskedTextBoxUNRVAccsWoodComm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVAccsWoodComm.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVAccsWoodComm, "(default)")
        '
        'MaskedTextBoxUNRVAccsWoodNcom
        '
        Me.MaskedTextBoxUNRVAccsWoodNcom.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVAccsWoodNcom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVAccsWoodNcom.Location = New System.Drawing.Point(557, 86)
        Me.MaskedTextBoxUNRVAccsWoodNcom.Name = "MaskedTextBoxUNRVAccsWoodNcom"
        Me.MaskedTextBoxUNRVAccsWoodNcom.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVAccsWoodNcom.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVAccsWoodNcom.TabIndex = 339
        Me.MaskedTextBoxUNRVAccsWoodNcom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVAccsWoodNcom.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVAccsWoodNcom, "(default)")
        '
        'MaskedTextBoxUNRVInac
        '
        Me.MaskedTextBoxUNRVInac.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVInac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVInac.Location = New System.Drawing.Point(352, 166)
        Me.MaskedTextBoxUNRVInac.Name = "MaskedTextBoxUNRVInac"
        Me.MaskedTextBoxUNRVInac.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVInac.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVInac.TabIndex = 340
        Me.MaskedTextBoxUNRVInac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVInac.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVInac, "(default)")
        '
        'MaskedTextBoxUNRVInacTimb
        '
        Me.MaskedTextBoxUNRVInacTimb.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVInacTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVInacTimb.Location = New System.Drawing.Point(452, 138)
        Me.MaskedTextBoxUNRVInacTimb.Name = "MaskedTextBoxUNRVInacTimb"
        Me.MaskedTextBoxUNRVInacTimb.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVInacTimb.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVInacTimb.TabIndex = 341
        Me.MaskedTextBoxUNRVInacTimb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVInacTimb.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVInacTimb, "(default)")
        '
        'MaskedTextBoxUNRVInacWood
        '
        Me.MaskedTextBoxUNRVInacWood.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVInacWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVInacWood.Location = New System.Drawing.Point(452, 194)
        Me.MaskedTextBoxUNRVInacWood.Name = "MaskedTextBoxUNRVInacWood"
        Me.MaskedTextBoxUNRVInacWood.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVInacWood.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVInacWood.TabIndex = 342
        Me.MaskedTextBoxUNRVInacWood.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVInacWood.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVInacWood, "(default)")
        '
        'MaskedTextBoxUNRVInacTimbProd
        '
        Me.MaskedTextBoxUNRVInacTimbProd.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVInacTimbProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVInacTimbProd.Location = New System.Drawing.Point(557, 126)
        Me.MaskedTextBoxUNRVInacTimbProd.Name = "MaskedTextBoxUNRVInacTimbProd"
        Me.MaskedTextBoxUNRVInacTimbProd.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVInacTimbProd.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVInacTimbProd.TabIndex = 343
        Me.MaskedTextBoxUNRVInacTimbProd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVInacTimbProd.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVInacTimbProd, "(default)")
        '
        'MaskedTextBoxUNRVInacTimbUnpr
        '
        Me.MaskedTextBoxUNRVInacTimbUnpr.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVInacTimbUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVInacTimbUnpr.Location = New System.Drawing.Point(557, 150)
        Me.MaskedTextBoxUNRVInacTimbUnpr.Name = "MaskedTextBoxUNRVInacTimbUnpr"
        Me.MaskedTextBoxUNRVInacTimbUnpr.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVInacTimbUnpr.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVInacTimbUnpr.TabIndex = 344
        Me.MaskedTextBoxUNRVInacTimbUnpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVInacTimbUnpr.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVInacTimbUnpr, "(default)")
        '
        'MaskedTextBoxUNRVInacWoodProd
        '
        Me.MaskedTextBoxUNRVInacWoodProd.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVInacWoodProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVInacWoodProd.Location = New System.Drawing.Point(557, 182)
        Me.MaskedTextBoxUNRVInacWoodProd.Name = "MaskedTextBoxUNRVInacWoodProd"
        Me.MaskedTextBoxUNRVInacWoodProd.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVInacWoodProd.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVInacWoodProd.TabIndex = 345
        Me.MaskedTextBoxUNRVInacWoodProd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVInacWoodProd.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVInacWoodProd, "(default)")
        '
        'MaskedTextBoxUNRVInacWoodUnpr
        '
        Me.MaskedTextBoxUNRVInacWoodUnpr.AllowPromptAsInput = False
        Me.MaskedTextBoxUNRVInacWoodUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxUNRVInacWoodUnpr.Location = New System.Drawing.Point(557, 206)
        Me.MaskedTextBoxUNRVInacWoodUnpr.Name = "MaskedTextBoxUNRVInacWoodUnpr"
        Me.MaskedTextBoxUNRVInacWoodUnpr.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxUNRVInacWoodUnpr.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxUNRVInacWoodUnpr.TabIndex = 346
        Me.MaskedTextBoxUNRVInacWoodUnpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxUNRVInacWoodUnpr.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxUNRVInacWoodUnpr, "(default)")
        '
        'MaskedTextBoxResvAcres
        '
        Me.MaskedTextBoxResvAcres.AllowPromptAsInput = False
        Me.MaskedTextBoxResvAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxResvAcres.Location = New System.Drawing.Point(255, 338)
        Me.MaskedTextBoxResvAcres.Name = "MaskedTextBoxResvAcres"
        Me.MaskedTextBoxResvAcres.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxResvAcres.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxResvAcres.TabIndex = 347
        Me.MaskedTextBoxResvAcres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxResvAcres.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxResvAcres, "(default)")
        '
        'MaskedTextBoxRESVAccs
        '
        Me.MaskedTextBoxRESVAccs.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVAccs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVAccs.Location = New System.Drawing.Point(352, 282)
        Me.MaskedTextBoxRESVAccs.Name = "MaskedTextBoxRESVAccs"
        Me.MaskedTextBoxRESVAccs.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVAccs.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVAccs.TabIndex = 348
        Me.MaskedTextBoxRESVAccs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVAccs.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVAccs, "(default)")
        '
        'MaskedTextBoxRESVInac
        '
        Me.MaskedTextBoxRESVInac.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVInac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVInac.Location = New System.Drawing.Point(352, 394)
        Me.MaskedTextBoxRESVInac.Name = "MaskedTextBoxRESVInac"
        Me.MaskedTextBoxRESVInac.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVInac.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVInac.TabIndex = 349
        Me.MaskedTextBoxRESVInac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVInac.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVInac, "(default)")
        '
        'MaskedTextBoxRESVAccsTimb
        '
        Me.MaskedTextBoxRESVAccsTimb.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVAccsTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVAccsTimb.Location = New System.Drawing.Point(452, 254)
        Me.MaskedTextBoxRESVAccsTimb.Name = "MaskedTextBoxRESVAccsTimb"
        Me.MaskedTextBoxRESVAccsTimb.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVAccsTimb.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVAccsTimb.TabIndex = 350
        Me.MaskedTextBoxRESVAccsTimb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVAccsTimb.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVAccsTimb, "(default)")
        '
        'MaskedTextBoxRESVAccsWood
        '
        Me.MaskedTextBoxRESVAccsWood.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVAccsWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVAccsWood.Location = New System.Drawing.Point(452, 310)
        Me.MaskedTextBoxRESVAccsWood.Name = "MaskedTextBoxRESVAccsWood"
        Me.MaskedTextBoxRESVAccsWood.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVAccsWood.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVAccsWood.TabIndex = 351
        Me.MaskedTextBoxRESVAccsWood.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVAccsWood.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVAccsWood, "(default)")
        '
        'MaskedTextBoxRESVAccsTimbProd
        '
        Me.MaskedTextBoxRESVAccsTimbProd.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVAccsTimbProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVAccsTimbProd.Location = New System.Drawing.Point(557, 242)
        Me.MaskedTextBoxRESVAccsTimbProd.Name = "MaskedTextBoxRESVAccsTimbProd"
        Me.MaskedTextBoxRESVAccsTimbProd.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVAccsTimbProd.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVAccsTimbProd.TabIndex = 352
        Me.MaskedTextBoxRESVAccsTimbProd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVAccsTimbProd.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVAccsTimbProd, "(default)")
        '
        'MaskedTextBoxRESVAccsTimbUnpr
        '
        Me.MaskedTextBoxRESVAccsTimbUnpr.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVAccsTimbUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVAccsTimbUnpr.Location = New System.Drawing.Point(557, 266)
        Me.MaskedTextBoxRESVAccsTimbUnpr.Name = "MaskedTextBoxRESVAccsTimbUnpr"
        Me.MaskedTextBoxRESVAccsTimbUnpr.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVAccsTimbUnpr.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVAccsTimbUnpr.TabIndex = 353
        Me.MaskedTextBoxRESVAccsTimbUnpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVAccsTimbUnpr.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVAccsTimbUnpr, "(default)")
        '
        'MaskedTextBoxRESVAccsWoodProd
        '
        Me.MaskedTextBoxRESVAccsWoodProd.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVAccsWoodProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVAccsWoodProd.Location = New System.Drawing.Point(557, 298)
        Me.MaskedTextBoxRESVAccsWoodProd.Name = "MaskedTextBoxRESVAccsWoodProd"
        Me.MaskedTextBoxRESVAccsWoodProd.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVAccsWoodProd.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVAccsWoodProd.TabIndex = 354
        Me.MaskedTextBoxRESVAccsWoodProd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVAccsWoodProd.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVAccsWoodProd, "(default)")
        '
        'MaskedTextBoxRESVAccsWoodUnpr
        '
        Me.MaskedTextBoxRESVAccsWoodUnpr.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVAccsWoodUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVAccsWoodUnpr.Location = New System.Drawing.Point(557, 322)
        Me.MaskedTextBoxRESVAccsWoodUnpr.Name = "MaskedTextBoxRESVAccsWoodUnpr"
        Me.MaskedTextBoxRESVAccsWoodUnpr.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVAccsWoodUnpr.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVAccsWoodUnpr.TabIndex = 355
        Me.MaskedTextBoxRESVAccsWoodUnpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVAccsWoodUnpr.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVAccsWoodUnpr, "(default)")
        '
        'MaskedTextBoxRESVInacWood
        '
        Me.MaskedTextBoxRESVInacWood.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVInacWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVInacWood.Location = New System.Drawing.Point(452, 422)
        Me.MaskedTextBoxRESVInacWood.Name = "MaskedTextBoxRESVInacWood"
        Me.MaskedTextBoxRESVInacWood.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVInacWood.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVInacWood.TabIndex = 356
        Me.MaskedTextBoxRESVInacWood.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVInacWood.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVInacWood, "(default)")
        '
        'MaskedTextBoxRESVInacTimbProd
        '
        Me.MaskedTextBoxRESVInacTimbProd.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVInacTimbProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVInacTimbProd.Location = New System.Drawing.Point(557, 354)
        Me.MaskedTextBoxRESVInacTimbProd.Name = "MaskedTextBoxRESVInacTimbProd"
        Me.MaskedTextBoxRESVInacTimbProd.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVInacTimbProd.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVInacTimbProd.TabIndex = 357
        Me.MaskedTextBoxRESVInacTimbProd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVInacTimbProd.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVInacTimbProd, "(default)")
        '
        'MaskedTextBoxRESVInacTimbUnpr
        '
        Me.MaskedTextBoxRESVInacTimbUnpr.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVInacTimbUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVInacTimbUnpr.Location = New System.Drawing.Point(557, 378)
        Me.MaskedTextBoxRESVInacTimbUnpr.Name = "MaskedTextBoxRESVInacTimbUnpr"
        Me.MaskedTextBoxRESVInacTimbUnpr.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVInacTimbUnpr.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVInacTimbUnpr.TabIndex = 358
        Me.MaskedTextBoxRESVInacTimbUnpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVInacTimbUnpr.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVInacTimbUnpr, "(default)")
        '
        'MaskedTextBoxRESVInacWoodProd
        '
        Me.MaskedTextBoxRESVInacWoodProd.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVInacWoodProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVInacWoodProd.Location = New System.Drawing.Point(557, 410)
        Me.MaskedTextBoxRESVInacWoodProd.Name = "MaskedTextBoxRESVInacWoodProd"
        Me.MaskedTextBoxRESVInacWoodProd.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVInacWoodProd.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVInacWoodProd.TabIndex = 359
        Me.MaskedTextBoxRESVInacWoodProd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVInacWoodProd.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVInacWoodProd, "(default)")
        '
        'MaskedTextBoxRESVInacTimb
        '
        Me.MaskedTextBoxRESVInacTimb.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVInacTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVInacTimb.Location = New System.Drawing.Point(452, 366)
        Me.MaskedTextBoxRESVInacTimb.Name = "MaskedTextBoxRESVInacTimb"
        Me.MaskedTextBoxRESVInacTimb.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVInacTimb.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVInacTimb.TabIndex = 360
        Me.MaskedTextBoxRESVInacTimb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVInacTimb.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVInacTimb, "(default)")
        '
        'MaskedTextBoxRESVInacWoodUnpr
        '
        Me.MaskedTextBoxRESVInacWoodUnpr.AllowPromptAsInput = False
        Me.MaskedTextBoxRESVInacWoodUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBoxRESVInacWoodUnpr.Location = New System.Drawing.Point(557, 434)
        Me.MaskedTextBoxRESVInacWoodUnpr.Name = "MaskedTextBoxRESVInacWoodUnpr"
        Me.MaskedTextBoxRESVInacWoodUnpr.PromptChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.MaskedTextBoxRESVInacWoodUnpr.Size = New System.Drawing.Size(73, 20)
        Me.MaskedTextBoxRESVInacWoodUnpr.TabIndex = 361
        Me.MaskedTextBoxRESVInacWoodUnpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBoxRESVInacWoodUnpr.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.C1ThemeControllerView.SetTheme(Me.MaskedTextBoxRESVInacWoodUnpr, "(default)")
        '
        'LabelReservationCode
        '
        Me.LabelReservationCode.AutoSize = True
        Me.LabelReservationCode.BackColor = System.Drawing.SystemColors.Control
        Me.LabelReservationCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelReservationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelReservationCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelReservationCode.Location = New System.Drawing.Point(7, 26)
        Me.LabelReservationCode.Name = "LabelReservationCode"
        Me.LabelReservationCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelReservationCode.Size = New System.Drawing.Size(92, 13)
        Me.LabelReservationCode.TabIndex = 414
        Me.LabelReservationCode.Text = "Reservation Code"
        Me.C1ThemeControllerView.SetTheme(Me.LabelReservationCode, "(default)")
        '
        'LabelAgencyCode
        '
        Me.LabelAgencyCode.AutoSize = True
        Me.LabelAgencyCode.BackColor = System.Drawing.SystemColors.Control
        Me.LabelAgencyCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelAgencyCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAgencyCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelAgencyCode.Location = New System.Drawing.Point(7, 8)
        Me.LabelAgencyCode.Name = "LabelAgencyCode"
        Me.LabelAgencyCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelAgencyCode.Size = New System.Drawing.Size(71, 13)
        Me.LabelAgencyCode.TabIndex = 413
        Me.LabelAgencyCode.Text = "Agency Code"
        Me.C1ThemeControllerView.SetTheme(Me.LabelAgencyCode, "(default)")
        '
        'LabelPlanningYear
        '
        Me.LabelPlanningYear.AutoSize = True
        Me.LabelPlanningYear.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPlanningYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelPlanningYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPlanningYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPlanningYear.Location = New System.Drawing.Point(7, 44)
        Me.LabelPlanningYear.Name = "LabelPlanningYear"
        Me.LabelPlanningYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelPlanningYear.Size = New System.Drawing.Size(78, 13)
        Me.LabelPlanningYear.TabIndex = 412
        Me.LabelPlanningYear.Text = "Reporting Year"
        Me.C1ThemeControllerView.SetTheme(Me.LabelPlanningYear, "(default)")
        '
        'LabelsReservationAcres
        '
        Me.LabelsReservationAcres.AutoSize = True
        Me.LabelsReservationAcres.BackColor = System.Drawing.SystemColors.Control
        Me.LabelsReservationAcres.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelsReservationAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelsReservationAcres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelsReservationAcres.Location = New System.Drawing.Point(7, 187)
        Me.LabelsReservationAcres.Name = "LabelsReservationAcres"
        Me.LabelsReservationAcres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelsReservationAcres.Size = New System.Drawing.Size(94, 13)
        Me.LabelsReservationAcres.TabIndex = 411
        Me.LabelsReservationAcres.Text = "Reservation Acres"
        Me.C1ThemeControllerView.SetTheme(Me.LabelsReservationAcres, "(default)")
        '
        'LabelForestAcres
        '
        Me.LabelForestAcres.AutoSize = True
        Me.LabelForestAcres.BackColor = System.Drawing.SystemColors.Control
        Me.LabelForestAcres.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelForestAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelForestAcres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelForestAcres.Location = New System.Drawing.Point(7, 212)
        Me.LabelForestAcres.Name = "LabelForestAcres"
        Me.LabelForestAcres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelForestAcres.Size = New System.Drawing.Size(66, 13)
        Me.LabelForestAcres.TabIndex = 410
        Me.LabelForestAcres.Text = "Forest Acres"
        Me.C1ThemeControllerView.SetTheme(Me.LabelForestAcres, "(default)")
        '
        'LabelNonForestAcres
        '
        Me.LabelNonForestAcres.AutoSize = True
        Me.LabelNonForestAcres.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNonForestAcres.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelNonForestAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNonForestAcres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelNonForestAcres.Location = New System.Drawing.Point(7, 239)
        Me.LabelNonForestAcres.Name = "LabelNonForestAcres"
        Me.LabelNonForestAcres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelNonForestAcres.Size = New System.Drawing.Size(83, 13)
        Me.LabelNonForestAcres.TabIndex = 409
        Me.LabelNonForestAcres.Text = "Nonforest Acres"
        Me.C1ThemeControllerView.SetTheme(Me.LabelNonForestAcres, "(default)")
        '
        'LabelUnrvAcres
        '
        Me.LabelUnrvAcres.AutoSize = True
        Me.LabelUnrvAcres.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUnrvAcres.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUnrvAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUnrvAcres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUnrvAcres.Location = New System.Drawing.Point(251, 129)
        Me.LabelUnrvAcres.Name = "LabelUnrvAcres"
        Me.LabelUnrvAcres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUnrvAcres.Size = New System.Drawing.Size(82, 13)
        Me.LabelUnrvAcres.TabIndex = 408
        Me.LabelUnrvAcres.Text = "UNRESERVED"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUnrvAcres, "(default)")
        '
        'LabelUNRVAccs
        '
        Me.LabelUNRVAccs.AutoSize = True
        Me.LabelUNRVAccs.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVAccs.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVAccs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVAccs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVAccs.Location = New System.Drawing.Point(352, 69)
        Me.LabelUNRVAccs.Name = "LabelUNRVAccs"
        Me.LabelUNRVAccs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVAccs.Size = New System.Drawing.Size(72, 13)
        Me.LabelUNRVAccs.TabIndex = 407
        Me.LabelUNRVAccs.Text = "ACCESSIBLE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVAccs, "(default)")
        '
        'LabelUNRVAccsTimb
        '
        Me.LabelUNRVAccsTimb.AutoSize = True
        Me.LabelUNRVAccsTimb.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVAccsTimb.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVAccsTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVAccsTimb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVAccsTimb.Location = New System.Drawing.Point(464, 41)
        Me.LabelUNRVAccsTimb.Name = "LabelUNRVAccsTimb"
        Me.LabelUNRVAccsTimb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVAccsTimb.Size = New System.Drawing.Size(48, 13)
        Me.LabelUNRVAccsTimb.TabIndex = 406
        Me.LabelUNRVAccsTimb.Text = "TIMBER"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVAccsTimb, "(default)")
        '
        'LabelUNRVAccsWood
        '
        Me.LabelUNRVAccsWood.AutoSize = True
        Me.LabelUNRVAccsWood.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVAccsWood.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVAccsWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVAccsWood.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVAccsWood.Location = New System.Drawing.Point(454, 97)
        Me.LabelUNRVAccsWood.Name = "LabelUNRVAccsWood"
        Me.LabelUNRVAccsWood.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVAccsWood.Size = New System.Drawing.Size(71, 13)
        Me.LabelUNRVAccsWood.TabIndex = 405
        Me.LabelUNRVAccsWood.Text = "WOODLAND"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVAccsWood, "(default)")
        '
        'LabelUNRVAccsTimbComm
        '
        Me.LabelUNRVAccsTimbComm.AutoSize = True
        Me.LabelUNRVAccsTimbComm.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVAccsTimbComm.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVAccsTimbComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVAccsTimbComm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVAccsTimbComm.Location = New System.Drawing.Point(636, 9)
        Me.LabelUNRVAccsTimbComm.Name = "LabelUNRVAccsTimbComm"
        Me.LabelUNRVAccsTimbComm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVAccsTimbComm.Size = New System.Drawing.Size(78, 13)
        Me.LabelUNRVAccsTimbComm.TabIndex = 404
        Me.LabelUNRVAccsTimbComm.Text = "COMMERCIAL"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVAccsTimbComm, "(default)")
        '
        'LabelUNRVAccsTimbNcom
        '
        Me.LabelUNRVAccsTimbNcom.AutoSize = True
        Me.LabelUNRVAccsTimbNcom.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVAccsTimbNcom.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVAccsTimbNcom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVAccsTimbNcom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVAccsTimbNcom.Location = New System.Drawing.Point(636, 31)
        Me.LabelUNRVAccsTimbNcom.Name = "LabelUNRVAccsTimbNcom"
        Me.LabelUNRVAccsTimbNcom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVAccsTimbNcom.Size = New System.Drawing.Size(105, 13)
        Me.LabelUNRVAccsTimbNcom.TabIndex = 403
        Me.LabelUNRVAccsTimbNcom.Text = "NON-COMMERCIAL"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVAccsTimbNcom, "(default)")
        '
        'LabelUNRVAccsWoodComm
        '
        Me.LabelUNRVAccsWoodComm.AutoSize = True
        Me.LabelUNRVAccsWoodComm.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVAccsWoodComm.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVAccsWoodComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVAccsWoodComm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVAccsWoodComm.Location = New System.Drawing.Point(636, 65)
        Me.LabelUNRVAccsWoodComm.Name = "LabelUNRVAccsWoodComm"
        Me.LabelUNRVAccsWoodComm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVAccsWoodComm.Size = New System.Drawing.Size(78, 13)
        Me.LabelUNRVAccsWoodComm.TabIndex = 402
        Me.LabelUNRVAccsWoodComm.Text = "COMMERCIAL"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVAccsWoodComm, "(default)")
        '
        'LabelUNRVAccsWoodNcom
        '
        Me.LabelUNRVAccsWoodNcom.AutoSize = True
        Me.LabelUNRVAccsWoodNcom.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVAccsWoodNcom.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVAccsWoodNcom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVAccsWoodNcom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVAccsWoodNcom.Location = New System.Drawing.Point(636, 89)
        Me.LabelUNRVAccsWoodNcom.Name = "LabelUNRVAccsWoodNcom"
        Me.LabelUNRVAccsWoodNcom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVAccsWoodNcom.Size = New System.Drawing.Size(105, 13)
        Me.LabelUNRVAccsWoodNcom.TabIndex = 401
        Me.LabelUNRVAccsWoodNcom.Text = "NON-COMMERCIAL"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVAccsWoodNcom, "(default)")
        '
        'LabelUNRVInac
        '
        Me.LabelUNRVInac.AutoSize = True
        Me.LabelUNRVInac.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVInac.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVInac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVInac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVInac.Location = New System.Drawing.Point(349, 189)
        Me.LabelUNRVInac.Name = "LabelUNRVInac"
        Me.LabelUNRVInac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVInac.Size = New System.Drawing.Size(83, 13)
        Me.LabelUNRVInac.TabIndex = 400
        Me.LabelUNRVInac.Text = "INACCESSIBLE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVInac, "(default)")
        '
        'LabelUNRVInacTimb
        '
        Me.LabelUNRVInacTimb.AutoSize = True
        Me.LabelUNRVInacTimb.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVInacTimb.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVInacTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVInacTimb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVInacTimb.Location = New System.Drawing.Point(464, 161)
        Me.LabelUNRVInacTimb.Name = "LabelUNRVInacTimb"
        Me.LabelUNRVInacTimb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVInacTimb.Size = New System.Drawing.Size(48, 13)
        Me.LabelUNRVInacTimb.TabIndex = 399
        Me.LabelUNRVInacTimb.Text = "TIMBER"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVInacTimb, "(default)")
        '
        'LabelUNRVInacWood
        '
        Me.LabelUNRVInacWood.AutoSize = True
        Me.LabelUNRVInacWood.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVInacWood.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVInacWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVInacWood.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVInacWood.Location = New System.Drawing.Point(454, 217)
        Me.LabelUNRVInacWood.Name = "LabelUNRVInacWood"
        Me.LabelUNRVInacWood.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVInacWood.Size = New System.Drawing.Size(71, 13)
        Me.LabelUNRVInacWood.TabIndex = 398
        Me.LabelUNRVInacWood.Text = "WOODLAND"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVInacWood, "(default)")
        '
        'LabelUNRVInacTimbProd
        '
        Me.LabelUNRVInacTimbProd.AutoSize = True
        Me.LabelUNRVInacTimbProd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVInacTimbProd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVInacTimbProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVInacTimbProd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVInacTimbProd.Location = New System.Drawing.Point(636, 129)
        Me.LabelUNRVInacTimbProd.Name = "LabelUNRVInacTimbProd"
        Me.LabelUNRVInacTimbProd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVInacTimbProd.Size = New System.Drawing.Size(77, 13)
        Me.LabelUNRVInacTimbProd.TabIndex = 397
        Me.LabelUNRVInacTimbProd.Text = "PRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVInacTimbProd, "(default)")
        '
        'LabelUNRVInacTimbUnpr
        '
        Me.LabelUNRVInacTimbUnpr.AutoSize = True
        Me.LabelUNRVInacTimbUnpr.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVInacTimbUnpr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVInacTimbUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVInacTimbUnpr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVInacTimbUnpr.Location = New System.Drawing.Point(636, 153)
        Me.LabelUNRVInacTimbUnpr.Name = "LabelUNRVInacTimbUnpr"
        Me.LabelUNRVInacTimbUnpr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVInacTimbUnpr.Size = New System.Drawing.Size(93, 13)
        Me.LabelUNRVInacTimbUnpr.TabIndex = 396
        Me.LabelUNRVInacTimbUnpr.Text = "UNPRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVInacTimbUnpr, "(default)")
        '
        'LabelUNRVInacWoodProd
        '
        Me.LabelUNRVInacWoodProd.AutoSize = True
        Me.LabelUNRVInacWoodProd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVInacWoodProd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVInacWoodProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVInacWoodProd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVInacWoodProd.Location = New System.Drawing.Point(636, 185)
        Me.LabelUNRVInacWoodProd.Name = "LabelUNRVInacWoodProd"
        Me.LabelUNRVInacWoodProd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVInacWoodProd.Size = New System.Drawing.Size(77, 13)
        Me.LabelUNRVInacWoodProd.TabIndex = 395
        Me.LabelUNRVInacWoodProd.Text = "PRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVInacWoodProd, "(default)")
        '
        'LabelUNRVInacWoodUnpr
        '
        Me.LabelUNRVInacWoodUnpr.AutoSize = True
        Me.LabelUNRVInacWoodUnpr.BackColor = System.Drawing.SystemColors.Control
        Me.LabelUNRVInacWoodUnpr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUNRVInacWoodUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUNRVInacWoodUnpr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUNRVInacWoodUnpr.Location = New System.Drawing.Point(636, 209)
        Me.LabelUNRVInacWoodUnpr.Name = "LabelUNRVInacWoodUnpr"
        Me.LabelUNRVInacWoodUnpr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUNRVInacWoodUnpr.Size = New System.Drawing.Size(93, 13)
        Me.LabelUNRVInacWoodUnpr.TabIndex = 394
        Me.LabelUNRVInacWoodUnpr.Text = "UNPRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelUNRVInacWoodUnpr, "(default)")
        '
        'LabelResvAcres
        '
        Me.LabelResvAcres.AutoSize = True
        Me.LabelResvAcres.BackColor = System.Drawing.SystemColors.Control
        Me.LabelResvAcres.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelResvAcres.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelResvAcres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelResvAcres.Location = New System.Drawing.Point(259, 361)
        Me.LabelResvAcres.Name = "LabelResvAcres"
        Me.LabelResvAcres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelResvAcres.Size = New System.Drawing.Size(66, 13)
        Me.LabelResvAcres.TabIndex = 393
        Me.LabelResvAcres.Text = "RESERVED"
        Me.C1ThemeControllerView.SetTheme(Me.LabelResvAcres, "(default)")
        '
        'LabelRESVAccs
        '
        Me.LabelRESVAccs.AutoSize = True
        Me.LabelRESVAccs.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVAccs.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVAccs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVAccs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVAccs.Location = New System.Drawing.Point(353, 305)
        Me.LabelRESVAccs.Name = "LabelRESVAccs"
        Me.LabelRESVAccs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVAccs.Size = New System.Drawing.Size(72, 13)
        Me.LabelRESVAccs.TabIndex = 392
        Me.LabelRESVAccs.Text = "ACCESSIBLE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVAccs, "(default)")
        '
        'LabelRESVInac
        '
        Me.LabelRESVInac.AutoSize = True
        Me.LabelRESVInac.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVInac.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVInac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVInac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVInac.Location = New System.Drawing.Point(349, 417)
        Me.LabelRESVInac.Name = "LabelRESVInac"
        Me.LabelRESVInac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVInac.Size = New System.Drawing.Size(83, 13)
        Me.LabelRESVInac.TabIndex = 391
        Me.LabelRESVInac.Text = "INACCESSIBLE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVInac, "(default)")
        '
        'LabelRESVAccsTimb
        '
        Me.LabelRESVAccsTimb.AutoSize = True
        Me.LabelRESVAccsTimb.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVAccsTimb.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVAccsTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVAccsTimb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVAccsTimb.Location = New System.Drawing.Point(464, 277)
        Me.LabelRESVAccsTimb.Name = "LabelRESVAccsTimb"
        Me.LabelRESVAccsTimb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVAccsTimb.Size = New System.Drawing.Size(48, 13)
        Me.LabelRESVAccsTimb.TabIndex = 390
        Me.LabelRESVAccsTimb.Text = "TIMBER"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVAccsTimb, "(default)")
        '
        'LabelRESVAccsWood
        '
        Me.LabelRESVAccsWood.AutoSize = True
        Me.LabelRESVAccsWood.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVAccsWood.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVAccsWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVAccsWood.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVAccsWood.Location = New System.Drawing.Point(454, 333)
        Me.LabelRESVAccsWood.Name = "LabelRESVAccsWood"
        Me.LabelRESVAccsWood.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVAccsWood.Size = New System.Drawing.Size(71, 13)
        Me.LabelRESVAccsWood.TabIndex = 389
        Me.LabelRESVAccsWood.Text = "WOODLAND"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVAccsWood, "(default)")
        '
        'LabelRESVAccsTimbProd
        '
        Me.LabelRESVAccsTimbProd.AutoSize = True
        Me.LabelRESVAccsTimbProd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVAccsTimbProd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVAccsTimbProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVAccsTimbProd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVAccsTimbProd.Location = New System.Drawing.Point(636, 245)
        Me.LabelRESVAccsTimbProd.Name = "LabelRESVAccsTimbProd"
        Me.LabelRESVAccsTimbProd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVAccsTimbProd.Size = New System.Drawing.Size(77, 13)
        Me.LabelRESVAccsTimbProd.TabIndex = 388
        Me.LabelRESVAccsTimbProd.Text = "PRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVAccsTimbProd, "(default)")
        '
        'LabelRESVAccsTimbUnpr
        '
        Me.LabelRESVAccsTimbUnpr.AutoSize = True
        Me.LabelRESVAccsTimbUnpr.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVAccsTimbUnpr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVAccsTimbUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVAccsTimbUnpr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVAccsTimbUnpr.Location = New System.Drawing.Point(636, 269)
        Me.LabelRESVAccsTimbUnpr.Name = "LabelRESVAccsTimbUnpr"
        Me.LabelRESVAccsTimbUnpr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVAccsTimbUnpr.Size = New System.Drawing.Size(93, 13)
        Me.LabelRESVAccsTimbUnpr.TabIndex = 387
        Me.LabelRESVAccsTimbUnpr.Text = "UNPRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVAccsTimbUnpr, "(default)")
        '
        'LabelRESVAccsWoodProd
        '
        Me.LabelRESVAccsWoodProd.AutoSize = True
        Me.LabelRESVAccsWoodProd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVAccsWoodProd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVAccsWoodProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVAccsWoodProd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVAccsWoodProd.Location = New System.Drawing.Point(636, 301)
        Me.LabelRESVAccsWoodProd.Name = "LabelRESVAccsWoodProd"
        Me.LabelRESVAccsWoodProd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVAccsWoodProd.Size = New System.Drawing.Size(77, 13)
        Me.LabelRESVAccsWoodProd.TabIndex = 386
        Me.LabelRESVAccsWoodProd.Text = "PRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVAccsWoodProd, "(default)")
        '
        'LabelRESVAccsWoodUnpr
        '
        Me.LabelRESVAccsWoodUnpr.AutoSize = True
        Me.LabelRESVAccsWoodUnpr.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVAccsWoodUnpr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVAccsWoodUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVAccsWoodUnpr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVAccsWoodUnpr.Location = New System.Drawing.Point(636, 325)
        Me.LabelRESVAccsWoodUnpr.Name = "LabelRESVAccsWoodUnpr"
        Me.LabelRESVAccsWoodUnpr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVAccsWoodUnpr.Size = New System.Drawing.Size(93, 13)
        Me.LabelRESVAccsWoodUnpr.TabIndex = 385
        Me.LabelRESVAccsWoodUnpr.Text = "UNPRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVAccsWoodUnpr, "(default)")
        '
        'LabelRESVInacTimb
        '
        Me.LabelRESVInacTimb.AutoSize = True
        Me.LabelRESVInacTimb.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVInacTimb.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVInacTimb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVInacTimb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVInacTimb.Location = New System.Drawing.Point(464, 389)
        Me.LabelRESVInacTimb.Name = "LabelRESVInacTimb"
        Me.LabelRESVInacTimb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVInacTimb.Size = New System.Drawing.Size(48, 13)
        Me.LabelRESVInacTimb.TabIndex = 384
        Me.LabelRESVInacTimb.Text = "TIMBER"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVInacTimb, "(default)")
        '
        'LabelRESVInacWood
        '
        Me.LabelRESVInacWood.AutoSize = True
        Me.LabelRESVInacWood.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVInacWood.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVInacWood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVInacWood.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVInacWood.Location = New System.Drawing.Point(454, 445)
        Me.LabelRESVInacWood.Name = "LabelRESVInacWood"
        Me.LabelRESVInacWood.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVInacWood.Size = New System.Drawing.Size(71, 13)
        Me.LabelRESVInacWood.TabIndex = 383
        Me.LabelRESVInacWood.Text = "WOODLAND"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVInacWood, "(default)")
        '
        'LabelRESVInacTimbProd
        '
        Me.LabelRESVInacTimbProd.AutoSize = True
        Me.LabelRESVInacTimbProd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVInacTimbProd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVInacTimbProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVInacTimbProd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVInacTimbProd.Location = New System.Drawing.Point(636, 357)
        Me.LabelRESVInacTimbProd.Name = "LabelRESVInacTimbProd"
        Me.LabelRESVInacTimbProd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVInacTimbProd.Size = New System.Drawing.Size(77, 13)
        Me.LabelRESVInacTimbProd.TabIndex = 382
        Me.LabelRESVInacTimbProd.Text = "PRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVInacTimbProd, "(default)")
        '
        'LabelRESVInacTimbUnpr
        '
        Me.LabelRESVInacTimbUnpr.AutoSize = True
        Me.LabelRESVInacTimbUnpr.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVInacTimbUnpr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVInacTimbUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVInacTimbUnpr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVInacTimbUnpr.Location = New System.Drawing.Point(636, 381)
        Me.LabelRESVInacTimbUnpr.Name = "LabelRESVInacTimbUnpr"
        Me.LabelRESVInacTimbUnpr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVInacTimbUnpr.Size = New System.Drawing.Size(93, 13)
        Me.LabelRESVInacTimbUnpr.TabIndex = 381
        Me.LabelRESVInacTimbUnpr.Text = "UNPRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVInacTimbUnpr, "(default)")
        '
        'LabelRESVInacWoodProd
        '
        Me.LabelRESVInacWoodProd.AutoSize = True
        Me.LabelRESVInacWoodProd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVInacWoodProd.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVInacWoodProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVInacWoodProd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVInacWoodProd.Location = New System.Drawing.Point(636, 413)
        Me.LabelRESVInacWoodProd.Name = "LabelRESVInacWoodProd"
        Me.LabelRESVInacWoodProd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVInacWoodProd.Size = New System.Drawing.Size(77, 13)
        Me.LabelRESVInacWoodProd.TabIndex = 380
        Me.LabelRESVInacWoodProd.Text = "PRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVInacWoodProd, "(default)")
        '
        'LabelRESVInacWoodUnpr
        '
        Me.LabelRESVInacWoodUnpr.AutoSize = True
        Me.LabelRESVInacWoodUnpr.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRESVInacWoodUnpr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelRESVInacWoodUnpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRESVInacWoodUnpr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRESVInacWoodUnpr.Location = New System.Drawing.Point(636, 437)
        Me.LabelRESVInacWoodUnpr.Name = "LabelRESVInacWoodUnpr"
        Me.LabelRESVInacWoodUnpr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelRESVInacWoodUnpr.Size = New System.Drawing.Size(93, 13)
        Me.LabelRESVInacWoodUnpr.TabIndex = 379
        Me.LabelRESVInacWoodUnpr.Text = "UNPRODUCTIVE"
        Me.C1ThemeControllerView.SetTheme(Me.LabelRESVInacWoodUnpr, "(default)")
        '
        'LabelLine01
        '
        Me.LabelLine01.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine01.Location = New System.Drawing.Point(206, 220)
        Me.LabelLine01.Name = "LabelLine01"
        Me.LabelLine01.Size = New System.Drawing.Size(40, 1)
        Me.LabelLine01.TabIndex = 415
        Me.LabelLine01.Tag = "Line"
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine01, "(default)")
        '
        'LabelLine02
        '
        Me.LabelLine02.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine02.Location = New System.Drawing.Point(246, 116)
        Me.LabelLine02.Name = "LabelLine02"
        Me.LabelLine02.Size = New System.Drawing.Size(1, 232)
        Me.LabelLine02.TabIndex = 416
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine02, "(default)")
        '
        'LabelLine03
        '
        Me.LabelLine03.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine03.Location = New System.Drawing.Point(247, 116)
        Me.LabelLine03.Name = "LabelLine03"
        Me.LabelLine03.Size = New System.Drawing.Size(8, 1)
        Me.LabelLine03.TabIndex = 417
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine03, "(default)")
        '
        'LabelLine04
        '
        Me.LabelLine04.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine04.Location = New System.Drawing.Point(246, 348)
        Me.LabelLine04.Name = "LabelLine04"
        Me.LabelLine04.Size = New System.Drawing.Size(9, 1)
        Me.LabelLine04.TabIndex = 418
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine04, "(default)")
        '
        'LabelIdentifier01
        '
        Me.LabelIdentifier01.AutoSize = True
        Me.LabelIdentifier01.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier01.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier01.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier01.Location = New System.Drawing.Point(107, 187)
        Me.LabelIdentifier01.Name = "LabelIdentifier01"
        Me.LabelIdentifier01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier01.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier01.TabIndex = 378
        Me.LabelIdentifier01.Text = "(1)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier01, "(default)")
        '
        'LabelIdentifier02
        '
        Me.LabelIdentifier02.AutoSize = True
        Me.LabelIdentifier02.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier02.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier02.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier02.Location = New System.Drawing.Point(107, 213)
        Me.LabelIdentifier02.Name = "LabelIdentifier02"
        Me.LabelIdentifier02.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier02.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier02.TabIndex = 377
        Me.LabelIdentifier02.Text = "(2)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier02, "(default)")
        '
        'LabelIdentifier03
        '
        Me.LabelIdentifier03.AutoSize = True
        Me.LabelIdentifier03.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier03.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier03.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier03.Location = New System.Drawing.Point(107, 239)
        Me.LabelIdentifier03.Name = "LabelIdentifier03"
        Me.LabelIdentifier03.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier03.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier03.TabIndex = 376
        Me.LabelIdentifier03.Text = "(3)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier03, "(default)")
        '
        'LabelIdentifier04
        '
        Me.LabelIdentifier04.AutoSize = True
        Me.LabelIdentifier04.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier04.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier04.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier04.Location = New System.Drawing.Point(282, 142)
        Me.LabelIdentifier04.Name = "LabelIdentifier04"
        Me.LabelIdentifier04.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier04.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier04.TabIndex = 375
        Me.LabelIdentifier04.Text = "(4)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier04, "(default)")
        '
        'LabelIdentifier05
        '
        Me.LabelIdentifier05.AutoSize = True
        Me.LabelIdentifier05.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier05.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier05.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier05.Location = New System.Drawing.Point(282, 374)
        Me.LabelIdentifier05.Name = "LabelIdentifier05"
        Me.LabelIdentifier05.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier05.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier05.TabIndex = 374
        Me.LabelIdentifier05.Text = "(5)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier05, "(default)")
        '
        'LabelIdentifier06
        '
        Me.LabelIdentifier06.AutoSize = True
        Me.LabelIdentifier06.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier06.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier06.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier06.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier06.Location = New System.Drawing.Point(378, 82)
        Me.LabelIdentifier06.Name = "LabelIdentifier06"
        Me.LabelIdentifier06.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier06.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier06.TabIndex = 373
        Me.LabelIdentifier06.Text = "(6)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier06, "(default)")
        '
        'LabelIdentifier07
        '
        Me.LabelIdentifier07.AutoSize = True
        Me.LabelIdentifier07.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier07.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier07.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier07.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier07.Location = New System.Drawing.Point(378, 202)
        Me.LabelIdentifier07.Name = "LabelIdentifier07"
        Me.LabelIdentifier07.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier07.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier07.TabIndex = 372
        Me.LabelIdentifier07.Text = "(7)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier07, "(default)")
        '
        'LabelIdentifier08
        '
        Me.LabelIdentifier08.AutoSize = True
        Me.LabelIdentifier08.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier08.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier08.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier08.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier08.Location = New System.Drawing.Point(378, 318)
        Me.LabelIdentifier08.Name = "LabelIdentifier08"
        Me.LabelIdentifier08.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier08.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier08.TabIndex = 371
        Me.LabelIdentifier08.Text = "(8)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier08, "(default)")
        '
        'LabelIdentifier09
        '
        Me.LabelIdentifier09.AutoSize = True
        Me.LabelIdentifier09.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier09.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier09.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier09.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier09.Location = New System.Drawing.Point(378, 430)
        Me.LabelIdentifier09.Name = "LabelIdentifier09"
        Me.LabelIdentifier09.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier09.Size = New System.Drawing.Size(19, 13)
        Me.LabelIdentifier09.TabIndex = 370
        Me.LabelIdentifier09.Text = "(9)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier09, "(default)")
        '
        'LabelIdentifier10
        '
        Me.LabelIdentifier10.AutoSize = True
        Me.LabelIdentifier10.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier10.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier10.Location = New System.Drawing.Point(473, 54)
        Me.LabelIdentifier10.Name = "LabelIdentifier10"
        Me.LabelIdentifier10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier10.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier10.TabIndex = 369
        Me.LabelIdentifier10.Text = "(10)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier10, "(default)")
        '
        'LabelIdentifier11
        '
        Me.LabelIdentifier11.AutoSize = True
        Me.LabelIdentifier11.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier11.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier11.Location = New System.Drawing.Point(473, 110)
        Me.LabelIdentifier11.Name = "LabelIdentifier11"
        Me.LabelIdentifier11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier11.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier11.TabIndex = 368
        Me.LabelIdentifier11.Text = "(11)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier11, "(default)")
        '
        'LabelIdentifier12
        '
        Me.LabelIdentifier12.AutoSize = True
        Me.LabelIdentifier12.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier12.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier12.Location = New System.Drawing.Point(473, 174)
        Me.LabelIdentifier12.Name = "LabelIdentifier12"
        Me.LabelIdentifier12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier12.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier12.TabIndex = 367
        Me.LabelIdentifier12.Text = "(12)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier12, "(default)")
        '
        'LabelIdentifier13
        '
        Me.LabelIdentifier13.AutoSize = True
        Me.LabelIdentifier13.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier13.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier13.Location = New System.Drawing.Point(473, 230)
        Me.LabelIdentifier13.Name = "LabelIdentifier13"
        Me.LabelIdentifier13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier13.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier13.TabIndex = 366
        Me.LabelIdentifier13.Text = "(13)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier13, "(default)")
        '
        'LabelIdentifier15
        '
        Me.LabelIdentifier15.AutoSize = True
        Me.LabelIdentifier15.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier15.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier15.Location = New System.Drawing.Point(473, 346)
        Me.LabelIdentifier15.Name = "LabelIdentifier15"
        Me.LabelIdentifier15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier15.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier15.TabIndex = 365
        Me.LabelIdentifier15.Text = "(15)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier15, "(default)")
        '
        'LabelIdentifier16
        '
        Me.LabelIdentifier16.AutoSize = True
        Me.LabelIdentifier16.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier16.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier16.Location = New System.Drawing.Point(473, 402)
        Me.LabelIdentifier16.Name = "LabelIdentifier16"
        Me.LabelIdentifier16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier16.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier16.TabIndex = 364
        Me.LabelIdentifier16.Text = "(16)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier16, "(default)")
        '
        'LabelIdentifier17
        '
        Me.LabelIdentifier17.AutoSize = True
        Me.LabelIdentifier17.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier17.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier17.Location = New System.Drawing.Point(473, 458)
        Me.LabelIdentifier17.Name = "LabelIdentifier17"
        Me.LabelIdentifier17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier17.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier17.TabIndex = 363
        Me.LabelIdentifier17.Text = "(17)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier17, "(default)")
        '
        'LabelIdentifier14
        '
        Me.LabelIdentifier14.AutoSize = True
        Me.LabelIdentifier14.BackColor = System.Drawing.SystemColors.Control
        Me.LabelIdentifier14.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelIdentifier14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIdentifier14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelIdentifier14.Location = New System.Drawing.Point(473, 290)
        Me.LabelIdentifier14.Name = "LabelIdentifier14"
        Me.LabelIdentifier14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelIdentifier14.Size = New System.Drawing.Size(25, 13)
        Me.LabelIdentifier14.TabIndex = 362
        Me.LabelIdentifier14.Text = "(14)"
        Me.C1ThemeControllerView.SetTheme(Me.LabelIdentifier14, "(default)")
        '
        'LabelLine05
        '
        Me.LabelLine05.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine05.Location = New System.Drawing.Point(328, 116)
        Me.LabelLine05.Name = "LabelLine05"
        Me.LabelLine05.Size = New System.Drawing.Size(9, 1)
        Me.LabelLine05.TabIndex = 419
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine05, "(default)")
        '
        'LabelLine06
        '
        Me.LabelLine06.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine06.Location = New System.Drawing.Point(328, 348)
        Me.LabelLine06.Name = "LabelLine06"
        Me.LabelLine06.Size = New System.Drawing.Size(9, 1)
        Me.LabelLine06.TabIndex = 420
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine06, "(default)")
        '
        'LabelLine22
        '
        Me.LabelLine22.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine22.Location = New System.Drawing.Point(436, 84)
        Me.LabelLine22.Name = "LabelLine22"
        Me.LabelLine22.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine22.TabIndex = 421
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine22, "(default)")
        '
        'LabelLine23
        '
        Me.LabelLine23.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine23.Location = New System.Drawing.Point(436, 148)
        Me.LabelLine23.Name = "LabelLine23"
        Me.LabelLine23.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine23.TabIndex = 422
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine23, "(default)")
        '
        'LabelLine24
        '
        Me.LabelLine24.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine24.Location = New System.Drawing.Point(436, 204)
        Me.LabelLine24.Name = "LabelLine24"
        Me.LabelLine24.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine24.TabIndex = 423
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine24, "(default)")
        '
        'LabelLine25
        '
        Me.LabelLine25.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine25.Location = New System.Drawing.Point(436, 264)
        Me.LabelLine25.Name = "LabelLine25"
        Me.LabelLine25.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine25.TabIndex = 424
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine25, "(default)")
        '
        'LabelLine26
        '
        Me.LabelLine26.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine26.Location = New System.Drawing.Point(436, 320)
        Me.LabelLine26.Name = "LabelLine26"
        Me.LabelLine26.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine26.TabIndex = 425
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine26, "(default)")
        '
        'LabelLine27
        '
        Me.LabelLine27.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine27.Location = New System.Drawing.Point(436, 376)
        Me.LabelLine27.Name = "LabelLine27"
        Me.LabelLine27.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine27.TabIndex = 426
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine27, "(default)")
        '
        'LabelLine21
        '
        Me.LabelLine21.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine21.Location = New System.Drawing.Point(436, 28)
        Me.LabelLine21.Name = "LabelLine21"
        Me.LabelLine21.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine21.TabIndex = 427
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine21, "(default)")
        '
        'LabelLine28
        '
        Me.LabelLine28.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine28.Location = New System.Drawing.Point(436, 432)
        Me.LabelLine28.Name = "LabelLine28"
        Me.LabelLine28.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine28.TabIndex = 428
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine28, "(default)")
        '
        'LabelLine09
        '
        Me.LabelLine09.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine09.Location = New System.Drawing.Point(337, 56)
        Me.LabelLine09.Name = "LabelLine09"
        Me.LabelLine09.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine09.TabIndex = 429
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine09, "(default)")
        '
        'LabelLine10
        '
        Me.LabelLine10.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine10.Location = New System.Drawing.Point(337, 176)
        Me.LabelLine10.Name = "LabelLine10"
        Me.LabelLine10.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine10.TabIndex = 430
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine10, "(default)")
        '
        'LabelLine11
        '
        Me.LabelLine11.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine11.Location = New System.Drawing.Point(337, 292)
        Me.LabelLine11.Name = "LabelLine11"
        Me.LabelLine11.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine11.TabIndex = 431
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine11, "(default)")
        '
        'LabelLine12
        '
        Me.LabelLine12.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine12.Location = New System.Drawing.Point(337, 404)
        Me.LabelLine12.Name = "LabelLine12"
        Me.LabelLine12.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine12.TabIndex = 432
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine12, "(default)")
        '
        'LabelLine13
        '
        Me.LabelLine13.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine13.Location = New System.Drawing.Point(425, 56)
        Me.LabelLine13.Name = "LabelLine13"
        Me.LabelLine13.Size = New System.Drawing.Size(11, 1)
        Me.LabelLine13.TabIndex = 433
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine13, "(default)")
        '
        'LabelLine14
        '
        Me.LabelLine14.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine14.Location = New System.Drawing.Point(425, 176)
        Me.LabelLine14.Name = "LabelLine14"
        Me.LabelLine14.Size = New System.Drawing.Size(11, 1)
        Me.LabelLine14.TabIndex = 434
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine14, "(default)")
        '
        'LabelLine15
        '
        Me.LabelLine15.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine15.Location = New System.Drawing.Point(425, 292)
        Me.LabelLine15.Name = "LabelLine15"
        Me.LabelLine15.Size = New System.Drawing.Size(11, 1)
        Me.LabelLine15.TabIndex = 435
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine15, "(default)")
        '
        'LabelLine16
        '
        Me.LabelLine16.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine16.Location = New System.Drawing.Point(425, 404)
        Me.LabelLine16.Name = "LabelLine16"
        Me.LabelLine16.Size = New System.Drawing.Size(11, 1)
        Me.LabelLine16.TabIndex = 436
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine16, "(default)")
        '
        'LabelLine29
        '
        Me.LabelLine29.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine29.Location = New System.Drawing.Point(525, 28)
        Me.LabelLine29.Name = "LabelLine29"
        Me.LabelLine29.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine29.TabIndex = 437
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine29, "(default)")
        '
        'LabelLine30
        '
        Me.LabelLine30.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine30.Location = New System.Drawing.Point(525, 84)
        Me.LabelLine30.Name = "LabelLine30"
        Me.LabelLine30.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine30.TabIndex = 438
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine30, "(default)")
        '
        'LabelLine31
        '
        Me.LabelLine31.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine31.Location = New System.Drawing.Point(525, 148)
        Me.LabelLine31.Name = "LabelLine31"
        Me.LabelLine31.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine31.TabIndex = 439
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine31, "(default)")
        '
        'LabelLine32
        '
        Me.LabelLine32.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine32.Location = New System.Drawing.Point(525, 204)
        Me.LabelLine32.Name = "LabelLine32"
        Me.LabelLine32.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine32.TabIndex = 440
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine32, "(default)")
        '
        'LabelLine33
        '
        Me.LabelLine33.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine33.Location = New System.Drawing.Point(525, 264)
        Me.LabelLine33.Name = "LabelLine33"
        Me.LabelLine33.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine33.TabIndex = 441
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine33, "(default)")
        '
        'LabelLine34
        '
        Me.LabelLine34.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine34.Location = New System.Drawing.Point(525, 320)
        Me.LabelLine34.Name = "LabelLine34"
        Me.LabelLine34.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine34.TabIndex = 442
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine34, "(default)")
        '
        'LabelLine35
        '
        Me.LabelLine35.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine35.Location = New System.Drawing.Point(525, 376)
        Me.LabelLine35.Name = "LabelLine35"
        Me.LabelLine35.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine35.TabIndex = 443
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine35, "(default)")
        '
        'LabelLine36
        '
        Me.LabelLine36.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine36.Location = New System.Drawing.Point(525, 432)
        Me.LabelLine36.Name = "LabelLine36"
        Me.LabelLine36.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine36.TabIndex = 444
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine36, "(default)")
        '
        'LabelLine45
        '
        Me.LabelLine45.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine45.Location = New System.Drawing.Point(541, 16)
        Me.LabelLine45.Name = "LabelLine45"
        Me.LabelLine45.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine45.TabIndex = 445
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine45, "(default)")
        '
        'LabelLine47
        '
        Me.LabelLine47.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine47.Location = New System.Drawing.Point(541, 72)
        Me.LabelLine47.Name = "LabelLine47"
        Me.LabelLine47.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine47.TabIndex = 446
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine47, "(default)")
        '
        'LabelLine49
        '
        Me.LabelLine49.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine49.Location = New System.Drawing.Point(541, 136)
        Me.LabelLine49.Name = "LabelLine49"
        Me.LabelLine49.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine49.TabIndex = 447
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine49, "(default)")
        '
        'LabelLine50
        '
        Me.LabelLine50.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine50.Location = New System.Drawing.Point(541, 160)
        Me.LabelLine50.Name = "LabelLine50"
        Me.LabelLine50.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine50.TabIndex = 448
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine50, "(default)")
        '
        'LabelLine51
        '
        Me.LabelLine51.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine51.Location = New System.Drawing.Point(541, 192)
        Me.LabelLine51.Name = "LabelLine51"
        Me.LabelLine51.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine51.TabIndex = 449
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine51, "(default)")
        '
        'LabelLine52
        '
        Me.LabelLine52.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine52.Location = New System.Drawing.Point(541, 216)
        Me.LabelLine52.Name = "LabelLine52"
        Me.LabelLine52.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine52.TabIndex = 450
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine52, "(default)")
        '
        'LabelLine53
        '
        Me.LabelLine53.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine53.Location = New System.Drawing.Point(541, 252)
        Me.LabelLine53.Name = "LabelLine53"
        Me.LabelLine53.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine53.TabIndex = 451
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine53, "(default)")
        '
        'LabelLine54
        '
        Me.LabelLine54.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine54.Location = New System.Drawing.Point(541, 276)
        Me.LabelLine54.Name = "LabelLine54"
        Me.LabelLine54.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine54.TabIndex = 452
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine54, "(default)")
        '
        'LabelLine55
        '
        Me.LabelLine55.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine55.Location = New System.Drawing.Point(541, 308)
        Me.LabelLine55.Name = "LabelLine55"
        Me.LabelLine55.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine55.TabIndex = 453
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine55, "(default)")
        '
        'LabelLine56
        '
        Me.LabelLine56.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine56.Location = New System.Drawing.Point(541, 332)
        Me.LabelLine56.Name = "LabelLine56"
        Me.LabelLine56.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine56.TabIndex = 454
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine56, "(default)")
        '
        'LabelLine57
        '
        Me.LabelLine57.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine57.Location = New System.Drawing.Point(541, 364)
        Me.LabelLine57.Name = "LabelLine57"
        Me.LabelLine57.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine57.TabIndex = 455
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine57, "(default)")
        '
        'LabelLine58
        '
        Me.LabelLine58.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine58.Location = New System.Drawing.Point(541, 388)
        Me.LabelLine58.Name = "LabelLine58"
        Me.LabelLine58.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine58.TabIndex = 456
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine58, "(default)")
        '
        'LabelLine59
        '
        Me.LabelLine59.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine59.Location = New System.Drawing.Point(541, 420)
        Me.LabelLine59.Name = "LabelLine59"
        Me.LabelLine59.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine59.TabIndex = 457
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine59, "(default)")
        '
        'LabelLine60
        '
        Me.LabelLine60.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine60.Location = New System.Drawing.Point(541, 444)
        Me.LabelLine60.Name = "LabelLine60"
        Me.LabelLine60.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine60.TabIndex = 458
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine60, "(default)")
        '
        'LabelLine46
        '
        Me.LabelLine46.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine46.Location = New System.Drawing.Point(541, 40)
        Me.LabelLine46.Name = "LabelLine46"
        Me.LabelLine46.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine46.TabIndex = 459
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine46, "(default)")
        '
        'LabelLine48
        '
        Me.LabelLine48.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine48.Location = New System.Drawing.Point(541, 96)
        Me.LabelLine48.Name = "LabelLine48"
        Me.LabelLine48.Size = New System.Drawing.Size(16, 1)
        Me.LabelLine48.TabIndex = 460
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine48, "(default)")
        '
        'LabelLine08
        '
        Me.LabelLine08.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine08.Location = New System.Drawing.Point(337, 292)
        Me.LabelLine08.Name = "LabelLine08"
        Me.LabelLine08.Size = New System.Drawing.Size(1, 112)
        Me.LabelLine08.TabIndex = 461
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine08, "(default)")
        '
        'LabelLine07
        '
        Me.LabelLine07.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine07.Location = New System.Drawing.Point(337, 56)
        Me.LabelLine07.Name = "LabelLine07"
        Me.LabelLine07.Size = New System.Drawing.Size(1, 120)
        Me.LabelLine07.TabIndex = 462
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine07, "(default)")
        '
        'LabelLine17
        '
        Me.LabelLine17.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine17.Location = New System.Drawing.Point(436, 28)
        Me.LabelLine17.Name = "LabelLine17"
        Me.LabelLine17.Size = New System.Drawing.Size(1, 56)
        Me.LabelLine17.TabIndex = 463
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine17, "(default)")
        '
        'LabelLine18
        '
        Me.LabelLine18.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine18.Location = New System.Drawing.Point(436, 148)
        Me.LabelLine18.Name = "LabelLine18"
        Me.LabelLine18.Size = New System.Drawing.Size(1, 56)
        Me.LabelLine18.TabIndex = 464
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine18, "(default)")
        '
        'LabelLine19
        '
        Me.LabelLine19.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine19.Location = New System.Drawing.Point(436, 264)
        Me.LabelLine19.Name = "LabelLine19"
        Me.LabelLine19.Size = New System.Drawing.Size(1, 56)
        Me.LabelLine19.TabIndex = 465
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine19, "(default)")
        '
        'LabelLine20
        '
        Me.LabelLine20.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine20.Location = New System.Drawing.Point(436, 376)
        Me.LabelLine20.Name = "LabelLine20"
        Me.LabelLine20.Size = New System.Drawing.Size(1, 56)
        Me.LabelLine20.TabIndex = 466
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine20, "(default)")
        '
        'LabelLine44
        '
        Me.LabelLine44.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine44.Location = New System.Drawing.Point(541, 420)
        Me.LabelLine44.Name = "LabelLine44"
        Me.LabelLine44.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine44.TabIndex = 467
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine44, "(default)")
        '
        'LabelLine43
        '
        Me.LabelLine43.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine43.Location = New System.Drawing.Point(541, 364)
        Me.LabelLine43.Name = "LabelLine43"
        Me.LabelLine43.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine43.TabIndex = 468
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine43, "(default)")
        '
        'LabelLine42
        '
        Me.LabelLine42.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine42.Location = New System.Drawing.Point(541, 308)
        Me.LabelLine42.Name = "LabelLine42"
        Me.LabelLine42.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine42.TabIndex = 469
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine42, "(default)")
        '
        'LabelLine41
        '
        Me.LabelLine41.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine41.Location = New System.Drawing.Point(541, 252)
        Me.LabelLine41.Name = "LabelLine41"
        Me.LabelLine41.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine41.TabIndex = 470
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine41, "(default)")
        '
        'LabelLine40
        '
        Me.LabelLine40.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine40.Location = New System.Drawing.Point(541, 192)
        Me.LabelLine40.Name = "LabelLine40"
        Me.LabelLine40.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine40.TabIndex = 471
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine40, "(default)")
        '
        'LabelLine39
        '
        Me.LabelLine39.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine39.Location = New System.Drawing.Point(541, 136)
        Me.LabelLine39.Name = "LabelLine39"
        Me.LabelLine39.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine39.TabIndex = 472
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine39, "(default)")
        '
        'LabelLine38
        '
        Me.LabelLine38.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine38.Location = New System.Drawing.Point(541, 72)
        Me.LabelLine38.Name = "LabelLine38"
        Me.LabelLine38.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine38.TabIndex = 473
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine38, "(default)")
        '
        'LabelLine37
        '
        Me.LabelLine37.BackColor = System.Drawing.SystemColors.WindowText
        Me.LabelLine37.Location = New System.Drawing.Point(541, 16)
        Me.LabelLine37.Name = "LabelLine37"
        Me.LabelLine37.Size = New System.Drawing.Size(1, 24)
        Me.LabelLine37.TabIndex = 474
        Me.C1ThemeControllerView.SetTheme(Me.LabelLine37, "(default)")
        '
        'CancelButton1
        '
        Me.CancelButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton1.Location = New System.Drawing.Point(660, 506)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton1.TabIndex = 482
        Me.CancelButton1.Text = "Cancel"
        Me.C1ThemeControllerView.SetTheme(Me.CancelButton1, "(default)")
        Me.CancelButton1.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(579, 506)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 481
        Me.OKButton.Text = "OK"
        Me.C1ThemeControllerView.SetTheme(Me.OKButton, "(default)")
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CatalogOfForestAcresEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CancelButton1)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.GroupBoxErrors)
        Me.Controls.Add(Me.LabelPlanningYearText)
        Me.Controls.Add(Me.LabelReservationName)
        Me.Controls.Add(Me.LabelAgencyName)
        Me.Controls.Add(Me.LabelReservationCodeText)
        Me.Controls.Add(Me.LabelAgencyCodeText)
        Me.Controls.Add(Me.MaskedTextBoxReservationAcres)
        Me.Controls.Add(Me.MaskedTextBoxForestAcres)
        Me.Controls.Add(Me.MaskedTextBoxNonForestAcres)
        Me.Controls.Add(Me.MaskedTextBoxUnrvAcres)
        Me.Controls.Add(Me.MaskedTextBoxUNRVAccs)
        Me.Controls.Add(Me.MaskedTextBoxUNRVAccsTimb)
        Me.Controls.Add(Me.MaskedTextBoxUNRVAccsWood)
        Me.Controls.Add(Me.MaskedTextBoxUNRVAccsTimbComm)
        Me.Controls.Add(Me.MaskedTextBoxUNRVAccsTimbNcom)
        Me.Controls.Add(Me.MaskedTextBoxUNRVAccsWoodComm)
        Me.Controls.Add(Me.MaskedTextBoxUNRVAccsWoodNcom)
        Me.Controls.Add(Me.MaskedTextBoxUNRVInac)
        Me.Controls.Add(Me.MaskedTextBoxUNRVInacTimb)
        Me.Controls.Add(Me.MaskedTextBoxUNRVInacWood)
        Me.Controls.Add(Me.MaskedTextBoxUNRVInacTimbProd)
        Me.Controls.Add(Me.MaskedTextBoxUNRVInacTimbUnpr)
        Me.Controls.Add(Me.MaskedTextBoxUNRVInacWoodProd)
        Me.Controls.Add(Me.MaskedTextBoxUNRVInacWoodUnpr)
        Me.Controls.Add(Me.MaskedTextBoxResvAcres)
        Me.Controls.Add(Me.MaskedTextBoxRESVAccs)
        Me.Controls.Add(Me.MaskedTextBoxRESVInac)
        Me.Controls.Add(Me.MaskedTextBoxRESVAccsTimb)
        Me.Controls.Add(Me.MaskedTextBoxRESVAccsWood)
        Me.Controls.Add(Me.MaskedTextBoxRESVAccsTimbProd)
        Me.Controls.Add(Me.MaskedTextBoxRESVAccsTimbUnpr)
        Me.Controls.Add(Me.MaskedTextBoxRESVAccsWoodProd)
        Me.Controls.Add(Me.MaskedTextBoxRESVAccsWoodUnpr)
        Me.Controls.Add(Me.MaskedTextBoxRESVInacWood)
        Me.Controls.Add(Me.MaskedTextBoxRESVInacTimbProd)
        Me.Controls.Add(Me.MaskedTextBoxRESVInacTimbUnpr)
        Me.Controls.Add(Me.MaskedTextBoxRESVInacWoodProd)
        Me.Controls.Add(Me.MaskedTextBoxRESVInacTimb)
        Me.Controls.Add(Me.MaskedTextBoxRESVInacWoodUnpr)
        Me.Controls.Add(Me.LabelReservationCode)
        Me.Controls.Add(Me.LabelAgencyCode)
        Me.Controls.Add(Me.LabelPlanningYear)
        Me.Controls.Add(Me.LabelsReservationAcres)
        Me.Controls.Add(Me.LabelForestAcres)
        Me.Controls.Add(Me.LabelNonForestAcres)
        Me.Controls.Add(Me.LabelUnrvAcres)
        Me.Controls.Add(Me.LabelUNRVAccs)
        Me.Controls.Add(Me.LabelUNRVAccsTimb)
        Me.Controls.Add(Me.LabelUNRVAccsWood)
        Me.Controls.Add(Me.LabelUNRVAccsTimbComm)
        Me.Controls.Add(Me.LabelUNRVAccsTimbNcom)
        Me.Controls.Add(Me.LabelUNRVAccsWoodComm)
        Me.Controls.Add(Me.LabelUNRVAccsWoodNcom)
        Me.Controls.Add(Me.LabelUNRVInac)
        Me.Controls.Add(Me.LabelUNRVInacTimb)
        Me.Controls.Add(Me.LabelUNRVInacWood)
        Me.Controls.Add(Me.LabelUNRVInacTimbProd)
        Me.Controls.Add(Me.LabelUNRVInacTimbUnpr)
        Me.Controls.Add(Me.LabelUNRVInacWoodProd)
        Me.Controls.Add(Me.LabelUNRVInacWoodUnpr)
        Me.Controls.Add(Me.LabelResvAcres)
        Me.Controls.Add(Me.LabelRESVAccs)
        Me.Controls.Add(Me.LabelRESVInac)
        Me.Controls.Add(Me.LabelRESVAccsTimb)
        Me.Controls.Add(Me.LabelRESVAccsWood)
        Me.Controls.Add(Me.LabelRESVAccsTimbProd)
        Me.Controls.Add(Me.LabelRESVAccsTimbUnpr)
        Me.Controls.Add(Me.LabelRESVAccsWoodProd)
        Me.Controls.Add(Me.LabelRESVAccsWoodUnpr)
        Me.Controls.Add(Me.LabelRESVInacTimb)
        Me.Controls.Add(Me.LabelRESVInacWood)
        Me.Controls.Add(Me.LabelRESVInacTimbProd)
        Me.Controls.Add(Me.LabelRESVInacTimbUnpr)
        Me.Controls.Add(Me.LabelRESVInacWoodProd)
        Me.Controls.Add(Me.LabelRESVInacWoodUnpr)
        Me.Controls.Add(Me.LabelLine01)
        Me.Controls.Add(Me.LabelLine02)
        Me.Controls.Add(Me.LabelLine03)
        Me.Controls.Add(Me.LabelLine04)
        Me.Controls.Add(Me.LabelIdentifier01)
        Me.Controls.Add(Me.LabelIdentifier02)
        Me.Controls.Add(Me.LabelIdentifier03)
        Me.Controls.Add(Me.LabelIdentifier04)
        Me.Controls.Add(Me.LabelIdentifier05)
        Me.Controls.Add(Me.LabelIdentifier06)
        Me.Controls.Add(Me.LabelIdentifier07)
        Me.Controls.Add(Me.LabelIdentifier08)
        Me.Controls.Add(Me.LabelIdentifier09)
        Me.Controls.Add(Me.LabelIdentifier10)
        Me.Controls.Add(Me.LabelIdentifier11)
        Me.Controls.Add(Me.LabelIdentifier12)
        Me.Controls.Add(Me.LabelIdentifier13)
        Me.Controls.Add(Me.LabelIdentifier15)
        Me.Controls.Add(Me.LabelIdentifier16)
        Me.Controls.Add(Me.LabelIdentifier17)
        Me.Controls.Add(Me.LabelIdentifier14)
        Me.Controls.Add(Me.LabelLine05)
        Me.Controls.Add(Me.LabelLine06)
        Me.Controls.Add(Me.LabelLine22)
        Me.Controls.Add(Me.LabelLine23)
        Me.Controls.Add(Me.LabelLine24)
        Me.Controls.Add(Me.LabelLine25)
        Me.Controls.Add(Me.LabelLine26)
        Me.Controls.Add(Me.LabelLine27)
        Me.Controls.Add(Me.LabelLine21)
        Me.Controls.Add(Me.LabelLine28)
        Me.Controls.Add(Me.LabelLine09)
        Me.Controls.Add(Me.LabelLine10)
        Me.Controls.Add(Me.LabelLine11)
        Me.Controls.Add(Me.LabelLine12)
        Me.Controls.Add(Me.LabelLine13)
        Me.Controls.Add(Me.LabelLine14)
        Me.Controls.Add(Me.LabelLine15)
        Me.Controls.Add(Me.LabelLine16)
        Me.Controls.Add(Me.LabelLine29)
        Me.Controls.Add(Me.LabelLine30)
        Me.Controls.Add(Me.LabelLine31)
        Me.Controls.Add(Me.LabelLine32)
        Me.Controls.Add(Me.LabelLine33)
        Me.Controls.Add(Me.LabelLine34)
        Me.Controls.Add(Me.LabelLine35)
        Me.Controls.Add(Me.LabelLine36)
        Me.Controls.Add(Me.LabelLine45)
        Me.Controls.Add(Me.LabelLine47)
        Me.Controls.Add(Me.LabelLine49)
        Me.Controls.Add(Me.LabelLine50)
        Me.Controls.Add(Me.LabelLine51)
        Me.Controls.Add(Me.LabelLine52)
        Me.Controls.Add(Me.LabelLine53)
        Me.Controls.Add(Me.LabelLine54)
        Me.Controls.Add(Me.LabelLine55)
        Me.Controls.Add(Me.LabelLine56)
        Me.Controls.Add(Me.LabelLine57)
        Me.Controls.Add(Me.LabelLine58)
        Me.Controls.Add(Me.LabelLine59)
        Me.Controls.Add(Me.LabelLine60)
        Me.Controls.Add(Me.LabelLine46)
        Me.Controls.Add(Me.LabelLine48)
        Me.Controls.Add(Me.LabelLine08)
        Me.Controls.Add(Me.LabelLine07)
        Me.Controls.Add(Me.LabelLine17)
        Me.Controls.Add(Me.LabelLine18)
        Me.Controls.Add(Me.LabelLine19)
        Me.Controls.Add(Me.LabelLine20)
        Me.Controls.Add(Me.LabelLine44)
        Me.Controls.Add(Me.LabelLine43)
        Me.Controls.Add(Me.LabelLine42)
        Me.Controls.Add(Me.LabelLine41)
        Me.Controls.Add(Me.LabelLine40)
        Me.Controls.Add(Me.LabelLine39)
        Me.Controls.Add(Me.LabelLine38)
        Me.Controls.Add(Me.LabelLine37)
        Me.Name = "CatalogOfForestAcresEdit"
        Me.Size = New System.Drawing.Size(746, 540)
        Me.C1ThemeControllerView.SetTheme(Me, "(default)")
        Me.GroupBoxErrors.ResumeLayout(False)
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
