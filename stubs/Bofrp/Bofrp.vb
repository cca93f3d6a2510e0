' Stand-in for the in-house Bofrp.Core.Data library (not obtainable here): only the members InFoDat calls.
' DalFactory finds, by reflection in the assembly it is given, the IDalInformation class (its invariant name
' gives the provider factory) and the class implementing each data-provider interface asked for.
Imports System.Data.Common
Imports System.Reflection

Namespace Bofrp.Core.Data

    Public Interface IDataStore
        ReadOnly Property ConnectionString As String
    End Interface

    Public Interface IDalInformation
        ReadOnly Property ConnectionStringPropertyPresets As Dictionary(Of String, String)
        ReadOnly Property DotNetInvariantName As String
    End Interface

    Public Interface IDalFactory
        Function CreateDataProvider(Of T As Class)(connectionString As String) As T
        Function CreateDataProvider(Of T As Class)() As T
        Function CreateConnectionStringBuilder() As DbConnectionStringBuilder
    End Interface

    Public Class DalFactory
        Implements IDalFactory

        Private ReadOnly DalAssembly As Assembly
        Protected ReadOnly DotNetProviderFactory As DbProviderFactory

        Public Sub New(assemblyName As String)
            DalAssembly = Assembly.Load(assemblyName)
            Dim infoType = DalAssembly.GetTypes().First(Function(t) GetType(IDalInformation).IsAssignableFrom(t) AndAlso Not t.IsAbstract)
            Dim invariantName = DirectCast(Activator.CreateInstance(infoType), IDalInformation).DotNetInvariantName
            ' A provider compiled into the program under the invariant name's namespace comes first:
            ' under Mono DbProviderFactories cannot hand out a replacement for System.Data.OleDb.
            Dim local = DalAssembly.GetTypes().FirstOrDefault(Function(t) t.Namespace = invariantName AndAlso GetType(DbProviderFactory).IsAssignableFrom(t))
            If local IsNot Nothing Then
                DotNetProviderFactory = DirectCast(local.GetField("Instance", BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing), DbProviderFactory)
            Else
                DotNetProviderFactory = DbProviderFactories.GetFactory(invariantName)
            End If
        End Sub

        Public Function CreateDataProvider(Of T As Class)(connectionString As String) As T Implements IDalFactory.CreateDataProvider
            Dim providerType = DalAssembly.GetTypes().First(Function(c) c.IsClass AndAlso Not c.IsAbstract AndAlso GetType(T).IsAssignableFrom(c))
            Return DirectCast(Activator.CreateInstance(providerType, connectionString), T)
        End Function

        Public Function CreateDataProvider(Of T As Class)() As T Implements IDalFactory.CreateDataProvider
            Return CreateDataProvider(Of T)(CreateConnectionStringBuilder().ConnectionString)
        End Function

        Public Overridable Function CreateConnectionStringBuilder() As DbConnectionStringBuilder Implements IDalFactory.CreateConnectionStringBuilder
            Return DotNetProviderFactory.CreateConnectionStringBuilder()
        End Function
    End Class

    Public Class DataProvider
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace Bofrp.Core.Data.ConnectionStringBuilders
    ' Imported by the program but nothing is used from it.
    Public NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
