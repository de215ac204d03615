Imports Xunit

''' <summary>The vehicles catalogue of TransportUI (list, delete; no card).</summary>
Public Class TransportTests

    <Fact>
    Public Sub VehiclesAreListedAndDeleted()
        Dim Cars As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O4000400")
        Dim List As DalriVan.BOResult = Cars.GetBCObjectList("")
        Dim Car As DataRow = List.Table.Select("Preview LIKE 'MAN%'")(0)
        Assert.Equal("O4000400", Cars.GetIconKey(Car).Icon)
        Assert.Equal(0, Cars.DeleteBCObject(Car, False).ErrCode)
        Assert.Empty(Cars.GetBCObjectList("").Table.Select("Preview LIKE 'MAN%'"))
    End Sub

End Class
