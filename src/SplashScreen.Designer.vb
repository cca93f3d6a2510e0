<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen))
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.AppSubtitleLabel = New System.Windows.Forms.Label()
        Me.ApplicationTitleLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.CloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'VersionLabel
        '
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.VersionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.VersionLabel.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.White
        Me.VersionLabel.Location = New System.Drawing.Point(6, 284)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VersionLabel.Size = New System.Drawing.Size(140, 17)
        Me.VersionLabel.TabIndex = 15
        Me.VersionLabel.Text = "Version {0}.{1}.{2}.{3}"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'AppSubtitleLabel
        '
        Me.AppSubtitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.AppSubtitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AppSubtitleLabel.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppSubtitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AppSubtitleLabel.Location = New System.Drawing.Point(130, 108)
        Me.AppSubtitleLabel.Name = "AppSubtitleLabel"
        Me.AppSubtitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AppSubtitleLabel.Size = New System.Drawing.Size(361, 20)
        Me.AppSubtitleLabel.TabIndex = 12
        Me.AppSubtitleLabel.Text = "Sub Title"
        Me.AppSubtitleLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ApplicationTitleLabel
        '
        Me.ApplicationTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ApplicationTitleLabel.Font = New System.Drawing.Font("Times New Roman", 54.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplicationTitleLabel.Location = New System.Drawing.Point(129, 6)
        Me.ApplicationTitleLabel.Name = "ApplicationTitleLabel"
        Me.ApplicationTitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApplicationTitleLabel.Size = New System.Drawing.Size(362, 96)
        Me.ApplicationTitleLabel.TabIndex = 9
        Me.ApplicationTitleLabel.Text = "APP TITLE"
        Me.ApplicationTitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CopyrightLabel.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.White
        Me.CopyrightLabel.Location = New System.Drawing.Point(291, 284)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CopyrightLabel.Size = New System.Drawing.Size(200, 17)
        Me.CopyrightLabel.TabIndex = 16
        Me.CopyrightLabel.Text = "Copyright"
        Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'SplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(496, 303)
        Me.ControlBox = False
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.AppSubtitleLabel)
        Me.Controls.Add(Me.ApplicationTitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseTimer As System.Windows.Forms.Timer
    Private WithEvents AppSubtitleLabel As System.Windows.Forms.Label
    Private WithEvents VersionLabel As System.Windows.Forms.Label
    Private WithEvents ApplicationTitleLabel As System.Windows.Forms.Label
    Private WithEvents CopyrightLabel As System.Windows.Forms.Label

End Class
