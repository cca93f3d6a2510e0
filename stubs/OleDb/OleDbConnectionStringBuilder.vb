' Stand-in for System.Data.OleDb.OleDbConnectionStringBuilder (Jet OLE DB is not available under Mono):
' keeps the Jet form "Provider=...;Data Source=path"; OleDbConnection opens the file named by Data Source with SQLite.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public Class OleDbConnectionStringBuilder
        Inherits DbConnectionStringBuilder

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property Provider As String
            Get
                Return Text("Provider")
            End Get
            Set(value As String)
                Me("Provider") = value
            End Set
        End Property

        Public Property DataSource As String
            Get
                Return Text("Data Source")
            End Get
            Set(value As String)
                Me("Data Source") = value
            End Set
        End Property

        Private Function Text(keyword As String) As String
            Dim value As Object = Nothing
            If TryGetValue(keyword, value) AndAlso value IsNot Nothing Then Return value.ToString()
            Return String.Empty
        End Function

    End Class

End Namespace
