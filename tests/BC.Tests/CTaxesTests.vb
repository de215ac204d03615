Imports Xunit
Imports System.Windows.Forms

''' <summary>CTaxesUI's payers catalogue and its payment notices for the e-mail centre (the part 016 owns).</summary>
Public Class CTaxesTests

    <Fact>
    Public Sub PayersAreListedWithoutCardAndDeleted()
        Dim Payers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0500100")
        Dim Group As DataRow = Payers.GetBCObjectList("").Table.Select("OwnCode = 'RT'")(0)
        Assert.Equal("stdClose", Payers.GetIconKey(Group).Icon)
        Dim Payer As DataRow = Payers.GetBCObjectList(CStr(Group("OIDR"))).Table.Rows(0)
        Assert.Equal("O0500100", Payers.GetIconKey(Payer).Icon)
        Assert.Null(Payers.PrepareBCObjectForDesktop(CStr(Payer("OIDR"))))
        Assert.Equal(0, Payers.DeleteBCObject(Payer, False).ErrCode)
        Assert.Empty(Payers.GetBCObjectList(CStr(Group("OIDR"))).Table.Rows)
    End Sub

    <Fact>
    Public Sub FilterViewGivesTheNoticesOfTheChosenGroupAndMonth()
        Dim Payers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0500100")
        Dim Extender As DalriVan.IBCCommonExtenderView = CType(Payers, DalriVan.IBCCommonExtenderView)
        Dim Filter As UserControl = Extender.GetFilterControl("O0002700")
        Using Frm As New Form
            Frm.Controls.Add(Filter)
            Frm.Show()
            CType(Filter.Controls("BcDate"), BCBaseViews.BCDate).Value = #2/1/2024#
            CType(Filter.Controls("txtSGroup"), BCViews.txtSelect).BCObjectUIO = Payers.GetBCObject("O05001001")
            Dim Par As String = Extender.GetParameters("O0002700", New DalriVan.BCCommonView.ViewEmailSendingFilters With {.booAllEmails = True})
            Assert.Equal("DO0500500_GetListForEmailSending 'AZ','20240229','',2,0", Par)
            Dim Notices As DalriVan.BOResult = LoggedIn.Properties(Par, "NATIVE")
            Dim List As New BCBaseViews.BCListView
            Frm.Controls.Add(List)
            Extender.AddColumns("O0002700", List)
            CType(Extender.GetFillingDelegate("O0002700"), DalriVan.BCCommonView.callbackViewDelegateDS).Invoke(List, Notices.Ds)
            Assert.Equal({"Ona Onaitė", "", "Petras Petraitis", "", ""}, From Item As ListViewItem In List.Items Select Item.SubItems(1).Text)
            Assert.Equal("25.50", List.Items(2).SubItems("SumA").Text)
        End Using
    End Sub

    <Fact>
    Public Sub PayerGroupWithPayersIsNotDeletedAndSentOnlyNoticesAreNone()
        Dim Payers As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0500100")
        Assert.Equal(547, Payers.DeleteBCObject(Payers.GetBCObjectList("").Table.Select("OwnCode = 'AZ'")(0), False).ErrCode)
        Dim Notices As DalriVan.BOResult = LoggedIn.Properties("DO0500500_GetListForEmailSending '','20240131','',1,0", "NATIVE")
        Assert.Empty(Notices.Table.Rows)
        Notices = LoggedIn.Properties("DO0500500_GetListForEmailSending '','20240131','',0,1", "NATIVE")
        Assert.Equal({"Petras Petraitis"}, From Row As DataRow In Notices.Table.Rows Select CStr(Row("PersonName")))
    End Sub

End Class
