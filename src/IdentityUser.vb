' Plain holder for user name, password and full name, with no logic.
Imports Csla
Public Class IdentityUser

#Region "Business Properties"
    Public Property Username As String
    Public Property Password As String
    Public Property FullName As String

#End Region

End Class
