''' <summary>
''' Wraps a private Generic.List, created once in the constructor, and meets IList by forwarding
''' every member straight to it. Ordering, duplicates, equality in Contains, IndexOf and Remove, and
''' the exceptions for bad indexes therefore all follow List(Of T). The class's type parameter is
''' itself named ICFAReportChartInfoItem, so inside this class that name means whatever item type
''' the caller supplies, not the interface. Nothing limits items to types that implement that
''' interface. IsReadOnly always reports False. Both GetEnumerator methods return the inner list's
''' enumerator, which fails if the list changes during enumeration.
''' </summary>
Public Class CFAReportChartList(Of ICFAReportChartInfoItem)
    Implements Generic.IList(Of ICFAReportChartInfoItem)

    Private cfaList As Generic.List(Of ICFAReportChartInfoItem)

    Public Sub New()
        cfaList = New Generic.List(Of ICFAReportChartInfoItem)
    End Sub

    Public Sub Add(ByVal item As ICFAReportChartInfoItem) Implements System.Collections.Generic.ICollection(Of ICFAReportChartInfoItem).Add
        cfaList.Add(item)
    End Sub

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of ICFAReportChartInfoItem).Clear
        cfaList.Clear()
    End Sub

    Public Function Contains(ByVal item As ICFAReportChartInfoItem) As Boolean Implements System.Collections.Generic.ICollection(Of ICFAReportChartInfoItem).Contains
        Return cfaList.Contains(item)
    End Function

    Public Sub CopyTo(ByVal array() As ICFAReportChartInfoItem, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of ICFAReportChartInfoItem).CopyTo
        cfaList.CopyTo(array, arrayIndex)
    End Sub
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of ICFAReportChartInfoItem) Implements System.Collections.Generic.IEnumerable(Of ICFAReportChartInfoItem).GetEnumerator
        Return cfaList.GetEnumerator
    End Function
    Function GetBaseEnumerator() As Collections.IEnumerator Implements IEnumerable.GetEnumerator
        Return cfaList.GetEnumerator
    End Function
    Public Function IndexOf(ByVal item As ICFAReportChartInfoItem) As Integer Implements System.Collections.Generic.IList(Of ICFAReportChartInfoItem).IndexOf
        Return cfaList.IndexOf(item)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal item As ICFAReportChartInfoItem) Implements System.Collections.Generic.IList(Of ICFAReportChartInfoItem).Insert
        cfaList.Insert(index, item)
    End Sub

    Public Overloads Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of ICFAReportChartInfoItem).RemoveAt
        cfaList.RemoveAt(index)
    End Sub

    Public Overloads Function Remove(ByVal item As ICFAReportChartInfoItem) As Boolean Implements System.Collections.Generic.ICollection(Of ICFAReportChartInfoItem).Remove
        Return cfaList.Remove(item)
    End Function

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of ICFAReportChartInfoItem).IsReadOnly
        Get
            Return False
        End Get
    End Property

    Public Property Item(ByVal index As Integer) As ICFAReportChartInfoItem Implements System.Collections.Generic.IList(Of ICFAReportChartInfoItem).Item
        Get
            Return cfaList.Item(index)
        End Get
        Set(ByVal value As ICFAReportChartInfoItem)
            cfaList.Item(index) = value
        End Set
    End Property


    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of ICFAReportChartInfoItem).Count
        Get
            Return cfaList.Count
        End Get
    End Property

End Class
