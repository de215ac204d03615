Imports Xunit

''' <summary>The first commit's SqlClient code against the database stand-in.</summary>
Public Class DatabaseTests

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Dim Result As BCSystem2007.AuthorizeResult = MainUI.Authorize("sa", "wrong")
        Assert.Equal(8, Result.ErrCode)
    End Sub

    <Fact>
    Public Sub UnlicensedDatabaseRefusesTheLogIn()
        Dim Result As BCSystem2007.AuthorizeResult = MainUI.Authorize("sa", "bc")
        Assert.Equal(16, Result.ErrCode)
        Assert.False(MainUI.CheckAuthorization("0001", "01"))
    End Sub

    <Fact>
    Public Sub ObjectIsSavedAndReadBack()
        Dim Cars As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O4000400")
        Dim Car As BCSystem2007.BCObjectUIO = Cars.GetBCObject("O4000400", "", False)
        Car.Row("Name") = "Scania R"
        Car.Row("Number") = "GHI789"
        Assert.Equal(0, Car.Save().ErrCode)
        Dim Saved As BCSystem2007.BCObjectUIO = Cars.GetBCObject("O4000400" & Car.Row("ID"), "", False)
        Assert.Equal("GHI789", Saved.Row("Number"))
    End Sub

    <Fact>
    Public Sub RolledBackTransactionLeavesNoRow()
        LoggedIn()
        BCSystem2007.BCMainUI.BeginTransaction()
        Dim Result As DalriVan.BOResult = MainUI.Methods("DO4000400_DeleteBCObject", "'O40004001'")
        Assert.Equal(0, Result.ErrCode)
        BCSystem2007.BCMainUI.RollbackTransaction()
        Assert.Equal(1, MainUI.Properties("DO4000400_GetBCObject", "'O40004001'").Rows.Count)
    End Sub

    ''' <summary>The find compares as the server's case-insensitive collation does, for Lithuanian letters too
    ''' ("Nuomos mokesčiai" › "Rasti" "šiukš" finds "Šiukšlių išvežimas").</summary>
    <Fact>
    Public Sub FindIgnoresTheCaseOfLithuanianLetters()
        Dim Taxes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O1200200")
        Assert.Equal({"Šiukšlių išvežimas"}, From Row As DataRow In Taxes.FindObject("šiukš").Table.Rows Select CStr(Row("Preview")))
    End Sub

    ''' <summary>An upgrade script whose lines end in LF alone runs batch by batch between its GO lines.</summary>
    <Fact>
    Public Sub UpgradeScriptWithLfLineEndsRunsBatchByBatch()
        Dim Script As String = String.Join(vbLf, {"CREATE TABLE [J5Upgrade] ([ID] int)", "GO", "INSERT INTO [J5Upgrade] ([ID]) VALUES (5)", "GO", ""})
        Assert.Equal(0, LoggedIn.Methods(BCSystem2007.BCMainUI.enumMethods.Method_TSQL2, Script, True).ErrCode)
        Assert.Equal(5, CInt(MainUI.Properties("SELECT [ID] FROM [J5Upgrade]", "NATIVE").Row("ID")))
    End Sub

End Class
