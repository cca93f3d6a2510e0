' Custom CSLA identity loaded through the data portal. The username-and-password factory sends a
' UsernameCriteria, which reaches the overload that checks the password with IdentityDal before
' loading the user. The username-only factory sends a String and loads the user without that
' check. LoadUserData fills Name and FullName from the stored record and leaves them unset when no
' user is found.
Imports Csla
Imports Csla.Core
Imports Csla.Security
Imports Bofrp.Core.Data

<Serializable()> _
Public Class InFoDatIdentity
    Inherits CslaIdentityBase(Of InFoDatIdentity)

    ''' <summary>
    ''' Registered with CSLA so the value is carried with the serialized identity; the private
    ''' setter lets only the fetch code fill it.
    ''' </summary>
    Public Shared ReadOnly FullNameProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(c) c.FullName)

    Public Property FullName() As String
        Get
            Return GetProperty(Of String)(FullNameProperty)
        End Get
        Private Set(ByVal value As String)
            LoadProperty(Of String)(FullNameProperty, value)
        End Set
    End Property


    Public Shared Function GetInFoDatIdentity(username As String, password As String) As InFoDatIdentity
        Return DataPortal.Fetch(Of InFoDatIdentity)(New UsernameCriteria(username, password))
    End Function

    Public Shared Function GetInFoDatIdentity(username As String) As InFoDatIdentity
        Return DataPortal.Fetch(Of InFoDatIdentity)(username)
    End Function


    Private Sub DataPortal_Fetch(criteria As UsernameCriteria)
        AuthenticationType = "Custom"
        Dim DS As New IdentityDal
        If DS.VerifyUser(criteria.Username, criteria.Password) Then
            IsAuthenticated = True
            'load user record
            LoadUserData(criteria.Username, DS)
        End If
    End Sub


    ''' <summary>
    ''' Loads by username alone with no password check, and never sets IsAuthenticated, so no roles
    ''' are loaded.
    ''' </summary>
    Private Sub DataPortal_Fetch(username As String)
        AuthenticationType = "Custom"
        Dim DS As New IdentityDal
        LoadUserData(username, DS)
    End Sub

    Private Sub LoadUserData(username As String, dal As IdentityDal)
        Dim User As IdentityUser = dal.GetUser(username)
        If User IsNot Nothing Then
            Name = User.Username
            FullName = User.FullName
            ' Roles come only with a checked password.
            If IsAuthenticated Then Roles = New MobileList(Of String)(dal.GetRoles(Name))
        End If
    End Sub
End Class
