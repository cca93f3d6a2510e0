''' <summary>
''' Holds two shared in-memory lists, users and their role assignments, and fills them once in the
''' shared constructor. A role entry points to its user only by a matching Username string.
''' </summary>
Public Class MockDb

  Private Shared _Users As List(Of IdentityUser)
  Private Shared _UserRoles As List(Of MockUserRole)

  ''' <summary>
  ''' Runs once, before the first use of any shared member. It fills the lists through the public
  ''' properties, so they are never Nothing on first read.
  ''' </summary>
  Shared Sub New()
    MockDb.Users = New List(Of IdentityUser)
    MockDb.Users.Add(New IdentityUser With {.Username = "sysadmin", .Password = "administrative", .FullName = "System Administrator"})
    MockDb.Users.Add(New IdentityUser With {.Username = "appuser", .Password = "standard", .FullName = "Standard User"})

    MockDb.UserRoles = New List(Of MockUserRole)
    MockDb.UserRoles.Add(New MockUserRole With {.Role = "Administrative", .Username = "sysadmin"})
    MockDb.UserRoles.Add(New MockUserRole With {.Role = "User", .Username = "appuser"})
  End Sub

  ''' <summary>
  ''' The setters replace the whole list, and any caller can swap in a new list or Nothing.
  ''' </summary>
  Public Shared Property Users As List(Of IdentityUser)
    Get
      Return _Users
    End Get
    Set(value As List(Of IdentityUser))
      _Users = value
    End Set
  End Property

  Public Shared Property UserRoles As List(Of MockUserRole)
    Get
      Return _UserRoles
    End Get
    Set(value As List(Of MockUserRole))
      _UserRoles = value
    End Set
  End Property

End Class
