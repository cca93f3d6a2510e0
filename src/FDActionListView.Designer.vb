<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDActionListView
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
        Me.ListViewFDActionList = New System.Windows.Forms.ListView()
        Me.C1ThemeControllerView = New C1.Win.C1Themes.C1ThemeController()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListViewFDActionList
        '
        Me.ListViewFDActionList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewFDActionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewFDActionList.FullRowSelect = True
        Me.ListViewFDActionList.GridLines = True
        Me.ListViewFDActionList.Location = New System.Drawing.Point(0, 0)
        Me.ListViewFDActionList.Name = "ListViewFDActionList"
        Me.ListViewFDActionList.Size = New System.Drawing.Size(800, 500)
        Me.ListViewFDActionList.TabIndex = 0
        Me.C1ThemeControllerView.SetTheme(Me.ListViewFDActionList, "(default)")
        Me.ListViewFDActionList.UseCompatibleStateImageBehavior = False
        Me.ListViewFDActionList.View = System.Windows.Forms.View.Details
        '
        'FDActionListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListViewFDActionList)
        Me.Name = "FDActionListView"
        Me.Size = New System.Drawing.Size(800, 500)
        Me.C1ThemeControllerView.SetTheme(Me, "(default)")
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ListViewFDActionList As ListView
    Private WithEvents C1ThemeControllerView As C1.Win.C1Themes.C1ThemeController
End Class
