''' <summary>
''' Defines the apis of the data store the application context holds (implemented by DataStore).
''' </summary>
Public Interface IInFoDatDataStore
    Inherits Bofrp.Core.Data.IDataStore, IDisposable

    Property DataSource() As String
    ReadOnly Property DataSourceLocation() As String
    ReadOnly Property DataSourceName() As String
    ReadOnly Property AllTables() As DataTable
    ReadOnly Property AllColumns() As DataTable
    Function CanConnectToDataSource() As Boolean
    Sub LoadTableList()
    Sub LoadColumnList()
    Sub LoadDataTypeList()
    Function GetDataTypeNameForColumnName(ByVal tableName As String, ByVal columnName As String) As String
    Sub ExecuteSQLCommand(ByVal commandText As String)
End Interface
