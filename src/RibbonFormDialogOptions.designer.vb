<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RibbonFormDialogOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonFormDialogOptions))
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.PanelSelector = New System.Windows.Forms.Panel()
        Me.PanelContent = New System.Windows.Forms.Panel()
        Me.C1ButtonOK = New C1.Win.C1Input.C1Button()
        Me.C1ButtonCancel = New C1.Win.C1Input.C1Button()
        Me.C1ThemeControllerOptions = New C1.Win.C1Themes.C1ThemeController()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.C1ButtonOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeControllerOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.PanelSelector)
        Me.C1Sizer1.Controls.Add(Me.PanelContent)
        Me.C1Sizer1.Controls.Add(Me.C1ButtonOK)
        Me.C1Sizer1.Controls.Add(Me.C1ButtonCancel)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = resources.GetString("C1Sizer1.GridDefinition")
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 0)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(592, 369)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.Text = "C1Sizer1"
        '
        'PanelSelector
        '
        Me.PanelSelector.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSelector.Location = New System.Drawing.Point(4, 4)
        Me.PanelSelector.Name = "PanelSelector"
        Me.PanelSelector.Size = New System.Drawing.Size(125, 312)
        Me.PanelSelector.TabIndex = 0
        Me.C1ThemeControllerOptions.SetTheme(Me.PanelSelector, "(default)")
        '
        'PanelContent
        '
        Me.PanelContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelContent.Location = New System.Drawing.Point(133, 4)
        Me.PanelContent.Name = "PanelContent"
        Me.PanelContent.Size = New System.Drawing.Size(455, 312)
        Me.PanelContent.TabIndex = 1
        Me.C1ThemeControllerOptions.SetTheme(Me.PanelContent, "(default)")
        '
        'C1ButtonOK
        '
        Me.C1ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.C1ButtonOK.Location = New System.Drawing.Point(424, 330)
        Me.C1ButtonOK.Name = "C1ButtonOK"
        Me.C1ButtonOK.Size = New System.Drawing.Size(75, 25)
        Me.C1ButtonOK.TabIndex = 2
        Me.C1ButtonOK.Text = "OK"
        Me.C1ThemeControllerOptions.SetTheme(Me.C1ButtonOK, "(default)")
        Me.C1ButtonOK.UseVisualStyleBackColor = True
        Me.C1ButtonOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1ButtonCancel
        '
        Me.C1ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.C1ButtonCancel.Location = New System.Drawing.Point(503, 330)
        Me.C1ButtonCancel.Name = "C1ButtonCancel"
        Me.C1ButtonCancel.Size = New System.Drawing.Size(75, 25)
        Me.C1ButtonCancel.TabIndex = 3
        Me.C1ButtonCancel.Text = "Cancel"
        Me.C1ThemeControllerOptions.SetTheme(Me.C1ButtonCancel, "(default)")
        Me.C1ButtonCancel.UseVisualStyleBackColor = True
        Me.C1ButtonCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'RibbonFormDialogOptions
        '
        Me.AcceptButton = Me.C1ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.C1ButtonCancel
        Me.ClientSize = New System.Drawing.Size(592, 369)
        Me.Controls.Add(Me.C1Sizer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RibbonFormDialogOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.C1ThemeControllerOptions.SetTheme(Me, "(default)")
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.C1ButtonOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ThemeControllerOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Private WithEvents PanelSelector As System.Windows.Forms.Panel
    Private WithEvents C1ThemeControllerOptions As C1.Win.C1Themes.C1ThemeController
    Private WithEvents PanelContent As System.Windows.Forms.Panel
    Private WithEvents C1ButtonOK As C1.Win.C1Input.C1Button
    Private WithEvents C1ButtonCancel As C1.Win.C1Input.C1Button
End Class
