' An About dialog: callers set the six text properties before the form loads, and the Load handler
' copies them into the labels. Load also lists the executing assembly and every assembly it
' references, with their versions, and shows the entry assembly's runtime version. The copy button
' rebuilds that information from the controls, not from the properties, so the clipboard matches
' what the form shows. The system-information button launches MSInfo32.exe and warns if the launch
' fails in either of two handled ways.
Option Strict On
Option Explicit On

Imports System.Diagnostics
Imports System.Security

Public NotInheritable Class AboutBox

#Region "Log4Net"

	''' <summary>
	''' Named from the declaring type by reflection, so log entries carry this class's name without
	''' a string literal.
	''' </summary>
	Private Logger As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

#End Region ' Log4Net

#Region "Constructor"

	Public Sub New()
		Logger.Debug("X---X New - Start")

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		Logger.Debug("X---X New - End")

	End Sub

#End Region ' Constructor	

#Region "Properties"

	''' <summary>
	''' These backing fields are read only in the Load handler, so setting a property after the form
	''' has loaded does not change what is displayed.
	''' </summary>
	Private _ApplicationTitle As String
	Public Property ApplicationTitle As String
		Get
			Return _ApplicationTitle
		End Get
		Set(ByVal value As String)
			_ApplicationTitle = value
		End Set
	End Property

	Private _ApplicationSubtitle As String
	Public Property ApplicationSubtitle As String
		Get
			Return _ApplicationSubtitle
		End Get
		Set(ByVal value As String)
			_ApplicationSubtitle = value
		End Set
	End Property

	Private _ApplicationDescription As String
	Public Property ApplicationDescription As String
		Get
			Return _ApplicationDescription
		End Get
		Set(ByVal value As String)
			_ApplicationDescription = value
		End Set
	End Property

	Private _ApplicationVersion As String
	Public Property ApplicationVersion As String
		Get
			Return _ApplicationVersion
		End Get
		Set(ByVal value As String)
			_ApplicationVersion = value
		End Set
	End Property

	Private _ApplicationCompany As String
	Public Property ApplicationCompany As String
		Get
			Return _ApplicationCompany
		End Get
		Set(ByVal value As String)
			_ApplicationCompany = value
		End Set
	End Property

	Private _ApplicationCopyRight As String
	Public Property ApplicationCopyRight As String
		Get
			Return _ApplicationCopyRight
		End Get
		Set(ByVal value As String)
			_ApplicationCopyRight = value
		End Set
	End Property

#End Region ' Properties

	Private Sub AddModule(ByVal name As String, ByVal version As String)
		Logger.Debug("X---X AddModule - Start")

		' Items.Add returns the new item; its text counts as SubItems(0), so the version lands at
		' SubItems(1), the index the copy handler reads.
		ModuleListView.Items.Add(name).SubItems.Add(version)

		Logger.Debug("X---X AddModule - End")

	End Sub

	Private Sub CopyInfoButton_Click(sender As Object, e As EventArgs) Handles CopyInfoButton.Click
		Logger.Debug("X---X CopyInfoButton_Click - Start")

		' The box's information as text, one line each, then one line per module.
		Dim info As New System.Text.StringBuilder()
		info.AppendLine(String.Format("{0}: {1}", ProductNameLabel.Text, ProductNameText.Text))
		info.AppendLine(String.Format("{0}: {1}", ProductDescriptionLabel.Text, ProductDescriptionText.Text))
		info.AppendLine(String.Format("{0}: {1}", ProductVersionLabel.Text, ProductVersionText.Text))
		info.AppendLine(CompanyNameText.Text)
		info.AppendLine(CopyrightText.Text)
		info.AppendLine(String.Format("{0}: {1}", NetVersonLabel.Text, NetVersionText.Text))
		info.AppendLine(ModulesLabel.Text & ":")
		For Each item As ListViewItem In ModuleListView.Items
			' Each entry is indented two spaces under the modules heading, with the name and the
			' version separated by a single space.
			info.AppendLine(String.Format("  {0} {1}", item.Text, item.SubItems(1).Text))
		Next
		Clipboard.SetText(info.ToString())
		Logger.Debug("X---X CopyInfoButton_Click - End")

	End Sub

	Private Sub SystemInfoButton_Click(sender As Object, e As EventArgs) Handles SystemInfoButton.Click
		Logger.Debug("X---X SystemInfoButton_Click - Start")

		SystemInfo()

		Logger.Debug("X---X SystemInfoButton_Click - End")

	End Sub

	Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
		Logger.Debug("X---X OKButton_Click - Start")

		Close()

		Logger.Debug("X---X OKButton_Click - End")

	End Sub

	Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Logger.Debug("X---X AboutBox_Load - Start")

		' A title of "Editor" gives the caption "About Editor"; if no title was set, the caption
		' is "About " with nothing after it.
		Text = String.Format("About {0}", ApplicationTitle)
		ProductNameText.Text = ApplicationTitle
		ProductDescriptionText.Text = ApplicationSubtitle
		ProductVersionText.Text = ApplicationVersion
		CompanyNameText.Text = ApplicationCompany
		CopyrightText.Text = ApplicationCopyRight
		' The program itself, then each library it is built against.
		Dim program As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
		' Wrapping the program's own name in a one-element array and concatenating the referenced
		' names puts the program first in the list. Referenced assemblies come from metadata, so
		' they are listed whether or not they have been loaded.
		For Each assemblyName As System.Reflection.AssemblyName In {program.GetName()}.Concat(program.GetReferencedAssemblies())
			AddModule(assemblyName.Name, assemblyName.Version.ToString())
		Next
		' This reads the entry assembly, which can differ from the executing assembly listed
		' above, and reports the runtime version its image was built for.
		NetVersionText.Text = System.Reflection.Assembly.GetEntryAssembly().ImageRuntimeVersion

		Logger.Debug("X---X AboutBox_Load - End")

	End Sub

	''' <summary>
	''' Being Shared, this method cannot use the instance logger, so it creates its own.
	''' </summary>
	Private Shared Sub SystemInfo()
		Dim Logger As log4net.ILog = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)
		Logger.Debug("X---X SystemInfo - Start")

		Try
			' Only the two exception types below are handled here; any other exception from the
			' launch propagates to the click handler.
			System.Diagnostics.Process.Start("MSInfo32.exe")
		Catch eNotSupport As System.NotSupportedException
			System.Windows.Forms.MessageBox.Show(String.Format("Access to {0} not supported.", "MSInfo32.exe"), "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Catch eSecurity As System.Security.SecurityException
			System.Windows.Forms.MessageBox.Show(String.Format("Permissions to access {0} not available.", "MSInfo32.exe"), "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Try

		Logger.Debug("X---X SystemInfo - End")

	End Sub

End Class
