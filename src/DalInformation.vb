''' <summary>
''' Supplies data-access settings through IDalInformation: the provider invariant name
''' System.Data.OleDb and a preset dictionary holding only Provider = Microsoft.Jet.OLEDB.4.0, built
''' once in the constructor. The property returns that same dictionary, so a change made by any
''' caller shows in every later read.
''' </summary>
Public Class DalInformation
    Implements Bofrp.Core.Data.IDalInformation

    Private DalConnectionStringPropertyPresets As Dictionary(Of String, String)

    Public Sub New()
        DalConnectionStringPropertyPresets = New Dictionary(Of String, String)
        DalConnectionStringPropertyPresets.Add("Provider", "Microsoft.Jet.OLEDB.4.0")
    End Sub

    Public ReadOnly Property ConnectionStringPropertyPresets As System.Collections.Generic.Dictionary(Of String, String) _
        Implements Bofrp.Core.Data.IDalInformation.ConnectionStringPropertyPresets
        Get
            Return DalConnectionStringPropertyPresets
        End Get
    End Property

    Public ReadOnly Property DotNetInvariantName As String Implements Bofrp.Core.Data.IDalInformation.DotNetInvariantName
        Get
            Return "System.Data.OleDb"
        End Get
    End Property
End Class
