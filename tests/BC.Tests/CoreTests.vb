' Checks what the core holds once the program has started: the transport layout's registration
' with its catalogue, object and 16-pixel icon, and the server, modules path and database that the
' start leaves in the shared ApplicationSettings.
Imports Xunit

Public Class CoreTests

    <Fact>
    Public Sub ModulesRegisterTheirLayoutsCataloguesAndObjects()
        Dim Layout As BCSystem2007.BCLayoutDescription = MainUI.GetLayouts()("L40010011")
        Assert.Equal("Transportas", Layout.Name)
        ' Catalogues is indexed from the layout's registration; the catalogue at index 1 must be
        ' the cars one.
        Dim Catalogue As BCSystem2007.BCCatalogueDescription = Layout.Catalogues(1)
        Assert.Equal("O4000400", Catalogue.ID)
        Assert.Equal("Automobiliai", Catalogue.Name)
        Assert.True(MainUI.GetBCObjects.ContainsKey("O4000400"))
        Assert.True(MainUI.ImageList16.Images.ContainsKey("O4000400"))
    End Sub

    <Fact>
    Public Sub CommandLineFillsTheSettings()
        ' Called for its side effect only: the asserts read the shared settings the program's
        ' start filled from the command line.
        MainUI()
        With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
            Assert.Equal("127.0.0.1", .ServerName)
            Assert.Equal(".", .ModulesRootPath)
            Assert.Equal("BC", .Database)
        End With
    End Sub

End Class
