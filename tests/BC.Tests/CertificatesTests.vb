Imports Xunit
Imports System.Windows.Forms

''' <summary>PersonalCertificatesUI's employees' certificates and its references, through its UIOs and forms.</summary>
Public Class CertificatesTests

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here).</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        If TypeOf View Is Form Then
            CType(CObj(View), Form).Show()
        Else
            Dim Frm As New Form With {.Width = 900, .Height = 700}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
            Frm.Show()
        End If
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>The form the program puts on the desktop when a menu item is clicked.</summary>
    Private Shared Function PutOnDesktop(ByVal Item As ToolStripItem) As Object
        Dim Shown As Object = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Shown = e.Form
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Try
            Item.PerformClick()
        Finally
            RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        End Try
        Return Shown
    End Function

    Private Shared Function Texts(ByVal List As ListView) As String()
        Return (From Item As ListViewItem In List.Items Select Item.Text).ToArray
    End Function

    ''' <summary>The rows the side view loads for a node of an object that supplies its own list parameters.</summary>
    Private Shared Function List(ByVal UIO As BCSystem2007.BCObjectUIO, ByVal Params As String, Optional ByVal Row As DataRow = Nothing) As DataTable
        Dim Par As DalriVan.BCParameters = CType(UIO, DalriVan.IAsyncGetObjectListParameters).GetBCObjectListParemeters(Params, Row)
        Return LoggedIn.Properties(String.Format("D{0}_GetBCObjectList", If(Par.OID, UIO.OID)), Par.Params).Table
    End Function

    <Fact>
    Public Sub MedicalCertificateIsAddedToTheEmployeesCertificates()
        Dim Employees As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601000")
        Dim View As Control = Open(CType(Employees.PrepareBCObjectForDesktop("O0601000701"), Control))
        Assert.Equal("Gamyba", Find(Of TextBox)(View, "txtDepartment").Text)
        Assert.Equal({"SP-100"}, Texts(Find(Of ListView)(View, "lvwMedicalCertificates")))
        Using Dlg As New PersonalCertificatesUI.frmMedicalCertificate With {.BCObjectUIO = CType(View, BCViews.BCBaseUCSimple).BCObjectUIO}
            Open(Dlg)
            Dim Factors As ListView = Find(Of ListView)(Dlg, "lvwDetrimentalFactors")
            Assert.Equal({True, False, False}, From Item As ListViewItem In Factors.Items Select Item.Checked)
            Factors.Items(1).Checked = True
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtNumber").TextBox.Text = "SP-200"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        View = Open(CType(Employees.PrepareBCObjectForDesktop("O0601000701"), Control))
        Dim List As ListView = Find(Of ListView)(View, "lvwMedicalCertificates")
        Assert.Equal({"SP-200", "SP-100"}, Texts(List))
        Assert.Equal("Triukšmas, Vibracija", List.Items(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub TrainingDocumentIsSavedWithTheFirmPickedAsItsIssuer()
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601000").GetBCObject("O0601000701")
        Using Dlg As New PersonalCertificatesUI.frmTrainingDocument With {.BCObjectUIO = Employee}
            Open(Dlg)
            ' The user clicks the firm's node in the issuer's selection tree.
            Dim Issuer As BCViews.txtSelect = Find(Of BCViews.txtSelect)(Dlg, "txtSDocumentDrawer")
            Dim Click As New BCViews.ViewEventNodeArgs With {.Row = LoggedIn.GetObjectUI("O0000100").GetBCObjectList("O00001002").Table.Select("ID = 3")(0)}
            CType(GetType(BCViews.txtSelect).GetField("BCTreeViewNodeClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Issuer), [Delegate]).DynamicInvoke(Issuer, Click)
            Assert.False(Click.Cancel)
            Issuer.BCObjectUIO = LoggedIn.GetObjectUIOtemp("O00001003")
            Find(Of BCViews.txtSelect)(Dlg, "txtSTrainingMethods").BCObjectUIO = LoggedIn.GetObjectUIOtemp("O06016051")
            Find(Of BCViews.txtSelect)(Dlg, "txtSTrainingDocumentTypes").BCObjectUIO = LoggedIn.GetObjectUIOtemp("O06016041")
            Find(Of Control)(Dlg, "txtDocumentNumber").Text = "M-6"
            Find(Of Control)(Dlg, "txtTrainingName").Text = "Darbų sauga"
            Dim Save As Button = Find(Of Button)(Dlg, "btnSave")
            Save.Enabled = True
            Save.PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim Saved As DataRow = LoggedIn.Properties("DO0600400_GetTrainings", "701").Table.Select("DocumentNumber = 'M-6'")(0)
        Assert.Equal("UAB ""Klientas""", Saved("FirmName"))
    End Sub

    <Fact>
    Public Sub PreviewSettingsStartDatePushesTheEndForwardNeverBack()
        Using Dlg As New PersonalCertificatesUI.frmPreviewSettings With {.ViewMode = "0", .DateFrom = #1/1/2022#, .DateTo = #12/31/2026#}
            Open(Dlg)
            Dim DateFrom As BCViews.BCDate = Find(Of BCViews.BCDate)(Dlg, "dtpFrom")
            DateFrom.DateTimePicker.Value = #3/1/2022#
            Assert.Equal(#12/31/2026#, Find(Of BCViews.BCDate)(Dlg, "dtpTo").DateTimePicker.Value.Date)
            DateFrom.DateTimePicker.Value = #1/5/2027#
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.Equal(#1/5/2027#, Dlg.DateTo.Date)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewSettingsHideTheEmployeesDismissedOutsideTheDates()
        Dim Employees As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601000")
        Dim Gamyba As DataRow = List(Employees, "").Select("Preview = 'Gamyba'")(0)
        Dim Workers As DataTable = List(Employees, "", Gamyba)
        Assert.Equal("UserRelieved", Employees.GetIconKey(Workers.Select("Preview = 'Jurgaitis Jurgis'")(0)).Icon)
        Assert.Equal("O0601000", Employees.GetIconKey(Workers.Select("Preview = 'Petraitis Petras'")(0)).Icon)
        Try
            Using Dlg As New PersonalCertificatesUI.frmPreviewSettings With {.ViewMode = "0", .DateFrom = #1/1/2023#, .DateTo = #12/31/2023#}
                Open(Dlg)
                Find(Of RadioButton)(Dlg, "rdbByGroup").Checked = True
                Find(Of RadioButton)(Dlg, "rdbByDepartment").Checked = True
                Find(Of Button)(Dlg, "btnWrite").PerformClick()
            End Using
            Dim Fresh As BCSystem2007.BCObjectUIO = Employees.GetBCObject("O0601000")
            Workers = List(Fresh, "", List(Fresh, "").Select("Preview = 'Gamyba'")(0))
            Assert.Empty(Workers.Select("Preview = 'Jurgaitis Jurgis'"))
            Assert.NotEmpty(Workers.Select("Preview = 'Petraitis Petras'"))
        Finally
            For Each Key As String In {"ViewSetup", "DismissedDateFrom", "DismissedDateTo"}
                BCSystem2007.BCSystem.BCSettings.DeleteBCSettings("O0100100", Key)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub NewWorkSafetyBookStartsFromTheLastTakesAPickedCertificateAndOnlyTheLastActualIsShown()
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601000").GetBCObject("O0601000701")
        Using Dlg As New PersonalCertificatesUI.frmWorkSafetyBook With {.BCObjectUIO = Employee, .LastCertificateNumber = "DSK-2"}
            Open(Dlg)
            Assert.Equal("DSK-2", Find(Of Control)(Dlg, "txtBookNumber").Text)
            Assert.Equal(Today.AddYears(5), Find(Of BCViews.BCDate)(Dlg, "dtpValidTo").DateTimePicker.Value.Date)
            Find(Of BCViews.txtSelect)(Dlg, "txtSCertificateDrawer").BCObjectUIO = LoggedIn.GetObjectUIOtemp("O00001001")
            ' The certificate is picked from the list that the selector's query gives (the employee's certificates).
            Dim Pick As EventHandler = Nothing
            Pick = Sub(s, e)
                       Dim List As BCViews.BCGroupSelect = Application.OpenForms.OfType(Of BCViews.BCGroupSelect).FirstOrDefault(Function(f) f.Visible)
                       If List Is Nothing Then Return
                       RemoveHandler Application.Idle, Pick
                       Dim Item As ListViewItem = Find(Of ListView)(List, "BCListView").Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Elektrikas (K-1)")
                       Find(Of Control)(List, "txtSelect").Tag = Item.Tag
                       Find(Of Button)(List, "btnSelect").PerformClick()
                   End Sub
            AddHandler Application.Idle, Pick
            Find(Of Button)(Find(Of BCViews.txtSelect)(Dlg, "txtSQualificationCertificates"), "btnSelect").PerformClick()
            Assert.Equal("Elektrikas", Find(Of Control)(Dlg, "txtQualification").Text)
            Find(Of Control)(Dlg, "txtBookNumber").Text = "DSK-3"
            Assert.True(Find(Of Button)(Dlg, "btnSave").Enabled)
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Assert.Equal("Elektrikas", LoggedIn.Properties("DO0600300_GetWorkSafetyBooks", "701").Table.Select("BookNumber = 'DSK-3'")(0)("QualificationName"))
        Dim View As Control = Open(CType(LoggedIn.GetObjectUI("O0601000").PrepareBCObjectForDesktop("O0601000701"), Control))
        Dim Books As ListView = Find(Of ListView)(View, "lvwWorkSafetyBook")
        Assert.Equal({"DSK-3"}, Texts(Books))
        Find(Of RadioButton)(View, "rbWorkSafetyBools_ShowAll").Checked = True
        Assert.Equal({"DSK-3", "DSK-2", "DSK-1"}, Texts(Books))
    End Sub

    <Fact>
    Public Sub ReferenceItemIsAddedToAGroupAndDeleted()
        Dim References As DataTable = List(LoggedIn.GetObjectUI("O0601600"), "")
        Assert.Equal("Kvalifikacijos", References.Select("OIDR = 'O0601603'")(0)("Preview"))
        Dim Qualifications As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601603")
        Dim Item As BCSystem2007.BCObjectUIO = Qualifications.GetBCObject("")
        Item.Fields("GroupFlag") = 0 : Item.Fields("ParentID") = 1 : Item.Fields("ParentCode") = ""
        Dim View As New PersonalCertificatesUI.frmPersonalSReference With {.BCObjectUIO = Item}
        Open(View)
        Assert.Equal("Grupė", Find(Of BCViews.txtSelect)(View, "txtSParent").LabelText)
        Item.Fields("Name") = "Elektromontuotojas"
        Item.Fields("Code") = "E2"
        Dim Save As Button = Find(Of Button)(View, "btnSave")
        Save.Enabled = True
        Save.PerformClick()
        Dim Group As DataTable = List(Qualifications, "O06016031")
        Dim Added As DataRow = Group.Select("Name = 'Elektromontuotojas'")(0)
        Assert.Equal("ReferenceItem", Qualifications.GetIconKey(Added).Icon)
        Assert.Equal(0, Qualifications.DeleteBCObject(Added, False).ErrCode)
        Assert.Empty(List(Qualifications, "O06016031").Select("Name = 'Elektromontuotojas'"))
    End Sub

    <Fact>
    Public Sub ReferenceInUseIsNotDeletedAndANewItemFromTheReferenceMenuIsSavedAtItsTop()
        Dim Qualifications As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601603")
        Assert.Equal(547, Qualifications.DeleteBCObject(List(Qualifications, "O06016031").Select("ID = 2")(0), False).ErrCode)
        Dim References As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601600")
        Dim Node As New BCViews.BCTreeNode With {.Row = List(References, "").Select("OIDR = 'O0601603'")(0)}
        Dim Menu As New ContextMenuStrip
        Qualifications.GetMenu(Node, Menu.Items)
        Assert.Equal(5, Menu.Items.Count)
        Dim Shown As Object = PutOnDesktop(Menu.Items(2))
        Dim View As PersonalCertificatesUI.frmPersonalSReference = Open(CType(Shown, PersonalCertificatesUI.frmPersonalSReference))
        View.BCObjectUIO.Fields("Name") = "Montuotojas"
        View.BCObjectUIO.Fields("Code") = "M"
        Find(Of Button)(View, "btnSave").Enabled = True
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Added As DataRow = List(Qualifications, "O0601603").Select("Name = 'Montuotojas'")(0)
        Assert.Equal(0, Qualifications.DeleteBCObject(Added, False).ErrCode)
    End Sub

    <Fact>
    Public Sub NewItemFromAFoundItemIsMadeAtTheReferencesTop()
        ' A found item is listed at the side view's top, as a node without a parent.
        Dim Qualifications As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0601603")
        Dim Node As New BCViews.BCTreeNode With {.Row = Qualifications.FindObject("Elektrikas").Table.Rows(0)}
        Dim Menu As New ContextMenuStrip
        Qualifications.GetMenu(Node, Menu.Items)
        Dim Shown As Object = PutOnDesktop(Menu.Items(2))
        Assert.Equal(0, CInt(CType(Shown, PersonalCertificatesUI.frmPersonalSReference).BCObjectUIO.Fields("ParentID")))
    End Sub

    <Fact>
    Public Sub CancelOnATopLevelItemKeepsItsGroupSelectorOnTheReference()
        Dim View As New PersonalCertificatesUI.frmPersonalSReference With {.BCObjectUIO = LoggedIn.GetObjectUI("O0601603").GetBCObject("O06016033")}
        Open(View)
        Dim Cancel As Button = Find(Of Button)(View, "btnCancel")
        Cancel.Enabled = True
        Cancel.PerformClick()
        Assert.Equal("O0601603", Find(Of BCViews.txtSelect)(View, "txtSParent").BCObjectUIO.OIDR)
        View.FindForm.Dispose()
    End Sub

End Class
