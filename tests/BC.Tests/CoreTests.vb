Imports Xunit

Public Class CoreTests

    <Fact>
    Public Sub ModulesRegisterTheirLayoutsCataloguesAndObjects()
        Dim Layout As BCSystem2007.BCLayoutDescription = MainUI.GetLayouts()("L40010011")
        Assert.Equal("Transportas", Layout.Name)
        Dim Catalogue As BCSystem2007.BCCatalogueDescription = Layout.Catalogues(1)
        Assert.Equal("O4000400", Catalogue.ID)
        Assert.Equal("Automobiliai", Catalogue.Name)
        Assert.True(MainUI.GetBCObjects.ContainsKey("O4000400"))
        Assert.True(MainUI.ImageList16.Images.ContainsKey("O4000400"))
    End Sub

    <Fact>
    Public Sub CommandLineFillsTheSettings()
        MainUI()
        With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
            Assert.Equal("127.0.0.1", .ServerName)
            Assert.Equal(".", .ModulesRootPath)
            Assert.Equal("BC", .Database)
        End With
    End Sub

    ''' <summary>The administrator asks for another user's rights on a component: he gets that user's, not his own.</summary>
    <Fact>
    Public Sub RightsOfAnotherUserAreThatUsersOwn()
        Dim Security As BCSystem2007.BCSecurity = LoggedIn.BCSecurity
        Assert.Equal(0, Security.SetPermission("CContracts", New BCSystem2007.BCSecurity.BCPermission With {.SelectPermission = True}, "birute").ErrCode)
        Assert.Equal({True, False, False, False}, {Security.IsSelect("CContracts", "birute"), Security.IsInsert("CContracts", "birute"),
                                                   Security.IsUpdate("CContracts", "birute"), Security.IsDelete("CContracts", "birute")})
        Assert.True(Security.IsUpdate("CContracts"))
    End Sub

    ''' <summary>A document's tags copied for a template's filling (PreparingForSerialization), and that copy copied
    ''' again: each table tag is there once, each row once, and the first copy keeps its rows.</summary>
    <Fact>
    Public Sub TagsCopiedForFillingKeepEachTableTagAndRowOnce()
        Dim Goods As New DataTable("Goods")
        Goods.Columns.Add("Name") : Goods.Columns.Add("Quantity")
        Goods.Rows.Add("Obuoliai", "3") : Goods.Rows.Add("Kriaušės", "5") : Goods.Rows.Add("Slyvos", "7")
        Dim Tags As New BCSystem2007.documentTags With {.plainTags = New System.Collections.ObjectModel.Collection(Of BCSystem2007.documentPlainTags),
                                                        .tablesTags = New System.Collections.ObjectModel.Collection(Of BCSystem2007.documentTableTags)}
        Tags.AddTableTags("{Prekės}", New System.Collections.ObjectModel.Collection(Of BCSystem2007.documentTag) From {
                          New BCSystem2007.documentTag With {.Description = "Pavadinimas", .FieldName = "Name"},
                          New BCSystem2007.documentTag With {.Description = "Kiekis", .FieldName = "Quantity"}}, Goods.Select, Nothing)
        Dim Copy As BCSystem2007.documentTags = Tags.PreparingForSerialization
        Dim Again As BCSystem2007.documentTags = Copy.PreparingForSerialization
        For Each Table As BCSystem2007.documentTableTags In {Copy.TableTagsItem("{Prekės}"), Again.TableTagsItem("{Prekės}")}
            Assert.Equal({"{Pavadinimas}", "{Kiekis}"}, From t In Table.tableRowTags Select t.TAG)
            Assert.Equal({"Obuoliai", "Kriaušės", "Slyvos"}, From r In Table.tableRows Select CStr(r("{Pavadinimas}")))
        Next
    End Sub

End Class
