''' <summary>
''' Log-on contract: verify a user, log on, change a password.
''' </summary>
Public Interface ILogOnRequest

  ReadOnly Property UserIsVerified As Boolean

  Sub LogOn()
  Sub ChangePassword(ByVal newPassword As String)
  Sub VerifyUser()

End Interface
