Imports Xunit

''' <summary>
''' The first commit's web-service proxies (DalriVan.lt.lb.*, DalriVan.lt.prinotia.www) and their callers
''' against the stand-ins that tests/run starts: stubs/CurrencyRates (127.0.0.1:18080) and
''' stubs/Registration (127.0.0.1:18081), which My.Settings point at.
''' </summary>
Public Class ServicesTests
    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    <Fact>
    Public Sub ProxiesFetchRatesFromTheStandIn()
        Dim Fx As New DalriVan.lt.lb.webservicesEURO.FxRates
        Assert.StartsWith("http://127.0.0.1:18080/", Fx.Url)
        Dim Rates As Xml.XmlNode = Fx.getFxRates("LT", #1/5/2025#.ToString("o"))
        Assert.Equal("1.0299", Rates.SelectSingleNode("FxRate[CcyAmt/Ccy='USD']/CcyAmt[2]/Amt").InnerText)
        Assert.Equal(1, Fx.getFxRates("LT", #1/5/2010#.ToString("o")).ChildNodes.Count)
        Dim Old As Xml.XmlNode = New DalriVan.lt.lb.webservices.ExchangeRates().getExchangeRatesByDate("20141231")
        Assert.Equal("8.0686", Old.SelectSingleNode("item[currency='PLN']/rate").InnerText)
    End Sub

    <Theory>
    <InlineData("GetCurreniesFromLB_EURO", "2025-01-05", "1", "4.2645")>
    <InlineData("GetCurreniesFromLB", "2014-12-31", "10", "8.0686")>
    Public Sub RatesViewReadsTheStandInsRates(method As String, day As String, quantity As String, rate As String)
        Assert.NotNull(New DalriVan.lt.lb.webservicesEURO.FxRates().getCurrencyList())   ' the stand-in is up: the view's error box would wait
        Dim View As Object = Activator.CreateInstance(Reflection.Assembly.Load("BCCommonUI").GetType("BCCommonUI.CurrencyInternetRatesView"))
        View.GetType().GetProperty("dtpDate", Hidden).GetValue(View).DateTimePicker.Value = Date.Parse(day)
        Dim Table As New DataTable
        For Each Name As String In {"FCurrencyCode", "Description", "DescriptionEN", "Unit"}
            Table.Columns.Add(Name, GetType(String))
        Next
        Table.Columns.Add("quantity", GetType(Integer))
        Table.Columns.Add("RateService", GetType(Decimal))
        Table.Rows.Add("PLN")
        View.GetType().GetField("tblCurrency", Hidden).SetValue(View, Table)
        Assert.True(View.GetType().GetMethod(method, Hidden).Invoke(View, Nothing))
        Dim Pln As DataRow = Table.Select("FCurrencyCode = 'PLN'").Single()
        Assert.Equal("Lenkijos zlotas", Pln("Description"))
        Assert.Equal(quantity, Pln("quantity").ToString())
        Assert.Equal(Decimal.Parse(rate, Globalization.CultureInfo.InvariantCulture), Pln("RateService"))
    End Sub

    <Fact>
    Public Sub RegistrationServiceRefuses()
        Dim Service As New DalriVan.lt.prinotia.www.Service
        Assert.StartsWith("http://127.0.0.1:18081/", Service.Url)
        Assert.Equal(0, Service.SyroLixCodes("0001", "1234%").Tables(0).Rows.Count)
        Assert.ThrowsAny(Of Exception)(Function() Service.SyroLixCheck("Check", "0001"))
    End Sub

End Class
