<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RibbonFormRegionSelection
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonFormRegionSelection))
        Me.C1ThemeControllerRegionDialog = New C1.Win.C1Themes.C1ThemeController()
        Me.C1ButtonOk = New C1.Win.C1Input.C1Button()
        Me.C1ButtonCancel = New C1.Win.C1Input.C1Button()
        Me.C1ListRegions = New C1.Win.C1List.C1List()
        Me.C1SizerOkCancel = New C1.Win.C1Sizer.C1Sizer()
        CType(Me.C1ThemeControllerRegionDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ButtonOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ListRegions, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.C1ThemeControllerRegionDialog.SetTheme(Me.C1ButtonOk, "(default)")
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
        Me.C1ThemeControllerRegionDialog.SetTheme(Me.C1ButtonCancel, "(default)")
        Me.C1ButtonCancel.UseVisualStyleBackColor = True
        Me.C1ButtonCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1ListRegions
        '
        Me.C1ListRegions.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.C1ListRegions.AlternatingRows = True
        Me.C1ListRegions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.C1ListRegions.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.C1ListRegions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1ListRegions.Caption = "Regions"
        Me.C1ListRegions.ColumnHeaders = False
        Me.C1ListRegions.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        Me.C1ListRegions.DeadAreaBackColor = System.Drawing.SystemColors.ControlDark
        Me.C1ListRegions.ExtendRightColumn = True
        Me.C1ListRegions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C1ListRegions.Images.Add(CType(resources.GetObject("C1ListRegions.Images"), System.Drawing.Image))
        Me.C1ListRegions.Location = New System.Drawing.Point(12, 12)
        Me.C1ListRegions.MatchEntryTimeout = CType(2000, Long)
        Me.C1ListRegions.Name = "C1ListRegions"
        '
        '
        '
        Me.C1ListRegions.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1ListRegions.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1ListRegions.PreviewInfo.ZoomFactor = 75.0R
        Me.C1ListRegions.PrintInfo.PageSettings = CType(resources.GetObject("C1ListRegions.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1ListRegions.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.C1ListRegions.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.C1ListRegions.Size = New System.Drawing.Size(178, 230)
        Me.C1ListRegions.TabIndex = 1
        Me.C1ThemeControllerRegionDialog.SetTheme(Me.C1ListRegions, "(default)")
        Me.C1ListRegions.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.C1ListRegions.PropBag = resources.GetString("C1ListRegions.PropBag")
        '
        'C1SizerOkCancel
        '
        Me.C1SizerOkCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1SizerOkCancel.Controls.Add(Me.C1ButtonCancel)
        Me.C1SizerOkCancel.Controls.Add(Me.C1ButtonOk)
        Me.C1SizerOkCancel.GridDefinition = "72.4137931034483:False:False;" & vbTab & "45.8904109589041:False:False;45.8904109589041:False:Fals" & _
            "e;"
        Me.C1SizerOkCancel.Location = New System.Drawing.Point(44, 248)
        Me.C1SizerOkCancel.Name = "C1SizerOkCancel"
        Me.C1SizerOkCancel.Size = New System.Drawing.Size(146, 29)
        Me.C1SizerOkCancel.TabIndex = 0
        Me.C1SizerOkCancel.Text = "C1Sizer1"
        '
        'RibbonFormRegionSelection
        '
        Me.AcceptButton = Me.C1ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.C1ButtonCancel
        Me.ClientSize = New System.Drawing.Size(202, 289)
        Me.Controls.Add(Me.C1ListRegions)
        Me.Controls.Add(Me.C1SizerOkCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RibbonFormRegionSelection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select a Region..."
        Me.C1ThemeControllerRegionDialog.SetTheme(Me, "(default)")
        CType(Me.C1ThemeControllerRegionDialog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ButtonOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ListRegions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SizerOkCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SizerOkCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1SizerOkCancel As C1.Win.C1Sizer.C1Sizer
    Private WithEvents C1ButtonCancel As C1.Win.C1Input.C1Button
    Private WithEvents C1ButtonOk As C1.Win.C1Input.C1Button
    Private WithEvents C1ListRegions As C1.Win.C1List.C1List
    Private WithEvents C1ThemeControllerRegionDialog As C1.Win.C1Themes.C1ThemeController
End Class
