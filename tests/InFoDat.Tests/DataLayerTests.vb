Imports InFoDat
Imports Mono.Data.Sqlite

Public Class DataLayerTests

    ''' <summary>
    ''' Regions come back ordered NW then SW, and the NW reservations come back sorted by forest
    ''' name.
    ''' </summary>
    <Fact>
    Public Sub ListsFetchThroughTheDalFactoryOrAReader()
        Dim store As String = MakeDataFiles()
        Dim factory As New InFoDatDalFactory("InFoDat", New DataStore With {.DataSource = store})

        Dim regions As RegionList = RegionList.GetAllRegionsList(factory)
        Assert.Equal({"NW", "SW"}, regions.Select(Function(r) r.RegionCode))
        ' The second region's Id must equal the identifier held in the data files.
        Assert.Equal(New Guid("b0a1c2d3-0000-4000-8000-000000000002"), regions(1).Id)
        Assert.Equal({"Blue Lake", "Cedar River", "Elk Valley", "Stone Creek"},
                     ReservationList.GetReservationListForRegionCode(factory, "NW").Select(Function(r) r.ForestName))

        ' A reader declared IDataReader reaches Child_Fetch(IDataReader), and each item Child_Fetch(SafeDataReader).
        Dim reader As IDataReader = factory.CreateDataProvider(Of IRegionData)(ConnectionStringFor(store)).FetchInfoList()
        ' Building the list from a reader opened on the region provider must give the same region
        ' names as the factory path.
        Assert.Equal({"Northwest", "Southwest"}, RegionList.GetAllRegionsList(CObj(reader)).Select(Function(r) r.Name))
    End Sub

    <Fact>
    Public Sub LogOnChecksThePasswordAndRolesFollowTheIdentity()
        MakeDataFiles()
        Using dal As New IdentityDal
            ' VerifyUser checks the name and password pair; a password that is not this user's
            ' fails.
            Assert.True(dal.VerifyUser("admin", "admin2015"))
            Assert.False(dal.VerifyUser("admin", "forest2015"))
        End Using

        ' UsernameCriteria checks the password; the String fetch loads the user unauthenticated.
        Dim refused As InFoDatIdentity = InFoDatIdentity.GetInFoDatIdentity("jdoe", "wrong")
        ' A refused identity stays unauthenticated and carries an empty name.
        Assert.False(refused.IsAuthenticated)
        Assert.Equal("", refused.Name)
        ' Fetching by name alone fills the user's details but does not authenticate.
        Dim loaded As InFoDatIdentity = InFoDatIdentity.GetInFoDatIdentity("jdoe")
        Assert.False(loaded.IsAuthenticated)
        Assert.Equal("Jane Doe", loaded.FullName)

        InFoDatPrincipal.Login("admin", "admin2015")
        ' Login replaces Csla.ApplicationContext.User, so role checks follow whoever signed in
        ' last.
        Assert.True(Csla.ApplicationContext.User.IsInRole("SuperAdministrator"))
        InFoDatPrincipal.Login("jdoe", "forest2015")
        Assert.True(Csla.ApplicationContext.User.Identity.IsAuthenticated)
        Assert.True(Csla.ApplicationContext.User.IsInRole("User"))
        ' The second login replaced the admin principal, so the administrator role is gone.
        Assert.False(Csla.ApplicationContext.User.IsInRole("SuperAdministrator"))
        ' A principal loaded by name alone holds no roles.
        InFoDatPrincipal.Load("admin")
        Assert.False(Csla.ApplicationContext.User.IsInRole("SuperAdministrator"))
        InFoDatPrincipal.Logout()
        Assert.False(Csla.ApplicationContext.User.Identity.IsAuthenticated)
    End Sub

    <Fact>
    Public Sub ChangedUserIsSavedThroughUpdate()
        MakeDataFiles()
        Dim user As InFoDatUser = InFoDatUser.GetInFoDatUser("jdoe")
        ' A freshly fetched user is neither new nor dirty, so the Save below runs an update, not
        ' an insert.
        Assert.False(user.IsNew OrElse user.IsDirty)
        user.Password = "pine2016"
        ' Save returns the saved object, which is clean again.
        Assert.False(user.Save().IsDirty)
        Using dal As New IdentityDal
            Assert.True(dal.VerifyUser("jdoe", "pine2016"))
            Assert.False(dal.VerifyUser("jdoe", "forest2015"))
            ' The admin password still verifies, so the update touched only the changed user.
            Assert.True(dal.VerifyUser("admin", "admin2015"))
        End Using
    End Sub

    <Fact>
    Public Sub ItemInsertUpdateAndDeleteTouchOnlyTheirRow()
        Dim store As String = MakeDataFiles()
        ' Concatenates every row except CR02 into one string; this snapshot must not change.
        Dim others As String = "SELECT group_concat(ReservationCode || TotalAvailableMBM || ifnull(Comments, '')) FROM TS_AnnualReport WHERE ReservationCode <> 'CR02'"
        ' Gives count, largest total and comments of CR02 rows, e.g. "1:500.0:" means one row
        ' holding 500 with no comments.
        Dim mine As String = "SELECT count(*) || ':' || ifnull(max(TotalAvailableMBM), '') || ':' || ifnull(max(Comments), '') FROM TS_AnnualReport WHERE ReservationCode = 'CR02'"
        Dim before As String = Query(store, others)

        Dim item As New TSAnnualReportItem("NW", 2015) With {.CurrentDBConnection = ConnectionStringFor(store), .ReservationCode = "CR02", .TotalAvailableMBM = 500}
        ' The first Save of a new item inserts its row.
        item.Save()
        Assert.Equal("1:500.0:", Query(store, mine))
        item.TotalAvailableMBM = 750
        item.Comments = "Re-offered"
        ' The second Save updates that row, so the count stays 1.
        item.Save()
        Assert.Equal("1:750.0:Re-offered", Query(store, mine))
        Assert.Equal(before, Query(store, others))
        item.Remove()
        ' Remove marks the item for deletion and Save deletes the row, giving "0::".
        item.Save()
        Assert.Equal("0::", Query(store, mine))
        Assert.Equal(before, Query(store, others))
    End Sub

    Private Shared Function Query(file As String, sql As String) As String
        Using connection As New SqliteConnection("Data Source=" & file)
            connection.Open()
            Using command As SqliteCommand = connection.CreateCommand()
                command.CommandText = sql
                ' Convert.ToString turns a null scalar into an empty string.
                Return Convert.ToString(command.ExecuteScalar())
            End Using
        End Using
    End Function

End Class
