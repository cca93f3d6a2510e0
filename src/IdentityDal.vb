Imports System.Data.OleDb

''' <summary>
''' Answers user lookups against the user file named in My.Settings.InFoDatUserFile. Each method
''' opens its own OleDb connection and closes it when the method returns.
''' </summary>
Public Class IdentityDal
    Implements IDisposable


#Region " Use Declarations "


#End Region

#Region " Member Declarations "

    ''' <summary>
    ''' Used only to build connection strings. Once Dispose has run it is Nothing, so the methods
    ''' below must not be called after disposal.
    ''' </summary>
    Private DalDataStore As New DataStore

#End Region


#Region " Constructor"

#End Region

#Region " IDisposable Support "

    ' IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clears the reference after disposing it, so a second call to Dispose does nothing.
        If Not (Me.DalDataStore Is Nothing) Then
            Me.DalDataStore.Dispose()
            Me.DalDataStore = Nothing
        End If
    End Sub

#End Region
#Region " Methods "

    Public Function VerifyUser(username As String, password As String) As Boolean

        ' Points the store at the user file on every call, so each query reads the file named in
        ' settings at that moment.
        DalDataStore.DataSource = My.Settings.InFoDatUserFile

        Dim builder As New OleDbConnectionStringBuilder(DalDataStore.ConnectionString)

        Using Connection As New OleDbConnection(builder.ConnectionString)

            Connection.Open()
            Using Command As OleDbCommand = Connection.CreateCommand
                Command.CommandType = CommandType.Text
                ' The ? placeholders are positional, so the UserName value must be added before
                ' the Password value.
                Command.CommandText = "SELECT Count(UserName) AS UserExists FROM Users WHERE UserName=? AND Password=?"
                Command.Parameters.AddWithValue("UserName", If(username, String.Empty))
                Command.Parameters.AddWithValue("Password", If(password, String.Empty))
                ' The count is greater than zero only when a row matches both the name and the
                ' password. A Nothing argument is compared as an empty string.
                Return CInt(Command.ExecuteScalar) > 0
            End Using

        End Using

    End Function

    Public Function GetUser(username As String) As IdentityUser

        Dim identityUserOut As IdentityUser = Nothing
        DalDataStore.DataSource = My.Settings.InFoDatUserFile
        Dim builder As New OleDbConnectionStringBuilder(DalDataStore.ConnectionString)

        Using Connection As New OleDbConnection(builder.ConnectionString)

            Connection.Open()
            Using Command As OleDbCommand = Connection.CreateCommand
                Command.CommandType = CommandType.Text
                Command.CommandText = "SELECT UserName, FullName FROM Users WHERE UserName=?"
                Command.Parameters.AddWithValue("UserName", If(username, String.Empty))
                Using reader As OleDbDataReader = Command.ExecuteReader
                    ' When several rows share the name, the last one read wins. With no match the
                    ' method returns Nothing.
                    Do While reader.Read
                        identityUserOut = New IdentityUser With {.Username = reader.GetString(0), .FullName = reader.GetString(1)}
                    Loop
                End Using

            End Using
        End Using

        Return identityUserOut
    End Function

    Public Function GetRoles(username As String) As IEnumerable(Of String)
        ' Comes back empty rather than Nothing when the user has no roles or does not exist.
        Dim outRoles As IList(Of String) = New List(Of String)
        DalDataStore.DataSource = My.Settings.InFoDatUserFile
        Dim builder As New OleDbConnectionStringBuilder(DalDataStore.ConnectionString)

        Using Connection As New OleDbConnection(builder.ConnectionString)

            Connection.Open()
            Using Command As OleDbCommand = Connection.CreateCommand
                Command.CommandType = CommandType.Text
                Command.CommandText = "SELECT RoleName FROM UserRoles WHERE UserName=?"
                Command.Parameters.AddWithValue("UserName", If(username, String.Empty))

                Using reader As OleDbDataReader = Command.ExecuteReader
                    Do While reader.Read
                        outRoles.Add(reader.GetString(0)) 'RoleName - role column index 0 in db
                    Loop
                End Using

            End Using
        End Using

        Return outRoles

    End Function
#End Region

End Class
