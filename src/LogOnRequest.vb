Public Class LogOnRequest
  Implements ILogOnRequest

  Private RequestUserName As String
  Private RequestPassword As String
  Private RequestUserIsVerified As Boolean

  Public Sub New(userName As String, passWord As String)
    RequestUserName = userName
    RequestPassword = passWord
  End Sub

  Public ReadOnly Property UserIsVerified() As Boolean Implements ILogOnRequest.UserIsVerified
    Get
      Return RequestUserIsVerified
    End Get
  End Property

  Public Sub ChangePassword(newPassword As String) Implements ILogOnRequest.ChangePassword
    If UserIsVerified Then
      'load user based on username
      Dim tmpUser As IInFoDatUser = InFoDatUser.GetInFoDatUser(RequestUserName)

      'set password properties of user
      tmpUser.Password = newPassword

      'save user with new password 
      tmpUser = CType(tmpUser.Save, IInFoDatUser)

      'update current user information
      RequestPassword = tmpUser.Password
    End If
  End Sub

  Public Sub LogOn() Implements ILogOnRequest.LogOn
    'Load data into principal object
    InFoDatPrincipal.Login(RequestUserName, RequestPassword)
  End Sub

  Public Sub VerifyUser() Implements ILogOnRequest.VerifyUser
    RequestUserIsVerified = InFoDatPrincipal.IsVerifiedUser(RequestUserName, RequestPassword)
  End Sub

End Class
