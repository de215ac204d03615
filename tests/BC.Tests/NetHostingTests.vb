Imports Xunit
Imports BCSystem2007

''' <summary>
''' J1, J2, J6, J7 through the COM face as the legacy host calls it: WrapperSyroLix2008 and the BCDesktop
''' that docks the wrapper's FormToDesktop.
''' </summary>
Public Class NetHostingTests

    Private Shared Wrapper As NetHosting.WrapperSyroLix2008
    Private Shared Began, Ended, Refused, ImagesAfterBegin As String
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
    Public Sub J1_InicializeBeginMakesTheCoreReportEngineAndImageLists()
        Assert.Equal("", Began)
        Assert.True(LegacyAfterBegin)
        Assert.Same(MainUIAfterBegin, Wrapper.BCMainUI)
        Assert.IsType(Of ReportUI.clsActiveReport)(Wrapper.BCMainUI.Report)
        Assert.Equal("7", ImagesAfterBegin)
    End Sub

    <Fact>
    Public Sub J2_InicializeEndLoadsTheModules()
        Assert.Equal("", Ended)
        Assert.Equal("TransportUI", CType(Objects("O4000400"), BCObjectDescription).DLL)
        Assert.Equal("Transportas", CType(Layouts("L40010011"), BCLayoutDescription).Name)
    End Sub

    <Fact>
    Public Sub J6_IconsGoToTheHost()
        Assert.Contains("O4000400", PictureKeys)
        Assert.Equal(CStr(7 + PictureKeys.Count), Wrapper.GetBCSetting("ImageCount"))
        Assert.Equal("O4000400", Wrapper.GetIconKeyForObject("O40004001", ""))
    End Sub

    <Fact>
    Public Sub J7_OpenedObjectIsDockedInTheBCDesktop()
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

End Class
