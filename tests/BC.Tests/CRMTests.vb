Imports Xunit
Imports System.Windows.Forms

''' <summary>J47-J51: CRMUI's contacts catalogue with its preview filters and the task types with their states.</summary>
Public Class CRMTests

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
        Dim Done As Boolean = TypeOf View IsNot CRMUI.ContactView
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
    Public Sub J47_ContactsAreListedInTheirProjectAndFilteredByThePreview()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        Dim Project As DataRow = Contacts.GetBCObjectList("").Table.Select("Preview = 'Pardavimai'")(0)
        Dim Contact As DataRow = Contacts.GetBCObjectList("", Project).Table.Select("Preview LIKE '00000001%'")(0)
        Assert.Equal("Contact", Contacts.GetIconKey(Contact).Icon)
        Dim Settings As CRMUI.ContactUIO.strCRMPreviewSettings = CRMUI.ContactUIO.CRMPreviewSettings
        Settings.CRMPreview.IsPreviewNonCompleted = False
        CRMUI.ContactUIO.CRMPreviewSettings = Settings
        Try
            Assert.Empty(Contacts.GetBCObjectList("", Project).Table.Rows)
        Finally
            Settings.CRMPreview.IsPreviewNonCompleted = True
            CRMUI.ContactUIO.CRMPreviewSettings = Settings
        End Try
    End Sub

    <Fact>
    Public Sub J48_ContactCardShowsItsNumberAndProject()
        Dim Contacts As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000100")
        BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo = LoggedIn.Properties("BC_A_GetAuthorizedFirm").Row
        Dim View As Control = Open(CType(Contacts.PrepareBCObjectForDesktop("O30001001"), Control))
        Assert.IsType(Of CRMUI.ContactView)(View)
        Assert.Equal("00000001-P", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text)
        Assert.Equal("Pardavimai", Find(Of Control)(View, "lblProjectName").Text)
    End Sub

    <Fact>
    Public Sub J51_TaskTypeIsRenamedWithItsStates()
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O3000300")
        Dim Project As DataRow = Types.GetBCObjectList("").Table.Select("Preview = 'Pardavimai'")(0)
        Dim Item As DataRow = Types.GetBCObjectList("", Project).Table.Select("Preview = 'Skambutis'")(0)
        Dim View As CRMUI.ContactTaskTypeView = Open(New CRMUI.ContactTaskTypeView With {.BCObjectUIO = Types.GetBCObject(CStr(Item("OIDR")))})
        Assert.Equal(2, Find(Of ListView)(View, "lvwStates").Items.Count)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Skambutis klientui"
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Equal("Skambutis klientui", Types.GetBCObjectList("", Project).Table.Rows(0)("Preview"))
        Dim State As DataRow = View.BCObjectUIO.Ds.Tables("CRMContactStatusTypes").Rows(1)
        Assert.Equal("Baigtas", LoggedIn.GetObjectUI("O3000500").GetBCObject(CStr(State("OIDR"))).Row("Name"))
    End Sub

End Class
