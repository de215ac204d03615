Imports Xunit
Imports BCSystem2007

''' <summary>
''' The wrapper's start, settings, log-in, objects and the host's commands of the modules through the COM face as the
''' legacy host calls it: WrapperSyroLix2008 and the BCDesktop that docks the wrapper's FormToDesktop.
''' </summary>
Public Class NetHostingTests

    Private Shared Wrapper As NetHosting.WrapperSyroLix2008
    Private Shared Began, Ended, Refused, RefusedAgain, ImagesAfterBegin, PreviewAfterRefusal As String
    Private Shared VersionAfterRefusal As Integer = -1
    Private Shared LegacyAfterBegin As Boolean
    Private Shared MainUIAfterBegin As BCMainUI
    Private Shared ReadOnly PictureKeys As New List(Of String)
    Private Shared ReadOnly Objects As New Hashtable
    Private Shared ReadOnly Layouts As New Collection

    ''' <summary>
    ''' The core's shared state that the host's start builds anew (object, module and layout registries,
    ''' connection, MainUI, BCSecurity): it gets fresh values for the start, and the other tests' core
    ''' gets its own back afterwards.
    ''' </summary>
    Private Shared ReadOnly CoreState() As Reflection.FieldInfo = {
        GetType(BCMainUI).GetField("colExistingObjects", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static),
        GetType(BCMainUI).GetField("colExistingModules", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static),
        GetType(BCMainUI).GetField("colExistingLayouts", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static),
        GetType(BCMainUI).GetField("ConnectionString", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static),
        GetType(BCMainUI).Assembly.GetType("BCSystem2007.mdlBCMainUI").GetField("mvarMainUI"),
        GetType(BCMainUI).Assembly.GetType("BCSystem2007.mdlBCMainUI").GetField("mvarBCSecurity")}

    ''' <summary>The host's start, once per run: settings, the two initialise phases, the log-in.</summary>
    Public Sub New()
        If Wrapper IsNot Nothing Then Return
        MainUI()
        Dim Core() As Object = CoreState.Select(Function(f) f.GetValue(Nothing)).ToArray
        Dim Root As Object = DalriVan.RootBCSystem.BCSystem
        Dim Lists() As ImageList = {BCMainUI.IList16, BCMainUI.IList32}
        Dim Fresh() As Object = {Objects, New Collection, Layouts, "", Nothing, Nothing}
        For i As Integer = 0 To CoreState.Length - 1
            CoreState(i).SetValue(Nothing, Fresh(i))
        Next
        Try
            Wrapper = New NetHosting.WrapperSyroLix2008
            AddHandler Wrapper.AddPictureToImageList, Sub(Key, Image16, Image32) PictureKeys.Add(Key)
            Wrapper.SetBCSetting("ModulesRootPath", ".")
            Wrapper.SetBCSetting("User", "sa")
            Wrapper.SetBCSetting("Password", "bc")
            Began = Wrapper.InicializeBegin()
            LegacyAfterBegin = BCMainUI.IsLegacyBCInterface
            MainUIAfterBegin = BCSystem.MainUI
            ImagesAfterBegin = Wrapper.GetBCSetting("ImageCount")
            Ended = Wrapper.InicializeEnd()
            Refused = Wrapper.ConnectToSource()
            VersionAfterRefusal = Wrapper.DBCurrentInfo.Version
            RefusedAgain = Wrapper.ConnectToSource()
            PreviewAfterRefusal = Wrapper.GetObjectPreview("O00003001")
        Finally
            For i As Integer = 0 To CoreState.Length - 1
                CoreState(i).SetValue(Nothing, Core(i))
            Next
            DalriVan.RootBCSystem.BCSystem = Root
            BCMainUI.IList16 = Lists(0)
            BCMainUI.IList32 = Lists(1)
            BCMainUI.IsLegacyBCInterface = False
        End Try
        ' Behind the log-in, which the licence refused.
        LoggedIn()
    End Sub

    <Fact>
    Public Sub InicializeBeginMakesTheCoreReportEngineAndImageLists()
        Assert.Equal("", Began)
        Assert.True(LegacyAfterBegin)
        Assert.Same(MainUIAfterBegin, Wrapper.BCMainUI)
        Assert.IsType(Of ReportUI.clsActiveReport)(Wrapper.BCMainUI.Report)
        Assert.Equal("7", ImagesAfterBegin)
    End Sub

    <Fact>
    Public Sub InicializeEndLoadsTheModules()
        Assert.Equal("", Ended)
        Assert.Equal("TransportUI", CType(Objects("O4000400"), BCObjectDescription).DLL)
        Assert.Equal("Transportas", CType(Layouts("L40010011"), BCLayoutDescription).Name)
    End Sub

    <Fact>
    Public Sub IconsGoToTheHost()
        Assert.Contains("O4000400", PictureKeys)
        Assert.Equal(CStr(7 + PictureKeys.Count), Wrapper.GetBCSetting("ImageCount"))
        Assert.Equal("O4000400", Wrapper.GetIconKeyForObject("O40004001", ""))
    End Sub

    <Fact>
    Public Sub OpenedObjectIsDockedInTheBCDesktop()
        Assert.NotEqual("", Refused)
        Dim Opened As String = Nothing
        Dim Desktop As New NetHostingVisualElement.BCDesktop With {.Dock = DockStyle.Fill}
        Dim Opening As NetHosting.WrapperSyroLix2008.AddBCObjectToDesktopEventHandler =
            Sub(OIDR, OType, Preview)
                Opened = OIDR & "|" & Preview
                Desktop.WrapperSyroLix2008 = Wrapper
            End Sub
        AddHandler Wrapper.IsInicializedNETObject, AddressOf NETObject
        AddHandler Wrapper.AddBCObjectToDesktop, Opening
        BCMainUI.IsLegacyBCInterface = True
        Try
            Wrapper.PutBCObjectToDesktop("O00003002")
        Finally
            BCMainUI.IsLegacyBCInterface = False
            RemoveHandler Wrapper.IsInicializedNETObject, AddressOf NETObject
            RemoveHandler Wrapper.AddBCObjectToDesktop, Opening
        End Try
        Using Host As New Form With {.Width = 900, .Height = 700}
            Host.Controls.Add(Desktop)
            Host.Show()
            Application.DoEvents()
            Assert.Equal("O00003002|Swedbank, AB", Opened)
            Assert.Same(Wrapper.FormToDesktop, Desktop.Controls(0))
            Assert.Equal(DockStyle.Fill, Desktop.Controls(0).Dock)
            Assert.Equal("O00003002", Desktop.OIDR)
            Assert.Equal("O00003002", Desktop.FormID_OnDeskTop)
            Assert.True(Desktop.QueryRemove)
        End Using
    End Sub

    ''' <summary>The host's answer: the object is a .NET one.</summary>
    Private Shared Sub NETObject(ByVal OIDR As String, ByRef IsInicializedNETObject As Boolean)
        IsInicializedNETObject = True
    End Sub

    ''' <summary>Plays the user in the modal dialogs the wrapper opens: a message box is printed and agreed to; a dialog a
    ''' test waits for (Answers) gets its answer.</summary>
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}
    Private Shared ReadOnly Answers As New List(Of Func(Of Form, Boolean))

    ''' <summary>An exception while Mono paints or dispatches a message (e.g. for a window an earlier test left) is printed:
    ''' unhandled, Mono's WinForms would leave the message loop and dispose every open window, the host's among them.</summary>
    Shared Sub New()
        AddHandler Application.ThreadException, Sub(s, e) Console.WriteLine("UI EXCEPTION: " & e.Exception.Message)
    End Sub

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name = "MessageBoxForm" Then
                Console.WriteLine("MESSAGE BOX: " & String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                      Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
                Frm.Controls.OfType(Of Button).First.PerformClick()
            ElseIf Frm.Visible Then
                Dim Handler = Answers.FirstOrDefault(Function(a) a(Frm))
                If Handler IsNot Nothing Then Answers.Remove(Handler)
            End If
        Next
    End Sub

    ''' <summary>The next modal dialog of type T the program shows is answered by Act.</summary>
    Private Shared Sub Answer(Of T As Form)(ByVal Act As Action(Of T))
        Answers.Add(Function(f)
                        If Not TypeOf f Is T Then Return False
                        Act(CType(f, T))
                        Return True
                    End Function)
    End Sub

    ''' <summary>A view's or dialog's own Save button, pressed as the user does.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        Dim Btn As Button = CType(View.Controls.Find("btnSave", True)(0), Button)
        Btn.Enabled = True
        Btn.PerformClick()
    End Sub

    ''' <summary>A control's controls, all levels.</summary>
    Private Shared Function All(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ''' <summary>In a select dialog: the row the user clicks in its tree, then Select.</summary>
    Private Shared Sub Pick(ByVal Dlg As Form, ByVal Row As DataRow)
        Dlg.Controls.Find("txtSelect", True)(0).Tag = Row
        CType(Dlg.Controls.Find("btnSelect", True)(0), Button).PerformClick()
    End Sub

    ''' <summary>A host call as in the legacy host: the wrapper's core is the program's core (there it is the only one), so
    ''' what the modules hand to the desktop reaches the host through the wrapper, and views fill synchronously.</summary>
    Private Shared Function Host(Of T)(ByVal HostCall As Func(Of T)) As T
        Dim Core As Object = CoreState(4).GetValue(Nothing)
        CoreState(4).SetValue(Nothing, Wrapper.BCMainUI)
        BCMainUI.IsLegacyBCInterface = True
        Try
            Return HostCall()
        Finally
            BCMainUI.IsLegacyBCInterface = False
            CoreState(4).SetValue(Nothing, Core)
        End Try
    End Function

    <Fact>
    Public Sub SettingsGoToTheCoreByName()
        With BCSystem.BCSettings.ApplicationSettings
            Dim Kept() As String = {.ServerName, .Database, .ModulesRootPath}
            Try
                Wrapper.SetBCSetting("ServerName", "127.0.0.1,14339")
                Wrapper.SetBCSetting("DatabaseUser", "BC2")
                Wrapper.SetBCSetting("ModulesRootPath", "moduliai")
                Wrapper.SetBCSetting("J3Nustatymas", "7")
                Wrapper.SetBCSetting("Password", "slaptas")
                Assert.Equal({"127.0.0.1,14339", "BC2", "moduliai", "7"}, {.ServerName, .Database, .ModulesRootPath, CStr(.Settings("J3Nustatymas"))})
                Assert.Equal({"127.0.0.1,14339", "BC2", "moduliai", "", ""}, {"ServerName", "Database", "ModulesRootPath", "J3Nustatymas", "Password"}.Select(AddressOf Wrapper.GetBCSetting))
            Finally
                .ServerName = Kept(0) : .Database = Kept(1) : .ModulesRootPath = Kept(2)
                Wrapper.SetBCSetting("Password", "bc")
            End Try
        End With
    End Sub

    <Fact>
    Public Sub TheLicenceCheckRefusesTheLogIn()
        Assert.Equal("Programa šiai duomenų bazei neužregistruota.", Refused)
        ' The refusal closed the connection: a second call is refused the same way, not taken as logged in.
        Assert.Equal(Refused, RefusedAgain)
        ' The log-in ended there: the database version was not read.
        Assert.Equal(0, VersionAfterRefusal)
    End Sub

    <Fact>
    Public Sub AfterTheRefusalNoDataCallReachesTheDatabase()
        ' As before any log-in: the bank's card is not read.
        Assert.Equal("", PreviewAfterRefusal)
    End Sub

    ''' <summary>A service-pack file as the upgrade dialog reads it: a gzipped DataSet with the coded script.</summary>
    Private Shared Function ServicePack(ByVal Script As String, ByVal Version As Integer, ByVal Number As Integer) As Byte()
        Dim Table As New DataTable("Upgrade")
        For Each Column In {"Script", "Version", "Number", "Information", "IsSP", "IsPostSP"}
            Table.Columns.Add(Column, If(Column = "Script", GetType(Byte()), If(Column = "Information", GetType(String), GetType(Integer))))
        Next
        Table.Rows.Add(Text.Encoding.Unicode.GetBytes(Script).Select(Function(b) CByte(b Xor 255)).ToArray, Version, Number, "", 1, 0)
        Dim Set1 As New DataSet("ServicePack")
        Set1.Tables.Add(Table)
        Using Stream As New IO.MemoryStream
            Using Zip As New IO.Compression.GZipStream(Stream, IO.Compression.CompressionMode.Compress)
                Set1.WriteXml(Zip, XmlWriteMode.WriteSchema)
            End Using
            Return Stream.ToArray
        End Using
    End Function

    <Fact>
    Public Sub DBVersionIsReadAndTheNextServicePackApplied()
        Assert.Equal("", Wrapper.CheckBCVersionAndDBVersionForCompatibility())
        Assert.Equal({1, 0}, {Wrapper.DBCurrentInfo.Version, Wrapper.DBCurrentInfo.SPNumber})
        Dim File As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "BCUpgrade")).FullName, "SP1.bcu")
        IO.File.WriteAllBytes(File, ServicePack("UPDATE [BC_DBVersion] SET [SP] = 1", 1, 1))
        ' The user names the file in the open dialog, which opens in the folder of the last upgrade.
        BCSystem.BCSettings.SaveBCSettings("Upgrade", "Path", IO.Path.GetDirectoryName(File))
        Answers.Add(Function(f)
                        If Not f.GetType.FullName.Contains("CommonDialog") Then Return False
                        All(f).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = File
                        All(f).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                        Return True
                    End Function)
        Assert.Equal("0#1", Wrapper.UpgradeDB())
        Assert.Equal(1, CInt(BCSystem.BCSettings.ApplicationSettings.Settings("DBCurrentSP")))
    End Sub

    <Fact>
    Public Sub ObjectOpensModallyAndItsSaveClosesIt()
        Answer(Of BCSystem2007.frmBCObjectModal)(Sub(Dlg) PressSave(Dlg))
        Assert.Equal("O00001003", Host(Function() Wrapper.ShowBCObjectModal("O00001003")))
        Answer(Of BCSystem2007.frmBCObjectModal)(Sub(Dlg) Dlg.Close())
        Assert.Equal("", Host(Function() Wrapper.ShowBCObjectModal("O00001003")))
    End Sub

    <Fact>
    Public Sub ObjectIsPickedFromTheCatalogueTreeAndItsPreviewRead()
        Answer(Of BCViews.BCSelect)(Sub(Dlg) Pick(Dlg, LoggedIn.GetObjectUI("O0000300").GetBCObjectList("").Table.Select("Preview = 'Swedbank, AB'")(0)))
        Assert.Equal("O00003002|Swedbank, AB", Host(Function() Wrapper.ShowBCSelect("O0000300", "Bankai", "", "", "")))
        Assert.Equal("AB SEB bankas", Wrapper.GetObjectPreview("O00003001"))
        Assert.Equal("", Wrapper.GetObjectPreview("O0000300999"))
    End Sub

    <Fact>
    Public Sub HostRaisesTheEventANetCallerWaitsFor()
        Dim Announced As String = Nothing, Raised As String = Nothing
        Dim Opening As NetHosting.WrapperSyroLix2008.AddBCObjectToDesktopEventHandler = Sub(OIDR, OType, Preview) Announced = OIDR
        AddHandler Wrapper.AddBCObjectToDesktop, Opening
        BCMainUI.IsLegacyBCInterface = True
        Try
            ' Without the host's IsInicializedNETObject answer the object is the host's own: it is told what to raise after save.
            Wrapper.BCMainUI.PutBCObjectToDesktop("O00003002", Sub(o, e) Raised = e.OIDR, "AfterSaveObject")
        Finally
            BCMainUI.IsLegacyBCInterface = False
            RemoveHandler Wrapper.AddBCObjectToDesktop, Opening
        End Try
        Dim Parts() As String = Announced.Split("#"c)
        Assert.Equal({"O00003002", "AfterSaveObject"}, Parts.Take(2))
        Wrapper.RaiseNetEvent(Parts(2), "O00003002", "")
        Assert.Equal("O00003002", Raised)
    End Sub

    <Fact>
    Public Sub HostsCurrencyRateDialogSavesTheDaysRate()
        Dim Day As Date = #3/2/2020#
        Answer(Of BCCommonUI.CurrencyRateView)(Sub(Dlg)
                                                   Dlg.Controls.OfType(Of DateTimePicker).First.Value = Day
                                                   Dlg.Controls.OfType(Of TextBox).First.Text = "1.2"
                                                   PressSave(Dlg)
                                               End Sub)
        Assert.Equal("", Host(Function() Wrapper.CurrencyUIO_ShowCurrencyRateDialog("USD", "2020-03-02")))
        Dim Currencies As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0002200")
        Dim Usd As String = Currencies.Properties("GetCurrencyByCode", "USD").Row("OIDR").ToString
        Assert.Equal(1.2D, CDec(Currencies.Properties("GetCurrencyRates", String.Format("'{0}','{1:yyyyMMdd}','{1:yyyyMMdd}'", Usd, Day)).Row("currencyRate")))
        Answer(Of BCCommonUI.CurrencyRateView)(Sub(Dlg) Dlg.Close())
        Assert.Equal("Errcode:4, description:", Host(Function() Wrapper.CurrencyUIO_ShowCurrencyRateDialog("USD", "2020-03-03")))
    End Sub

    <Fact>
    Public Sub SaleGoodsResponsiblePersonIsChosenInTheHostsDialog()
        Answer(Of TradeUI.GoodPersonalView)(Sub(Dlg) PressSave(Dlg))
        Assert.Equal("1", Host(Function() Wrapper.DocumentUIO_Methods("ShowGoodPersonalView", "1")))
        Answer(Of TradeUI.GoodPersonalView)(Sub(Dlg) Dlg.Close())
        Assert.Equal("-1", Host(Function() Wrapper.DocumentUIO_Methods("showgoodpersonalview", "1")))
        Assert.Equal("", Wrapper.DocumentUIO_Methods("Nežinomas", ""))
    End Sub

    <Fact>
    Public Sub EmploymentContractOpensFromTheHost()
        Answer(Of PersonalUI.frmPersonalContract)(Sub(Dlg) PressSave(Dlg))
        Assert.Equal("", Host(Function() Wrapper.PersonalUIO_ShowContract("O0100100701", "O01012001", False)))
    End Sub

    <Fact>
    Public Sub HostPrintsByTheTemplateThePickerOffers()
        Dim Sale As DataRow = WordTemplate("O1000100", "Sąskaitos šablonas", WordFile("Sąskaita")), Oper As DataRow = WordTemplate("O0201500", "Orderio šablonas", WordFile("Orderis"))
        Answer(Of BCViews.BCSelect)(Sub(Dlg) Pick(Dlg, Sale))
        Assert.Equal(Sale("OIDR"), Host(Function() Wrapper.ExportUIO_SelectTemplate("O1000100")))
        Dim Announced As String = Nothing
        Dim Opening As NetHosting.WrapperSyroLix2008.AddBCObjectToDesktopEventHandler = Sub(OIDR, OType, Preview) Announced = OIDR & "|" & Preview
        AddHandler Wrapper.AddBCObjectToDesktop, Opening
        Try
            ' A BR operation whose group names no template: the user picks one, the document made from it goes to the host.
            Answer(Of BCViews.BCSelect)(Sub(Dlg) Pick(Dlg, Oper))
            Assert.Equal("", Host(Function() Wrapper.BookkeepUIO_PrintBROper("O02015002")))
            Assert.Equal("O0005000O02015002|K-0001 Grynųjų įnešimas į kasą", Announced)
            Assert.IsType(Of BCCommonUI.frmWordDocument)(Wrapper.FormToDesktop)
            Wrapper.FormToDesktop.Dispose()
            ' A trade document likewise: the wrapper's start left the trade documents' object registered.
            Assert.True(Objects.ContainsKey("O1000100"))
            Answer(Of BCViews.BCSelect)(Sub(Dlg) Pick(Dlg, Sale))
            Assert.Equal("", Host(Function() Wrapper.DocumentUIO_Print("O10001002")))
            Assert.Equal("O0005000O10001002|BND PR-0001", Announced)
            Assert.IsType(Of BCCommonUI.frmWordDocument)(Wrapper.FormToDesktop)
            Wrapper.FormToDesktop.Dispose()
        Finally
            RemoveHandler Wrapper.AddBCObjectToDesktop, Opening
        End Try
    End Sub

End Class
