<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMIPHistoryEditView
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
        Me.DataEntryGroupBox = New System.Windows.Forms.GroupBox()
        Me.CommentsTextBox = New System.Windows.Forms.TextBox()
        Me.CommentsLabel = New System.Windows.Forms.Label()
        Me.ProjectNameTextBox = New System.Windows.Forms.TextBox()
        Me.ProjectNameLabel = New System.Windows.Forms.Label()
        Me.Value4TextBox = New System.Windows.Forms.TextBox()
        Me.Value4Label = New System.Windows.Forms.Label()
        Me.Value3TextBox = New System.Windows.Forms.TextBox()
        Me.Value3Label = New System.Windows.Forms.Label()
        Me.Value2TextBox = New System.Windows.Forms.TextBox()
        Me.Value2Label = New System.Windows.Forms.Label()
        Me.Value1TextBox = New System.Windows.Forms.TextBox()
        Me.Value1Label = New System.Windows.Forms.Label()
        Me.CategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.ManagementLabel = New System.Windows.Forms.Label()
        Me.ManagementComboBox = New System.Windows.Forms.ComboBox()
        Me.ForestComboBox = New System.Windows.Forms.ComboBox()
        Me.ForestNameLabel = New System.Windows.Forms.Label()
        Me.FMIPDollarsLabel = New System.Windows.Forms.Label()
        Me.CancelEntryButton = New System.Windows.Forms.Button()
        Me.OKEntryButton = New System.Windows.Forms.Button()
        Me.LabelDevMessage = New System.Windows.Forms.Label()
        Me.LabelForestNameValue = New System.Windows.Forms.Label()
        Me.DataEntryGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataEntryGroupBox
        '
        Me.DataEntryGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataEntryGroupBox.Controls.Add(Me.LabelForestNameValue)
        Me.DataEntryGroupBox.Controls.Add(Me.LabelDevMessage)
        Me.DataEntryGroupBox.Controls.Add(Me.CommentsTextBox)
        Me.DataEntryGroupBox.Controls.Add(Me.CommentsLabel)
        Me.DataEntryGroupBox.Controls.Add(Me.ProjectNameTextBox)
        Me.DataEntryGroupBox.Controls.Add(Me.ProjectNameLabel)
        Me.DataEntryGroupBox.Controls.Add(Me.Value4TextBox)
        Me.DataEntryGroupBox.Controls.Add(Me.Value4Label)
        Me.DataEntryGroupBox.Controls.Add(Me.Value3TextBox)
        Me.DataEntryGroupBox.Controls.Add(Me.Value3Label)
        Me.DataEntryGroupBox.Controls.Add(Me.Value2TextBox)
        Me.DataEntryGroupBox.Controls.Add(Me.Value2Label)
        Me.DataEntryGroupBox.Controls.Add(Me.Value1TextBox)
        Me.DataEntryGroupBox.Controls.Add(Me.Value1Label)
        Me.DataEntryGroupBox.Controls.Add(Me.CategoryComboBox)
        Me.DataEntryGroupBox.Controls.Add(Me.CategoryLabel)
        Me.DataEntryGroupBox.Controls.Add(Me.ManagementLabel)
        Me.DataEntryGroupBox.Controls.Add(Me.ManagementComboBox)
        Me.DataEntryGroupBox.Controls.Add(Me.ForestComboBox)
        Me.DataEntryGroupBox.Controls.Add(Me.ForestNameLabel)
        Me.DataEntryGroupBox.Controls.Add(Me.FMIPDollarsLabel)
        Me.DataEntryGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.DataEntryGroupBox.Name = "DataEntryGroupBox"
        Me.DataEntryGroupBox.Size = New System.Drawing.Size(794, 465)
        Me.DataEntryGroupBox.TabIndex = 6
        Me.DataEntryGroupBox.TabStop = False
        '
        'CommentsTextBox
        '
        Me.CommentsTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommentsTextBox.Location = New System.Drawing.Point(6, 126)
        Me.CommentsTextBox.Multiline = True
        Me.CommentsTextBox.Name = "CommentsTextBox"
        Me.CommentsTextBox.Size = New System.Drawing.Size(782, 333)
        Me.CommentsTextBox.TabIndex = 23
        '
        'CommentsLabel
        '
        Me.CommentsLabel.AutoSize = True
        Me.CommentsLabel.Location = New System.Drawing.Point(6, 110)
        Me.CommentsLabel.Name = "CommentsLabel"
        Me.CommentsLabel.Size = New System.Drawing.Size(56, 13)
        Me.CommentsLabel.TabIndex = 22
        Me.CommentsLabel.Text = "Comments"
        '
        'ProjectNameTextBox
        '
        Me.ProjectNameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectNameTextBox.Location = New System.Drawing.Point(6, 87)
        Me.ProjectNameTextBox.Name = "ProjectNameTextBox"
        Me.ProjectNameTextBox.Size = New System.Drawing.Size(782, 20)
        Me.ProjectNameTextBox.TabIndex = 21
        '
        'ProjectNameLabel
        '
        Me.ProjectNameLabel.AutoSize = True
        Me.ProjectNameLabel.Location = New System.Drawing.Point(6, 71)
        Me.ProjectNameLabel.Name = "ProjectNameLabel"
        Me.ProjectNameLabel.Size = New System.Drawing.Size(71, 13)
        Me.ProjectNameLabel.TabIndex = 20
        Me.ProjectNameLabel.Text = "Project Name"
        '
        'Value4TextBox
        '
        Me.Value4TextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value4TextBox.Location = New System.Drawing.Point(735, 47)
        Me.Value4TextBox.Name = "Value4TextBox"
        Me.Value4TextBox.Size = New System.Drawing.Size(50, 20)
        Me.Value4TextBox.TabIndex = 19
        '
        'Value4Label
        '
        Me.Value4Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value4Label.AutoSize = True
        Me.Value4Label.Location = New System.Drawing.Point(732, 31)
        Me.Value4Label.Name = "Value4Label"
        Me.Value4Label.Size = New System.Drawing.Size(42, 13)
        Me.Value4Label.TabIndex = 18
        Me.Value4Label.Text = "Label 4"
        '
        'Value3TextBox
        '
        Me.Value3TextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value3TextBox.Location = New System.Drawing.Point(679, 47)
        Me.Value3TextBox.Name = "Value3TextBox"
        Me.Value3TextBox.Size = New System.Drawing.Size(50, 20)
        Me.Value3TextBox.TabIndex = 17
        '
        'Value3Label
        '
        Me.Value3Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value3Label.AutoSize = True
        Me.Value3Label.Location = New System.Drawing.Point(676, 31)
        Me.Value3Label.Name = "Value3Label"
        Me.Value3Label.Size = New System.Drawing.Size(42, 13)
        Me.Value3Label.TabIndex = 16
        Me.Value3Label.Text = "Label 3"
        '
        'Value2TextBox
        '
        Me.Value2TextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value2TextBox.Location = New System.Drawing.Point(623, 47)
        Me.Value2TextBox.Name = "Value2TextBox"
        Me.Value2TextBox.Size = New System.Drawing.Size(50, 20)
        Me.Value2TextBox.TabIndex = 15
        '
        'Value2Label
        '
        Me.Value2Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value2Label.AutoSize = True
        Me.Value2Label.Location = New System.Drawing.Point(620, 31)
        Me.Value2Label.Name = "Value2Label"
        Me.Value2Label.Size = New System.Drawing.Size(42, 13)
        Me.Value2Label.TabIndex = 14
        Me.Value2Label.Text = "Label 2"
        '
        'Value1TextBox
        '
        Me.Value1TextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value1TextBox.Location = New System.Drawing.Point(563, 47)
        Me.Value1TextBox.Name = "Value1TextBox"
        Me.Value1TextBox.Size = New System.Drawing.Size(50, 20)
        Me.Value1TextBox.TabIndex = 13
        '
        'Value1Label
        '
        Me.Value1Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value1Label.AutoSize = True
        Me.Value1Label.Location = New System.Drawing.Point(560, 31)
        Me.Value1Label.Name = "Value1Label"
        Me.Value1Label.Size = New System.Drawing.Size(42, 13)
        Me.Value1Label.TabIndex = 12
        Me.Value1Label.Text = "Label 1"
        '
        'CategoryComboBox
        '
        Me.CategoryComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CategoryComboBox.FormattingEnabled = True
        Me.CategoryComboBox.Location = New System.Drawing.Point(333, 47)
        Me.CategoryComboBox.Name = "CategoryComboBox"
        Me.CategoryComboBox.Size = New System.Drawing.Size(224, 21)
        Me.CategoryComboBox.TabIndex = 11
        '
        'CategoryLabel
        '
        Me.CategoryLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(330, 31)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.Size = New System.Drawing.Size(49, 13)
        Me.CategoryLabel.TabIndex = 10
        Me.CategoryLabel.Text = "Category"
        '
        'ManagementLabel
        '
        Me.ManagementLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ManagementLabel.AutoSize = True
        Me.ManagementLabel.Location = New System.Drawing.Point(249, 31)
        Me.ManagementLabel.Name = "ManagementLabel"
        Me.ManagementLabel.Size = New System.Drawing.Size(32, 13)
        Me.ManagementLabel.TabIndex = 9
        Me.ManagementLabel.Text = "Class"
        '
        'ManagementComboBox
        '
        Me.ManagementComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ManagementComboBox.FormattingEnabled = True
        Me.ManagementComboBox.Location = New System.Drawing.Point(252, 47)
        Me.ManagementComboBox.Name = "ManagementComboBox"
        Me.ManagementComboBox.Size = New System.Drawing.Size(75, 21)
        Me.ManagementComboBox.TabIndex = 8
        '
        'ForestComboBox
        '
        Me.ForestComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ForestComboBox.FormattingEnabled = True
        Me.ForestComboBox.Location = New System.Drawing.Point(6, 47)
        Me.ForestComboBox.Name = "ForestComboBox"
        Me.ForestComboBox.Size = New System.Drawing.Size(240, 21)
        Me.ForestComboBox.TabIndex = 6
        '
        'ForestNameLabel
        '
        Me.ForestNameLabel.AutoSize = True
        Me.ForestNameLabel.Location = New System.Drawing.Point(6, 31)
        Me.ForestNameLabel.Name = "ForestNameLabel"
        Me.ForestNameLabel.Size = New System.Drawing.Size(36, 13)
        Me.ForestNameLabel.TabIndex = 5
        Me.ForestNameLabel.Text = "Forest"
        '
        'FMIPDollarsLabel
        '
        Me.FMIPDollarsLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FMIPDollarsLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FMIPDollarsLabel.Location = New System.Drawing.Point(619, 16)
        Me.FMIPDollarsLabel.Name = "FMIPDollarsLabel"
        Me.FMIPDollarsLabel.Size = New System.Drawing.Size(169, 54)
        Me.FMIPDollarsLabel.TabIndex = 24
        Me.FMIPDollarsLabel.Text = "FMIP Dollars"
        Me.FMIPDollarsLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FMIPDollarsLabel.Visible = False
        '
        'CancelEntryButton
        '
        Me.CancelEntryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelEntryButton.Location = New System.Drawing.Point(722, 474)
        Me.CancelEntryButton.Name = "CancelEntryButton"
        Me.CancelEntryButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelEntryButton.TabIndex = 26
        Me.CancelEntryButton.Text = "Cancel"
        Me.CancelEntryButton.UseVisualStyleBackColor = True
        '
        'OKEntryButton
        '
        Me.OKEntryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKEntryButton.Location = New System.Drawing.Point(640, 474)
        Me.OKEntryButton.Name = "OKEntryButton"
        Me.OKEntryButton.Size = New System.Drawing.Size(75, 23)
        Me.OKEntryButton.TabIndex = 25
        Me.OKEntryButton.Text = "OK"
        Me.OKEntryButton.UseVisualStyleBackColor = True
        '
        'LabelDevMessage
        '
        Me.LabelDevMessage.AutoSize = True
        Me.LabelDevMessage.ForeColor = System.Drawing.Color.Red
        Me.LabelDevMessage.Location = New System.Drawing.Point(6, 16)
        Me.LabelDevMessage.Name = "LabelDevMessage"
        Me.LabelDevMessage.Size = New System.Drawing.Size(322, 13)
        Me.LabelDevMessage.TabIndex = 31
        Me.LabelDevMessage.Text = "Message to dev - Forest Combobox behind LabelForestNameValue"
        Me.LabelDevMessage.Visible = False
        '
        'LabelForestNameValue
        '
        Me.LabelForestNameValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelForestNameValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelForestNameValue.Location = New System.Drawing.Point(6, 47)
        Me.LabelForestNameValue.Name = "LabelForestNameValue"
        Me.LabelForestNameValue.Size = New System.Drawing.Size(240, 21)
        Me.LabelForestNameValue.TabIndex = 32
        Me.LabelForestNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FMIPHistoryEditView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CancelEntryButton)
        Me.Controls.Add(Me.OKEntryButton)
        Me.Controls.Add(Me.DataEntryGroupBox)
        Me.Name = "FMIPHistoryEditView"
        Me.Size = New System.Drawing.Size(800, 500)
        Me.DataEntryGroupBox.ResumeLayout(False)
        Me.DataEntryGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DataEntryGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents CommentsTextBox As System.Windows.Forms.TextBox
    Private WithEvents CommentsLabel As System.Windows.Forms.Label
    Private WithEvents ProjectNameTextBox As System.Windows.Forms.TextBox
    Private WithEvents ProjectNameLabel As System.Windows.Forms.Label
    Private WithEvents Value4TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value4Label As System.Windows.Forms.Label
    Private WithEvents Value3TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value3Label As System.Windows.Forms.Label
    Private WithEvents Value2TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value2Label As System.Windows.Forms.Label
    Private WithEvents Value1TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value1Label As System.Windows.Forms.Label
    Private WithEvents CategoryComboBox As System.Windows.Forms.ComboBox
    Private WithEvents CategoryLabel As System.Windows.Forms.Label
    Private WithEvents ManagementLabel As System.Windows.Forms.Label
    Private WithEvents ManagementComboBox As System.Windows.Forms.ComboBox
    Private WithEvents ForestComboBox As System.Windows.Forms.ComboBox
    Private WithEvents ForestNameLabel As System.Windows.Forms.Label
    Private WithEvents FMIPDollarsLabel As System.Windows.Forms.Label
    Private WithEvents CancelEntryButton As System.Windows.Forms.Button
    Private WithEvents OKEntryButton As System.Windows.Forms.Button
    Private WithEvents LabelDevMessage As System.Windows.Forms.Label
    Private WithEvents LabelForestNameValue As System.Windows.Forms.Label
End Class
