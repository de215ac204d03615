' Stand-in for the Bank of Lithuania currency-rate web services (FxRates and the older ExchangeRates):
' a small SOAP server on 127.0.0.1 that answers the operations DalriVan.lt.lb.* call with the rates of
' a plain data file (rates.csv, currencies.csv), in the XML shapes their callers read. Not the bank's service.
Imports System.IO
Imports System.Net

Public Module Program
    Private Rates, Names As String()()

    Sub Main(args As String())
        Dim ini = Path.Combine(AppContext.BaseDirectory, "..", "CurrencyRates.ini"), s As New Dictionary(Of String, String)
        For Each l In File.ReadAllLines(ini).Concat(args).Where(Function(x) x.Contains("=") AndAlso Not x.StartsWith("#"))
            s(l.Substring(0, l.IndexOf("=")).Trim()) = l.Substring(l.IndexOf("=") + 1).Trim()
        Next
        Dim dir = Path.GetDirectoryName(Path.GetFullPath(ini))
        Rates = Read(Path.Combine(dir, s("Rates")))
        Names = Read(Path.Combine(dir, s("Currencies")))
        Dim listener As New HttpListener
        listener.Prefixes.Add($"http://127.0.0.1:{s("Port")}/")
        listener.Start()
        Console.WriteLine("CurrencyRates (stand-in for the bank's rate services) listening on 127.0.0.1:{0}, {1} rates", s("Port"), Rates.Length)
        Do
            Dim c = listener.GetContext()
            Try
                Dim op = XElement.Load(c.Request.InputStream).Descendants().First(Function(e) e.Name.LocalName = "Body").Elements().First()
                Dim reply = <s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/"><s:Body><%=
                    New XElement(op.Name.Namespace + (op.Name.LocalName & "Response"), New XElement(op.Name.Namespace + (op.Name.LocalName & "Result"), Answer(op))) %></s:Body></s:Envelope>
                c.Response.ContentType = "text/xml; charset=utf-8"
                reply.Save(c.Response.OutputStream, SaveOptions.DisableFormatting)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                c.Response.StatusCode = 500
            End Try
            c.Response.Close()
        Loop
    End Sub

    ''' <summary>The result of one operation; the callers read its children by position.</summary>
    Private Function Answer(op As XElement) As XElement
        Dim arg = Function(n As String) CStr(op.Elements().FirstOrDefault(Function(e) e.Name.LocalName = n))
        Select Case op.Name.LocalName
            Case "getCurrencyList"
                Return <CcyTbl><%= From n In Names Select <CcyNtry><Ccy><%= n(0) %></Ccy><CcyNm lang="LT"><%= n(1) %></CcyNm><CcyNm lang="EN"><%= n(2) %></CcyNm></CcyNtry> %></CcyTbl>
            Case "getCurrentFxRates" : Return FxRates(arg("tp"), AsOf("99991231"))
            Case "getFxRates" : Return FxRates(arg("tp"), AsOf(arg("dt")))
            Case "getFxRatesForCurrency"
                Return FxRates(arg("tp"), Rates.Where(Function(r) r(1) = arg("ccy") AndAlso Day(r(0)) >= Day(arg("dtFrom")) AndAlso Day(r(0)) <= Day(arg("dtTo"))))
            Case "getListOfCurrencies"
                Return <Currencies><%= From n In Names Select <item><currency><%= n(0) %></currency><description lang="en"><%= n(2) %></description><description lang="lt"><%= n(1) %></description></item> %></Currencies>
            Case "getExchangeRatesByDate"
                Return <ExchangeRates><%= From r In AsOf(arg("Date")) Select <item><date><%= r(0) %></date><currency><%= r(1) %></currency><quantity><%= r(2) %></quantity><rate><%= r(3) %></rate><unit>LTL per <%= r(2) %> currency units</unit></item> %></ExchangeRates>
        End Select
        Throw New NotSupportedException(op.Name.LocalName & ": not answered by the stand-in")
    End Function

    ''' <summary>FxRate rows (type, date, 1 EUR, amount of the currency), or the service's one-child error answer.</summary>
    Private Function FxRates(tp As String, rows As IEnumerable(Of String())) As XElement
        If Not rows.Any() Then Return <FxRates><OprlErr><Err><Cd>1</Cd><Desc>Duomenų nerasta</Desc></Err></OprlErr></FxRates>
        Return <FxRates><%= From r In rows Select <FxRate><Tp><%= tp %></Tp><Dt><%= r(0) %></Dt><CcyAmt><Ccy>EUR</Ccy><Amt>1</Amt></CcyAmt><CcyAmt><Ccy><%= r(1) %></Ccy><Amt><%= r(3) %></Amt></CcyAmt></FxRate> %></FxRates>
    End Function

    ''' <summary>The rows of the latest date on or before the given day.</summary>
    Private Function AsOf(dt As String) As IEnumerable(Of String())
        Dim last = Rates.Select(Function(r) Day(r(0))).Where(Function(d) d <= Day(dt)).DefaultIfEmpty("").Max()
        Return Rates.Where(Function(r) Day(r(0)) = last)
    End Function

    ''' <summary>yyyyMMdd from each date form the callers send ("o", yyyyMMdd) and the file holds (yyyy-MM-dd).</summary>
    Private Function Day(s As String) As String
        Return New String(s.Where(AddressOf Char.IsDigit).Take(8).ToArray())
    End Function

    Private Function Read(file As String) As String()()
        Return IO.File.ReadAllLines(file).Where(Function(l) l.Trim() <> "" AndAlso Not l.StartsWith("#")).Select(Function(l) l.Split(","c).Select(Function(x) x.Trim()).ToArray()).ToArray()
    End Function
End Module
