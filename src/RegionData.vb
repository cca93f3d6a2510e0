' Returns every row of the Regions table, sorted by region name, as an open OleDb data reader. The
' reader owns its connection, so the caller must dispose the reader to close that connection.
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



  Public Function FetchInfoList() As IDataReader Implements IRegionData.FetchInfoList

    Dim sql As New StringBuilder

    sql.Append("SELECT * FROM Regions ORDER BY RegionName;")

    Dim cn As New OleDbConnection(ConnectionString)
    Try
      cn.Open()
      Using CommandManager As OleDbCommand = cn.CreateCommand()

        CommandManager.CommandType = CommandType.Text
        CommandManager.CommandText = sql.ToString

        ' CloseConnection ties the connection's lifetime to the returned reader, so the connection
        ' stays open after this method returns and closes when the caller closes the reader.
        Return CommandManager.ExecuteReader(CommandBehavior.CloseConnection)
      End Using
    Catch
      ' This runs only if opening the connection or executing the query throws, so that a failed
      ' call does not leave the connection open; the original exception is then rethrown.
      cn.Dispose()
      Throw
    End Try
  End Function
End Class
