''' <summary>
''' Checks the data layer against the fresh copy of the default database that the base class opens
''' for each test. Settings first read back their defaults and then the values written. Favorites
''' come back sorted by name. Allowed sites match a host and its subdomains regardless of letter
''' case. Data written before CloseDatabase is found again by a new instance after OpenDatabase.
''' </summary>
Public Class DataTests
    Inherits ProgramTest

    <Fact>
    Public Sub SettingsAreWrittenAndReadBack()
        Assert.Equal("http://www.funschool.com", DB.HomePage)
        Assert.Equal("password", DB.Password)
        Assert.False(DB.PrintPassword Or DB.LockDown Or DB.AllowAllSites)
        DB.HomePage = "http://example.org/"
        DB.PrintPassword = True
        DB.Password = "secret"
        DB.PasswordHint = "a hint"
        DB.LockDown = True
        DB.AllowAllSites = True
        Assert.Equal("http://example.org/", DB.HomePage)
        Assert.True(DB.PrintPassword And DB.LockDown And DB.AllowAllSites)
        Assert.Equal("secret", DB.Password)
        Assert.Equal("a hint", DB.PasswordHint)
        ' Clearing AllowAllSites leaves LockDown set, which shows that each flag is stored on its
        ' own.
        DB.AllowAllSites = False
        Assert.False(DB.AllowAllSites)
        Assert.True(DB.LockDown)
    End Sub

    <Fact>
    Public Sub FavoritesAreAddedUpdatedAndDeletedAndListedByName()
        DB.AddFavorite("Zoo", "http://zoo.example/")
        DB.AddFavorite("Art", "http://art.example/")
        Dim Rows As DataRowCollection = DB.GetFavorites.Rows
        ' Zoo was added first but is listed second, so Rows(1) is Zoo, and renaming it to Apes
        ' moves it to index 0.
        Assert.Equal({"Art", "Zoo"}, Rows.Cast(Of DataRow).Select(Function(R) R("Name").ToString))
        DB.UpdateFavorite(Rows(1)("FavoriteID"), "Apes", "http://apes.example/")
        Rows = DB.GetFavorites.Rows
        Assert.Equal("Apes", Rows(0)("Name"))
        Assert.Equal("http://apes.example/", Rows(0)("URL"))
        DB.DeleteFavorite(Rows(0)("FavoriteID"))
        Assert.Equal("Art", DB.GetFavorites.Rows.Cast(Of DataRow).Single()("Name"))
    End Sub

    <Fact>
    Public Sub AllowedSitesMatchTheirHostAndItsSubdomainsOnly()
        DB.AddAllowedSite("Kids.example")
        ' The new site is stored as typed, with its capital K.
        Assert.Equal({"funschool.com", "Kids.example"}, DB.GetAllowedSites.Rows.Cast(Of DataRow).Select(Function(R) R("Site").ToString))
        Assert.True(DB.IsUrlAllowed("http://kids.example/page"))
        Assert.True(DB.IsUrlAllowed("https://games.KIDS.example/"))
        Assert.True(DB.IsUrlAllowed("http://www.funschool.com/"))
        Assert.False(DB.IsUrlAllowed("http://other.example/"))
        ' badkids.example ends in the same letters but is not a subdomain, and it is refused.
        Assert.False(DB.IsUrlAllowed("http://badkids.example/"))
        ' Row 1 is the site just added, since the list is ordered after the default.
        DB.DeleteAllowedSite(DB.GetAllowedSites.Rows(1)("AllowedSiteID"))
        Assert.False(DB.IsUrlAllowed("http://kids.example/page"))
    End Sub

    <Fact>
    Public Sub TheWorkingCopyIsKeptAcrossARestart()
        DB.HomePage = "http://kept.example/"
        DB.AddFavorite("Kept", "http://kept.example/")
        DB.CloseDatabase()
        ' A new instance opens the same working copy, not a fresh one.
        DB = New LittleExplorerData
        DB.OpenDatabase()
        Assert.Equal("http://kept.example/", DB.HomePage)
        Assert.Equal(1, DB.GetFavorites.Rows.Count)
    End Sub
End Class
