Imports InFoDat

Public Class DataStoreTests

    <Fact>
    Public Sub CanConnectOnlyToAnExistingDataStore()
        Dim store As String = MakeDataFiles()
        Assert.True(New DataStore With {.DataSource = store}.CanConnectToDataSource())
        Assert.False(New DataStore With {.DataSource = store & ".missing"}.CanConnectToDataSource())
        Assert.False(System.IO.File.Exists(store & ".missing"))
    End Sub

End Class
