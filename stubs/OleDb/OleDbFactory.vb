' Stand-in for System.Data.OleDb.OleDbFactory (Jet OLE DB is not available under Mono): the provider factory that
' Bofrp's DalFactory and the C1 report data source reach by reflection (its Shared Instance field), making the SQLite-backed
' OleDb stand-in types.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbFactory
        Inherits DbProviderFactory

        Public Shared ReadOnly Instance As New OleDbFactory()

        Private Sub New()
        End Sub

        Public Overrides Function CreateConnection() As DbConnection
            Return New OleDbConnection()
        End Function

        Public Overrides Function CreateCommand() As DbCommand
            Return New OleDbCommand()
        End Function

        Public Overrides Function CreateConnectionStringBuilder() As DbConnectionStringBuilder
            Return New OleDbConnectionStringBuilder()
        End Function

        Public Overrides Function CreateParameter() As DbParameter
            Return New OleDbParameter()
        End Function

    End Class

End Namespace
