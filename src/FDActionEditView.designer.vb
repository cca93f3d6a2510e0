<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDActionEditView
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
        Me.DataEntryGroupBox = New System.Windows.Forms.GroupBox()
        Me.LabelForestNameValue = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TSaleData = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FundingSourceComboBox = New System.Windows.Forms.ComboBox()
        Me.LabelFundingSource = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Value1TextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Value2TextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Value3TextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Value4TextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Value5TextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Value6TextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Value7TextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Value8TextBox = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Value9TextBox = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Value10TextBox = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Value11TextBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CommentsTextBox = New System.Windows.Forms.TextBox()
        Me.CommentsLabel = New System.Windows.Forms.Label()
        Me.CancelEntryButton = New System.Windows.Forms.Button()
        Me.OKEntryButton = New System.Windows.Forms.Button()
        Me.ForestComboBox = New System.Windows.Forms.ComboBox()
        Me.ForestNameLabel = New System.Windows.Forms.Label()
        Me.C1ThemeControllerView = New C1.Win.C1Themes.C1ThemeController()
        Me.LabelDevMessage = New System.Windows.Forms.Label()
        Me.DataEntryGroupBox.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TSaleData.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataEntryGroupBox
        '
        Me.DataEntryGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataEntryGroupBox.Controls.Add(Me.LabelDevMessage)
        Me.DataEntryGroupBox.Controls.Add(Me.LabelForestNameValue)
        Me.DataEntryGroupBox.Controls.Add(Me.TableLayoutPanel1)
        Me.DataEntryGroupBox.Controls.Add(Me.CancelEntryButton)
        Me.DataEntryGroupBox.Controls.Add(Me.OKEntryButton)
        Me.DataEntryGroupBox.Controls.Add(Me.ForestComboBox)
        Me.DataEntryGroupBox.Controls.Add(Me.ForestNameLabel)
        Me.DataEntryGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.DataEntryGroupBox.Name = "DataEntryGroupBox"
        Me.DataEntryGroupBox.Size = New System.Drawing.Size(1150, 264)
        Me.DataEntryGroupBox.TabIndex = 21
        Me.DataEntryGroupBox.TabStop = False
        Me.C1ThemeControllerView.SetTheme(Me.DataEntryGroupBox, "(default)")
        '
        'LabelForestNameValue
        '
        Me.LabelForestNameValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelForestNameValue.Location = New System.Drawing.Point(48, 14)
        Me.LabelForestNameValue.Name = "LabelForestNameValue"
        Me.LabelForestNameValue.Size = New System.Drawing.Size(240, 21)
        Me.LabelForestNameValue.TabIndex = 29
        Me.LabelForestNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.C1ThemeControllerView.SetTheme(Me.LabelForestNameValue, "(default)")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TSaleData, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CommentsTextBox, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CommentsLabel, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 41)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1138, 188)
        Me.TableLayoutPanel1.TabIndex = 28
        Me.C1ThemeControllerView.SetTheme(Me.TableLayoutPanel1, "(default)")
        '
        'TSaleData
        '
        Me.TSaleData.Controls.Add(Me.FlowLayoutPanel1)
        Me.TSaleData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TSaleData.Location = New System.Drawing.Point(2, 2)
        Me.TSaleData.Margin = New System.Windows.Forms.Padding(2)
        Me.TSaleData.Name = "TSaleData"
        Me.TSaleData.Padding = New System.Windows.Forms.Padding(2)
        Me.TSaleData.Size = New System.Drawing.Size(1134, 130)
        Me.TSaleData.TabIndex = 27
        Me.TSaleData.TabStop = False
        Me.TSaleData.Text = "Planned Forest Development Data"
        Me.C1ThemeControllerView.SetTheme(Me.TSaleData, "(default)")
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel5)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel7)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel8)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel9)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel10)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel11)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel12)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(2, 15)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1130, 113)
        Me.FlowLayoutPanel1.TabIndex = 56
        Me.C1ThemeControllerView.SetTheme(Me.FlowLayoutPanel1, "(default)")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FundingSourceComboBox)
        Me.Panel1.Controls.Add(Me.LabelFundingSource)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(175, 75)
        Me.Panel1.TabIndex = 0
        Me.C1ThemeControllerView.SetTheme(Me.Panel1, "(default)")
        '
        'FundingSourceComboBox
        '
        Me.FundingSourceComboBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FundingSourceComboBox.FormattingEnabled = True
        Me.FundingSourceComboBox.Location = New System.Drawing.Point(0, 54)
        Me.FundingSourceComboBox.Margin = New System.Windows.Forms.Padding(2)
        Me.FundingSourceComboBox.Name = "FundingSourceComboBox"
        Me.FundingSourceComboBox.Size = New System.Drawing.Size(175, 21)
        Me.FundingSourceComboBox.TabIndex = 2
        Me.C1ThemeControllerView.SetTheme(Me.FundingSourceComboBox, "(default)")
        '
        'LabelFundingSource
        '
        Me.LabelFundingSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelFundingSource.Location = New System.Drawing.Point(0, 0)
        Me.LabelFundingSource.Name = "LabelFundingSource"
        Me.LabelFundingSource.Size = New System.Drawing.Size(175, 52)
        Me.LabelFundingSource.TabIndex = 6
        Me.LabelFundingSource.Text = "Funding Source"
        Me.LabelFundingSource.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.LabelFundingSource, "(default)")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Value1TextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(184, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(80, 75)
        Me.Panel2.TabIndex = 1
        Me.C1ThemeControllerView.SetTheme(Me.Panel2, "(default)")
        '
        'Value1TextBox
        '
        Me.Value1TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value1TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value1TextBox.Name = "Value1TextBox"
        Me.Value1TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value1TextBox.TabIndex = 3
        Me.C1ThemeControllerView.SetTheme(Me.Value1TextBox, "(default)")
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 52)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Amount of Funding Allocation ($M)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label1, "(default)")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Value2TextBox)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(270, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(80, 75)
        Me.Panel3.TabIndex = 2
        Me.C1ThemeControllerView.SetTheme(Me.Panel3, "(default)")
        '
        'Value2TextBox
        '
        Me.Value2TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value2TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value2TextBox.Name = "Value2TextBox"
        Me.Value2TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value2TextBox.TabIndex = 4
        Me.C1ThemeControllerView.SetTheme(Me.Value2TextBox, "(default)")
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 52)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Planting Acres"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label2, "(default)")
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Value3TextBox)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Location = New System.Drawing.Point(356, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(80, 75)
        Me.Panel4.TabIndex = 3
        Me.C1ThemeControllerView.SetTheme(Me.Panel4, "(default)")
        '
        'Value3TextBox
        '
        Me.Value3TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value3TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value3TextBox.Name = "Value3TextBox"
        Me.Value3TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value3TextBox.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Value3TextBox, "(default)")
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 52)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Planting ($M)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label3, "(default)")
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Value4TextBox)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Location = New System.Drawing.Point(442, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(80, 75)
        Me.Panel5.TabIndex = 4
        Me.C1ThemeControllerView.SetTheme(Me.Panel5, "(default)")
        '
        'Value4TextBox
        '
        Me.Value4TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value4TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value4TextBox.Name = "Value4TextBox"
        Me.Value4TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value4TextBox.TabIndex = 6
        Me.C1ThemeControllerView.SetTheme(Me.Value4TextBox, "(default)")
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 52)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Precommercial Thinning Acres"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label4, "(default)")
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Value5TextBox)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Location = New System.Drawing.Point(528, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(80, 75)
        Me.Panel6.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Panel6, "(default)")
        '
        'Value5TextBox
        '
        Me.Value5TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value5TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value5TextBox.Name = "Value5TextBox"
        Me.Value5TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value5TextBox.TabIndex = 7
        Me.C1ThemeControllerView.SetTheme(Me.Value5TextBox, "(default)")
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 52)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Precomm Thinning ($M)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label5, "(default)")
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Value6TextBox)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Location = New System.Drawing.Point(614, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(80, 75)
        Me.Panel7.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Panel7, "(default)")
        '
        'Value6TextBox
        '
        Me.Value6TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value6TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value6TextBox.Name = "Value6TextBox"
        Me.Value6TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value6TextBox.TabIndex = 8
        Me.C1ThemeControllerView.SetTheme(Me.Value6TextBox, "(default)")
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 52)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Other Projects Type"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label6, "(default)")
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Value7TextBox)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Location = New System.Drawing.Point(700, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(80, 75)
        Me.Panel8.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Panel8, "(default)")
        '
        'Value7TextBox
        '
        Me.Value7TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value7TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value7TextBox.Name = "Value7TextBox"
        Me.Value7TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value7TextBox.TabIndex = 9
        Me.C1ThemeControllerView.SetTheme(Me.Value7TextBox, "(default)")
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 52)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Other Projects Accomp Acres"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label7, "(default)")
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Value8TextBox)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Location = New System.Drawing.Point(786, 3)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(80, 75)
        Me.Panel9.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Panel9, "(default)")
        '
        'Value8TextBox
        '
        Me.Value8TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value8TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value8TextBox.Name = "Value8TextBox"
        Me.Value8TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value8TextBox.TabIndex = 10
        Me.C1ThemeControllerView.SetTheme(Me.Value8TextBox, "(default)")
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 52)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Other Projects Metric"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label8, "(default)")
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Value9TextBox)
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Location = New System.Drawing.Point(872, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(80, 75)
        Me.Panel10.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Panel10, "(default)")
        '
        'Value9TextBox
        '
        Me.Value9TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value9TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value9TextBox.Name = "Value9TextBox"
        Me.Value9TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value9TextBox.TabIndex = 11
        Me.C1ThemeControllerView.SetTheme(Me.Value9TextBox, "(default)")
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 52)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Other Projects ($M)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label9, "(default)")
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Value10TextBox)
        Me.Panel11.Controls.Add(Me.Label10)
        Me.Panel11.Location = New System.Drawing.Point(958, 3)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(80, 75)
        Me.Panel11.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Panel11, "(default)")
        '
        'Value10TextBox
        '
        Me.Value10TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value10TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value10TextBox.Name = "Value10TextBox"
        Me.Value10TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value10TextBox.TabIndex = 12
        Me.C1ThemeControllerView.SetTheme(Me.Value10TextBox, "(default)")
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 52)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Admin Costs ($M)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label10, "(default)")
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Value11TextBox)
        Me.Panel12.Controls.Add(Me.Label11)
        Me.Panel12.Location = New System.Drawing.Point(1044, 3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(80, 75)
        Me.Panel12.TabIndex = 5
        Me.C1ThemeControllerView.SetTheme(Me.Panel12, "(default)")
        '
        'Value11TextBox
        '
        Me.Value11TextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Value11TextBox.Location = New System.Drawing.Point(0, 55)
        Me.Value11TextBox.Name = "Value11TextBox"
        Me.Value11TextBox.Size = New System.Drawing.Size(80, 20)
        Me.Value11TextBox.TabIndex = 13
        Me.C1ThemeControllerView.SetTheme(Me.Value11TextBox, "(default)")
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 52)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Carryover ($M)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.Label11, "(default)")
        '
        'CommentsTextBox
        '
        Me.CommentsTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommentsTextBox.Location = New System.Drawing.Point(3, 157)
        Me.CommentsTextBox.Multiline = True
        Me.CommentsTextBox.Name = "CommentsTextBox"
        Me.CommentsTextBox.Size = New System.Drawing.Size(1132, 28)
        Me.CommentsTextBox.TabIndex = 14
        Me.C1ThemeControllerView.SetTheme(Me.CommentsTextBox, "(default)")
        '
        'CommentsLabel
        '
        Me.CommentsLabel.AutoSize = True
        Me.CommentsLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommentsLabel.Location = New System.Drawing.Point(3, 134)
        Me.CommentsLabel.Name = "CommentsLabel"
        Me.CommentsLabel.Size = New System.Drawing.Size(1132, 20)
        Me.CommentsLabel.TabIndex = 22
        Me.CommentsLabel.Text = "Comments"
        Me.CommentsLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.C1ThemeControllerView.SetTheme(Me.CommentsLabel, "(default)")
        '
        'CancelEntryButton
        '
        Me.CancelEntryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelEntryButton.Location = New System.Drawing.Point(1069, 235)
        Me.CancelEntryButton.Name = "CancelEntryButton"
        Me.CancelEntryButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelEntryButton.TabIndex = 16
        Me.CancelEntryButton.Text = "Cancel"
        Me.C1ThemeControllerView.SetTheme(Me.CancelEntryButton, "(default)")
        Me.CancelEntryButton.UseVisualStyleBackColor = True
        '
        'OKEntryButton
        '
        Me.OKEntryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKEntryButton.Location = New System.Drawing.Point(974, 235)
        Me.OKEntryButton.Name = "OKEntryButton"
        Me.OKEntryButton.Size = New System.Drawing.Size(75, 23)
        Me.OKEntryButton.TabIndex = 15
        Me.OKEntryButton.Text = "OK"
        Me.C1ThemeControllerView.SetTheme(Me.OKEntryButton, "(default)")
        Me.OKEntryButton.UseVisualStyleBackColor = True
        '
        'ForestComboBox
        '
        Me.ForestComboBox.FormattingEnabled = True
        Me.ForestComboBox.Location = New System.Drawing.Point(48, 14)
        Me.ForestComboBox.Name = "ForestComboBox"
        Me.ForestComboBox.Size = New System.Drawing.Size(240, 21)
        Me.ForestComboBox.TabIndex = 1
        Me.C1ThemeControllerView.SetTheme(Me.ForestComboBox, "(default)")
        '
        'ForestNameLabel
        '
        Me.ForestNameLabel.AutoSize = True
        Me.ForestNameLabel.Location = New System.Drawing.Point(6, 17)
        Me.ForestNameLabel.Name = "ForestNameLabel"
        Me.ForestNameLabel.Size = New System.Drawing.Size(36, 13)
        Me.ForestNameLabel.TabIndex = 5
        Me.ForestNameLabel.Text = "Forest"
        Me.C1ThemeControllerView.SetTheme(Me.ForestNameLabel, "(default)")
        '
        'C1ThemeControllerView
        '
        '
        'LabelDevMessage
        '
        Me.LabelDevMessage.AutoSize = True
        Me.LabelDevMessage.ForeColor = System.Drawing.Color.Red
        Me.LabelDevMessage.Location = New System.Drawing.Point(294, 18)
        Me.LabelDevMessage.Name = "LabelDevMessage"
        Me.LabelDevMessage.Size = New System.Drawing.Size(322, 13)
        Me.LabelDevMessage.TabIndex = 30
        Me.LabelDevMessage.Text = "Message to dev - Forest Combobox behind LabelForestNameValue"
        Me.C1ThemeControllerView.SetTheme(Me.LabelDevMessage, "(default)")
        Me.LabelDevMessage.Visible = False
        '
        'FDActionEditView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataEntryGroupBox)
        Me.Name = "FDActionEditView"
        Me.Size = New System.Drawing.Size(1157, 271)
        Me.C1ThemeControllerView.SetTheme(Me, "(default)")
        Me.DataEntryGroupBox.ResumeLayout(False)
        Me.DataEntryGroupBox.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TSaleData.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        CType(Me.C1ThemeControllerView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents DataEntryGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents TSaleData As System.Windows.Forms.GroupBox
    Private WithEvents Value11TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value10TextBox As System.Windows.Forms.TextBox
    Private WithEvents FundingSourceComboBox As System.Windows.Forms.ComboBox
    Private WithEvents Value9TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value8TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value7TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value6TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value5TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value4TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value3TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value2TextBox As System.Windows.Forms.TextBox
    Private WithEvents Value1TextBox As System.Windows.Forms.TextBox
    Private WithEvents CancelEntryButton As System.Windows.Forms.Button
    Private WithEvents OKEntryButton As System.Windows.Forms.Button
    Private WithEvents CommentsTextBox As System.Windows.Forms.TextBox
    Private WithEvents CommentsLabel As System.Windows.Forms.Label
    Private WithEvents ForestComboBox As System.Windows.Forms.ComboBox
    Private WithEvents ForestNameLabel As System.Windows.Forms.Label
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents Panel3 As System.Windows.Forms.Panel
    Private WithEvents Panel4 As System.Windows.Forms.Panel
    Private WithEvents Panel5 As System.Windows.Forms.Panel
    Private WithEvents Panel6 As System.Windows.Forms.Panel
    Private WithEvents Panel7 As System.Windows.Forms.Panel
    Private WithEvents Panel8 As System.Windows.Forms.Panel
    Private WithEvents Panel9 As System.Windows.Forms.Panel
    Private WithEvents Panel10 As System.Windows.Forms.Panel
    Private WithEvents Panel11 As System.Windows.Forms.Panel
    Private WithEvents Panel12 As System.Windows.Forms.Panel
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents LabelFundingSource As System.Windows.Forms.Label
    Private WithEvents C1ThemeControllerView As C1.Win.C1Themes.C1ThemeController
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents LabelForestNameValue As System.Windows.Forms.Label
    Private WithEvents LabelDevMessage As System.Windows.Forms.Label

End Class
