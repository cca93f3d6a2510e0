Imports InFoDat

Public Class DataStoreTests

    ''' <summary>
    ''' A missing file must report false, and the check must not create it.
    ''' </summary>
    <Fact>
    Public Sub CanConnectOnlyToAnExistingDataStore()
        Dim store As String = MakeDataFiles()
        Assert.True(New DataStore With {.DataSource = store}.CanConnectToDataSource())
        Assert.False(New DataStore With {.DataSource = store & ".missing"}.CanConnectToDataSource())
        Assert.False(System.IO.File.Exists(store & ".missing"))
    End Sub

    <Fact>
    Public Sub StartCommandMakesTheDataFilesOnceAndKeepsWhatWasSaved()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "infodat-start-" & Guid.NewGuid().ToString("N"))
        ' Runs the data script with sh and waits for it to exit, so the files exist before they
        ' are queried.
        Dim makeData As Action = Sub() Process.Start(New ProcessStartInfo("sh", $"""{RepositoryRoot}/stubs/data/make-data.sh"" ""{folder}""") With {.UseShellExecute = False}).WaitForExit()
        Dim query As Func(Of String, Object) =
            Function(sql)
                Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(folder, "InFoDat.mdb"))
                    connection.Open()
                    Return New Mono.Data.Sqlite.SqliteCommand(sql, connection).ExecuteScalar()
                End Using
            End Function
        makeData()
        Assert.Equal("Northwest", query("SELECT RegionName FROM Regions WHERE RegionCode='NW'"))
        query("UPDATE Regions SET RegionName='Saved' WHERE RegionCode='NW'")
        ' A second run must leave the existing database in place: the renamed region survives.
        makeData()
        Assert.Equal("Saved", query("SELECT RegionName FROM Regions WHERE RegionCode='NW'"))
        ' The same script also produces the users file.
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "InFoDatUsers.bofrp")))
    End Sub

End Class
