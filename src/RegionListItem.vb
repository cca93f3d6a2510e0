' Holds one read-only region record (its id, code and name), which is filled once from the current
' row of a data reader. RegionList calls GetRegionListItem for each row, and the child data portal
' then runs Child_Fetch to copy three columns into the registered properties. The setters are
' private, so after loading the values can change only through LoadProperty inside this class.
Imports Csla
Imports Csla.Data
Imports Csla.Validation

<Serializable()> _
Public Class RegionListItem : Inherits ReadOnlyBase(Of RegionListItem)
  Implements IRegionListItem

  ''' <summary>
  ''' The lambda names the property to register, which gives CSLA its name for the PropertyInfo
  ''' metadata that the getter and the loader use.
  ''' </summary>
  Public Shared ReadOnly IdProperty As PropertyInfo(Of System.Guid) = RegisterProperty(Of System.Guid)(Function(p) p.Id)
  ''' <summary>
  ''' The attribute marks Id as the primary key and identity field for data-binding tools.
  ''' </summary>
  <System.ComponentModel.DataObjectField(True, True)> _
  Public Property Id() As System.Guid Implements IRegionListItem.Id
    Get
      Return GetProperty(IdProperty)
    End Get
    Private Set(ByVal value As System.Guid)
      LoadProperty(IdProperty, value)
    End Set
  End Property
  Public Shared ReadOnly RegionCodeProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(c) c.RegionCode)
  Public Property RegionCode() As String Implements IRegionListItem.RegionCode
    Get
      Return GetProperty(RegionCodeProperty)
    End Get
    Private Set(ByVal value As String)
      LoadProperty(RegionCodeProperty, value)
    End Set
  End Property
  Public Shared ReadOnly NameProperty As PropertyInfo(Of String) = RegisterProperty(Of String)(Function(p) p.Name)
  Public Property Name() As String Implements IRegionListItem.Name
    Get
      Return GetProperty(NameProperty)
    End Get
    Private Set(ByVal value As String)
      LoadProperty(NameProperty, value)
    End Set
  End Property

  Protected Overrides Sub AddBusinessRules()
  End Sub

  Public Shared Sub AddObjectAuthorizationRules()
  End Sub


  ''' <summary>
  ''' childData is typed as IDataReader, but Child_Fetch accepts only a SafeDataReader, so callers
  ''' must pass the SafeDataReader wrapper, as RegionList does.
  ''' </summary>
  Friend Shared Function GetRegionListItem(ByVal childData As IDataReader) As RegionListItem
    Return DataPortal.FetchChild(Of RegionListItem)(childData)
  End Function
  Private Sub New()
    ' prevent direct creation
  End Sub

  ''' <summary>
  ''' This maps the reader columns RegionId, RegionCode and RegionName to the properties;
  ''' SafeDataReader returns defaults such as an empty string in place of database nulls.
  ''' </summary>
  Private Overloads Sub Child_Fetch(ByVal childData As SafeDataReader)
    ' child data portal operation
    With childData
      LoadProperty(IdProperty, .GetGuid("RegionId"))
      LoadProperty(RegionCodeProperty, .GetString("RegionCode"))
      LoadProperty(NameProperty, .GetString("RegionName"))
    End With
  End Sub
End Class
