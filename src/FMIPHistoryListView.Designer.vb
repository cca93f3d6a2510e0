<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMIPHistoryListView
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMIPHistoryListView))
        Me.DistributionAccomplishmentListView = New System.Windows.Forms.ListView()
        Me.SmallImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.C1ThemeControllerView = New C1.Win.C1Themes.C1ThemeController()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DistributionAccomplishmentListView
        '
        Me.DistributionAccomplishmentListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DistributionAccomplishmentListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DistributionAccomplishmentListView.FullRowSelect = True
        Me.DistributionAccomplishmentListView.GridLines = True
        Me.DistributionAccomplishmentListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.DistributionAccomplishmentListView.HideSelection = False
        Me.DistributionAccomplishmentListView.Location = New System.Drawing.Point(0, 0)
        Me.DistributionAccomplishmentListView.MultiSelect = False
        Me.DistributionAccomplishmentListView.Name = "DistributionAccomplishmentListView"
        Me.DistributionAccomplishmentListView.Size = New System.Drawing.Size(800, 500)
        Me.DistributionAccomplishmentListView.TabIndex = 8
        Me.C1ThemeControllerView.SetTheme(Me.DistributionAccomplishmentListView, "(default)")
        Me.DistributionAccomplishmentListView.UseCompatibleStateImageBehavior = False
        Me.DistributionAccomplishmentListView.View = System.Windows.Forms.View.Details
        '
        'SmallImageList
        '
        Me.SmallImageList.ImageStream = CType(resources.GetObject("SmallImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SmallImageList.TransparentColor = System.Drawing.Color.Magenta
        Me.SmallImageList.Images.SetKeyName(0, "Pencil Edit_16.bmp")
        Me.SmallImageList.Images.SetKeyName(1, "Add_16.bmp")
        Me.SmallImageList.Images.SetKeyName(2, "Delete_16.bmp")
        '
        'FMIPHistoryListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DistributionAccomplishmentListView)
        Me.Name = "FMIPHistoryListView"
        Me.Size = New System.Drawing.Size(800, 500)
        Me.C1ThemeControllerView.SetTheme(Me, "(default)")
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DistributionAccomplishmentListView As System.Windows.Forms.ListView
    Private WithEvents SmallImageList As System.Windows.Forms.ImageList
    Private WithEvents C1ThemeControllerView As C1.Win.C1Themes.C1ThemeController

End Class
