''' <summary>
''' A logon dialog that copies the typed user name and password into fields when the logon button is
''' clicked, and can optionally take a new password typed twice. The change-password checkbox shows
''' or hides the new and retype boxes and relabels the password box. A mismatch found when leaving
''' the retype box, or on the logon click, shows a message and clears both new-password boxes.
''' Callers read the results through the read-only properties.
''' </summary>
Public Class RibbonFormLogon
    Dim FormUserName As String
    Dim FormPassword As String
    Dim FormNewPassword As String
    Dim FormRetypePassword As String
    Public Sub New() 

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Public ReadOnly Property UserName() As String
        Get
            Return FormUserName
        End Get
    End Property
    Public ReadOnly Property Password() As String
        Get
            Return FormPassword
        End Get
    End Property
    Public ReadOnly Property NewPassword() As String
        Get
            Return FormNewPassword
        End Get
    End Property
    Public ReadOnly Property ChangePasswordRequested() As Boolean
        Get
            ' A mismatch leaves FormNewPassword empty, so this is False even with the box checked,
            ' and it is also False while the field is still Nothing.
            Return C1CheckBoxChangePassword.Checked AndAlso Not String.IsNullOrEmpty(FormNewPassword)
        End Get
    End Property
    Private Sub RibbonFormLogon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CheckedChanged may not fire if the box is already unchecked, so the display is set
        ' explicitly on the next line.
        C1CheckBoxChangePassword.CheckState = CheckState.Unchecked
        SetChangePasswordDisplay()
    End Sub
    Private Sub C1ButtonLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1ButtonLogon.Click
        FormUserName = C1TextBoxLogonUserName.Text
        FormPassword = C1TextBoxLogonPassword.Text
        If C1CheckBoxChangePassword.Checked Then
            ' Reuses the leave handler so the match check still runs when focus never left the
            ' retype box.
            C1TextBoxRetypePassword_Leave(sender, e)
        End If
    End Sub
    Private Sub C1CheckBoxChangePassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1CheckBoxChangePassword.CheckedChanged
        SetChangePasswordDisplay()
    End Sub
    ''' <summary>
    ''' NewPassword is set here, when focus leaves the retype box and again on OK while changing
    ''' the password, so it stays Nothing until one of these happens.
    ''' </summary>
    Private Sub C1TextBoxRetypePassword_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1TextBoxRetypePassword.Leave
        FormNewPassword = C1TextBoxNewPassword.Text
        FormRetypePassword = C1TextBoxRetypePassword.Text
        ' String.Equals compares ordinally, so "abc" and "ABC" count as a mismatch.
        If Not FormNewPassword.Equals(FormRetypePassword) Then
            ShowMismatchMessage()
            ClearNewAndRetypePasswords()
        End If
    End Sub

    Private Sub SetChangePasswordDisplay()
        C1LabelNewPassword.Visible = C1CheckBoxChangePassword.Checked
        C1TextBoxNewPassword.Visible = C1CheckBoxChangePassword.Checked
        C1LabelRetypePassword.Visible = C1CheckBoxChangePassword.Checked
        C1TextBoxRetypePassword.Visible = C1CheckBoxChangePassword.Checked
        If C1CheckBoxChangePassword.Checked Then
            C1LabelLogonPassword.Value = "Old Password"
        Else
            C1LabelLogonPassword.Value = "Password"
        End If
    End Sub
    Private Sub ShowMismatchMessage()
        MessageBox.Show("The new password and retyped password do not match", "Change Password")
    End Sub
    Private Sub ClearNewAndRetypePasswords()
        ' Emptying the field here is what makes ChangePasswordRequested return False after a
        ' mismatch.
        FormNewPassword = String.Empty
        FormRetypePassword = String.Empty
        C1TextBoxNewPassword.Text = String.Empty
        C1TextBoxRetypePassword.Text = String.Empty
    End Sub
End Class
