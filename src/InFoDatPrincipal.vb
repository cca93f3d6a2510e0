Imports Csla
Imports Csla.Security

<Serializable()> _
Public Class InFoDatPrincipal
    Inherits CslaPrincipal

    Private Sub New(identity As InFoDatIdentity)
        MyBase.New(identity)
    End Sub

    ''' <summary>
    ''' A failed login still installs a principal whose identity is unauthenticated, so check
    ''' IsAuthenticated afterwards.
    ''' </summary>
    Public Shared Sub Login(username As String, password As String)
        Csla.ApplicationContext.User = New InFoDatPrincipal(InFoDatIdentity.GetInFoDatIdentity(username, password))
    End Sub

    'Originally Created for the Winform to Webform connection so a user did not have to continually login
    Public Shared Sub Load(username As String)
        ' No password is checked, and the identity is not marked authenticated nor given roles.
        Csla.ApplicationContext.User = New InFoDatPrincipal(InFoDatIdentity.GetInFoDatIdentity(username))
    End Sub

    Public Shared Sub Logout()
        Csla.ApplicationContext.User = New UnauthenticatedPrincipal()
    End Sub

    ''' <summary>
    ''' Checks the credentials without changing Csla.ApplicationContext.User.
    ''' </summary>
    Public Shared Function IsVerifiedUser(userName As String, passWord As String) As Boolean
        Return InFoDatIdentity.GetInFoDatIdentity(userName, passWord).IsAuthenticated
    End Function
End Class
