Imports System.Data.OleDb
Imports Csla
Imports Csla.Data

<Serializable()>
Public Class InFoDatUser
  Inherits BusinessBase(Of InFoDatUser)
  Implements IInFoDatUser

#Region " Properties and Methods "

  Public Shared ReadOnly UserNameProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(p) p.UserName)
  Public Property UserName As String Implements IInFoDatUser.UserName
    Get
      Return GetProperty(UserNameProperty)
    End Get
    Set(ByVal value As String)
      SetProperty(UserNameProperty, value)
    End Set
  End Property

  Public Shared ReadOnly FullNameProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(p) p.FullName)
  Public Property FullName As String Implements IInFoDatUser.FullName
    Get
      Return GetProperty(FullNameProperty)
    End Get
    Set(ByVal value As String)
      SetProperty(FullNameProperty, value)
    End Set
  End Property

  Public Shared ReadOnly PasswordProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(p) p.Password)
  Public Property Password As String Implements IInFoDatUser.Password
    Get
      Return GetProperty(PasswordProperty)
    End Get
    Set(ByVal value As String)
      SetProperty(PasswordProperty, value)
    End Set
  End Property

#End Region

#Region " Business Rules / Object Authorization Rules "

  Protected Overrides Sub AddBusinessRules()
    MyBase.AddBusinessRules()
  End Sub

  ''' <summary>
  ''' Set Object Authorization Rules. Any code in this procedure gets executed just once
  ''' when the Business Object Type is loaded.
  ''' </summary>
  Public Shared Sub AddObjectAuthorizationRules()
    'Access is determined by the activated role
    'No special rules are required
  End Sub

#End Region

#Region " Create and Fetch "

  ''' <summary>
  ''' Create a new object.
  ''' </summary>
  ''' <returns>A reference to the created object.</returns>
  Public Shared Function NewInFoDatUser() As InFoDatUser
    Return DataPortal.Create(Of InFoDatUser)()
  End Function

  ''' <summary>
  ''' Returns an InFoDatUser object reflecting the passed userName value
  ''' </summary>
  ''' <param name="userName">Unique User Name value</param>
  ''' <returns>A reference to the fetched object.</returns>
  Public Shared Function GetInFoDatUser(ByVal userName As String) As InFoDatUser
    Return DataPortal.Fetch(Of InFoDatUser)(userName)
  End Function

  ''' <summary>
  ''' Delete an InFoDat user object from database.
  ''' </summary>
  ''' <param name="userName">Unique UserName to be deleted</param>
  Public Shared Sub DeleteInFoDatUser(ByVal userName As String)
    DataPortal.Delete(Of InFoDatUser)(userName)
  End Sub

  ''' <summary>
  ''' Called to create a new Object.
  ''' </summary>
  Private Sub New()
    ' Require use of factory methods
  End Sub

  ''' <summary>
  ''' Called to load the object state from the data store
  ''' </summary>
  ''' <param name="userName">Unique UserName for the current user</param>
  Private Sub DataPortal_Fetch(ByVal userName As String)
    Dim Context As SafeDataReader

    Dim tmpInFoDatUserStore As New DataStore() With {
        .DataSource = My.Settings.InFoDatUserFile
    }

    Using Connection As New OleDbConnection(tmpInFoDatUserStore.ConnectionString)
      Connection.Open()

      Using Command As OleDbCommand = Connection.CreateCommand
        Command.CommandType = CommandType.Text
        Command.CommandText = "SELECT UserName, FullName, [Password] FROM InFoDatUsers WHERE UserName=?"
        Command.Parameters.AddWithValue("UserName", userName)

        Using DataReader As OleDbDataReader = Command.ExecuteReader

          If DataReader.HasRows Then
            Context = New SafeDataReader(DataReader)

            Call Context.Read()

            Using BypassPropertyChecks
              Me.UserName = Context.GetString("UserName")
              FullName = Context.GetString("FullName")
              Password = Context.GetString("Password")
            End Using
          End If

        End Using

      End Using

    End Using

  End Sub

#End Region

#Region " Save and Delete "

  Protected Overrides Sub DataPortal_Insert()
    'UserName values are unique and cannot be inserted
    'Accounts for new users are created by the application development team
    'Once names have been established, user accounts cannot be added by the application users
  End Sub

  Protected Overrides Sub DataPortal_Update()
    Dim tmpInFoDatUserStore As New DataStore() With {
         .DataSource = My.Settings.InFoDatUserFile
    }

    Using Connection As New OleDbConnection(tmpInFoDatUserStore.ConnectionString)
      Connection.Open()

      Using Command As OleDbCommand = Connection.CreateCommand
        Dim tmpBuilder As New Text.StringBuilder

        tmpBuilder.AppendFormat("PARAMETERS {0}, {1}, {2};", "UserName Text ( 255 )", "FullName Text ( 255 )", "[Password] Text ( 255 )").AppendLine()

        tmpBuilder.AppendFormat("UPDATE InFoDatUsers SET {0}, {1}, {2}", "InFoDatUsers.UserName = [UserName]", "InFoDatUsers.FullName = [FullName]", "InFoDatUsers.[Password] = [Password]").AppendLine()

        tmpBuilder.AppendLine("WHERE (((InFoDatUsers.UserName)=[UserName]));").AppendLine()

        Command.CommandText = tmpBuilder.ToString
        Command.CommandType = CommandType.Text

        InsertUpdate(Command)
      End Using

    End Using
  End Sub

  Private Sub InsertUpdate(cm As OleDbCommand)
    ' Add parameters to the command.
    cm.Parameters.AddWithValue("UserName", UserName)
    cm.Parameters.AddWithValue("FullName", FullName)
    cm.Parameters.AddWithValue("Password", Password)

    cm.ExecuteNonQuery()
  End Sub

  Protected Overrides Sub DataPortal_DeleteSelf()
    DataPortal_Delete(UserName)
  End Sub

  Private Sub DataPortal_Delete(ByVal criteria As String)
    'Cannot delete an InFoDatUser record
    'There is no legitimate business case for this functionality
  End Sub

#End Region

End Class
