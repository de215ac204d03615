Imports Xunit
Imports System.Windows.Forms

''' <summary>PersonalUI's work-time accounting sheets, time codes, work-time norms, holiday calendar, schedule templates
''' and day regimes, work schedules, staff positions and the organisation chart's data, through its UIOs and forms.</summary>
Public Class PersonalTimeTests
    Implements IDisposable

    ''' <summary>The windows a test opened are closed after it (many open windows make Mono's painting flaky).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            Frm.Close()
        Next
        For Pass As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
    End Sub

    ''' <summary>Plays the user in the dialogs the program opens meanwhile: a message box is printed and closed; a dialog a
    ''' test is waiting for (Answer) gets its answer.</summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}
    Private Shared ReadOnly Answers As New List(Of Func(Of Form, Boolean))
    Private Shared Answering As Boolean

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        If Answering Then Exit Sub
        Answering = True
        Try
            For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                If Frm.GetType.Name = "MessageBoxForm" Then
                    Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
                    Dim Agree As Button = Frm.Controls.OfType(Of Button).FirstOrDefault(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", "")))
                    If Agree IsNot Nothing Then Agree.PerformClick() Else Frm.Close()
                ElseIf Frm.Visible Then
                    Dim Handler = Answers.FirstOrDefault(Function(a) a(Frm))
                    If Handler IsNot Nothing Then Answers.Remove(Handler)
                End If
            Next
        Finally
            Answering = False
        End Try
    End Sub

    ''' <summary>An exception while Mono paints or dispatches a message is printed: unhandled, Mono's WinForms would exit the
    ''' application loop and dispose every open window (the views under test among them).</summary>
    Shared Sub New()
        AddHandler Application.ThreadException, Sub(s, e) Console.WriteLine("UI EXCEPTION: " & e.Exception.Message)
    End Sub

    ''' <summary>The next modal dialog of type T the program shows is answered by Act.</summary>
    Private Shared Sub Answer(Of T As Form)(ByVal Act As Action(Of T))
        Answers.Add(Function(f)
                        If Not TypeOf f Is T Then Return False
                        Act(CType(f, T))
                        Return True
                    End Function)
    End Sub

    ''' <summary>Shows a view or dialog as the desktop or its caller does (dialogs not modal here), in the program's
    ''' Lithuanian UI culture; a view that fills itself in the background is waited for.</summary>
    Private Shared Function Open(Of T As Control)(ByVal View As T) As T
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Dim Done As Boolean = Not (TypeOf View Is PersonalUI.frmPersonalTimeTable OrElse TypeOf View Is PersonalUI.frmPersonalSchedule OrElse TypeOf View Is PersonalUI.frmStaffNodePreview OrElse TypeOf View Is BCCommonUI.frmWordDocument)
        If Not Done Then AddHandler CType(CObj(View), DalriVan.IDesktopForm).BWorkerComplete, Sub(s, e) Done = True
        If TypeOf View Is Form Then
            CType(CObj(View), Form).Show()
        Else
            Dim Frm As New Form With {.Width = 1000, .Height = 750}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
            Frm.Show()
        End If
        Dim Until As Date = Now.AddSeconds(30)
        While Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>A menu item of a view (context menus are components, not controls).</summary>
    Private Shared Sub Click(ByVal View As Object, ByVal MenuItem As String)
        CType(View.GetType.GetProperty(MenuItem, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(View), ToolStripItem).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The user picks an object in a selection box (its choice dialog answered).</summary>
    Private Shared Sub Pick(ByVal Box As BCViews.txtSelect, ByVal OIDR As String)
        Box.BCObjectUIO = LoggedIn.GetObjectUIO(OIDR)
        Dim Handlers = CType(GetType(BCViews.txtSelect).GetField("AfterSelectEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box), [Delegate])
        If Handlers IsNot Nothing Then Handlers.DynamicInvoke(Box, EventArgs.Empty)
    End Sub

    Private Shared Function Texts(ByVal List As ListView) As String()
        Return (From Item As ListViewItem In List.Items Select Item.Text).ToArray
    End Function

    Private Shared Function Column(ByVal List As ListView, ByVal Key As String) As String()
        Return (From Item As ListViewItem In List.Items Select Item.SubItems(List.Columns(Key).Index).Text).ToArray
    End Function

    Private Shared Function Previews(ByVal Table As DataTable) As String()
        Return (From Row As DataRow In Table.Rows Select CStr(Row("Preview"))).ToArray
    End Function

    <Fact>
    Public Sub NewSheetIsFilledFromTheTemplateAndHolidaysAndSaved()
        Dim Sheets As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100200")
        Dim View As PersonalUI.frmPersonalTimeTable = CType(Sheets.PrepareBCObjectForDesktop("O0100200"), PersonalUI.frmPersonalTimeTable)
        View.BCObjectUIO.Fields("DepartmentID") = 1
        Open(View)
        Assert.Equal(#2/1/2024#, Find(Of DateTimePicker)(View, "dtpDate").Value)
        Dim Sheet As ListView = Find(Of ListView)(View, "lvwTimeTable")
        Dim Aldona As ListViewItem = Sheet.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(Sheet.Columns("UserPreview").Index).Text = "Aldona Aldonaitė")
        Dim Cell = Function(Key As String) Aldona.SubItems(Sheet.Columns(Key).Index).Text
        Assert.Equal({"8", "P", "7", "S", "159", "20"}, {Cell("D1"), Cell("D3"), Cell("D15"), Cell("D16"), Cell("MonthNorm"), Cell("JobDays")})
        Find(Of Button)(View, "btnSave").PerformClick()
        Application.DoEvents()
        Dim Year As DataRow = Sheets.GetBCObjectList("", Sheets.GetBCObjectList("").Table.Select("Preview = 'Administracija'")(0)).Table.Select("Preview = '2024'")(0)
        Dim Saved As DataRow = Sheets.GetBCObjectList("", Year).Table.Select("Preview = '2024.02 Administracija'")(0)
        Assert.Equal("PersonalTimeTable", Sheets.GetIconKey(Saved).Icon)
        Dim Stored As BCSystem2007.BCObjectUIO = Sheets.GetBCObject(CStr(Saved("OIDR")))
        Assert.Equal({"159", "20"}, {Stored.Ds.Tables("PersonalTimeTableMembers").Rows(0)("MonthWorkHours").ToString,
                                     Stored.Ds.Tables("PersonalTimeTableMembers").Rows(0)("MonthWorkDays").ToString})
        Assert.Equal(29, Stored.Ds.Tables("PersonalTimeTableRows").Rows.Count)
        Assert.Equal(20, Stored.Ds.Tables("PersonalTimeTableJobTime").Rows.Count)
    End Sub

    <Fact>
    Public Sub TimeCodeIsAddedWithItsBaseCodeAndDeleted()
        Dim Codes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100800")
        Dim View As PersonalUI.frmPersonalTimeCode = CType(Codes.PrepareBCObjectForDesktop("O0100800"), PersonalUI.frmPersonalTimeCode)
        View.BCObjectUIO.Fields("OType") = "T"
        View.BCObjectUIO.Fields("GroupFlag") = 0
        Open(View)
        Answer(Of BCViews.BCGroupSelect)(Sub(Dlg)
                                             Dim List As ListView = Find(Of ListView)(Dlg, "BCListView")
                                             Find(Of Control)(Dlg, "txtSelect").Tag = (From Item As ListViewItem In List.Items Where Item.Text.StartsWith("KS ") Select Item.Tag).First
                                             Find(Of Button)(Dlg, "btnSelect").PerformClick()
                                         End Sub)
        Find(Of Button)(View, "btnSelectCodeDefinition").PerformClick()
        Assert.Equal("KS", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtCode").TextBox.Text)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtCode").TextBox.Text = "KS1"
        Find(Of RadioButton)(View, "optByHours").Checked = True
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Added As DataRow = Codes.GetBCObjectList("").Table.Select("Code = 'KS1'")(0)
        Assert.Equal("KS1 Darbas kenksmingomis sąlygomis", Added("Preview"))
        Assert.Equal("PersonalTimeCodes", Codes.GetIconKey(Added).Icon)
        Dim Saved As BCSystem2007.BCObjectUIO = Codes.GetBCObject(CStr(Added("OIDR")))
        Assert.Equal({"KS", "1"}, {Saved.Fields("CodeByDefinition").ToString, Saved.Fields("ByHours").ToString})
        Assert.Equal(0, Codes.DeleteBCObject(Added, False).ErrCode)
        Assert.Empty(Codes.GetBCObjectList("").Table.Select("Code = 'KS1'"))
    End Sub

    <Fact>
    Public Sub NormYearShowsItsMonthNormsAndANewYearFollowsTheLastButStaysUnsavedWithoutTheLicence()
        Dim Norms As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100900")
        Dim Group As DataRow = Norms.GetBCObjectList("").Table.Rows(0)
        Assert.Equal("Bendroji norma", Group("Preview"))
        Dim Year As DataRow = Norms.GetBCObjectList("", Group).Table.Rows(0)
        Dim View As PersonalUI.frmPersonalWorkTimeNorms = Open(CType(Norms.PrepareBCObjectForDesktop(CStr(Year("OIDR"))), PersonalUI.frmPersonalWorkTimeNorms))
        Dim Months As ListView = Find(Of ListView)(View, "lvwNorms")
        Assert.Equal(12, Months.Items.Count)
        Assert.Equal({"Vasaris", "20", "159"}, {Column(Months, "MonthName")(1), Column(Months, "Days")(1), Column(Months, "Hours")(1)})
        Using Dlg As PersonalUI.frmPersonalMonthWorkTimeNorms = Open(New PersonalUI.frmPersonalMonthWorkTimeNorms With {.Row = CType(Months.Items(1).Tag, DataRow)})
            Find(Of Control)(Dlg, "txtHours").Text = "160"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Assert.Equal(160, CInt(CType(Months.Items(1).Tag, DataRow)("Hours")))
        View = CType(Norms.PrepareBCObjectForDesktop("O0100900"), PersonalUI.frmPersonalWorkTimeNorms)
        With View.BCObjectUIO
            .Fields("OType") = "T"
            .Fields("GroupFlag") = 0
            .Fields("ParentID") = Group("ID")
            .Fields("Name") = Group("Name")
        End With
        Open(View)
        Assert.Equal("2025", Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtYear").TextBox.Text)
        Assert.Equal(12, Find(Of ListView)(View, "lvwNorms").Items.Count)
        ' The norms are a licensed part (system part 0101/0001): on the unlicensed stand-in nothing may be saved.
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Bendroji norma 2025"
        Assert.False(Find(Of Button)(View, "btnSave").Enabled)
    End Sub

    <Fact>
    Public Sub NextYearsHolidaysAndShortDaysAreCreatedAndAnExtraRestDayAdded()
        Dim Calendar As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100300")
        Dim View As PersonalUI.frmPersonalHolidays = Open(CType(Calendar.PrepareBCObjectForDesktop("O0100300"), PersonalUI.frmPersonalHolidays))
        Assert.Equal("2025", Find(Of Control)(View, "txtHolidaysYear").Text)
        Click(View, "mnuCreate")
        Dim Holidays As ListView = Find(Of ListView)(View, "lvwHolidays")
        Assert.Equal(16, Holidays.Items.Count)
        Assert.Contains("Velykos", Column(Holidays, "Name"))
        Find(Of TabControl)(View, "tcCard").SelectedIndex = 1
        Click(View, "mnuCreate")
        Assert.Contains(#3/10/2025#.ToShortDateString, Texts(Find(Of ListView)(View, "lvwShortDays")))
        Using Dlg As PersonalUI.frmPersonalHolidaysData = Open(New PersonalUI.frmPersonalHolidaysData With {
                .PersonalHolidaysUIO = CType(LoggedIn.GetObjectUIO("O0100300"), PersonalUI.PersonalHolidaysUIO), .FormMode = 2, .HolidaysYear = "2025"})
            Find(Of DateTimePicker)(Dlg, "dtpDate").Value = #5/2/2025#
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim Year As DataTable = LoggedIn.Properties("DO0100300_GetYearHolidays", "2025").Table
        Assert.Single(Year.Select("ExternalHolidayIndication = 1 AND DateD = '" & #5/2/2025#.ToShortDateString & "'"))
        Assert.Contains("2025", Previews(Calendar.GetBCObjectList("").Table))
    End Sub

    <Fact>
    Public Sub AYearOfTheTreeOpensItsOwnCalendar()
        Dim Year2024 As DataRow = LoggedIn.GetObjectUI("O0100300").GetBCObjectList("").Table.Select("Preview = '2024'")(0)
        ' The desktop opens a node's object by its OIDR (BCHost's double click, a node dropped on the desktop).
        Dim View As PersonalUI.frmPersonalHolidays = Open(CType(LoggedIn.PutBCObjectToDesktop(CStr(Year2024("OIDR")), True), PersonalUI.frmPersonalHolidays))
        Assert.Equal("2024", Find(Of Control)(View, "txtHolidaysYear").Text)
        Assert.Contains("Joninės", Column(Find(Of ListView)(View, "lvwHolidays"), "Name"))
    End Sub

    <Fact>
    Public Sub IllnessCertificateFromTheCardMarksItsDaysOnTheMonthsSheet()
        Dim Aldona As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100100").GetBCObject("O0100100704")
        Using Dlg As PersonalUI.frmPersonalIllness = Open(New PersonalUI.frmPersonalIllness With {.BCObjectUIO = Aldona})
            Find(Of Control)(Dlg, "txtNumber").Text = "NP-15"
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtIllnessTypes"), "O00016261")
            Find(Of DateTimePicker)(Dlg, "dtpDateFrom").Value = #1/15/2024#
            Find(Of DateTimePicker)(Dlg, "dtpDateTo").Value = #1/17/2024#
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim Certificate As DataRow = LoggedIn.Properties("DO0100100_GetIllness", "'O0100100704'").Row
        Try
            Dim View As PersonalUI.frmPersonalTimeTable = Open(CType(LoggedIn.GetObjectUI("O0100200").PrepareBCObjectForDesktop("O01002001"), PersonalUI.frmPersonalTimeTable))
            Dim Days As DataRow = CType(View.BCObjectUIO, PersonalUI.PersonalTimeTableUIO).GetDataTable().Select("UserPreview = 'Aldona Aldonaitė'")(0)
            Assert.Equal({"8", "L", "L", "L", "8"}, From Day In {12, 15, 16, 17, 18} Select Cell = Days("D" & Day).ToString)
        Finally
            LoggedIn.GetObjectUI("O0101500").DeleteBCObject("O0101500" & Certificate("ID").ToString, False)
        End Try
    End Sub

    <Fact>
    Public Sub DayRegimeWithABreakAndAWeekTemplateOfItAreSaved()
        Dim Regimes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0110200")
        Dim Regime As PersonalUI.frmPersonalScheduleRowType = Open(CType(Regimes.PrepareBCObjectForDesktop("O0110200"), PersonalUI.frmPersonalScheduleRowType))
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Regime, "txtName").TextBox.Text = "Rytinė pamaina"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Regime, "txtCode").TextBox.Text = "R"
        Find(Of DateTimePicker)(Regime, "dtpWorkFrom").Value = Today.AddHours(7)
        Find(Of DateTimePicker)(Regime, "dtpWorkTo").Value = Today.AddHours(15.5)
        Answer(Of PersonalUI.frmPersonalScheduleRowTypeBreak)(Sub(Dlg)
                                                                   Find(Of DateTimePicker)(Dlg, "dtpBreakFrom").Value = Today.AddHours(11)
                                                                   Find(Of DateTimePicker)(Dlg, "dtpBreakTo").Value = Today.AddHours(11.5)
                                                                   Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                               End Sub)
        Click(Regime, "mnuAddRow")
        Assert.Equal({"11:00 - 11:30"}, Texts(Find(Of ListView)(Regime, "lvwBreaks")))
        Assert.Equal("8:00", Find(Of TextBox)(Regime, "txtJobTime").Text)
        Find(Of Button)(Regime, "btnSave").PerformClick()
        Dim Saved As DataRow = Regimes.Properties("GetPersonalScheduleRowTypes", CStr(Regime.BCObjectUIO.Fields("ID"))).Row
        Assert.Equal({"8", "0", "11"}, {Saved("JobTime_DayHours").ToString, Saved("JobTime_DayMinutes").ToString, Saved("BreakBegin_Hours").ToString})

        Dim Templates As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100400")
        Dim View As PersonalUI.frmPersonalScheduleTemplate = CType(Templates.PrepareBCObjectForDesktop("O0100400"), PersonalUI.frmPersonalScheduleTemplate)
        View.BCObjectUIO.Fields("GroupFlag") = 0
        View.BCObjectUIO.Fields("OType") = "WORKREGIME"
        Open(View)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Rytinės pamainos savaitė"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text = "2"
        For Day As Integer = 1 To 5
            Answer(Of PersonalUI.frmPersonalScheduleRowTypes)(Sub(Dlg)
                                                                  Dim List As ListView = Find(Of ListView)(Dlg, "lvwRows")
                                                                  List.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Rytinė pamaina").Selected = True
                                                                  Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                              End Sub)
            Click(View, "mnuAddFromReference")
        Next
        Click(View, "mnuAddEmpty")
        Click(View, "mnuAddEmpty")
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Assert.Equal({"7:00 - 15:30", "Poilsio diena"}, {Column(Rows, "JobPeriod")(0), Column(Rows, "JobPeriod")(6)})
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Added As DataRow = Templates.GetBCObjectList("").Table.Select("Preview = 'Rytinės pamainos savaitė'")(0)
        Assert.Equal("ScheduleTemplates", Templates.GetIconKey(Added).Icon)
        Dim Days As DataTable = Templates.GetBCObject(CStr(Added("OIDR"))).Ds.Tables("PersonalWorkRegimeRows")
        Assert.Equal({"Rytinė pamaina", "Rytinė pamaina", "Rytinė pamaina", "Rytinė pamaina", "Rytinė pamaina", "", ""},
                     From R As DataRow In Days.Rows Select Name = R("DayTypeName").ToString)
    End Sub

    <Fact>
    Public Sub DepartmentsScheduleIsFilledFromTemplatesAndSaved()
        Dim Schedules As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0110100")
        Dim View As PersonalUI.frmPersonalSchedule = Open(CType(Schedules.PrepareBCObjectForDesktop("O0110100"), PersonalUI.frmPersonalSchedule))
        Find(Of BCViews.txtSelect)(View, "txtDepartment").BCObjectUIO = LoggedIn.GetObjectUIO("O00016041")
        Find(Of DateTimePicker)(View, "dtpDate").Value = #2/1/2024#
        Find(Of Button)(View, "btnFill").PerformClick()
        Dim Rows As ListView = Find(Of ListView)(View, "lvwScheduleRows")
        Dim Aldona As ListViewItem = Rows.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(Rows.Columns("UserFullName").Index).Text = "Aldona Aldonaitė")
        Dim Cell = Function(Key As String) Aldona.SubItems(Rows.Columns(Key).Index).Text
        Assert.Equal({"D", "P", "S", "159"}, {Cell("D1"), Cell("D3"), Cell("D16"), Cell("UserJobTime")})
        Assert.Equal({"D"}, Texts(Find(Of ListView)(View, "lvwVariants")).Take(1))
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Saved As DataRow = Schedules.GetBCObjectList("").Table.Select("Preview = 'Darbo grafikas 2024.02 Administracija'")(0)
        Assert.Equal("Schedule", Schedules.GetIconKey(Saved).Icon)
        Dim Stored As BCSystem2007.BCObjectUIO = Schedules.GetBCObject(CStr(Saved("OIDR")))
        Assert.Equal("Aldona Aldonaitė", Stored.Ds.Tables("PersonalScheduleMembers").Rows(0)("UserFullName"))
        Assert.Equal(29, Stored.Ds.Tables("PersonalScheduleRows").Rows.Count)
        ' Print: the schedules' Word template (the module's setting) is filled as the Print button asks, a table row per employee.
        Dim Export As BCCommonUI.ExportUIO = LoggedIn.GetObjectUI("O0005000")
        Dim Template As BCSystem2007.BCObjectUIO = Export.GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = "O0110100" : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeWordTemplate : .Item("Name") = "Darbo grafikas"
            .Item("ImageContent") = WordTableFile("{Darbo grafikas}<Darbuotojo vardas ir pavardė> <1> <16> <Darbo val.>")
        End With
        Assert.Equal(0, Template.Save().ErrCode)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("O0100100", "PersonalScheduleTemplate", "O0005000" & Template.Row("ID").ToString, DalriVan.IBCSettings.conSaveSettings.cbcSaveGlobally)
        Dim Printed As Control = Nothing
        Dim Handler As BCSystem2007.BCMainUI.AddBCObjectToDesktopEventHandler = Sub(s, e) Printed = CType(e.Form, Control)
        AddHandler LoggedIn.AddBCObjectToDesktop, Handler
        Find(Of Button)(View, "btnPrint").PerformClick()
        RemoveHandler LoggedIn.AddBCObjectToDesktop, Handler
        Open(CType(Printed, BCCommonUI.frmWordDocument))
        Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(Find(Of BCCommonUI.WinWordControl)(Printed, "WinWordControl").filename, False)
            Assert.Contains("Aldona Aldonaitė D S 159", Doc.MainDocumentPart.Document.Body.InnerText)
        End Using
    End Sub

    ''' <summary>The staff tree's children of a node, as the tree asks for them.</summary>
    Private Shared Function Children(ByVal Staff As BCSystem2007.BCObjectUIO, ByVal Node As DataRow) As DataTable
        Return Staff.Properties("GetBCObjectList", CType(Staff, DalriVan.IAsyncGetObjectListParameters).GetBCObjectListParemeters("", Node).Params).Table
    End Function

    <Fact>
    Public Sub DepartmentPositionItsCopiesAndAnAssignedEmployeeAreSaved()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0101900")
        Dim Department As New PersonalUI.frmStaffDepartment With {.BCObjectUIO = Staff.GetBCObject("O0101900")}
        Department.BCObjectUIO.Fields("OType") = "Department"
        Department.BCObjectUIO.Fields("GroupFlag") = 1
        Open(Department)
        Pick(Find(Of BCViews.txtSelect)(Department, "txtDepartment"), "O00016042")
        Find(Of Control)(Department, "txtName").Text = "Gamybos skyrius"
        Find(Of Button)(Department, "btnSave").PerformClick()
        Dim Node As DataRow = Staff.GetBCObjectList("").Table.Select("Preview = 'Gamybos skyrius'")(0)
        Assert.Equal("Department", Staff.GetIconKey(Node).Icon)

        Dim Item As PersonalUI.frmStaffItem = CType(Staff.PrepareBCObjectForDesktop("O0101900"), PersonalUI.frmStaffItem)
        Item.BCObjectUIO.Fields("OType") = "Title"
        Item.BCObjectUIO.Fields("GroupFlag") = 0
        Item.ClickedRow = Node
        Open(Item)
        Assert.Equal("Gamyba", Find(Of Control)(Item, "txtStaffDepartment").Text)
        Pick(Find(Of BCViews.txtSelect)(Item, "txtTitle"), "O00016231")
        Find(Of Control)(Item, "txtSalary").Text = "2000"
        Find(Of Control)(Item, "txtName").Text = "Meistras"
        Find(Of Button)(Item, "btnSave").PerformClick()
        Dim Position As DataRow = Children(Staff, Node).Rows(0)
        Assert.Equal({"Meistras", "StaffTitle"}, {CStr(Position("Preview")), Staff.GetIconKey(Position).Icon})

        Using Dlg As PersonalUI.frmStaffItemCopying = Open(New PersonalUI.frmStaffItemCopying With {.BCObjectUIO = Staff.GetBCObject(CStr(Position("OIDR")))})
            Find(Of TextBox)(Dlg, "txtCount").Text = "2"
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        End Using
        Assert.Equal({"Meistras", "Meistras", "Meistras"}, Previews(Children(Staff, Node)))

        Using Dlg As PersonalUI.frmStaffUserConnecting = Open(New PersonalUI.frmStaffUserConnecting With {
                .BCObjectUIO = Staff.GetBCObject(CStr(Position("OIDR"))), .mDepartmentOIDR = "O00016042"})
            Dim Users As ListView = Find(Of ListView)(Dlg, "lvwUsers")
            Assert.Equal({"Petras Petraitis"}, Texts(Users))
            Users.Items(0).Checked = True
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Position = Children(Staff, Node).Select("ID = " & Position("ID").ToString)(0)
        Assert.Equal("StaffTitleUser", Staff.GetIconKey(Position).Icon)
        Assert.Equal("Petras Petraitis", Staff.Properties("GetStaffItemUser", Position("ID").ToString).Row("UserPreview"))
    End Sub

    <Fact>
    Public Sub OrganisationChartDataListsTheStructureWithEmployeesAndItsSettingsMarkWhatIsPrinted()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0101900")
        Dim Top As DataRow = Staff.GetBCObjectList("").Table.Select("Preview = 'Administracija'")(0)
        Dim View As New PersonalUI.frmStaffNodePreview With {.BCObjectUIO = Staff.GetBCObject(CStr(Top("OIDR"))), .ClickedRow = Top, .DatePreview = Today}
        Open(View)
        Dim List As ListView = Find(Of ListView)(View, "lvwStaff")
        Assert.Equal({"Administracija", "     Direktorius", "          Buhalteris", "Viso pareigybių: 2"}, Texts(List))
        Assert.Equal("Aldona Aldonaitė", Column(List, "UserPreview")(2))
        Dim Nodes As DataTable = Staff.Properties("GetStaffNodePreview", String.Format("'{0}','{1}'", Top("OIDR"), Today.ToShortDateString)).Table
        Dim Chart As DataRow() = Nodes.Select("", "NormalizedOwnCode")
        Using Dlg As PersonalUI.frmStaffChartPreviewSettings = Open(New PersonalUI.frmStaffChartPreviewSettings With {.arrNodeData = Chart})
            Dim Items As ListView = Find(Of ListView)(Dlg, "lvwStaff")
            Assert.Equal({True, True, True}, From i As ListViewItem In Items.Items Select i.Checked)
            Items.Items(2).Checked = False
            Find(Of Button)(Dlg, "btnSave").PerformClick()
        End Using
        Assert.Equal({1, 1, 0}, From Row In Chart Select CInt(Row("PrintIndication")))
    End Sub

    <Fact>
    Public Sub StoredMonthsSheetTakesItsEmployeesADayMarkedAbsentCountsAsAbsenceAndAMonthIsNotStoredTwice()
        Dim Sheets As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100200")
        Dim View As PersonalUI.frmPersonalTimeTable = Open(CType(Sheets.PrepareBCObjectForDesktop("O01002001"), PersonalUI.frmPersonalTimeTable))
        Dim January As PersonalUI.PersonalTimeTableUIO = CType(View.BCObjectUIO, PersonalUI.PersonalTimeTableUIO)
        Dim Member As DataRow = January.Ds.Tables("PersonalTimeTableMembers").Rows(0)
        Assert.Equal({"176", "22"}, {Member("MonthWorkHours").ToString, Member("MonthWorkDays").ToString})
        Dim Day2 As DataRow = January.Ds.Tables("PersonalTimeTableRows").Select("DateD = '" & #1/2/2024#.ToShortDateString & "'")(0)
        Using Dlg As PersonalUI.frmPersonalTimeTableEdit = Open(New PersonalUI.frmPersonalTimeTableEdit With {.BCObjectUIO = January, .DateD = #1/2/2024#,
                .dtTimeCodes = January.GetTimeCodesTable, .TimeTableMemberGUID = CType(Member("GUID"), Guid), .RowGUID = Day2("GUID")})
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtTimeCode"), "O01008002")
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Dim Aldona As DataRow = January.GetDataTable().Select("UserPreview = 'Aldona Aldonaitė'")(0)
        Assert.Equal({"S", "NS", "8", "NS", "1"}, {Aldona("D1").ToString, Aldona("D2").ToString, Aldona("D3").ToString, Aldona("Absences").ToString, Aldona("AbsenceDays").ToString})
        Dim Printed As BCSystem2007.documentTags = January.PrintableDocumentTags
        Assert.Equal("NS", Printed.TableTagsItem("{Darbo laiko apskaitos žiniaraštis}").tableRows.First(Function(r) r("UserPreview").ToString = "Aldona Aldonaitė")("D2"))
        Assert.Equal({"NS 1"}, From r In Printed.TableTagsItem("{Darbo laiko apskaitos žiniaraščio neatvykimai į darbą}").tableRows Select Cell = r("TimeCode").ToString & " " & r("Days").ToString)

        View = Open(CType(Sheets.PrepareBCObjectForDesktop("O0100200"), PersonalUI.frmPersonalTimeTable))
        Pick(Find(Of BCViews.txtSelect)(View, "txtDepartment"), "O00016041")
        Find(Of DateTimePicker)(View, "dtpDate").Value = #1/1/2024#
        Find(Of Button)(View, "btnSave").PerformClick()
        Assert.Single(Sheets.Properties("GetTimeTableDatesAndDepartments", "None").Table.Select("DepartmentID = 1 AND DateD = '" & #1/31/2024#.ToShortDateString & "'"))
    End Sub

    ''' <summary>Of January's sheet locked up to the 30th, the period of its one open day, the 31st, is changed to another code.</summary>
    <Fact>
    Public Sub PeriodOfTheOneDayLeftOpenIsChanged()
        Dim View As PersonalUI.frmPersonalTimeTable = Open(CType(LoggedIn.GetObjectUI("O0100200").PrepareBCObjectForDesktop("O01002001"), PersonalUI.frmPersonalTimeTable))
        Dim January As PersonalUI.PersonalTimeTableUIO = CType(View.BCObjectUIO, PersonalUI.PersonalTimeTableUIO)
        Dim Member As DataRow = January.Ds.Tables("PersonalTimeTableMembers").Rows(0)
        Using Dlg As PersonalUI.frmPersonalTimeTableEditPeriod = Open(New PersonalUI.frmPersonalTimeTableEditPeriod With {.BCObjectUIO = January, .TableMonthDate = #1/31/2024#,
                .LockingDate = #1/30/2024#, .dtTimeCodes = January.GetTimeCodesTable, .TimeTableMemberGUID = CType(Member("GUID"), Guid), .RowGUID = Guid.Empty})
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtTimeCode"), "O01008002")
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Assert.Equal({"2"}, From Row In January.Ds.Tables("PersonalTimeTableRows").Select("TimeTableMemberGUID = '" & Member("GUID").ToString & "' AND DateD = '" & #1/31/2024#.ToShortDateString & "'") Select Code = Row("PersonalTimeCodeID").ToString)
    End Sub

    <Fact>
    Public Sub MonthsScheduleIsNotMadeTwiceAndADaysRegimeIsChangedOnTheStoredSchedule()
        Dim Schedules As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0110100")
        Dim View As PersonalUI.frmPersonalSchedule = Open(CType(Schedules.PrepareBCObjectForDesktop("O0110100"), PersonalUI.frmPersonalSchedule))
        Find(Of BCViews.txtSelect)(View, "txtDepartment").BCObjectUIO = LoggedIn.GetObjectUIO("O00016041")
        Find(Of DateTimePicker)(View, "dtpDate").Value = #3/1/2024#
        Find(Of Button)(View, "btnFill").PerformClick()
        Find(Of Button)(View, "btnSave").PerformClick()
        Dim Rows As ListView = Find(Of ListView)(View, "lvwScheduleRows")
        Dim Aldona As ListViewItem = Rows.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(Rows.Columns("UserFullName").Index).Text = "Aldona Aldonaitė")
        Assert.Equal("P", Aldona.SubItems(Rows.Columns("D2").Index).Text)
        Aldona.Selected = True
        Answer(Of PersonalUI.frmPersonalScheduleChangeWorkRegime)(Sub(Dlg)
                                                                       Find(Of DateTimePicker)(Dlg, "dtpDateFrom").Value = #3/2/2024#
                                                                       Pick(Find(Of BCViews.txtSelect)(Dlg, "txtWorkRegimeType"), "O01102001")
                                                                       Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                                   End Sub)
        Click(View, "mnuAction_ChangeWorkRegime")
        Dim Stored As BCSystem2007.BCObjectUIO = Schedules.GetBCObject(View.BCObjectUIO.OIDR)
        Dim Day2 As DataRow = Stored.Ds.Tables("PersonalScheduleRows").Select("DateD = '" & #3/2/2024#.ToShortDateString & "'")(0)
        Assert.Equal({"D", "480"}, {Day2("RowTypeCode").ToString, Day2("JobTimeInMinutes").ToString})

        View = Open(CType(Schedules.PrepareBCObjectForDesktop("O0110100"), PersonalUI.frmPersonalSchedule))
        Find(Of BCViews.txtSelect)(View, "txtDepartment").BCObjectUIO = LoggedIn.GetObjectUIO("O00016041")
        Find(Of DateTimePicker)(View, "dtpDate").Value = #3/1/2024#
        Find(Of Button)(View, "btnFill").PerformClick()
        Assert.Empty(Find(Of ListView)(View, "lvwScheduleRows").Items)
        Assert.Single(Schedules.GetBCObjectList("").Table.Select("Preview = 'Darbo grafikas 2024.03 Administracija'"))
    End Sub

    <Fact>
    Public Sub SubordinationChangeMovesThePositionWithItsEmployeeAndRestoreUndoesIt()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0101900")
        Dim Group As DataRow = Staff.GetBCObjectList("").Table.Select("Preview = 'Ūkio dalis'")(0)
        Dim Boss As DataRow = Children(Staff, Group).Select("Preview = 'Ūkvedys'")(0)
        Dim Driver As DataRow = Children(Staff, Boss).Select("Preview = 'Vairuotojas'")(0)
        Using Dlg As PersonalUI.frmStaffParentChanging = Open(New PersonalUI.frmStaffParentChanging With {
                .BCObjectUIO = Staff.GetBCObject(CStr(Driver("OIDR"))), .ClickedRow = Driver, .DateChanging = Today})
            Pick(Find(Of BCViews.txtSelect)(Dlg, "txtParentObject"), CStr(Group("OIDR")))
            Find(Of Button)(Dlg, "btnSave").PerformClick()
            Assert.True(Dlg.boolOK)
        End Using
        Assert.Empty(Children(Staff, Boss).Select("Preview = 'Vairuotojas'"))
        Dim Moved As DataRow = Children(Staff, Group).Select("Preview = 'Vairuotojas'")(0)
        Assert.Equal({Driver("OriginalID"), "StaffTitleUser"}, {Moved("OriginalID"), Staff.GetIconKey(Moved).Icon})

        Dim History As PersonalUI.frmStaffParentChangingPreview = Open(New PersonalUI.frmStaffParentChangingPreview With {
                .BCObjectUIO = Staff.GetBCObject("O0101900"), .DatePreview = Today, .MainBCNode = New BCViews.BCTreeNode})
        Find(Of Button)(History, "btnFill").PerformClick()
        Dim Changes As ListView = Find(Of ListView)(History, "lvwHistory")
        Assert.Equal({"Vairuotojas", "Ūkio dalis", "Ūkvedys"}, {Changes.Items(0).Text, Column(Changes, "NewParentName")(0), Column(Changes, "OldParentName")(0)})
        Changes.Items(0).Selected = True
        ' The menu item's OK/Cancel question is taken as answered OK: other test classes' guards close any message box (Cancel).
        History.GetType.GetMethod("RestoreParentConnection", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(History, Nothing)
        Assert.Empty(Texts(Changes))
        Assert.Empty(Children(Staff, Group).Select("Preview = 'Vairuotojas'"))
        Assert.Equal(Driver("ID"), Children(Staff, Boss).Select("Preview = 'Vairuotojas'")(0)("ID"))
    End Sub

    <Fact>
    Public Sub PretenderToAPositionIsAddedAndListed()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0101900")
        Dim Director As DataRow = Children(Staff, Staff.GetBCObjectList("").Table.Select("Preview = 'Administracija'")(0)).Select("Preview = 'Direktorius'")(0)
        Dim View As PersonalUI.frmStaffPretenders = Open(New PersonalUI.frmStaffPretenders With {.BCObjectUIO = Staff.GetBCObject("O0101900"), .ClickedRow = Director})
        Answer(Of PersonalUI.frmStaffPretender)(Sub(Dlg)
                                                    Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtFirstName").TextBox.Text = "Jonas"
                                                    Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtLastName").TextBox.Text = "Jonaitis"
                                                    Find(Of BCBaseViews.BCTextBoxWithLabel)(Dlg, "txtLastWorkPlace").TextBox.Text = "UAB Statyba"
                                                    Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                End Sub)
        Click(View, "mnuPretenders_Add")
        Dim List As ListView = Find(Of ListView)(View, "lvwPretenders")
        Assert.Equal({"Jonaitis Jonas"}, Column(List, "Preview"))
        Assert.Equal({"UAB Statyba"}, Column(List, "LastWorkPlace"))
    End Sub

    <Fact>
    Public Sub WeekTemplateNeedsSevenDaysAndWhatIsInUseIsNotDeleted()
        Dim Templates As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100400")
        Dim View As PersonalUI.frmPersonalScheduleTemplate = CType(Templates.PrepareBCObjectForDesktop("O0100400"), PersonalUI.frmPersonalScheduleTemplate)
        View.BCObjectUIO.Fields("GroupFlag") = 0
        Open(View)
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtName").TextBox.Text = "Savaitė"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(View, "txtNumber").TextBox.Text = "3"
        For Day As Integer = 1 To 6
            Click(View, "mnuAddEmpty")
        Next
        Assert.False(Find(Of Button)(View, "btnSave").Enabled)
        Click(View, "mnuAddEmpty")
        Assert.True(Find(Of Button)(View, "btnSave").Enabled)

        Assert.Equal(547, Templates.DeleteBCObject(Templates.GetBCObjectList("").Table.Select("Preview = '5 d. darbo savaitė'")(0), False).ErrCode)
        Dim Regimes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0110200")
        Assert.Equal(547, Regimes.DeleteBCObject(Regimes.GetBCObjectList("").Table.Select("Preview = 'Darbo diena'")(0), False).ErrCode)
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0101900")
        Assert.Equal(547, Staff.DeleteBCObject("O01019003", True).ErrCode)
        Dim Codes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100800")
        Assert.Equal({"A", "L", "NS"}, From Row As DataRow In LoggedIn.Properties("DO0101800_GetTimeTableCodes", "None").Table.Rows Select Code = CStr(Row("Code")))
    End Sub

    ''' <summary>Of a quarterly work-time accounting (three months), an April schedule and an April sheet, April starting
    ''' the second quarter, count their period from April, not from January.</summary>
    <Fact>
    Public Sub AccountingPeriodOfTheMonthThatStartsAQuarterBeginsWithThatMonth()
        Dim Schedule As PersonalUI.ScheduleUIO = CType(LoggedIn.GetObjectUI("O0110100").GetBCObject("O0110100"), PersonalUI.ScheduleUIO)
        Schedule.Fields("DateD") = #4/30/2024#
        Dim Sheet As PersonalUI.PersonalTimeTableUIO = CType(LoggedIn.GetObjectUI("O0100200").GetBCObject("O0100200"), PersonalUI.PersonalTimeTableUIO)
        Sheet.Fields("DateD") = #4/30/2024#
        Assert.Equal({4, 4}, {Schedule.GetTotalAccountingBeginningMonth(3), Sheet.GetTotalAccountingBeginningMonth(3)})
    End Sub

    ''' <summary>The holidays created for a year whose Easter is not April's third Sunday (2023: 9 April, not 16 April) have
    ''' Velykos and its second day on Easter Sunday and Monday.</summary>
    <Fact>
    Public Sub HolidaysOfAYearAreCreatedOnItsEaster()
        Dim Calendar As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100300")
        Dim View As PersonalUI.frmPersonalHolidays = Open(CType(Calendar.PrepareBCObjectForDesktop("O0100300"), PersonalUI.frmPersonalHolidays))
        Find(Of Control)(View, "txtHolidaysYear").Text = "2023"
        Click(View, "mnuCreate")
        Try
            Dim Year As DataTable = LoggedIn.Properties("DO0100300_GetYearHolidays", "2023").Table
            Assert.Equal(#4/9/2023#, CDate(Year.Select("Name = 'Velykos'")(0)("DateD")))
            Assert.Equal(#4/10/2023#, CDate(Year.Select("Name = 'Antroji Velykų diena'")(0)("DateD")))
        Finally
            LoggedIn.Properties("DO0100300_DeleteYearData", "2023")
        End Try
    End Sub

    ''' <summary>A break of an evening day regime (16:00 - 0:00) that runs to midnight (23:00 - 0:00) is listed and counted as
    ''' one hour.</summary>
    <Fact>
    Public Sub BreakUntilMidnightIsListedAndCountedAsItsHour()
        Dim Regimes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0110200")
        Dim Regime As PersonalUI.frmPersonalScheduleRowType = Open(CType(Regimes.PrepareBCObjectForDesktop("O0110200"), PersonalUI.frmPersonalScheduleRowType))
        Find(Of DateTimePicker)(Regime, "dtpWorkFrom").Value = Today.AddHours(16)
        Find(Of DateTimePicker)(Regime, "dtpWorkTo").Value = Today
        Answer(Of PersonalUI.frmPersonalScheduleRowTypeBreak)(Sub(Dlg)
                                                                   Find(Of DateTimePicker)(Dlg, "dtpBreakFrom").Value = Today.AddHours(23)
                                                                   Find(Of DateTimePicker)(Dlg, "dtpBreakTo").Value = Today
                                                                   Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                               End Sub)
        Click(Regime, "mnuAddRow")
        Assert.Equal({"1:00"}, Column(Find(Of ListView)(Regime, "lvwBreaks"), "BreakTime"))
        Assert.Equal("1:00", Find(Of TextBox)(Regime, "txtBreakTime").Text)
        Assert.Equal("7:00", Find(Of TextBox)(Regime, "txtJobTime").Text)
    End Sub

    ''' <summary>A day of the stored week template given another day regime (a new one of 6 hours) takes that regime's hours
    ''' and is not marked as changed since it was read.</summary>
    <Fact>
    Public Sub DayOfAStoredTemplateGivenAnotherRegimeTakesItsHours()
        Dim Regimes As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0110200")
        Dim Regime As PersonalUI.frmPersonalScheduleRowType = Open(CType(Regimes.PrepareBCObjectForDesktop("O0110200"), PersonalUI.frmPersonalScheduleRowType))
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Regime, "txtName").TextBox.Text = "Trumpa diena"
        Find(Of BCBaseViews.BCTextBoxWithLabel)(Regime, "txtCode").TextBox.Text = "T"
        Find(Of DateTimePicker)(Regime, "dtpWorkFrom").Value = Today.AddHours(8)
        Find(Of DateTimePicker)(Regime, "dtpWorkTo").Value = Today.AddHours(14)
        Find(Of Button)(Regime, "btnSave").PerformClick()
        Dim Templates As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0100400")
        Dim Week As DataRow = Templates.GetBCObjectList("").Table.Select("Preview = '5 d. darbo savaitė'")(0)
        Dim View As PersonalUI.frmPersonalScheduleTemplate = Open(CType(Templates.PrepareBCObjectForDesktop(CStr(Week("OIDR"))), PersonalUI.frmPersonalScheduleTemplate))
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Rows.Items(0).Selected = True
        Answer(Of PersonalUI.frmPersonalScheduleRowTypes)(Sub(Dlg)
                                                              Dim List As ListView = Find(Of ListView)(Dlg, "lvwRows")
                                                              List.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Trumpa diena").Selected = True
                                                              Find(Of Button)(Dlg, "btnSave").PerformClick()
                                                          End Sub)
        Click(View, "mnuEditRow")
        Dim Day1 As DataRow = CType(Rows.Items(0).Tag, DataRow)
        Assert.Equal({"6", "0"}, {Day1("DHours").ToString, Day1("DMinutes").ToString})
        Assert.Equal("", Column(Rows, "Comment")(0))
    End Sub

    ''' <summary>A position saved with its salary box left empty is stored without a salary; renamed and then cancelled, it
    ''' shows its stored name again with Įrašyti off.</summary>
    <Fact>
    Public Sub PositionWithoutASalaryIsSavedAndCancelLeavesNothingToSave()
        Dim Staff As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0101900")
        Dim Item As PersonalUI.frmStaffItem = CType(Staff.PrepareBCObjectForDesktop("O0101900"), PersonalUI.frmStaffItem)
        Item.BCObjectUIO.Fields("OType") = "Title"
        Item.BCObjectUIO.Fields("GroupFlag") = 0
        Item.ClickedRow = Staff.GetBCObjectList("").Table.Select("Preview = 'Ūkio dalis'")(0)
        Open(Item)
        Pick(Find(Of BCViews.txtSelect)(Item, "txtTitle"), "O00016231")
        Find(Of Control)(Item, "txtName").Text = "Sargas"
        Find(Of Control)(Item, "txtSalary").Text = ""
        Try
            Find(Of Button)(Item, "btnSave").PerformClick()
            Assert.True(Staff.GetBCObject(Item.BCObjectUIO.OIDR).Fields.IsNull("SalaryValue"))
            Find(Of Control)(Item, "txtName").Text = "Budėtojas"
            Find(Of Button)(Item, "btnCancel").PerformClick()
            Assert.Equal("Sargas", Find(Of Control)(Item, "txtName").Text)
            Assert.False(Find(Of Button)(Item, "btnSave").Enabled)
        Finally
            If Item.BCObjectUIO.OIDR.Length > 8 Then Staff.DeleteBCObject(Item.BCObjectUIO.OIDR, True)
        End Try
    End Sub

End Class
