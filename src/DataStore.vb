' Wraps a Jet OLE DB database file behind IInFoDatDataStore. Setting DataSource rebuilds the
' connection string, and each method that touches the database opens its own short-lived
' connection from it, so no connection is held between calls. The Load methods read schema tables
' into cached fields that AllTables, AllColumns and the type lookup read back, so LoadColumnList
' must run before GetDataTypeNameForColumnName. Dispose releases those cached tables.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports log4net

''' <summary>
''' This class represents the application's datastore
''' <example>
''' <code lang="vb.net">
''' Dim store as IInFoDatDataStore = 
'''     new DataStore(){.DataSource = "D:\Scratch\DB\Database.mdb"}
''' if store.CanConnectToDataSource then
'''     store.LoadTableList
''' End If
''' </code>
''' </example>
''' </summary>
Public Class DataStore : Implements IInFoDatDataStore
    
    ' Local constants
    Private Const ProviderString As String = "Microsoft.Jet.OLEDB.4.0"

    ''' <summary>
    ''' Holds the provider and file path; its ConnectionString, exposed by the ConnectionString
    ''' property, is what every connection in this class is opened with.
    ''' </summary>
    Private ReadOnly DataStoreConnectionStringBuilder As New OleDbConnectionStringBuilder

    ' Backing fields for properties
    Private DataStoreDataSource As String
    ''' <summary>
    ''' Cached schema results: Nothing until the matching Load method runs, and replaced wholesale
    ''' by each later run.
    ''' </summary>
    Private DataStoreAllTables As DataTable
    Private DataStoreAllColumns As DataTable
    Private DataStoreDataTypes As DataTable

    ''' <summary>
    ''' GetCurrentMethod runs in the field initializer, so DeclaringType is DataStore and the logger
    ''' is named after this class.
    ''' </summary>
    Private Logger As ILog = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType)

#Region " Properties "
    Public Overridable Property DataSource() As String Implements IInFoDatDataStore.DataSource
        Get
            Return DataStoreDataSource
        End Get
        Set(ByVal Value As String)
            DataStoreDataSource = Value
            ' Rebuilding here keeps ConnectionString in step with the path, since nothing else in
            ' the class calls ConfigureStringBuilder.
            ConfigureStringBuilder()
        End Set
    End Property

    ''' <summary>
    ''' Gets a string representing the directory containing the data store
    ''' </summary>
    ''' <value>The application data directory</value>
    ''' <returns>A string representing the directory containing the data store</returns>
    Public Overridable ReadOnly Property DataSourceLocation() As String Implements IInFoDatDataStore.DataSourceLocation
        Get
            ' For D:\Scratch\DB\Database.mdb this yields D:\Scratch\DB, while DataSourceName below
            ' yields Database.mdb.
            Return Path.GetDirectoryName(DataSource)
        End Get
    End Property

    Public Overridable ReadOnly Property DataSourceName() As String Implements IInFoDatDataStore.DataSourceName
        Get
            Return Path.GetFileName(DataSource)
        End Get
    End Property

    ' Exposes the connection string of the OleDbConnectionStringBuilder
    Public Overridable ReadOnly Property ConnectionString() As String Implements IInFoDatDataStore.ConnectionString
        Get
            Return DataStoreConnectionStringBuilder.ConnectionString
        End Get
    End Property
#End Region

#Region " Methods "
    Private Sub ConfigureStringBuilder()
        Logger.Debug("X---X ConfigureStringBuilder - Start")

        ' Configure the OleDbConnectionStringBuilder
        DataStoreConnectionStringBuilder.Provider = ProviderString
        ' The provider is reset along with the path each time, so the builder always pairs the Jet
        ' provider with the current file.
        DataStoreConnectionStringBuilder.DataSource = DataSource

        Logger.Debug("X---X ConfigureStringBuilder - End")
    End Sub

#Region " Properties "
    Public Overridable ReadOnly Property AllTables() As DataTable Implements IInFoDatDataStore.AllTables
        Get
            Return DataStoreAllTables
        End Get
    End Property

    Public Overridable ReadOnly Property AllColumns() As DataTable Implements IInFoDatDataStore.AllColumns
        Get
            Return DataStoreAllColumns
        End Get
    End Property
#End Region

#Region " Methods "
    Public Overridable Function CanConnectToDataSource() As Boolean Implements IInFoDatDataStore.CanConnectToDataSource
        ''' <include file='DocumentationSource/DocumentationText.vb.xml' path='InFoDatDoclib/Access/Methods[@name="CanConnectToDB"]/overview/*'/>
        Logger.Debug("X---X CanConnectToDataSource - Start")

        ' Do we have a data source string?
        If String.IsNullOrEmpty(DataSource) Then
            Logger.Debug("CanConnectToDataSource - False")
            Logger.Debug("X---X CanConnectToDataSource - End")
            Return False
        End If

        ' The connection serves only as a probe and is closed by Using, even on the Return inside
        ' Catch. Any exception from Open, such as a missing file or an unavailable provider, is
        ' reported as False rather than thrown.
        Using Conn As New OleDbConnection(ConnectionString)
            Try
                Conn.Open()
            Catch Ex As Exception
                Logger.Debug("CanConnectToDataSource - False")
                Logger.Debug("X---X CanConnectToDataSource - End")

                Return False
            End Try
        End Using

        Logger.Debug("CanConnectToDataSource - True")
        Logger.Debug("X---X CanConnectToDataSource - End")

        Return True
    End Function

    Public Overridable Sub LoadTableList() Implements IInFoDatDataStore.LoadTableList
        ''' <include file='DocumentationSource/DocumentationText.vb.xml' path='InFoDatDoclib/Access/Methods[@name="BuildTblList"]/overview/*'/>
        Logger.Debug("X---X LoadTableList - Start")

        ' SchemaArray(3) declares four restrictions (catalog, schema, name, type). The first three
        ' stay Nothing so they don't filter, and index 3 limits the results to the Table type,
        ' leaving other table types out.
        Dim SchemaArray(3) As String
        Using Conn As New OleDbConnection(ConnectionString)
            ' Unlike CanConnectToDataSource, a failed Open here propagates to the caller.
            Conn.Open()
            SchemaArray(3) = "Table"

            DataStoreAllTables = Conn.GetSchema("Tables", SchemaArray)
        End Using

        Logger.Debug("X---X LoadTableList - End")
    End Sub

    Public Overridable Sub LoadColumnList() Implements IInFoDatDataStore.LoadColumnList
        ''' <include file='DocumentationSource/DocumentationText.vb.xml' path='InFoDatDoclib/Access/Methods[@name="BuildColList"]/overview/*'/>
        Logger.Debug("X---X LoadColumnList - Start")

        Using Conn As New OleDbConnection(ConnectionString)
            Conn.Open()

            ' No restrictions are given, so columns of every table come back;
            ' GetDataTypeNameForColumnName searches these rows by Table_Name and Column_Name.
            DataStoreAllColumns = Conn.GetSchema("Columns")
        End Using

        Logger.Debug("X---X LoadColumnList - End")
    End Sub

    Public Overridable Sub LoadDataTypeList() Implements IInFoDatDataStore.LoadDataTypeList
        ''' <include file='DocumentationSource/DocumentationText.vb.xml' path='InFoDatDoclib/Access/Methods[@name="BuildDataTypeList"]/overview/*'/>
        Logger.Debug("X---X LoadDataTypeList - Start")

        Using Conn As New OleDbConnection(ConnectionString)
            Conn.Open()

            ' NativeDataType in these rows holds the same numeric codes as Data_Type in the column
            ' list, which is what links the two lists.
            DataStoreDataTypes = Conn.GetSchema("DataTypes")
        End Using

        Logger.Debug("X---X LoadDataTypeList - End")
    End Sub

    Public Overridable Function GetDataTypeNameForColumnName(ByVal tableName As String, ByVal columnName As String) As String Implements IInFoDatDataStore.GetDataTypeNameForColumnName
        Logger.Debug("X---X GetDataTypeNameForColumnName - Start")

        ' Matching uses String.Equals, so names must match case exactly. DataStoreAllColumns must
        ' already have been loaded by LoadColumnList, because this method does not load it.
        Dim DataTypeIDs = From ColumnRow In DataStoreAllColumns _
        Where ColumnRow("Table_Name").ToString.Equals(tableName) AndAlso ColumnRow("Column_Name").ToString.Equals(columnName) _
        Select CInt(ColumnRow("Data_Type"))

        ' Data types are loaded lazily on first use and then kept for later lookups.
        If DataStoreDataTypes Is Nothing Then LoadDataTypeList()

        ' DataTypeIDs is a deferred query, so DataTypeIDs.First runs again for each data-type row
        ' tested, and it throws if the table and column pair is not found.
        Dim TypeNames = From TypeRow In DataStoreDataTypes _
        Where CInt(TypeRow("NativeDataType")).Equals(DataTypeIDs.First) _
        Select CStr(TypeRow("TypeName"))

        Logger.Debug("X---X GetDataTypeNameForColumnName - End")

        ' First throws InvalidOperationException when no data type has that native code; when
        ' several share it, the first in schema order wins.
        Return TypeNames.First
    End Function

    Public Overridable Sub ExecuteSQLCommand(ByVal commandText As String) Implements IInFoDatDataStore.ExecuteSQLCommand
        Logger.Debug("X---X ExecuteSQLCommand - Start")

        Using Conn As New OleDbConnection(ConnectionString)
            Conn.Open()

            ' commandText runs exactly as given, with no parameters, and the affected-row count
            ' from ExecuteNonQuery is discarded.
            Using Command As OleDbCommand = Conn.CreateCommand
                Command.CommandType = CommandType.Text
                Command.CommandText = commandText

                Command.ExecuteNonQuery()
            End Using
        End Using

        Logger.Debug("X---X ExecuteSQLCommand - End")
    End Sub
#End Region

#Region " IDisposable Support "
    ''' <summary>
    ''' Set after the first Dispose, so repeated calls skip the cleanup.
    ''' </summary>
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        Logger.Debug("X---X Dispose - Start")

        If Not Me.disposedValue Then
            ' The DataTables are disposed only on an explicit Dispose call; the fields are cleared
            ' either way.
            If disposing Then
                If DataStoreAllTables IsNot Nothing Then DataStoreAllTables.Dispose()
                If DataStoreAllColumns IsNot Nothing Then DataStoreAllColumns.Dispose()
                If DataStoreDataTypes IsNot Nothing Then DataStoreDataTypes.Dispose()
            End If

            DataStoreAllTables = Nothing
            DataStoreAllColumns = Nothing
            DataStoreDataTypes = Nothing
        End If
        Me.disposedValue = True

        Logger.Debug("X---X Dispose - End")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Logger.Debug("X---X Dispose - Start")

        Dispose(True)
        GC.SuppressFinalize(Me)

        Logger.Debug("X---X Dispose - End")
    End Sub
#End Region
#End Region

End Class
