Imports Xunit
Imports System.Windows.Forms

''' <summary>J42-J46: ContractUI's contracts catalogue, its settings and the contract types.</summary>
Public Class ContractTests

    ''' <summary>A message box the program shows meanwhile is printed and closed (a test must not wait on one).</summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToArray
            Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                  Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Frm.Close()
        Next
    End Sub

    ''' <summary>Shows a view as the desktop does.</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Dim Frm As New Form With {.Width = 900, .Height = 700}
        View.Dock = DockStyle.Fill
        Frm.Controls.Add(View)
        Dim Done As Boolean = TypeOf View IsNot ContractUI.ContractView
        If Not Done Then AddHandler CType(CObj(View), BCViews.BCBaseUC).BWorkerComplete, Sub(s, e) Done = True
        Frm.Show()
        Dim Until As Date = Now.AddSeconds(20)
        While Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return View
    End Function

    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True)(0), T)
    End Function

    <Fact>
    Public Sub J42_ContractsAreListedByTypeFoundAndDeleted()
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        Dim TypeGroup As DataRow = Contracts.GetBCObjectList("").Table.Select("Preview = 'Paslaugų sutartis'")(0)
        Assert.Equal("O3010100", Contracts.GetIconKey(Contracts.GetBCObjectList(CStr(TypeGroup("ID")), TypeGroup).Table.Rows(0)).Icon)
        Dim Contract As DataRow = Contracts.GetBCObjectList(CStr(TypeGroup("ID")), TypeGroup).Table.Select("Preview LIKE 'S-002%'")(0)
        Assert.Equal(Contract("OIDR"), Contracts.GetBCObjectList("'','','','nuoma'").Table.Rows(0)("OIDR"))
        Assert.Equal(0, Contracts.DeleteBCObject(Contract, False).ErrCode)
        Assert.Empty(Contracts.GetBCObjectList(CStr(TypeGroup("ID")), TypeGroup).Table.Select("Preview LIKE 'S-002%'"))
    End Sub

    <Fact>
    Public Sub J42_ContractSettingIsSavedForTheUser()
        Dim View As ContractUI.ContractSettingsView = Open(New ContractUI.ContractSettingsView With {.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")})
        Find(Of CheckBox)(View, "chkShowMessageForContractSumOver").CheckState = CheckState.Checked
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Equal("1", BCSystem2007.BCSystem.BCSettings.GetBCSettings("Contract", "IsShowMessageForContractSumOver", "0", DalriVan.IBCSettings.conSaveSettings.User))
    End Sub

    <Fact>
    Public Sub J43_ContractCardShowsItsSidesAndSavesItsSubject()
        Dim Contracts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010100")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(Contracts.PrepareBCObjectForDesktop("O30101001"), Control))
        Assert.IsType(Of ContractUI.ContractView)(View)
        Assert.Equal("S-001", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text)
        Assert.Equal(2, Find(Of ListView)(View, "lvwSides").Items.Count)
        Find(Of Control)(View, "txtContractObject").Text = "Serverių priežiūra"
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As BCSystem2007.BCObjectUIO = Contracts.GetBCObject("O30101001")
        Assert.Equal("Serverių priežiūra", Saved.Row("ContractObject"))
        Assert.Equal(2, Saved.Ds.Tables("ContractSides").Rows.Count)
    End Sub

    <Fact>
    Public Sub J46_ContractTypeIsRenamedInItsGroup()
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3010201")
        Dim Group As DataRow = Types.GetBCObjectList("").Table.Select("Preview = 'Pardavimo sutartys'")(0)
        Dim Item As DataRow = Types.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows(0)
        Dim View As Control = Open(CType(Types.PrepareBCObjectForDesktop(CStr(Item("OIDR"))), Control))
        Assert.IsType(Of ContractUI.ContractTypeView)(View)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Nuomos sutartis"
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Equal("Nuomos sutartis", Types.GetBCObjectList(CStr(Group("OIDR")), Group).Table.Rows(0)("Preview"))
        Assert.Equal("Pardavimo sutartys", Types.GetBCObject(CStr(Item("OIDR"))).Row("ParentCode"))
    End Sub

End Class
