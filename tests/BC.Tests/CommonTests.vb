Imports Xunit
Imports System.Windows.Forms

''' <summary>J16-J30, J108: BCCommonUI's catalogues and cards through their UIOs and views.</summary>
Public Class CommonTests

    ''' <summary>Texts of message boxes that came up (and were closed at once) during the tests.</summary>
    Private Shared ReadOnly Messages As New List(Of String)
    Private Shared WithEvents Guard As New Timer With {.Interval = 300, .Enabled = True}

    Private Shared Sub Guard_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guard.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name <> "MessageBoxForm" Then Continue For
            Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Console.WriteLine("MESSAGE BOX: " & Messages.Last)
            Frm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Puts a view on a form as the desktop does and waits for its background fill. A message box
    ''' that pops up meanwhile is closed and its text fails the test.
    ''' </summary>
    Private Shared Function Open(ByVal View As Control) As Control
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Messages.Clear() : Console.WriteLine("OPEN " & View.GetType.Name)
        Dim Started, Done As Boolean
        If TypeOf View Is BCViews.BCBaseUC Then
            AddHandler CType(View, BCViews.BCBaseUC).BWorkerStart, Sub(s, e) Started = True
            AddHandler CType(View, BCViews.BCBaseUC).BWorkerComplete, Sub(s, e) Done = True
        End If
        Dim Frm As Form = TryCast(View, Form)
        If Frm Is Nothing Then
            Frm = New Form With {.Width = 900, .Height = 700}
            View.Dock = DockStyle.Fill
            Frm.Controls.Add(View)
        End If
        Frm.Show()
        Application.DoEvents()
        Dim Until As Date = Now.AddSeconds(20)
        While Started AndAlso Not Done AndAlso Now < Until
            Application.DoEvents()
        End While
        Application.DoEvents()
        Return View
    End Function

    ''' <summary>The view's own Save button, pressed as the user does.</summary>
    Private Shared Sub PressSave(ByVal View As Control)
        Dim Btn As Button = CType(View.Controls.Find("btnSave", True)(0), Button)
        Btn.Enabled = True
        Btn.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The list (tab) named Key that a view filled.</summary>
    Private Shared Function List(ByVal View As Control, ByVal Key As String) As ListView
        Return View.Controls.Find(Key, True).OfType(Of ListView).First
    End Function

    <Fact>
    Public Sub J16_FirmCardShowsItsListsAndSavesEdits()
        Dim Firms As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0000100")
        Dim Group As DataRow = Firms.GetBCObjectList("").Table.Select("Preview = 'Klientai'")(0)
        Dim Client As DataRow = Firms.GetBCObjectList(Group("OIDR").ToString).Table.Rows(0)
        Dim View As Control = Open(Firms.PrepareBCObjectForDesktop(Client("OIDR").ToString))
        Assert.IsType(Of BCCommonUI.FirmView)(View)
        Assert.Equal("LT730000000000000002", List(View, "Accounts").Items(0).Text)
        Assert.Equal("Petraitis", List(View, "FirmContacts").Items(0).SubItems(1).Text)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("Tel") = "+370 37 211 111"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Equal("+370 37 211 111", Firms.GetBCObject(Client("OIDR").ToString).Fields("Tel"))
    End Sub

    <Fact>
    Public Sub J17_CurrencyCardListsRatesAndTheRateDialogAddsOne()
        Dim Currencies As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0002200")
        Dim Usd As DataRow = Currencies.GetBCObjectList("").Table.Select("Code = 'USD'")(0)
        Dim View As Control = Open(Currencies.PrepareBCObjectForDesktop(Usd("OIDR").ToString))
        Assert.Equal(1, List(View, "lvwCurrencyRates").Items.Count)
        ' The host's currency-rate dialog (CurrencyUIO_ShowCurrencyRateDialog) for a day without a rate.
        Dim Day As Date = Today.AddDays(-1)
        Dim Rates As DataTable = Currencies.Properties("GetCurrencyRates", String.Format("'{0}','{1:yyyyMMdd}','{1:yyyyMMdd}'", Usd("OIDR"), Day)).Table
        Dim Dialog As New BCCommonUI.CurrencyRateView With {.ParentRow = CType(View, BCViews.BCBaseUC).BCObjectUIO.Row, .TableSource = Rates, .BCObjectUIO = Currencies}
        Open(Dialog)
        Dialog.Controls.OfType(Of DateTimePicker).First.Value = Day
        Dialog.Controls.OfType(Of TextBox).First.Text = "1.1"
        PressSave(Dialog)
        Assert.Empty(Messages)
        Assert.Equal(1.1D, CDec(Currencies.Properties("GetCurrencyRates", String.Format("'{0}','{1:yyyyMMdd}','{1:yyyyMMdd}'", Usd("OIDR"), Day)).Row("currencyRate")))
    End Sub

    <Fact>
    Public Sub J18_GoodCardShowsItsUnitsAndSavesThePrice()
        Dim Goods As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0000200")
        Dim Group As DataRow = Goods.GetBCObjectList("").Table.Select("Preview = 'Prekės'")(0)
        Dim Good As DataRow = Goods.GetBCObjectList(Group("OIDR").ToString).Table.Select("Preview LIKE '%Kava'")(0)
        Dim View As Control = Open(Goods.PrepareBCObjectForDesktop(Good("OIDR").ToString))
        Assert.IsType(Of BCCommonUI.GoodView)(View)
        Assert.Equal("vnt.", List(View, "Measures").Items(0).Text)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("Price") = 12.5D
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Equal(12.5D, CDec(Goods.GetBCObject(Good("OIDR").ToString).Fields("Price")))
    End Sub

    <Fact>
    Public Sub J19_PriceChangeRaisesTheGroupsPricesByPercent()
        Dim Goods As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0000200")
        Dim Group As DataRow = Goods.GetBCObjectList("").Table.Select("Preview = 'Prekės'")(0)
        Dim Before As Decimal = CDec(Goods.GetBCObject("O00002003").Fields("Price"))
        Dim Dialog As Form = Open(New BCCommonUI.frmPriceChange With {.BCObjectUIO = Goods.GetBCObject(Group("OIDR").ToString)})
        Dialog.Controls.Find("txtPrice", True)(0).Text = "10"
        PressSave(Dialog)
        Assert.Empty(Messages)
        Assert.Equal(Math.Round(Before * 1.1D, 2), CDec(Goods.GetBCObject("O00002003").Fields("Price")))
    End Sub

    <Fact>
    Public Sub J20_BankCardListsItsClientsAndSavesEdits()
        Dim Banks As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0000300")
        Dim Active As DataTable = Banks.GetBCObjectList("").Table
        Assert.Empty(Active.Select("Preview = 'Senasis bankas'"))
        Dim Bank As DataRow = Active.Select("Preview = 'Swedbank, AB'")(0)
        Dim View As Control = Open(Banks.PrepareBCObjectForDesktop(Bank("OIDR").ToString))
        Assert.Equal("UAB ""Klientas""", List(View, "lvwFirms").Items(0).Text)
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("Street") = "Konstitucijos pr. 20A"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Equal("Konstitucijos pr. 20A", Banks.GetBCObject(Bank("OIDR").ToString).Fields("Street"))
    End Sub

    <Fact>
    Public Sub J25_ReferenceItemIsAddedUnderItsKind()
        Dim References As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0001600")
        Dim Kind As DataRow = References.GetBCObjectList("").Table.Select("Preview = 'Matavimo vienetai'")(0)
        Dim Measures As BCSystem2007.BCObjectUIO = MainUI.GetObjectUI(Kind("OIDR").ToString)
        Dim Item As BCSystem2007.BCObjectUIO = Measures.GetBCObject("")
        Dim View As Control = Open(References.PrepareBCObjectForDesktop(Item))
        Assert.IsType(Of BCCommonUI.frmReference)(View)
        Item.Fields("Code") = "m"
        Item.Fields("Name") = "metras"
        PressSave(View)
        Assert.Empty(Messages)
        Assert.Single(Measures.GetBCObjectList(Kind("OIDR").ToString).Table.Select("Preview = 'metras'"))
    End Sub

    <Fact>
    Public Sub J26_GoodsSettingIsSavedAndReadByTheApplication()
        Dim Administration As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0001800")
        Dim Node As DataRow = Administration.GetBCObjectList("O00018000").Table.Select("OIDR = 'O0001802'")(0)
        Dim View As Control = Open(Administration.PrepareBCObjectForDesktop(Node("OIDR").ToString))
        CType(View, BCViews.BCBaseUC).BCObjectUIO.Fields("StructuredCode") = True
        PressSave(View)
        Assert.Empty(Messages)
        Assert.True(CBool(MainUI.GetObjectUIO("O00018021").Fields("StructuredCode")))
    End Sub

End Class
