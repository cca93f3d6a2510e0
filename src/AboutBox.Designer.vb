<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.ProductDescriptionLabel = New System.Windows.Forms.Label()
        Me.ProductDescriptionText = New System.Windows.Forms.Label()
        Me.CopyrightText = New System.Windows.Forms.Label()
        Me.CompanyNameText = New System.Windows.Forms.Label()
        Me.NetVersionText = New System.Windows.Forms.Label()
        Me.ProductVersionText = New System.Windows.Forms.Label()
        Me.ProductNameText = New System.Windows.Forms.Label()
        Me.NetVersonLabel = New System.Windows.Forms.Label()
        Me.ProductVersionLabel = New System.Windows.Forms.Label()
        Me.ProductNameLabel = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CopyInfoButton = New System.Windows.Forms.Button()
        Me.SystemInfoButton = New System.Windows.Forms.Button()
        Me.ModuleListView = New System.Windows.Forms.ListView()
        Me.NameHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VersionHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ModulesLabel = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProductDescriptionLabel
        '
        Me.ProductDescriptionLabel.AutoSize = True
        Me.ProductDescriptionLabel.Location = New System.Drawing.Point(12, 47)
        Me.ProductDescriptionLabel.Name = "ProductDescriptionLabel"
        Me.ProductDescriptionLabel.Size = New System.Drawing.Size(60, 13)
        Me.ProductDescriptionLabel.TabIndex = 19
        Me.ProductDescriptionLabel.Text = "Description"
        '
        'ProductDescriptionText
        '
        Me.ProductDescriptionText.Location = New System.Drawing.Point(79, 47)
        Me.ProductDescriptionText.Name = "ProductDescriptionText"
        Me.ProductDescriptionText.Size = New System.Drawing.Size(200, 38)
        Me.ProductDescriptionText.TabIndex = 18
        Me.ProductDescriptionText.Text = "< Product Description >"
        '
        'CopyrightText
        '
        Me.CopyrightText.AutoSize = True
        Me.CopyrightText.Location = New System.Drawing.Point(325, 28)
        Me.CopyrightText.Name = "CopyrightText"
        Me.CopyrightText.Size = New System.Drawing.Size(69, 13)
        Me.CopyrightText.TabIndex = 17
        Me.CopyrightText.Text = "< Copyright >"
        '
        'CompanyNameText
        '
        Me.CompanyNameText.AutoSize = True
        Me.CompanyNameText.Location = New System.Drawing.Point(325, 9)
        Me.CompanyNameText.Name = "CompanyNameText"
        Me.CompanyNameText.Size = New System.Drawing.Size(97, 13)
        Me.CompanyNameText.TabIndex = 16
        Me.CompanyNameText.Text = "< CompanyName >"
        '
        'NetVersionText
        '
        Me.NetVersionText.AutoSize = True
        Me.NetVersionText.Location = New System.Drawing.Point(105, 91)
        Me.NetVersionText.Name = "NetVersionText"
        Me.NetVersionText.Size = New System.Drawing.Size(77, 13)
        Me.NetVersionText.TabIndex = 15
        Me.NetVersionText.Text = "< NetVersion >"
        '
        'ProductVersionText
        '
        Me.ProductVersionText.AutoSize = True
        Me.ProductVersionText.Location = New System.Drawing.Point(79, 28)
        Me.ProductVersionText.Name = "ProductVersionText"
        Me.ProductVersionText.Size = New System.Drawing.Size(97, 13)
        Me.ProductVersionText.TabIndex = 14
        Me.ProductVersionText.Text = "< ProductVersion >"
        '
        'ProductNameText
        '
        Me.ProductNameText.AutoSize = True
        Me.ProductNameText.Location = New System.Drawing.Point(79, 9)
        Me.ProductNameText.Name = "ProductNameText"
        Me.ProductNameText.Size = New System.Drawing.Size(90, 13)
        Me.ProductNameText.TabIndex = 13
        Me.ProductNameText.Text = "< ProductName >"
        '
        'NetVersonLabel
        '
        Me.NetVersonLabel.AutoSize = True
        Me.NetVersonLabel.Location = New System.Drawing.Point(12, 91)
        Me.NetVersonLabel.Name = "NetVersonLabel"
        Me.NetVersonLabel.Size = New System.Drawing.Size(87, 13)
        Me.NetVersonLabel.TabIndex = 12
        Me.NetVersonLabel.Text = ".NET Framework"
        '
        'ProductVersionLabel
        '
        Me.ProductVersionLabel.AutoSize = True
        Me.ProductVersionLabel.Location = New System.Drawing.Point(12, 28)
        Me.ProductVersionLabel.Name = "ProductVersionLabel"
        Me.ProductVersionLabel.Size = New System.Drawing.Size(42, 13)
        Me.ProductVersionLabel.TabIndex = 11
        Me.ProductVersionLabel.Text = "Version"
        '
        'ProductNameLabel
        '
        Me.ProductNameLabel.AutoSize = True
        Me.ProductNameLabel.Location = New System.Drawing.Point(12, 9)
        Me.ProductNameLabel.Name = "ProductNameLabel"
        Me.ProductNameLabel.Size = New System.Drawing.Size(44, 13)
        Me.ProductNameLabel.TabIndex = 10
        Me.ProductNameLabel.Text = "Product"
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(507, 339)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 20
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 243)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 119)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.VALVIVANOfficialLogoColor
        Me.PictureBox1.Location = New System.Drawing.Point(2, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(109, 109)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(164, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(218, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Timber Survey Unit"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(164, 83)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(246, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Woodland Care Directorate"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(164, 67)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Stewardship Support Section"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(164, 51)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(117, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Regional Lands Agency"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(164, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(167, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Deputy Directorate - Regional Programs"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(164, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(194, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Northland Federal Lands Ministry"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(112, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "TSU"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(112, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "WCD"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(112, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "SSS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(112, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "RLA"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(112, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "DDRP"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(112, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "NFLM"
        '
        'CopyInfoButton
        '
        Me.CopyInfoButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyInfoButton.Location = New System.Drawing.Point(507, 135)
        Me.CopyInfoButton.Name = "CopyInfoButton"
        Me.CopyInfoButton.Size = New System.Drawing.Size(75, 23)
        Me.CopyInfoButton.TabIndex = 25
        Me.CopyInfoButton.Text = "Copy Info"
        Me.CopyInfoButton.UseVisualStyleBackColor = True
        '
        'SystemInfoButton
        '
        Me.SystemInfoButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SystemInfoButton.Location = New System.Drawing.Point(507, 164)
        Me.SystemInfoButton.Name = "SystemInfoButton"
        Me.SystemInfoButton.Size = New System.Drawing.Size(75, 23)
        Me.SystemInfoButton.TabIndex = 24
        Me.SystemInfoButton.Text = "System Info"
        Me.SystemInfoButton.UseVisualStyleBackColor = True
        '
        'ModuleListView
        '
        Me.ModuleListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModuleListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameHeader, Me.VersionHeader})
        Me.ModuleListView.FullRowSelect = True
        Me.ModuleListView.GridLines = True
        Me.ModuleListView.Location = New System.Drawing.Point(15, 135)
        Me.ModuleListView.Name = "ModuleListView"
        Me.ModuleListView.Size = New System.Drawing.Size(485, 97)
        Me.ModuleListView.TabIndex = 23
        Me.ModuleListView.UseCompatibleStateImageBehavior = False
        Me.ModuleListView.View = System.Windows.Forms.View.Details
        '
        'NameHeader
        '
        Me.NameHeader.Text = "Name"
        Me.NameHeader.Width = 320
        '
        'VersionHeader
        '
        Me.VersionHeader.Text = "Version"
        Me.VersionHeader.Width = 140
        '
        'ModulesLabel
        '
        Me.ModulesLabel.AutoSize = True
        Me.ModulesLabel.Location = New System.Drawing.Point(12, 119)
        Me.ModulesLabel.Name = "ModulesLabel"
        Me.ModulesLabel.Size = New System.Drawing.Size(47, 13)
        Me.ModulesLabel.TabIndex = 22
        Me.ModulesLabel.Text = "Modules"
        '
        'AboutBox
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(594, 374)
        Me.Controls.Add(Me.CopyInfoButton)
        Me.Controls.Add(Me.SystemInfoButton)
        Me.Controls.Add(Me.ModuleListView)
        Me.Controls.Add(Me.ModulesLabel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.ProductDescriptionLabel)
        Me.Controls.Add(Me.ProductDescriptionText)
        Me.Controls.Add(Me.CopyrightText)
        Me.Controls.Add(Me.CompanyNameText)
        Me.Controls.Add(Me.NetVersionText)
        Me.Controls.Add(Me.ProductVersionText)
        Me.Controls.Add(Me.ProductNameText)
        Me.Controls.Add(Me.NetVersonLabel)
        Me.Controls.Add(Me.ProductVersionLabel)
        Me.Controls.Add(Me.ProductNameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutBox"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProductDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents ProductDescriptionText As System.Windows.Forms.Label
    Friend WithEvents CopyrightText As System.Windows.Forms.Label
    Friend WithEvents CompanyNameText As System.Windows.Forms.Label
    Friend WithEvents NetVersionText As System.Windows.Forms.Label
    Friend WithEvents ProductVersionText As System.Windows.Forms.Label
    Friend WithEvents ProductNameText As System.Windows.Forms.Label
    Friend WithEvents NetVersonLabel As System.Windows.Forms.Label
    Friend WithEvents ProductVersionLabel As System.Windows.Forms.Label
    Friend WithEvents ProductNameLabel As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CopyInfoButton As System.Windows.Forms.Button
    Friend WithEvents SystemInfoButton As System.Windows.Forms.Button
    Friend WithEvents ModuleListView As System.Windows.Forms.ListView
    Friend WithEvents NameHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents VersionHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ModulesLabel As System.Windows.Forms.Label

End Class
