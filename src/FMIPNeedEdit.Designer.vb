<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMIPNeedEdit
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
    Me.OKButton = New System.Windows.Forms.Button()
    Me.CancelButton1 = New System.Windows.Forms.Button()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.NeededFundsTextBox = New System.Windows.Forms.TextBox()
    Me.AvailableFundsTextBox = New System.Windows.Forms.TextBox()
    Me.NeedYearTextBox = New System.Windows.Forms.TextBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.CategoryLabel = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'OKButton
    '
    Me.OKButton.Location = New System.Drawing.Point(185, 133)
    Me.OKButton.Name = "OKButton"
    Me.OKButton.Size = New System.Drawing.Size(75, 23)
    Me.OKButton.TabIndex = 8
    Me.OKButton.Text = "OK"
    Me.OKButton.UseVisualStyleBackColor = True
    '
    'CancelButton1
    '
    Me.CancelButton1.Location = New System.Drawing.Point(267, 133)
    Me.CancelButton1.Name = "CancelButton1"
    Me.CancelButton1.Size = New System.Drawing.Size(75, 23)
    Me.CancelButton1.TabIndex = 9
    Me.CancelButton1.Text = "Cancel"
    Me.CancelButton1.UseVisualStyleBackColor = True
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.Label5)
    Me.GroupBox1.Controls.Add(Me.NeededFundsTextBox)
    Me.GroupBox1.Controls.Add(Me.AvailableFundsTextBox)
    Me.GroupBox1.Controls.Add(Me.NeedYearTextBox)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.CategoryLabel)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(329, 115)
    Me.GroupBox1.TabIndex = 11
    Me.GroupBox1.TabStop = False
    '
    'Label5
    '
    Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label5.Location = New System.Drawing.Point(112, 53)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(209, 15)
    Me.Label5.TabIndex = 12
    Me.Label5.Text = "Enter in thousands of dollars"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'NeededFundsTextBox
    '
    Me.NeededFundsTextBox.Location = New System.Drawing.Point(221, 86)
    Me.NeededFundsTextBox.Name = "NeededFundsTextBox"
    Me.NeededFundsTextBox.Size = New System.Drawing.Size(100, 20)
    Me.NeededFundsTextBox.TabIndex = 13
    Me.NeededFundsTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'AvailableFundsTextBox
    '
    Me.AvailableFundsTextBox.Location = New System.Drawing.Point(115, 86)
    Me.AvailableFundsTextBox.Name = "AvailableFundsTextBox"
    Me.AvailableFundsTextBox.Size = New System.Drawing.Size(100, 20)
    Me.AvailableFundsTextBox.TabIndex = 12
    Me.AvailableFundsTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'NeedYearTextBox
    '
    Me.NeedYearTextBox.Location = New System.Drawing.Point(9, 86)
    Me.NeedYearTextBox.Name = "NeedYearTextBox"
    Me.NeedYearTextBox.Size = New System.Drawing.Size(100, 20)
    Me.NeedYearTextBox.TabIndex = 11
    Me.NeedYearTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(218, 69)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(77, 13)
    Me.Label4.TabIndex = 10
    Me.Label4.Text = "Needed Funds"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(112, 69)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(82, 13)
    Me.Label3.TabIndex = 9
    Me.Label3.Text = "Available Funds"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(6, 69)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(58, 13)
    Me.Label2.TabIndex = 8
    Me.Label2.Text = "Need Year"
    '
    'CategoryLabel
    '
    Me.CategoryLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CategoryLabel.Location = New System.Drawing.Point(9, 33)
    Me.CategoryLabel.Name = "CategoryLabel"
    Me.CategoryLabel.Size = New System.Drawing.Size(312, 15)
    Me.CategoryLabel.TabIndex = 6
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(6, 16)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(49, 13)
    Me.Label1.TabIndex = 5
    Me.Label1.Text = "Category"
    '
    'FMIPNeedEdit
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(354, 169)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.CancelButton1)
    Me.Controls.Add(Me.OKButton)
    Me.Name = "FMIPNeedEdit"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "FMIP Needs"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents OKButton As System.Windows.Forms.Button
  Friend WithEvents CancelButton1 As System.Windows.Forms.Button
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents NeededFundsTextBox As System.Windows.Forms.TextBox
  Friend WithEvents AvailableFundsTextBox As System.Windows.Forms.TextBox
  Friend WithEvents NeedYearTextBox As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents CategoryLabel As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Private WithEvents Label5 As System.Windows.Forms.Label
End Class
