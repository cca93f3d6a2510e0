<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RibbonFormLogon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonFormLogon))
        Me.C1ThemeControllerLogonDialog = New C1.Win.C1Themes.C1ThemeController()
        Me.C1ButtonCancel = New C1.Win.C1Input.C1Button()
        Me.C1ButtonLogon = New C1.Win.C1Input.C1Button()
        Me.GroupBoxLogonUserNamePassword = New System.Windows.Forms.GroupBox()
        Me.C1SizerLogonUserNamePassword = New C1.Win.C1Sizer.C1Sizer()
        Me.C1TextBoxRetypePassword = New C1.Win.C1Input.C1TextBox()
        Me.C1LabelRetypePassword = New C1.Win.C1Input.C1Label()
        Me.C1TextBoxNewPassword = New C1.Win.C1Input.C1TextBox()
        Me.C1LabelNewPassword = New C1.Win.C1Input.C1Label()
        Me.C1TextBoxLogonPassword = New C1.Win.C1Input.C1TextBox()
        Me.C1LabelLogonPassword = New C1.Win.C1Input.C1Label()
        Me.C1TextBoxLogonUserName = New C1.Win.C1Input.C1TextBox()
        Me.C1LabelLogonUserName = New C1.Win.C1Input.C1Label()
        Me.C1CheckBoxChangePassword = New C1.Win.C1Input.C1CheckBox()
        Me.C1SizerLogonCancel = New C1.Win.C1Sizer.C1Sizer()
        CType(Me.C1ThemeControllerLogonDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ButtonLogon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxLogonUserNamePassword.SuspendLayout()
        CType(Me.C1SizerLogonUserNamePassword, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SizerLogonUserNamePassword.SuspendLayout()
        CType(Me.C1TextBoxRetypePassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1LabelRetypePassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1TextBoxNewPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1LabelNewPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1TextBoxLogonPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1LabelLogonPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1TextBoxLogonUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1LabelLogonUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CheckBoxChangePassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SizerLogonCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SizerLogonCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1ButtonCancel
        '
        Me.C1ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.C1ButtonCancel.Location = New System.Drawing.Point(75, 4)
        Me.C1ButtonCancel.Name = "C1ButtonCancel"
        Me.C1ButtonCancel.Size = New System.Drawing.Size(67, 21)
        Me.C1ButtonCancel.TabIndex = 1
        Me.C1ButtonCancel.Text = "Cancel"
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1ButtonCancel, "(default)")
        Me.C1ButtonCancel.UseVisualStyleBackColor = True
        Me.C1ButtonCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1ButtonLogon
        '
        Me.C1ButtonLogon.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.C1ButtonLogon.Location = New System.Drawing.Point(4, 4)
        Me.C1ButtonLogon.Name = "C1ButtonLogon"
        Me.C1ButtonLogon.Size = New System.Drawing.Size(67, 21)
        Me.C1ButtonLogon.TabIndex = 0
        Me.C1ButtonLogon.Text = "Log On"
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1ButtonLogon, "(default)")
        Me.C1ButtonLogon.UseVisualStyleBackColor = True
        Me.C1ButtonLogon.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBoxLogonUserNamePassword
        '
        Me.GroupBoxLogonUserNamePassword.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxLogonUserNamePassword.Controls.Add(Me.C1SizerLogonUserNamePassword)
        Me.GroupBoxLogonUserNamePassword.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxLogonUserNamePassword.Name = "GroupBoxLogonUserNamePassword"
        Me.GroupBoxLogonUserNamePassword.Size = New System.Drawing.Size(318, 125)
        Me.GroupBoxLogonUserNamePassword.TabIndex = 2
        Me.GroupBoxLogonUserNamePassword.TabStop = False
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.GroupBoxLogonUserNamePassword, "(default)")
        '
        'C1SizerLogonUserNamePassword
        '
        Me.C1SizerLogonUserNamePassword.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1TextBoxRetypePassword)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1LabelRetypePassword)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1TextBoxNewPassword)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1LabelNewPassword)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1TextBoxLogonPassword)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1TextBoxLogonUserName)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1LabelLogonPassword)
        Me.C1SizerLogonUserNamePassword.Controls.Add(Me.C1LabelLogonUserName)
        Me.C1SizerLogonUserNamePassword.GridDefinition = "20:False:True;20:False:True;20:False:True;20:False:True;" & vbTab & "29.4117647058824:False:Fa" & _
            "lse;66.6666666666667:False:False;"
        Me.C1SizerLogonUserNamePassword.Location = New System.Drawing.Point(6, 19)
        Me.C1SizerLogonUserNamePassword.Name = "C1SizerLogonUserNamePassword"
        Me.C1SizerLogonUserNamePassword.Size = New System.Drawing.Size(306, 100)
        Me.C1SizerLogonUserNamePassword.TabIndex = 0
        Me.C1SizerLogonUserNamePassword.Text = "C1Sizer1"
        '
        'C1TextBoxRetypePassword
        '
        Me.C1TextBoxRetypePassword.AutoSize = False
        Me.C1TextBoxRetypePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1TextBoxRetypePassword.Label = Me.C1LabelRetypePassword
        Me.C1TextBoxRetypePassword.Location = New System.Drawing.Point(98, 76)
        Me.C1TextBoxRetypePassword.Name = "C1TextBoxRetypePassword"
        Me.C1TextBoxRetypePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.C1TextBoxRetypePassword.Size = New System.Drawing.Size(204, 20)
        Me.C1TextBoxRetypePassword.TabIndex = 6
        Me.C1TextBoxRetypePassword.Tag = Nothing
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1TextBoxRetypePassword, "(default)")
        Me.C1TextBoxRetypePassword.VerticalAlign = C1.Win.C1Input.VerticalAlignEnum.Middle
        Me.C1TextBoxRetypePassword.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.C1TextBoxRetypePassword.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'C1LabelRetypePassword
        '
        Me.C1LabelRetypePassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelRetypePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelRetypePassword.ForeColor = System.Drawing.Color.Black
        Me.C1LabelRetypePassword.Location = New System.Drawing.Point(4, 76)
        Me.C1LabelRetypePassword.Name = "C1LabelRetypePassword"
        Me.C1LabelRetypePassword.Size = New System.Drawing.Size(90, 20)
        Me.C1LabelRetypePassword.TabIndex = 5
        Me.C1LabelRetypePassword.Tag = Nothing
        Me.C1LabelRetypePassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1LabelRetypePassword, "(default)")
        Me.C1LabelRetypePassword.Value = "Retype Password"
        '
        'C1TextBoxNewPassword
        '
        Me.C1TextBoxNewPassword.AutoSize = False
        Me.C1TextBoxNewPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1TextBoxNewPassword.Label = Me.C1LabelNewPassword
        Me.C1TextBoxNewPassword.Location = New System.Drawing.Point(98, 52)
        Me.C1TextBoxNewPassword.Name = "C1TextBoxNewPassword"
        Me.C1TextBoxNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.C1TextBoxNewPassword.Size = New System.Drawing.Size(204, 20)
        Me.C1TextBoxNewPassword.TabIndex = 4
        Me.C1TextBoxNewPassword.Tag = Nothing
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1TextBoxNewPassword, "(default)")
        Me.C1TextBoxNewPassword.VerticalAlign = C1.Win.C1Input.VerticalAlignEnum.Middle
        Me.C1TextBoxNewPassword.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.C1TextBoxNewPassword.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'C1LabelNewPassword
        '
        Me.C1LabelNewPassword.BackColor = System.Drawing.Color.Transparent
        Me.C1LabelNewPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelNewPassword.ForeColor = System.Drawing.Color.Black
        Me.C1LabelNewPassword.Location = New System.Drawing.Point(4, 52)
        Me.C1LabelNewPassword.Name = "C1LabelNewPassword"
        Me.C1LabelNewPassword.Size = New System.Drawing.Size(90, 20)
        Me.C1LabelNewPassword.TabIndex = 1
        Me.C1LabelNewPassword.Tag = Nothing
        Me.C1LabelNewPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1LabelNewPassword, "(default)")
        Me.C1LabelNewPassword.Value = "New Password"
        '
        'C1TextBoxLogonPassword
        '
        Me.C1TextBoxLogonPassword.AutoSize = False
        Me.C1TextBoxLogonPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1TextBoxLogonPassword.Label = Me.C1LabelLogonPassword
        Me.C1TextBoxLogonPassword.Location = New System.Drawing.Point(98, 28)
        Me.C1TextBoxLogonPassword.Name = "C1TextBoxLogonPassword"
        Me.C1TextBoxLogonPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.C1TextBoxLogonPassword.Size = New System.Drawing.Size(204, 20)
        Me.C1TextBoxLogonPassword.TabIndex = 3
        Me.C1TextBoxLogonPassword.Tag = Nothing
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1TextBoxLogonPassword, "(default)")
        Me.C1TextBoxLogonPassword.VerticalAlign = C1.Win.C1Input.VerticalAlignEnum.Middle
        Me.C1TextBoxLogonPassword.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.C1TextBoxLogonPassword.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'C1LabelLogonPassword
        '
        Me.C1LabelLogonPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelLogonPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelLogonPassword.ForeColor = System.Drawing.Color.Black
        Me.C1LabelLogonPassword.Location = New System.Drawing.Point(4, 28)
        Me.C1LabelLogonPassword.Name = "C1LabelLogonPassword"
        Me.C1LabelLogonPassword.Size = New System.Drawing.Size(90, 20)
        Me.C1LabelLogonPassword.TabIndex = 1
        Me.C1LabelLogonPassword.Tag = Nothing
        Me.C1LabelLogonPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1LabelLogonPassword, "(default)")
        Me.C1LabelLogonPassword.Value = "Password"
        '
        'C1TextBoxLogonUserName
        '
        Me.C1TextBoxLogonUserName.AutoSize = False
        Me.C1TextBoxLogonUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1TextBoxLogonUserName.Label = Me.C1LabelLogonUserName
        Me.C1TextBoxLogonUserName.Location = New System.Drawing.Point(98, 4)
        Me.C1TextBoxLogonUserName.Name = "C1TextBoxLogonUserName"
        Me.C1TextBoxLogonUserName.Size = New System.Drawing.Size(204, 20)
        Me.C1TextBoxLogonUserName.TabIndex = 2
        Me.C1TextBoxLogonUserName.Tag = Nothing
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1TextBoxLogonUserName, "(default)")
        Me.C1TextBoxLogonUserName.VerticalAlign = C1.Win.C1Input.VerticalAlignEnum.Middle
        Me.C1TextBoxLogonUserName.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.C1TextBoxLogonUserName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'C1LabelLogonUserName
        '
        Me.C1LabelLogonUserName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1LabelLogonUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1LabelLogonUserName.ForeColor = System.Drawing.Color.Black
        Me.C1LabelLogonUserName.Location = New System.Drawing.Point(4, 4)
        Me.C1LabelLogonUserName.Name = "C1LabelLogonUserName"
        Me.C1LabelLogonUserName.Size = New System.Drawing.Size(90, 20)
        Me.C1LabelLogonUserName.TabIndex = 0
        Me.C1LabelLogonUserName.Tag = Nothing
        Me.C1LabelLogonUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1LabelLogonUserName, "(default)")
        Me.C1LabelLogonUserName.Value = "User Name"
        '
        'C1CheckBoxChangePassword
        '
        Me.C1CheckBoxChangePassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.C1CheckBoxChangePassword.BackColor = System.Drawing.Color.Transparent
        Me.C1CheckBoxChangePassword.BorderColor = System.Drawing.Color.Transparent
        Me.C1CheckBoxChangePassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1CheckBoxChangePassword.ForeColor = System.Drawing.Color.Black
        Me.C1CheckBoxChangePassword.Location = New System.Drawing.Point(12, 147)
        Me.C1CheckBoxChangePassword.Name = "C1CheckBoxChangePassword"
        Me.C1CheckBoxChangePassword.Padding = New System.Windows.Forms.Padding(1)
        Me.C1CheckBoxChangePassword.Size = New System.Drawing.Size(116, 24)
        Me.C1CheckBoxChangePassword.TabIndex = 3
        Me.C1CheckBoxChangePassword.Text = "Change Password"
        Me.C1ThemeControllerLogonDialog.SetTheme(Me.C1CheckBoxChangePassword, "(default)")
        Me.C1CheckBoxChangePassword.UseVisualStyleBackColor = True
        Me.C1CheckBoxChangePassword.Value = CType(resources.GetObject("C1CheckBoxChangePassword.Value"), Object)
        Me.C1CheckBoxChangePassword.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.C1CheckBoxChangePassword.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1SizerLogonCancel
        '
        Me.C1SizerLogonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1SizerLogonCancel.Controls.Add(Me.C1ButtonCancel)
        Me.C1SizerLogonCancel.Controls.Add(Me.C1ButtonLogon)
        Me.C1SizerLogonCancel.GridDefinition = "72.4137931034483:False:False;" & vbTab & "45.8904109589041:False:False;45.8904109589041:False:Fa" & _
            "lse;"
        Me.C1SizerLogonCancel.Location = New System.Drawing.Point(184, 143)
        Me.C1SizerLogonCancel.Name = "C1SizerLogonCancel"
        Me.C1SizerLogonCancel.Size = New System.Drawing.Size(146, 29)
        Me.C1SizerLogonCancel.TabIndex = 1
        Me.C1SizerLogonCancel.Text = "C1Sizer1"
        '
        'RibbonFormLogon
        '
        Me.AcceptButton = Me.C1ButtonLogon
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.C1ButtonCancel
        Me.ClientSize = New System.Drawing.Size(342, 184)
        Me.Controls.Add(Me.C1CheckBoxChangePassword)
        Me.Controls.Add(Me.GroupBoxLogonUserNamePassword)
        Me.Controls.Add(Me.C1SizerLogonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RibbonFormLogon"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Log on..."
        Me.C1ThemeControllerLogonDialog.SetTheme(Me, "(default)")
        CType(Me.C1ThemeControllerLogonDialog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ButtonCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1ButtonLogon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxLogonUserNamePassword.ResumeLayout(False)
        CType(Me.C1SizerLogonUserNamePassword, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SizerLogonUserNamePassword.ResumeLayout(False)
        CType(Me.C1TextBoxRetypePassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1LabelRetypePassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1TextBoxNewPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1LabelNewPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1TextBoxLogonPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1LabelLogonPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1TextBoxLogonUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1LabelLogonUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CheckBoxChangePassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SizerLogonCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SizerLogonCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1SizerLogonCancel As C1.Win.C1Sizer.C1Sizer
    Private WithEvents C1ButtonCancel As C1.Win.C1Input.C1Button
    Private WithEvents C1ButtonLogon As C1.Win.C1Input.C1Button
    Private WithEvents C1ThemeControllerLogonDialog As C1.Win.C1Themes.C1ThemeController
    Private WithEvents GroupBoxLogonUserNamePassword As System.Windows.Forms.GroupBox
    Private WithEvents C1SizerLogonUserNamePassword As C1.Win.C1Sizer.C1Sizer
    Private WithEvents C1LabelLogonPassword As C1.Win.C1Input.C1Label
    Private WithEvents C1LabelLogonUserName As C1.Win.C1Input.C1Label
    Private WithEvents C1TextBoxLogonPassword As C1.Win.C1Input.C1TextBox
    Private WithEvents C1TextBoxLogonUserName As C1.Win.C1Input.C1TextBox
    Private WithEvents C1CheckBoxChangePassword As C1.Win.C1Input.C1CheckBox
    Private WithEvents C1LabelNewPassword As C1.Win.C1Input.C1Label
    Private WithEvents C1TextBoxNewPassword As C1.Win.C1Input.C1TextBox
    Private WithEvents C1LabelRetypePassword As C1.Win.C1Input.C1Label
    Private WithEvents C1TextBoxRetypePassword As C1.Win.C1Input.C1TextBox
End Class
