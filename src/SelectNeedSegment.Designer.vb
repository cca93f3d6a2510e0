<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectNeedSegment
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
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.CategoryListBox = New System.Windows.Forms.ListBox()
    Me.OKButton = New System.Windows.Forms.Button()
    Me.CancelButton1 = New System.Windows.Forms.Button()
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.CategoryListBox)
    Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(213, 135)
    Me.GroupBox1.TabIndex = 1
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Choose Category"
    '
    'CategoryListBox
    '
    Me.CategoryListBox.FormattingEnabled = True
    Me.CategoryListBox.Location = New System.Drawing.Point(6, 19)
    Me.CategoryListBox.Name = "CategoryListBox"
    Me.CategoryListBox.Size = New System.Drawing.Size(200, 108)
    Me.CategoryListBox.TabIndex = 1
    '
    'OKButton
    '
    Me.OKButton.Location = New System.Drawing.Point(72, 154)
    Me.OKButton.Name = "OKButton"
    Me.OKButton.Size = New System.Drawing.Size(75, 23)
    Me.OKButton.TabIndex = 2
    Me.OKButton.Text = "OK"
    Me.OKButton.UseVisualStyleBackColor = True
    '
    'CancelButton1
    '
    Me.CancelButton1.Location = New System.Drawing.Point(153, 154)
    Me.CancelButton1.Name = "CancelButton1"
    Me.CancelButton1.Size = New System.Drawing.Size(75, 23)
    Me.CancelButton1.TabIndex = 3
    Me.CancelButton1.Text = "Cancel"
    Me.CancelButton1.UseVisualStyleBackColor = True
    '
    'SelectNeedSegment
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(240, 190)
    Me.Controls.Add(Me.CancelButton1)
    Me.Controls.Add(Me.OKButton)
    Me.Controls.Add(Me.GroupBox1)
    Me.Name = "SelectNeedSegment"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Need Categories"
    Me.GroupBox1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents CategoryListBox As System.Windows.Forms.ListBox
  Friend WithEvents OKButton As System.Windows.Forms.Button
  Friend WithEvents CancelButton1 As System.Windows.Forms.Button
End Class
