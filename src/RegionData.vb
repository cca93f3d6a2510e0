Imports Bofrp.Core.Data.ConnectionStringBuilders
Imports Csla.Data
Imports Bofrp.Core.Data
Imports System.Data.OleDb
Imports System.Text

Public Class RegionData : Inherits DataProvider
  Implements IRegionData

 Public Sub New()
 End Sub

  Public Sub New(ByVal connectionString As String)
    MyBase.New(connectionString)    
  End Sub

  Private DataConnectionManager As ConnectionManager(Of OleDbConnection)


  ''' <summary>
  ''' Returns an open reader with rows ordered by RegionName, so any list filled from it keeps that
  ''' order. The caller must read and dispose it.
  ''' </summary>
  Public Function FetchInfoList() As IDataReader Implements IRegionData.FetchInfoList

    Dim sql As New StringBuilder

    sql.Append("SELECT * FROM Regions ORDER BY RegionName;")

    ' False tells the manager that ConnectionString is a full connection string, not a
    ' configuration name.
    DataConnectionManager = ConnectionManager(Of OleDbConnection).GetManager(ConnectionString,False)

    Using CommandManager As OleDbCommand = DataConnectionManager.Connection.CreateCommand()

      CommandManager.CommandType = CommandType.Text
      CommandManager.CommandText = sql.ToString

      Return CommandManager.ExecuteReader()
    End Using
  End Function
End Class
