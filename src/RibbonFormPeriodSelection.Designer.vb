<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RibbonFormPeriodSelection
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonFormPeriodSelection))
        Me.C1ThemeControllerPeriodDialog = New C1.Win.C1Themes.C1ThemeController()
        Me.C1ButtonOk = New C1.Win.C1Input.C1Button()
        Me.C1ButtonCancel = New C1.Win.C1Input.C1Button()
        Me.C1ListFiscalYears = New C1.Win.C1List.C1List()
        Me.GroupBoxFiscalQuarters = New System.Windows.Forms.GroupBox()
        Me.RadioButtonQuarter4 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonQuarter3 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonQuarter2 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonQuarter1 = New System.Windows.Forms.RadioButton()
        Me.C1SizerOkCancel = New C1.Win.C1Sizer.C1Sizer()
        CType(Me.C1ThemeControllerPeriodDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ButtonOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ListFiscalYears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxFiscalQuarters.SuspendLayout()
        CType(Me.C1SizerOkCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SizerOkCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1ButtonOk
        '
        Me.C1ButtonOk.Location = New System.Drawing.Point(4, 4)
        Me.C1ButtonOk.Name = "C1ButtonOk"
        Me.C1ButtonOk.Size = New System.Drawing.Size(67, 21)
        Me.C1ButtonOk.TabIndex = 0
        Me.C1ButtonOk.Text = "OK"
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.C1ButtonOk, "(default)")
        Me.C1ButtonOk.UseVisualStyleBackColor = True
        Me.C1ButtonOk.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1ButtonCancel
        '
        Me.C1ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.C1ButtonCancel.Location = New System.Drawing.Point(75, 4)
        Me.C1ButtonCancel.Name = "C1ButtonCancel"
        Me.C1ButtonCancel.Size = New System.Drawing.Size(67, 21)
        Me.C1ButtonCancel.TabIndex = 1
        Me.C1ButtonCancel.Text = "Cancel"
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.C1ButtonCancel, "(default)")
        Me.C1ButtonCancel.UseVisualStyleBackColor = True
        Me.C1ButtonCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1ListFiscalYears
        '
        Me.C1ListFiscalYears.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.C1ListFiscalYears.AlternatingRows = True
        Me.C1ListFiscalYears.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.C1ListFiscalYears.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.C1ListFiscalYears.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1ListFiscalYears.Caption = "Fiscal Years"
        Me.C1ListFiscalYears.ColumnHeaders = False
        Me.C1ListFiscalYears.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        Me.C1ListFiscalYears.DeadAreaBackColor = System.Drawing.SystemColors.ControlDark
        Me.C1ListFiscalYears.ExtendRightColumn = True
        Me.C1ListFiscalYears.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C1ListFiscalYears.Images.Add(CType(resources.GetObject("C1ListFiscalYears.Images"), System.Drawing.Image))
        Me.C1ListFiscalYears.Location = New System.Drawing.Point(12, 12)
        Me.C1ListFiscalYears.MatchEntryTimeout = CType(2000, Long)
        Me.C1ListFiscalYears.Name = "C1ListFiscalYears"
        '
        '
        '
        Me.C1ListFiscalYears.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1ListFiscalYears.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1ListFiscalYears.PreviewInfo.ZoomFactor = 75.0R
        Me.C1ListFiscalYears.PrintInfo.PageSettings = CType(resources.GetObject("C1ListFiscalYears.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1ListFiscalYears.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.C1ListFiscalYears.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.C1ListFiscalYears.Size = New System.Drawing.Size(75, 113)
        Me.C1ListFiscalYears.TabIndex = 1
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.C1ListFiscalYears, "(default)")
        Me.C1ListFiscalYears.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.C1ListFiscalYears.PropBag = resources.GetString("C1ListFiscalYears.PropBag")
        '
        'GroupBoxFiscalQuarters
        '
        Me.GroupBoxFiscalQuarters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxFiscalQuarters.Controls.Add(Me.RadioButtonQuarter4)
        Me.GroupBoxFiscalQuarters.Controls.Add(Me.RadioButtonQuarter3)
        Me.GroupBoxFiscalQuarters.Controls.Add(Me.RadioButtonQuarter2)
        Me.GroupBoxFiscalQuarters.Controls.Add(Me.RadioButtonQuarter1)
        Me.GroupBoxFiscalQuarters.Location = New System.Drawing.Point(93, 12)
        Me.GroupBoxFiscalQuarters.Name = "GroupBoxFiscalQuarters"
        Me.GroupBoxFiscalQuarters.Size = New System.Drawing.Size(187, 113)
        Me.GroupBoxFiscalQuarters.TabIndex = 2
        Me.GroupBoxFiscalQuarters.TabStop = False
        Me.GroupBoxFiscalQuarters.Text = "Fiscal Quarters"
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.GroupBoxFiscalQuarters, "(default)")
        '
        'RadioButtonQuarter4
        '
        Me.RadioButtonQuarter4.AutoSize = True
        Me.RadioButtonQuarter4.Location = New System.Drawing.Point(6, 88)
        Me.RadioButtonQuarter4.Name = "RadioButtonQuarter4"
        Me.RadioButtonQuarter4.Size = New System.Drawing.Size(111, 17)
        Me.RadioButtonQuarter4.TabIndex = 3
        Me.RadioButtonQuarter4.TabStop = True
        Me.RadioButtonQuarter4.Text = "Q4: September 30"
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.RadioButtonQuarter4, "(default)")
        Me.RadioButtonQuarter4.UseVisualStyleBackColor = True
        '
        'RadioButtonQuarter3
        '
        Me.RadioButtonQuarter3.AutoSize = True
        Me.RadioButtonQuarter3.Location = New System.Drawing.Point(6, 65)
        Me.RadioButtonQuarter3.Name = "RadioButtonQuarter3"
        Me.RadioButtonQuarter3.Size = New System.Drawing.Size(83, 17)
        Me.RadioButtonQuarter3.TabIndex = 2
        Me.RadioButtonQuarter3.TabStop = True
        Me.RadioButtonQuarter3.Text = "Q3: June 30"
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.RadioButtonQuarter3, "(default)")
        Me.RadioButtonQuarter3.UseVisualStyleBackColor = True
        '
        'RadioButtonQuarter2
        '
        Me.RadioButtonQuarter2.AutoSize = True
        Me.RadioButtonQuarter2.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonQuarter2.Name = "RadioButtonQuarter2"
        Me.RadioButtonQuarter2.Size = New System.Drawing.Size(90, 17)
        Me.RadioButtonQuarter2.TabIndex = 1
        Me.RadioButtonQuarter2.TabStop = True
        Me.RadioButtonQuarter2.Text = "Q2: March 31"
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.RadioButtonQuarter2, "(default)")
        Me.RadioButtonQuarter2.UseVisualStyleBackColor = True
        '
        'RadioButtonQuarter1
        '
        Me.RadioButtonQuarter1.AutoSize = True
        Me.RadioButtonQuarter1.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonQuarter1.Name = "RadioButtonQuarter1"
        Me.RadioButtonQuarter1.Size = New System.Drawing.Size(109, 17)
        Me.RadioButtonQuarter1.TabIndex = 0
        Me.RadioButtonQuarter1.TabStop = True
        Me.RadioButtonQuarter1.Text = "Q1: December 31"
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me.RadioButtonQuarter1, "(default)")
        Me.RadioButtonQuarter1.UseVisualStyleBackColor = True
        '
        'C1SizerOkCancel
        '
        Me.C1SizerOkCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1SizerOkCancel.Controls.Add(Me.C1ButtonCancel)
        Me.C1SizerOkCancel.Controls.Add(Me.C1ButtonOk)
        Me.C1SizerOkCancel.GridDefinition = "72.4137931034483:False:False;" & Global.Microsoft.VisualBasic.ChrW(9) & "45.8904109589041:False:False;45.8904109589041:False:False;"
        Me.C1SizerOkCancel.Location = New System.Drawing.Point(134, 153)
        Me.C1SizerOkCancel.Name = "C1SizerOkCancel"
        Me.C1SizerOkCancel.Size = New System.Drawing.Size(146, 29)
        Me.C1SizerOkCancel.TabIndex = 0
        Me.C1SizerOkCancel.Text = "C1Sizer1"
        '
        'RibbonFormPeriodSelection
        '
        Me.AcceptButton = Me.C1ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.C1ButtonCancel
        Me.ClientSize = New System.Drawing.Size(292, 194)
        Me.Controls.Add(Me.GroupBoxFiscalQuarters)
        Me.Controls.Add(Me.C1ListFiscalYears)
        Me.Controls.Add(Me.C1SizerOkCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RibbonFormPeriodSelection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Fiscal Period..."
        Me.C1ThemeControllerPeriodDialog.SetTheme(Me, "(default)")
        CType(Me.C1ThemeControllerPeriodDialog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ButtonOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ListFiscalYears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFiscalQuarters.ResumeLayout(False)
        Me.GroupBoxFiscalQuarters.PerformLayout()
        CType(Me.C1SizerOkCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SizerOkCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents C1SizerOkCancel As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents C1ButtonCancel As C1.Win.C1Input.C1Button
    Friend WithEvents C1ButtonOk As C1.Win.C1Input.C1Button
    Private WithEvents C1ThemeControllerPeriodDialog As C1.Win.C1Themes.C1ThemeController
    Private WithEvents C1ListFiscalYears As C1.Win.C1List.C1List
    Private WithEvents GroupBoxFiscalQuarters As System.Windows.Forms.GroupBox
    Private WithEvents RadioButtonQuarter4 As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonQuarter3 As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonQuarter2 As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonQuarter1 As System.Windows.Forms.RadioButton
End Class
