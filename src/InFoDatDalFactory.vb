' Gives the base DalFactory connection strings taken from a data store, so data-access code
' connects to that store's database.
Imports Bofrp.Core.Data

Public Class InFoDatDalFactory : Inherits DalFactory

    Private FactoryDataStore As IDataStore

    Sub New(ByVal assemblyName As String, ByVal dataStore As IDataStore)
        MyBase.New(assemblyName)
        FactoryDataStore = dataStore
    End Sub

    Public Overrides Function CreateConnectionStringBuilder() As System.Data.Common.DbConnectionStringBuilder
        ' The provider comes from the factory; only the connection string comes from the data
        ' store.
        Dim Builder = DotNetProviderFactory.CreateConnectionStringBuilder

        Builder.ConnectionString = FactoryDataStore.ConnectionString

        Return Builder
    End Function

End Class
