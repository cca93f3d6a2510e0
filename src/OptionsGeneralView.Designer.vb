<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsGeneralView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsGeneralView))
        Me.C1ThemeControllerView = New C1.Win.C1Themes.C1ThemeController()
        Me.PanelApplicationTheme = New System.Windows.Forms.Panel()
        Me.C1ComboApplicationTheme = New C1.Win.C1List.C1Combo()
        Me.C1LabelApplicationTheme = New C1.Win.C1Input.C1Label()
        Me.PanelTaskGuide = New System.Windows.Forms.Panel()
        Me.C1CheckBoxTaskGuideIsActive = New C1.Win.C1Input.C1CheckBox()
        Me.C1LabelTaskGuide = New C1.Win.C1Input.C1Label()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelApplicationTheme.SuspendLayout()
        CType(Me.C1ComboApplicationTheme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1LabelApplicationTheme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTaskGuide.SuspendLayout()
        CType(Me.C1CheckBoxTaskGuideIsActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1LabelTaskGuide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelApplicationTheme
        '
        Me.PanelApplicationTheme.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelApplicationTheme.Controls.Add(Me.C1ComboApplicationTheme)
        Me.PanelApplicationTheme.Location = New System.Drawing.Point(7, 15)
        Me.PanelApplicationTheme.Name = "PanelApplicationTheme"
        Me.PanelApplicationTheme.Size = New System.Drawing.Size(275, 36)
        Me.PanelApplicationTheme.TabIndex = 0
        Me.C1ThemeControllerView.SetTheme(Me.PanelApplicationTheme, "(default)")
        '
        'C1ComboApplicationTheme
        '
        Me.C1ComboApplicationTheme.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.C1ComboApplicationTheme.Caption = ""
        Me.C1ComboApplicationTheme.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.C1ComboApplicationTheme.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        Me.C1ComboApplicationTheme.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.C1ComboApplicationTheme.EditorBackColor = System.Drawing.SystemColors.Window
        Me.C1ComboApplicationTheme.ExtendRightColumn = True
        Me.C1ComboApplicationTheme.Images.Add(CType(resources.GetObject("C1ComboApplicationTheme.Images"), System.Drawing.Image))
        Me.C1ComboApplicationTheme.Location = New System.Drawing.Point(3, 9)
        Me.C1ComboApplicationTheme.MatchEntryTimeout = CType(2000, Long)
        Me.C1ComboApplicationTheme.MaxDropDownItems = CType(10, Short)
        Me.C1ComboApplicationTheme.MaxLength = 32767
        Me.C1ComboApplicationTheme.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.C1ComboApplicationTheme.Name = "C1ComboApplicationTheme"
        Me.C1ComboApplicationTheme.RowDivider.Style = C1.Win.C1List.LineStyleEnum.Single
        Me.C1ComboApplicationTheme.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.C1ComboApplicationTheme.Size = New System.Drawing.Size(267, 21)
        Me.C1ComboApplicationTheme.TabIndex = 2
        Me.C1ThemeControllerView.SetTheme(Me.C1ComboApplicationTheme, "(default)")
        Me.C1ComboApplicationTheme.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.C1ComboApplicationTheme.PropBag = resources.GetString("C1ComboApplicationTheme.PropBag")
        '
        'C1LabelApplicationTheme
        '
        Me.C1LabelApplicationTheme.AutoSize = True
        Me.C1LabelApplicationTheme.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelApplicationTheme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelApplicationTheme.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C1LabelApplicationTheme.Location = New System.Drawing.Point(13, 8)
        Me.C1LabelApplicationTheme.Name = "C1LabelApplicationTheme"
        Me.C1LabelApplicationTheme.Size = New System.Drawing.Size(131, 13)
        Me.C1LabelApplicationTheme.TabIndex = 1
        Me.C1LabelApplicationTheme.Tag = Nothing
        Me.C1ThemeControllerView.SetTheme(Me.C1LabelApplicationTheme, "(default)")
        Me.C1LabelApplicationTheme.Value = "Application Theme"
        '
        'PanelTaskGuide
        '
        Me.PanelTaskGuide.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTaskGuide.Controls.Add(Me.C1CheckBoxTaskGuideIsActive)
        Me.PanelTaskGuide.Location = New System.Drawing.Point(7, 70)
        Me.PanelTaskGuide.Name = "PanelTaskGuide"
        Me.PanelTaskGuide.Size = New System.Drawing.Size(200, 62)
        Me.PanelTaskGuide.TabIndex = 2
        Me.C1ThemeControllerView.SetTheme(Me.PanelTaskGuide, "(default)")
        '
        'C1CheckBoxTaskGuideIsActive
        '
        Me.C1CheckBoxTaskGuideIsActive.BackColor = System.Drawing.Color.Transparent
        Me.C1CheckBoxTaskGuideIsActive.BorderColor = System.Drawing.Color.Transparent
        Me.C1CheckBoxTaskGuideIsActive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1CheckBoxTaskGuideIsActive.ForeColor = System.Drawing.Color.Black
        Me.C1CheckBoxTaskGuideIsActive.Location = New System.Drawing.Point(3, 8)
        Me.C1CheckBoxTaskGuideIsActive.Name = "C1CheckBoxTaskGuideIsActive"
        Me.C1CheckBoxTaskGuideIsActive.Padding = New System.Windows.Forms.Padding(1)
        Me.C1CheckBoxTaskGuideIsActive.Size = New System.Drawing.Size(132, 24)
        Me.C1CheckBoxTaskGuideIsActive.TabIndex = 0
        Me.C1CheckBoxTaskGuideIsActive.Text = "Activate Task Guide"
        Me.C1ThemeControllerView.SetTheme(Me.C1CheckBoxTaskGuideIsActive, "(default)")
        Me.C1CheckBoxTaskGuideIsActive.UseVisualStyleBackColor = True
        Me.C1CheckBoxTaskGuideIsActive.Value = Nothing
        Me.C1CheckBoxTaskGuideIsActive.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.C1CheckBoxTaskGuideIsActive.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1LabelTaskGuide
        '
        Me.C1LabelTaskGuide.AutoSize = True
        Me.C1LabelTaskGuide.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelTaskGuide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelTaskGuide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C1LabelTaskGuide.Location = New System.Drawing.Point(13, 63)
        Me.C1LabelTaskGuide.Name = "C1LabelTaskGuide"
        Me.C1LabelTaskGuide.Size = New System.Drawing.Size(98, 13)
        Me.C1LabelTaskGuide.TabIndex = 3
        Me.C1LabelTaskGuide.Tag = Nothing
        Me.C1ThemeControllerView.SetTheme(Me.C1LabelTaskGuide, "(default)")
        Me.C1LabelTaskGuide.Value = "Task Guide"
        '
        'OptionsGeneralView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.Controls.Add(Me.C1LabelTaskGuide)
        Me.Controls.Add(Me.PanelTaskGuide)
        Me.Controls.Add(Me.C1LabelApplicationTheme)
        Me.Controls.Add(Me.PanelApplicationTheme)
        Me.Name = "OptionsGeneralView"
        Me.Size = New System.Drawing.Size(300, 200)
        Me.C1ThemeControllerView.SetTheme(Me, "(default)")
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelApplicationTheme.ResumeLayout(False)
        Me.PanelApplicationTheme.PerformLayout()
        CType(Me.C1ComboApplicationTheme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1LabelApplicationTheme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTaskGuide.ResumeLayout(False)
        CType(Me.C1CheckBoxTaskGuideIsActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1LabelTaskGuide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents C1LabelApplicationTheme As C1.Win.C1Input.C1Label
    Private WithEvents PanelApplicationTheme As System.Windows.Forms.Panel
    Private WithEvents C1ThemeControllerView As C1.Win.C1Themes.C1ThemeController
    Private WithEvents C1ComboApplicationTheme As C1.Win.C1List.C1Combo
    Private WithEvents PanelTaskGuide As System.Windows.Forms.Panel
    Private WithEvents C1LabelTaskGuide As C1.Win.C1Input.C1Label
    Private WithEvents C1CheckBoxTaskGuideIsActive As C1.Win.C1Input.C1CheckBox

End Class
