' Stand-in for ComponentOne C1.C1Preview.DataBinding (not obtainable here): data sources, data sets with their SQL,
' row-group bindings and aggregates, as the 20 reports use them. A data set's query runs at Generate through the
' provider its data source names: OleDb/ADO through the OleDb replacement compiled into the program.
Imports System.Data.Common
Imports System.Reflection

Namespace C1.C1Preview.DataBinding

    Public Enum DataProviderEnum
        OleDb
        ADO
        Sql
        SqlDataProvider
    End Enum

    ''' <summary>Which records an aggregate covers: Group/Grouping the current group value's records, and None too on a
    ''' grouped binding (there, the last group's once the group has been laid out); None on an ungrouped binding and
    ''' Total every record of the binding; All/Running the records from the first up to the current group (a running
    ''' value).</summary>
    Public Enum RunningEnum
        [None]
        [Group]
        Grouping
        Total
        All
        Running
    End Enum

    Public Enum AggregateFuncEnum
        Sum
        Count
        Max
    End Enum

    Public Class DataSource
        Friend ReadOnly Provider As DataProviderEnum
        Friend ReadOnly ConnectionString As String

        Public Sub New(provider As DataProviderEnum, connectionString As String)
            Me.Provider = provider
            Me.ConnectionString = connectionString
        End Sub

        Friend Function CreateConnection() As DbConnection
            Dim factory As DbProviderFactory
            If Provider = DataProviderEnum.Sql OrElse Provider = DataProviderEnum.SqlDataProvider Then
                factory = System.Data.SqlClient.SqlClientFactory.Instance
            Else
                factory = OleDbFactory()
            End If
            Dim connection = factory.CreateConnection()
            connection.ConnectionString = ConnectionString
            Return connection
        End Function

        ''' <summary>The program's own System.Data.OleDb.OleDbFactory (not System.Data's, which does nothing under Mono).</summary>
        Private Shared Function OleDbFactory() As DbProviderFactory
            For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                If asm.GetName().Name = "System.Data" Then Continue For
                Dim t = asm.GetType("System.Data.OleDb.OleDbFactory", False)
                If t Is Nothing Then Continue For
                Dim flags = BindingFlags.Public Or BindingFlags.Static
                Dim field = t.GetField("Instance", flags)
                If field IsNot Nothing Then Return DirectCast(field.GetValue(Nothing), DbProviderFactory)
                Dim prop = t.GetProperty("Instance", flags)
                If prop IsNot Nothing Then Return DirectCast(prop.GetValue(Nothing), DbProviderFactory)
            Next
            Return DbProviderFactories.GetFactory("System.Data.OleDb")
        End Function
    End Class

    Public Class QueryParameter
        Friend ReadOnly Name As String
        Friend ReadOnly Value As Object

        Public Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class DataQuery
        Friend Text As String
        Public ReadOnly Property Parameters As New List(Of QueryParameter)
    End Class

    Public Class DataSet
        Friend ReadOnly Source As DataSource
        Friend ReadOnly Rows As New List(Of DataRecord)
        Friend ReadOnly FieldIndex As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

        Public Property Name As String
        Public ReadOnly Property Query As New DataQuery
        ''' <summary>Field names; filled when Generate runs the query.</summary>
        Public ReadOnly Property Fields As New List(Of String)

        Public Sub New(dataSource As DataSource, query As String)
            Source = dataSource
            Me.Query.Text = query
        End Sub

        Friend Sub Load()
            Rows.Clear()
            Fields.Clear()
            FieldIndex.Clear()
            Using connection = Source.CreateConnection()
                connection.Open()
                Using command = connection.CreateCommand()
                    command.CommandText = Query.Text
                    For Each p In Query.Parameters
                        Dim parameter = command.CreateParameter()
                        parameter.ParameterName = p.Name
                        parameter.Value = p.Value
                        command.Parameters.Add(parameter)
                    Next
                    Using reader = command.ExecuteReader()
                        For i = 0 To reader.FieldCount - 1
                            Fields.Add(reader.GetName(i))
                            If Not FieldIndex.ContainsKey(reader.GetName(i)) Then FieldIndex(reader.GetName(i)) = i
                        Next
                        While reader.Read()
                            Dim values(reader.FieldCount - 1) As Object
                            For i = 0 To values.Length - 1
                                values(i) = reader.GetValue(i)
                            Next
                            Rows.Add(New DataRecord(Me, values))
                        End While
                    End Using
                End Using
            End Using
        End Sub
    End Class

    Friend Class DataRecord
        Private ReadOnly Owner As DataSet
        Private ReadOnly Values As Object()

        Public Sub New(owner As DataSet, values As Object())
            Me.Owner = owner
            Me.Values = values
        End Sub

        ''' <summary>A field's value; a database Null reads as Nothing.</summary>
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim i As Integer
                If Not Owner.FieldIndex.TryGetValue(name, i) Then Throw New ArgumentException("No field " & name)
                Return If(TypeOf Values(i) Is DBNull, Nothing, Values(i))
            End Get
        End Property
    End Class

    Public Class GroupingInfo
        Public ReadOnly Property Expressions As New List(Of String)
    End Class

    Public Class C1DataBinding
        ''' <summary>The DataSet the group repeats over.</summary>
        Public Property DataSource As Object
        Public ReadOnly Property Grouping As New GroupingInfo

        ' Set while Generate expands the group: the records it repeats over, those of the current
        ' group value (on a grouped binding, the last one's once laid out), and the index in Range of the last
        ' record reached so far.
        Friend Range As List(Of DataRecord)
        Friend Current As List(Of DataRecord)
        Friend RunEnd As Integer = -1
    End Class

    Public Class [Aggregate]
        Friend ReadOnly Name As String
        Friend ReadOnly Expression As String
        Friend ReadOnly Binding As C1DataBinding
        Friend ReadOnly Running As RunningEnum
        Friend ReadOnly Func As AggregateFuncEnum

        Public Sub New(name As String, expression As String, dataBinding As C1DataBinding,
                       Optional running As RunningEnum = RunningEnum.None, Optional func As AggregateFuncEnum = AggregateFuncEnum.Sum)
            Me.Name = name
            Me.Expression = expression
            Binding = dataBinding
            Me.Running = running
            Me.Func = func
        End Sub

        Friend Function Records() As IEnumerable(Of DataRecord)
            Dim all = If(Binding.Range, If(TryCast(Binding.DataSource, DataSet)?.Rows, New List(Of DataRecord)))
            Select Case Running
                Case RunningEnum.Group, RunningEnum.Grouping
                    Return If(Binding.Current, all)
                Case RunningEnum.None
                    Return If(Binding.Grouping.Expressions.Count > 0, If(Binding.Current, all), all)
                Case RunningEnum.All, RunningEnum.Running
                    Return all.Take(Binding.RunEnd + 1)
                Case Else
                    Return all
            End Select
        End Function
    End Class

    Public Class AggregateCollection
        Inherits List(Of [Aggregate])

        Friend Function Named(name As String) As [Aggregate]
            Dim found = LastOrDefault(Function(a) String.Equals(a.Name, name, StringComparison.OrdinalIgnoreCase))
            If found Is Nothing Then Throw New ArgumentException("No aggregate " & name)
            Return found
        End Function
    End Class

    Public Class DataSourceCollection
        Inherits List(Of DataSource)

        ''' <summary>Returns the index of the added source.</summary>
        Public Shadows Function Add(source As DataSource) As Integer
            MyBase.Add(source)
            Return Count - 1
        End Function
    End Class

    Public Class DataSetCollection
        Inherits List(Of DataSet)

        Default Public Overloads ReadOnly Property Item(name As String) As DataSet
            Get
                Return LastOrDefault(Function(d) String.Equals(d.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class DataSchema
        Public ReadOnly Property DataSources As New DataSourceCollection
        Public ReadOnly Property DataSets As New DataSetCollection
        Public ReadOnly Property Aggregates As New AggregateCollection
    End Class

End Namespace
