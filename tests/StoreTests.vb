''' <summary>
''' Checks that an account added to a newly created data file can still be found by name after the
''' store is refreshed.
''' </summary>
Public Class StoreTests
    <Fact>
    Public Sub AccountSavedToFreshStoreIsReadBackAfterReload()
        TestStore.Fresh()
        Assert.True(IO.File.Exists(DBManager.SQLSDF))

        Assert.True(DBManager.AddAccount(New Account With {.Name = "Checking"}))
        TestStore.Reload()

        Assert.NotNull(DBManager.GetAccount("Checking"))
    End Sub
End Class
