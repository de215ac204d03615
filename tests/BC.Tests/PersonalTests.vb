' Tests the staff module by driving its UI objects and forms the way a user would, against the
' session held by LoggedIn. Each test fetches a catalogue object, opens a form through Open, fills
' controls found by name, clicks the save button and then reads the stored data back through the
' same UI objects or session properties. The shared Guard timer closes any message box while the
' message loop is pumped, so a save that reports an error cannot block the run. Several tests
' change shared data and remove it again, through a delete or a Finally block, so later tests see
' the expected lists.
Imports Xunit
Imports System.Windows.Forms

''' <summary>J68-J75: PersonalUI's staff list, settings, block updating, employee card, contracts, card printing, orders and
''' order types, through its UIOs and forms.</summary>
Public Class PersonalTests

    ''' <summary>A message box the program shows meanwhile is printed and closed (a test must not wait on one).</summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}

    ''' <summary>
    ''' Runs only while a message loop turns: during Open's DoEvents loops, PerformClick handlers
    ''' and a message box's own loop. It prints every private string field of each open form whose
    ''' type name is MessageBoxForm, so the message's text reaches the test log, then closes that
    ''' form.
    ''' </summary>
    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        ' ToArray copies the matching forms first, because closing a form removes it from
        ' Application.OpenForms while the loop runs.
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToArray
            Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                  Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Frm.Close()
        Next
    End Sub

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here), in the program's
    ''' Lithuanian UI culture; the employee card is filled in the background and waited for.</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        ' Set before Show, so the form's load handlers and the data they fill are built in the
        ' program's culture.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        ' Only the employee card waits for a signal; every other view counts as done as soon as it
        ' is shown.
        Dim Done As Boolean = TypeOf View IsNot PersonalUI.frmPersonal
        ' Going through CObj is needed because a generic T cannot be cast straight to the card's
        ' base class; the lambda sets the local flag that the loop below reads.
        If Not Done Then AddHandler CType(CObj(View), BCViews.BCBaseUC).BWorkerComplete, Sub(s, e) Done = True
        If TypeOf View Is Form Then
            CType(CObj(View), Form).Show()
        Else
            ' A user control needs a host window, so it fills a 1000 by 750 form, which is enough
            ' room for its layout to be built.
            Dim Frm As New Form With {.Width = 1000, .Height = 750}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
            Frm.Show()
        End If
        ' Messages are pumped until the worker completes or 20 seconds pass; on timeout the view
        ' is returned anyway, and the later assertions on its controls fail instead.
        Dim Until As Date = Now.AddSeconds(20)
        While Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        ' One more pass runs the handlers queued by the completion itself, such as filling lists
        ' from the loaded data.
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>
    ''' Reads only each item's first column, in display order, so asserted arrays compare order as
    ''' well as content.
    ''' </summary>
    Private Shared Function Texts(ByVal List As ListView) As String()
        Return (From Item As ListViewItem In List.Items Select Item.Text).ToArray
    End Function

    ''' <summary>
    ''' Reads the Preview column that list queries return; CStr throws if a row has no preview.
    ''' </summary>
    Private Shared Function Previews(ByVal Table As DataTable) As String()
        Return (From Row As DataRow In Table.Rows Select CStr(Row("Preview"))).ToArray
    End Function

    <Fact>
    Public Sub J68_StaffListShowsDepartmentsAndANewEmployeeIsAddedAndDeleted()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        ' An empty key returns the top level, which in the default view holds the departments.
        Dim Departments As DataTable = Staff.GetBCObjectList("").Table
        Assert.Equal({"Administracija", "Gamyba"}, Previews(Departments))
        ' Passing a department row lists the staff under it, here the second department.
        Dim Workers As DataTable = Staff.GetBCObjectList("", Departments.Rows(1)).Table
        Assert.Equal({"Jurgaitis Jurgis", "Petraitis Petras"}, Previews(Workers))
        Assert.Equal("PersonalUserDeleted", Staff.GetIconKey(Workers.Rows(0)).Icon)
        Dim Card As PersonalUI.frmPersonal = CType(Staff.PrepareBCObjectForDesktop("O0100100"), PersonalUI.frmPersonal)
        ' Setting the type and department before Open makes the card start as a new employee in
        ' department 1, which the lookup below expects to find under the first department row.
        Card.BCObjectUIO.Fields("OType") = "User"
        Card.BCObjectUIO.Fields("DepartmentID") = 1
        Open(Card)
        ' The card proposes a four-digit personal number by itself; the test never types one.
        Assert.Matches("^\d{4}$", Find(Of TextBox)(Card, "txtPersonalNumber").Text)
        Find(Of TextBox)(Card, "txtUserName").Text = "Rūta"
        Find(Of TextBox)(Card, "txtUserLastName").Text = "Rūtaitė"
        Find(Of Button)(Card, "btnSaveUserData").PerformClick()
        ' Lets the save handler's queued work finish before the list is queried again.
        Application.DoEvents()
        ' Select(...)(0) throws if the save added no such row, so this line also checks that the
        ' employee was stored.
        Dim Added As DataRow = Staff.GetBCObjectList("", Departments.Rows(0)).Table.Select("Preview = 'Rūtaitė Rūta'")(0)
        ' The False argument is passed as it stands; an ErrCode of 0 is what the test expects from
        ' a successful delete.
        Assert.Equal(0, Staff.DeleteBCObject(Added, False).ErrCode)
        Assert.Empty(Staff.GetBCObjectList("", Departments.Rows(0)).Table.Select("Preview = 'Rūtaitė Rūta'"))
    End Sub

    <Fact>
    Public Sub J69_ModuleSettingsAreSavedAndSocialFundTimeCodesChosen()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        ' The Finally block removes the setting even when an assertion fails, so other tests read
        ' the default again.
        Try
            Dim Settings As PersonalUI.frmPersonalSettings = Open(New PersonalUI.frmPersonalSettings With {.BCObjectUIO = Staff.GetBCObject("")})
            Find(Of CheckBox)(Settings, "chkAutoOrderEmploy").Checked = True
            Find(Of Button)(Settings, "btnSave").PerformClick()
            ' The "0" default is returned when the key is absent, so only a real save can give
            ' "1".
            Assert.Equal("1", BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "AutoOrderEmploy", "0", DalriVan.IBCSettings.conSaveSettings.contSaveEMPLOYEE))
        Finally
            BCSystem2007.BCSystem.BCSettings.DeleteBCSettings("O0100100", "AutoOrderEmploy", DalriVan.IBCSettings.conSaveSettings.contSaveEMPLOYEE)
        End Try
        Using Dlg As PersonalUI.frmSFAddTimeCodes = Open(New PersonalUI.frmSFAddTimeCodes With {.BCObjectUIO = Staff})
            Dim Codes As ListView = Find(Of ListView)(Dlg, "lvwSFTimeTableCodes")
            Assert.Equal({"A", "L", "NS"}, Texts(Codes))
            ' Checked states are compared in the same order as the texts above, code by code.
            Assert.Equal({False, False, True}, From Item As ListViewItem In Codes.Items Select Item.Checked)
            ' Checking the first code gives two checked codes and one unchecked; the SF settings
            ' view then lists the checked ones in one list and the other under codes with an
            ' interval.
            Codes.Items(0).Checked = True
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim SF As PersonalUI.frmPersonalSFSettings = Open(New PersonalUI.frmPersonalSFSettings With {.BCObjectUIO = Staff.GetBCObject("O0100100")})
        Assert.Equal({"A", "NS"}, Texts(Find(Of ListView)(SF, "lvwSFTimeTableCodes")))
        Assert.Equal({"L"}, Texts(Find(Of ListView)(SF, "lvwSFTimeCodesWithInterval")))
    End Sub

    <Fact>
    Public Sub J70_DepartmentsLockingDateIsSetFromBlockUpdating()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Dim View As PersonalUI.frmPersonalBlockUpdating = Open(New PersonalUI.frmPersonalBlockUpdating With {.BCObjectUIO = Staff.GetBCObject("O0100100")})
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Assert.Equal({"Administracija", "Gamyba"}, Texts(Rows))
        ' Compared as a short date string because the view shows dates in the current culture's
        ' format.
        Assert.Equal(#12/31/2020#.ToShortDateString, Rows.Items(1).SubItems(2).Text)
        Using Dlg As PersonalUI.frmPersonalBlockDates = Open(New PersonalUI.frmPersonalBlockDates With {
                .PersonalUIO = CType(Staff.GetBCObject("O0100100"), PersonalUI.PersonalUIO), .ClickedRow = CType(Rows.Items(0).Tag, DataRow), .mPermissionMain = True})
            Assert.Equal("Administracija", Find(Of BCViews.txtSelect)(Dlg, "txtDepartment").textBox.Text)
            ' Before the 2024 months whose sheets and schedules PersonalTimeTests make for this department.
            Find(Of BCViews.BCDate)(Dlg, "dtpDate").DateTimePicker.Value = #6/30/2023#
            ' Clicking save is what writes the date; boolOK only shows that the dialog accepted
            ' the input.
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        ' The session property is read with department key "1", the same department the dialog was
        ' given.
        Assert.Equal(#6/30/2023#, CDate(LoggedIn.Properties("DO0100100_GetFixDates", "1").Row("DateMain")))
    End Sub

    <Fact>
    Public Sub J71_EmployeeCardShowsItsDataAndSavesChangesAndAFamilyMember()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        ' The card is opened by its object key, so Open waits for its background fill before the
        ' assertions run.
        Dim Card As Control = Open(CType(Staff.PrepareBCObjectForDesktop("O0100100701"), Control))
        Assert.Equal("Gamyba", Find(Of Control)(Card, "txtDepartment").Text)
        Assert.Equal("Vadovai", Find(Of Control)(Card, "txtPersonalGroup").Text)
        Assert.True(Find(Of RadioButton)(Card, "optMen").Checked)
        Assert.Equal("Aukštasis", Find(Of BCViews.txtSelect)(Card, "txtEducation").textBox.Text)
        Assert.Equal({"DS-7"}, Texts(Find(Of ListView)(Card, "lvwContracts")))
        Assert.Equal({"Vilniaus universitetas"}, From Item As ListViewItem In Find(Of ListView)(Card, "lvwEducation").Items Select Item.SubItems(2).Text)
        Assert.Equal({"2024.01.01"}, Texts(Find(Of ListView)(Card, "lvwExtraCharges")))
        ' The user data tab is brought to the front before its fields are edited, as a user would
        ' do.
        Find(Of TabControl)(Card, "tcCard").SelectedTab = Find(Of TabPage)(Card, "tpUserData")
        Find(Of TextBox)(Card, "txtTel").Text = "+370 600 22222"
        Find(Of Button)(Card, "btnSaveUserData").PerformClick()
        Application.DoEvents()
        ' The object is fetched again, so the telephone is read from stored data and not from the
        ' open card.
        Assert.Equal("+370 600 22222", Staff.GetBCObject("O0100100701").Fields("Telephone"))
        Using Dlg As PersonalUI.frmPersonalFamily = Open(New PersonalUI.frmPersonalFamily With {.PersonalFamilyUIO = LoggedIn.GetObjectUIO("O0101000"), .UserID = 701})
            Find(Of TextBox)(Dlg, "txtName").Text = "Eglė"
            Find(Of TextBox)(Dlg, "txtLastName").Text = "Petraitienė"
            ' The relationship is chosen by list position, so reordering the combo's items would
            ' change what is saved.
            Find(Of ComboBox)(Dlg, "cmbRelationships").SelectedIndex = 3
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        ' A new card is opened so the family list is loaded from storage with the new member
        ' beside the existing one.
        Card = Open(CType(Staff.PrepareBCObjectForDesktop("O0100100701"), Control))
        Assert.Equal({"Sūnus", "Žmona"}, Texts(Find(Of ListView)(Card, "lvwFamilyMembers")))
    End Sub

    <Fact>
    Public Sub J72_FirstContractIsSavedWithItsHolidayNormAndHolidayDaysAreCounted()
        Dim Employee As PersonalUI.PersonalUIO = CType(LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100702"), PersonalUI.PersonalUIO)
        Using Dlg As PersonalUI.frmPersonalContract = Open(New PersonalUI.frmPersonalContract With {.PersonalUIO = Employee,
                .PersonalContractUIO = LoggedIn.GetObjectUIO("O0101200"), .boolFirstContract = True})
            ' A first contract is offered one holiday norm row, its second column holding the
            ' number of days.
            Assert.Equal({"28"}, From Item As ListViewItem In Find(Of ListView)(Dlg, "lvwHolidaysNorm").Items Select Item.SubItems(1).Text)
            Find(Of Control)(Dlg, "txtNumber").Text = "DS-8"
            ' The contract type is set by assigning the selector's UI object directly instead of
            ' through its picker.
            Find(Of BCViews.txtSelect)(Dlg, "txtContractType").BCObjectUIO = LoggedIn.GetObjectUIO("O00016351")
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtWorkDuration").TextBox.Text = "40 val. per savaitę"
            Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtTariff").TextBox.Text = "1200"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        ' The employee key is passed in quotes, the form this property query takes; Row gives the
        ' stored contract.
        Dim Contract As DataRow = LoggedIn.Properties("DO0100100_GetContracts", "'O0100100702'").Row
        Assert.Equal("DS-8", Contract("Number"))
        ' The start date is never typed, so this checks the date the dialog filled in by itself.
        Assert.Equal(#9/1/2021#, CDate(Contract("WorkFromDate")))
        Dim Saved As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUIO(CStr(Contract("OIDR")))
        Assert.Equal(28, CInt(Saved.Ds.Tables("PersonalContractHolidays").Rows(0)("HolidaysNorm")))
        Dim Petras As PersonalUI.PersonalUIO = CType(LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100701"), PersonalUI.PersonalUIO)
        ' Rounded to two places because the remaining holidays are counted as a fraction; with
        ' Nothing for the second argument the result must equal the full norm.
        Assert.Equal(28D, Math.Round(Petras.GetHolidaysRestByDate("O01012001", Nothing, #1/31/2020#), 2))
    End Sub

    <Fact>
    Public Sub J73_CardPrintTagsCarryTheEmployeesDataAndFamily()
        Dim Employee As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100701")
        Dim Tags As BCSystem2007.documentTags = Employee.PrintableDocumentTags
        Dim Card As BCSystem2007.documentPlainTags = Tags.PlainTagsItem("PersonalCardCommon")
        ' First throws when no tag has the field name, so a missing tag fails the test at the
        ' lookup.
        Dim Value = Function(Field As String) (From Tag In Card.plainTags Where Tag.FieldName = Field Select Tag.TagValue).First
        Assert.Equal("Petraitis", Value("LastName"))
        Assert.Equal("Gamyba", Value("Department"))
        ' Dates in the tags are written year first with dashes, not in the culture's short format.
        Assert.Equal("1980-05-17", Value("GimimoData"))
        Dim Family As BCSystem2007.documentTableTags = Tags.TableTagsItem("{Šeima}")
        Dim Member As DataRow = Family.tableRows(0)
        ' Each row tag turns a table row into its value; the first two tags are read against the
        ' first family row.
        Assert.Equal({"Sūnus", "Lukas"}, From Tag In Family.tableRowTags.Take(2) Select CStr(Tag.TagValue(Member)))
    End Sub

    <Fact>
    Public Sub J74_OrderForAnEmployeeIsSavedWithItsMemberAndListedUnderItsType()
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100700")
        Dim View As PersonalUI.frmPersonalOrder = CType(Orders.PrepareBCObjectForDesktop("O0100700"), PersonalUI.frmPersonalOrder)
        ' The type is set on both the object and its field row so the form opens as a single order
        ' and not as a group.
        View.BCObjectUIO.OType = "Order"
        View.BCObjectUIO.Fields("OType") = "Order"
        View.BCObjectUIO.Fields("OrderTypeID") = 4
        ' With a user ID set, the new order starts with that employee as its only member.
        View.mUserID = 701
        Open(View)
        Assert.Equal("K-1", Find(Of Control)(View, "txtNumber").Text)
        Assert.Equal({"Petras Petraitis"}, Texts(Find(Of ListView)(View, "lvwMembers")))
        Find(Of Control)(View, "txtDays").Text = "3"
        Find(Of Button)(View, "btnSave").PerformClick()
        ' The first top-level row's children are the order types; the saved order is then found
        ' under its type by preview.
        Dim Types As DataTable = Orders.GetBCObjectList("", Orders.GetBCObjectList("").Table.Rows(0)).Table
        Dim Saved As DataRow = Orders.GetBCObjectList("", Types.Select("Preview = 'Kvalifikacijos kėlimas'")(0)).Table.Rows(0)
        Assert.Equal("Order", Saved("OType"))
        Assert.Equal("PersonalOrder", Orders.GetIconKey(Saved).Icon)
        Dim Member As DataRow = Orders.GetBCObject(CStr(Saved("OIDR"))).Ds.Tables("PersonalOrderMembers").Rows(0)
        Assert.Equal(3D, CDec(Member("Days")))
        ' Days count inclusively: three days from the first day end two days later, so DateTo is
        ' DateFrom plus 2.
        Assert.Equal(CDate(Member("DateFrom")).AddDays(2), CDate(Member("DateTo")))
    End Sub

    <Fact>
    Public Sub J75_OrderTypeIsAddedToAGroupAndDeleted()
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100600")
        Dim View As PersonalUI.frmPersonalOrderType = CType(Types.PrepareBCObjectForDesktop("O0100600"), PersonalUI.frmPersonalOrderType)
        With View.BCObjectUIO
            .OType = "OrderType"
            .Fields("OType") = "OrderType"
            ' GroupFlag 0 with ParentID 1 makes a plain order type inside group 1, which the list
            ' below reads as the first top-level row.
            .Fields("GroupFlag") = 0
            .Fields("ParentID") = 1
        End With
        Open(View)
        Find(Of ComboBox)(View, "cmbOrderCategories").SelectedIndex = 5
        Find(Of Control)(View, "txtName").Text = "Nuobauda"
        Find(Of Button)(View, "btnSave").PerformClick()
        ' The group's contents are listed again after the save, so the new type must come from
        ' stored data.
        Dim Group As DataTable = Types.GetBCObjectList("", Types.GetBCObjectList("").Table.Rows(0)).Table
        Dim Added As DataRow = Group.Select("Preview = 'Nuobauda'")(0)
        Assert.Equal("PersonalOrderType", Types.GetIconKey(Added).Icon)
        Assert.Equal(0, Types.DeleteBCObject(Added, False).ErrCode)
        Assert.Empty(Types.GetBCObjectList("", Types.GetBCObjectList("").Table.Rows(0)).Table.Select("Preview = 'Nuobauda'"))
    End Sub

    <Fact>
    Public Sub PreviewSettingsGroupTheStaffAndHideThoseDismissedOutsideTheDates()
        Dim Catalogue As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100")
        Try
            ' The dialog starts with the widest date range, so only the From date changed below
            ' narrows the dismissed staff.
            Using Dlg As PersonalUI.frmPersonalPreviewSettings = Open(New PersonalUI.frmPersonalPreviewSettings With {.ViewMode = "0", .DateFrom = #1/1/1900#, .DateTo = #12/31/2999#})
                Find(Of BCViews.BCDate)(Dlg, "dtpFrom").DateTimePicker.Value = #1/1/2023#
                Find(Of Button)(Dlg, "btnWrite").PerformClick()
            End Using
            ' A fresh object is fetched so the list is built with the settings just written.
            Dim Staff As BCSystem2007.BCObjectUIO = Catalogue.GetBCObject("O0100100")
            ' With dismissals limited from that date, the second department keeps one employee;
            ' the other is hidden.
            Assert.Equal({"Petraitis Petras"}, Previews(Staff.GetBCObjectList("", Staff.GetBCObjectList("").Table.Rows(1)).Table))
            Using Dlg As PersonalUI.frmPersonalPreviewSettings = Open(New PersonalUI.frmPersonalPreviewSettings With {.ViewMode = "0", .DateFrom = #1/1/1900#, .DateTo = #12/31/2999#})
                ' Grouping by group replaces departments at the top level with staff groups, which
                ' the next lookup relies on.
                Find(Of RadioButton)(Dlg, "rdbByGroup").Checked = True
                Find(Of Button)(Dlg, "btnWrite").PerformClick()
            End Using
            Staff = Catalogue.GetBCObject("O0100100")
            Dim Groups As DataTable = Staff.GetBCObjectList("").Table
            Assert.Contains("Vadovai", Previews(Groups))
            Assert.Equal({"Petraitis Petras"}, Previews(Staff.GetBCObjectList("", Groups.Select("Preview = 'Vadovai'")(0)).Table))
        Finally
            ' These keys are removed here because the dialog writes them and the default view
            ' depends on their absence.
            For Each Key As String In {"ViewSetup", "DismissedDateFrom", "DismissedDateTo"}
                BCSystem2007.BCSystem.BCSettings.DeleteBCSettings("O0100100", Key)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub OrderBeforeTheLockingDateIsNotDeletedAndAUsedOrderTypeKeepsItsCategory()
        Dim Orders As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100700")
        ' With True the delete is refused with code 16, and the order is still found afterwards.
        Assert.Equal(16, Orders.DeleteBCObject("O01007001", True).ErrCode)
        Assert.NotNull(Orders.GetBCObject("O01007001"))
        Dim Types As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100600")
        Dim View As Control = Open(CType(Types.PrepareBCObjectForDesktop("O01006002"), Control))
        ' The category cannot be changed once the type is in use, so the combo is disabled on
        ' open.
        Assert.False(Find(Of ComboBox)(View, "cmbOrderCategories").Enabled)
        ' Deleting the first group of order types is refused with code 547.
        Assert.Equal(547, Types.DeleteBCObject(Types.GetBCObjectList("").Table.Rows(0), False).ErrCode)
    End Sub

End Class
