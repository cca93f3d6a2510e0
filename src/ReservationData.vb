' Runs one OLE DB query that lists the reservations of a single region, joining Regions to
' Agencies to Reservations, and returns the still-open reader sorted by forest name. The
' connection then belongs to that reader, so the caller must close the reader to release it.
Imports System.Data.OleDb
Imports System.Text
Imports Bofrp.Core.Data
Imports Csla.Data

Public Class ReservationData
    Inherits DataProvider
    Implements IReservationData

#Region " Public Construction "

    Public Sub New()
    End Sub

    Public Sub New(connectionString As String)
        MyBase.New(connectionString)
    End Sub

#End Region

#Region " IReservationData Implementation "

    Public Function FetchReservationListForRegionCode(regionCode As String) As IDataReader Implements IReservationData.FetchReservationListForRegionCode
        Dim selectQuery As New StringBuilder

        selectQuery.AppendLine("SELECT ")
        selectQuery.AppendLine("Reservations.ReservationCode, ")
        selectQuery.AppendLine("Reservations.ForestName, ")
        selectQuery.AppendLine("Regions.RegionCode ")
        selectQuery.AppendLine("FROM Regions ")

        selectQuery.AppendLine("INNER JOIN (Agencies ")
        selectQuery.AppendLine("INNER JOIN Reservations ")
        selectQuery.AppendLine("ON Agencies.AgencyID = Reservations.AgencyID) ")
        selectQuery.AppendLine("ON Regions.RegionID = Agencies.RegionID ")
        ' OLE DB binds parameters by position, so this single ? takes the one value added below,
        ' whatever name that value is given.
        selectQuery.Append("WHERE Regions.RegionCode = ?")
        selectQuery.AppendLine()
        selectQuery.AppendLine("ORDER BY ForestName;")

        Dim dr As IDataReader

        Dim cn As New OleDbConnection(ConnectionString)
        Try
            cn.Open()
            Using cmd As OleDbCommand = cn.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = selectQuery.ToString()
                cmd.Parameters.AddWithValue("@RegionCode", If(regionCode, String.Empty))
                ' CloseConnection ties the connection's lifetime to the reader, which is why cn
                ' sits outside a Using block.
                dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            End Using
        Catch
            ' This runs only before a reader exists, when nothing else holds the connection, so
            ' the connection is released here before rethrowing.
            cn.Dispose()
            Throw
        End Try

        Return dr
    End Function

#End Region

End Class
