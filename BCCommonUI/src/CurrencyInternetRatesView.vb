' Shows one date's currency rates from the LB web services in a list view, merged with the
' currencies the application already stores, and lets the user register a currency or save its day
' rate. Pressing fill runs RefreshCurrencyRates, which builds the shared tblCurrency.
' PrepareCurrencyTable loads the stored rows for the picked date and adds the service columns. A
' names call then adds or labels rows, and a rates call fills quantity and RateService, using the
' EUR or the older service by base currency. RefreshFromTable renders the cached table, and
' changing the date discards it so the next fill fetches again.
Imports System.Xml
Imports BCViews
Imports DalriVan
Imports DalriVan.Extensions

Public Class CurrencyInternetRatesView


    ''' <summary>
    ''' boolChanging is True for the whole load, so lvwRates_Refresh only builds the columns and
    ''' returns before fetching; no service is contacted until the user presses fill.
    ''' </summary>
    Private Sub CurrencyInternetRatesView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        dtpDate.DateTimePicker.Value = Today
        ' With a EUR base currency the picker cannot go earlier than this date, so the EUR service
        ' is only asked for dates it is used for.
        If BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then
            dtpDate.DateTimePicker.MinDate = #1/1/2015#
        End If
        lvwRates_Refresh()
        boolChanging = False
    End Sub

    Private Sub lvwRates_Refresh()
        ' The column check makes the setup run once; later calls skip straight to the boolChanging
        ' test and the refresh.
        If lvwRates.Columns.Count = 0 Then
            lvwRates.AddColumn("Description", "Pavadinimas", HorizontalAlignment.Left, 200)
            lvwRates.AddColumn("FCurrencyCode", "Kodas", HorizontalAlignment.Left, 60)
            lvwRates.AddColumn("quantity", "Kiekis", HorizontalAlignment.Right, 60)
            lvwRates.AddColumn("RateService", "Santykis(Kursas)", HorizontalAlignment.Right, 100, True, "#0.000000#")
            ' The Rate cell is produced by ColumnCoverter_Rate rather than read directly, because
            ' which stored field it shows depends on date and base currency.
            lvwRates.AddColumn("Rate", "Įrašytas kursas", HorizontalAlignment.Right, 100, True, AddressOf ColumnCoverter_Rate)
            lvwRates.AddColumn("Unit", "Pastaba", HorizontalAlignment.Left, 200)
            lvwRates.AddColumn("DescriptionEN", "Pavadinimas(en)", HorizontalAlignment.Left, 200)
            ' Hands RefreshCurrencyRates to the list view as its refresh routine, so a refresh
            ' from the list reuses the cached table when one exists.
            lvwRates.RefreshDelegate = AddressOf RefreshCurrencyRates
        End If
        If boolChanging Then Return

        RefreshCurrencyRates()
    End Sub

    ''' <summary>
    ''' Shows the stored Rate only for an LTL base before the cutoff date, otherwise the
    ''' currencyRate written by SaveDayRate. The format keeps six to seven decimals, e.g. 3.4528
    ''' becomes "3.452800". mnuWriteRate_Click repeats the same choice.
    ''' </summary>
    Public Function ColumnCoverter_Rate(ByVal Item As Object, ByVal Row As DataRow) As String
        If dtpDate.Value < #1/1/2015# AndAlso BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "LTL" Then
            Return String.Format("{0:#0.000000#}", Row("Rate"))
        Else
            Return String.Format("{0:#0.000000#}", Row("currencyRate"))
        End If
    End Function

    ''' <summary>
    ''' Holds the picked date's rows, shared by the fetch, render and save methods; Nothing means it
    ''' must be rebuilt.
    ''' </summary>
    Private tblCurrency As DataTable

    Private Sub RefreshCurrencyRates()
        ' tblCurrency is cached for the current date and is only rebuilt after
        ' dtpDate_ValueChanged or a failed service call sets it to Nothing.
        lvwRates.Items.Clear()
        If tblCurrency IsNot Nothing Then
            RefreshFromTable()
            Exit Sub
        End If
        ' tblCurrency is Nothing on entry here, so if PrepareCurrencyTable hit an error it stays
        ' Nothing and the refresh stops after restoring the cursor.
        SetCursorWait()
        PrepareCurrencyTable()
        If tblCurrency Is Nothing Then
            SetCursorDefault()
            Exit Sub
        End If
        ' On any service failure the half-filled table is dropped, so the next refresh restarts
        ' from PrepareCurrencyTable instead of showing partial rates.
        If BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then
            If Not GetCurreniesFromLB_EURO() Then
                tblCurrency = Nothing
                SetCursorDefault()
                Exit Sub
            End If
        Else
            If Not GetCurreniesFromLB() Then
                tblCurrency = Nothing
                SetCursorDefault()
                Exit Sub
            End If
        End If
        RefreshFromTable()
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' Loads the ECB 90-day XML and walks its Cube elements in document order. A Cube with a time
    ''' attribute starts a day, and the flag is set when that day's short date string equals the
    ''' picked date. The following currency Cubes fill matching rows, and the next time Cube after a
    ''' match ends the loop. Any exception gives False.
    ''' </summary>
    Private Function GetCurreniesFromECB() As Boolean
        Try
            Dim document As New XmlDocument
            document.Load("http://www.ecb.europa.eu/stats/eurofxref/eurofxref-hist-90d.xml")
            Dim currentTime As DateTime
            Dim xnList As XmlNodeList = document.GetElementsByTagName("Cube")
            Dim isFind As Boolean = False
            For i As Integer = 0 To xnList.Count - 1
                If xnList(i).Attributes.Count = 0 Then Continue For
                If xnList(i).Attributes(0).Name = "time" Then
                    If isFind Then Exit For
                    currentTime = DateTime.Parse(xnList(i).Attributes("time").Value.ToString())
                    If currentTime.ToShortDateString = dtpDate.Value.ToShortDateString Then
                        isFind = True
                    End If
                Else
                    If isFind Then
                        If xnList(i).Attributes(0).Name = "currency" OrElse xnList(i).Attributes(0).Name = "rate" Then
                            Dim currency As String = xnList(i).Attributes("currency").Value
                            ' Val reads the number with '.' as the decimal separator whatever the
                            ' current culture, which matches the XML text.
                            Dim value As Decimal = Val(xnList(i).Attributes("rate").Value)
                            ' Only currencies already in the table are updated; codes the table
                            ' lacks are skipped rather than added.
                            Dim row As DataRow = tblCurrency.Select(String.Format("FCurrencyCode ='{0}'", currency)).FirstOrDefault
                            If row Is Nothing Then Continue For
                            row("quantity") = 1
                            row("RateService") = value
                            row("Description") = row("State")

                        End If
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Names must run first because the rates pass only updates rows that already exist; a names
    ''' failure skips the rates call.
    ''' </summary>
    Private Function GetCurreniesFromLB_EURO() As Boolean
        If Not GetCurrencyNamesFromLB_EURO() Then Return False
        Return GetCurrencyRatesLB_EURO()
    End Function

    Private Function GetCurrencyNamesFromLB_EURO() As Boolean
        Dim objFX As New DalriVan.lt.lb.webservicesEURO.FxRates

        ' ServicePointManager is process-wide, so this turns off the 100-Continue handshake for
        ' every later HTTP request, not just this call.
        System.Net.ServicePointManager.Expect100Continue = False
        Dim response As XmlNode
        Try
            response = objFX.getCurrencyList()
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(My.Resources.Resources.conRegistration_ErrorConnectingToLTBCurrencyService & vbNewLine & ex.Message)
            Return False
        End Try

        ' Each child with sub-nodes is one currency: index 0 code, 1 local name, 2 English name.
        ' Unknown codes are appended as new rows, with no stored data and no OIDR.
        For Each node As XmlNode In response.ChildNodes
            If node.ChildNodes.Count = 0 Then Continue For
            '3.	Lists names and codes of the currencies, supported by LB rates service
            Dim row As DataRow = tblCurrency.Select(String.Format("FCurrencyCode ='{0}'", node.ChildNodes(0).InnerText)).FirstOrDefault
            If row Is Nothing Then
                row = tblCurrency.Rows.Add
                row("FCurrencyCode") = node.ChildNodes(0).InnerText
            End If
            row("DescriptionEN") = node.ChildNodes(2).InnerText
            row("Description") = node.ChildNodes(1).InnerText
        Next
        Return True
    End Function

    Private Function GetCurrencyRatesLB_EURO() As Boolean
        Dim objFX As New DalriVan.lt.lb.webservicesEURO.FxRates


        System.Net.ServicePointManager.Expect100Continue = False
        Dim response As XmlNode
        Dim dt As Date = dtpDate.Value
        Try
            ' The date goes out in the round-trip "o" format together with the fixed "LT"
            ' argument.
            response = objFX.getFxRates("LT", dt.ToString("o"))
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(My.Resources.Resources.conRegistration_ErrorConnectingToLTBCurrencyService & vbNewLine & ex.Message)
            Return False
        End Try

        ' A reply with exactly one child is taken as an error reply, and its text is shown to the
        ' user.
        If response.ChildNodes.Count = 1 Then
            BCSystem2007.BCMainUI.MessageError(My.Resources.Resources.conRegistration_ErrorConnectingToLTBCurrencyService & vbNewLine & response.InnerText)
            Return False
        End If

        For Each node As XmlNode In response.ChildNodes
            If node.ChildNodes.Count = 0 Then Continue For
            ' In this reply the code is the first sub-node of child 3 and the amount its second,
            ' so quantity is always 1 and the amount is the rate for one unit.
            Dim row As DataRow = tblCurrency.Select(String.Format("FCurrencyCode ='{0}'", node.ChildNodes(3).ChildNodes(0).InnerText)).FirstOrDefault
            If row Is Nothing Then Continue For
            row("quantity") = 1
            row("RateService") = Val(node.ChildNodes(3).ChildNodes(1).InnerText)
            row("Unit") = String.Empty
        Next
        ' Drops rows that lack a name or a rate, such as stored currencies the service did not
        ' list. Select returns an array, so removing rows inside the loop does not disturb it.
        For Each row As DataRow In tblCurrency.Select("Description is null or RateService is null")
            tblCurrency.Rows.Remove(row)
        Next row
        Return True
    End Function

    Private Function GetCurreniesFromLB() As Boolean
        If Not GetCurrencyNamesFromLB() Then Return False
        Return GetCurrencyRatesLB()
    End Function

    ''' <summary>
    ''' The older service orders the names differently from the EUR one: index 1 is English and
    ''' index 2 is local.
    ''' </summary>
    Private Function GetCurrencyNamesFromLB() As Boolean
        Dim objFX As New DalriVan.lt.lb.webservices.ExchangeRates

        System.Net.ServicePointManager.Expect100Continue = False
        Dim response As XmlNode
        Try
            response = objFX.getListOfCurrencies()
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(My.Resources.Resources.conRegistration_ErrorConnectingToLTBCurrencyService & vbNewLine & ex.Message)
            Return False
        End Try

        For Each node As XmlNode In response.ChildNodes
            If node.ChildNodes.Count = 0 Then Continue For
            '3.	Lists names and codes of the currencies, supported by LB rates service
            Dim row As DataRow = tblCurrency.Select(String.Format("FCurrencyCode ='{0}'", node.ChildNodes(0).InnerText)).FirstOrDefault
            If row Is Nothing Then
                row = tblCurrency.Rows.Add
                row("FCurrencyCode") = node.ChildNodes(0).InnerText
            End If
            'country code (ISO)  0 'ISO code
            'currency english 1 ' anglu kalba 1 'valiuta en 
            'currency local 2 'valiuta local 
            row("DescriptionEN") = node.ChildNodes(1).InnerText
            row("Description") = node.ChildNodes(2).InnerText
        Next
        Return True
    End Function

    Private Function GetCurrencyRatesLB() As Boolean
        Dim objFX As New DalriVan.lt.lb.webservices.ExchangeRates

        System.Net.ServicePointManager.Expect100Continue = False
        Dim response As XmlNode
        Try
            ' Here child 1 is the code, 2 the quantity, 3 the amount and 4 the unit note. A
            ' quantity of 100 means the amount is for 100 units, and SaveDayRate divides it out.
            response = objFX.getExchangeRatesByDate(dtpDate.DateTimePicker.Value.ToUniversalSQLDateString(""))
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(My.Resources.Resources.conRegistration_ErrorConnectingToLTBCurrencyService & vbNewLine & ex.Message)
            Return False
        End Try

        For Each node As XmlNode In response.ChildNodes
            If node.ChildNodes.Count = 0 Then Continue For
            Dim row As DataRow = tblCurrency.Select(String.Format("FCurrencyCode ='{0}'", node.ChildNodes(1).InnerText)).FirstOrDefault
            If row Is Nothing Then Continue For
            row("quantity") = node.ChildNodes(2).InnerText
            row("RateService") = Val(node.ChildNodes(3).InnerText)
            row("Unit") = node.ChildNodes(4).InnerText
        Next
        For Each row As DataRow In tblCurrency.Select("Description is null or RateService is null")
            tblCurrency.Rows.Remove(row)
        Next row
        Return True
    End Function


    ''' <summary>
    ''' Replaces tblCurrency with the stored currencies for the picked date, then adds empty columns
    ''' for the service data. On an error the message is shown and tblCurrency is left untouched.
    ''' </summary>
    Private Sub PrepareCurrencyTable()
        Dim result As BOResult = BCObjectUIO.Properties("GetCurrenciesRateByDate", _
                                                         String.Format("'{0}'", dtpDate.DateTimePicker.Value.ToUniversalSQLDateString("")))
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            Exit Sub
        End If
        tblCurrency = result.Table
        tblCurrency.Columns.Add(New DataColumn("Description", Type.GetType("System.String")))
        tblCurrency.Columns.Add(New DataColumn("DescriptionEN", Type.GetType("System.String")))
        tblCurrency.Columns.Add(New DataColumn("quantity", Type.GetType("System.Int32")))
        tblCurrency.Columns.Add(New DataColumn("RateService", Type.GetType("System.Decimal")))
        tblCurrency.Columns.Add(New DataColumn("Unit", Type.GetType("System.String")))
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        btnFill.Enabled = False
        ' The list header names the date the rates are fetched for.
        lvwRates.Header = String.Format("Valiutų kursai ({0})", dtpDate.DateTimePicker.Value.ToShortDateString)
        RefreshCurrencyRates()
        btnFill.Enabled = True
    End Sub

    Private Sub chkOnlyUsedCurrencies_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlyUsedCurrencies.CheckStateChanged
        RefreshFromTable()
    End Sub

    ''' <summary>
    ''' Does nothing without a table. If no row has a positive RateService and a zero or null
    ''' FixedRate, the "rate not found" text is shown instead of rows. Otherwise rows are listed
    ''' sorted by Description, limited to rows with an OIDR when the checkbox is set.
    ''' </summary>
    Private Sub RefreshFromTable()
        If tblCurrency Is Nothing Then Exit Sub
        lvwRates.BackgroundText = String.Empty
        lvwRates.Items.Clear()
        If tblCurrency.Select("isnull(RateService,0)>0 and IsNull( FixedRate,0)=0 ", String.Empty).Length < 1 Then
            lvwRates.BackgroundText = String.Format(My.Resources.con_msg_Currency_DayRateNotFound)
            Exit Sub
        End If
        If chkOnlyUsedCurrencies.Checked Then
            lvwRates.FillRows(tblCurrency.Select("not OIDR is null", "Description"))
        Else
            lvwRates.FillRows(tblCurrency.Select(String.Empty, "Description"))
        End If
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        lvwRates.Items.Clear()
        lvwRates.BackgroundText = String.Empty
        ' Discarding the cache is what makes the next fill query the services for the new date.
        tblCurrency = Nothing
    End Sub

    Private Sub lvwRates_ItemAdd(ByVal sender As System.Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwRates.ItemAdd
        ' Rows with no OIDR get no image; stored currencies get an image key by their Active flag.
        If e.Row.IsNull("OIDR") Then Return
        If CBool(e.Row("Active")) Then
            e.Item.ImageKey = "O0002200"
        Else
            e.Item.ImageKey = "O0002200NA"
        End If
    End Sub


    Private Sub mnuMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMain.Opening
        ' The menu does not open on an empty list. Writing one rate needs a stored row (with an
        ' OIDR) and adding a currency needs an unstored one; each item's Tag is its DataRow.
        e.Cancel = lvwRates.Items.Count = 0
        If e.Cancel Then Exit Sub
        mnuWriteRate.Enabled = lvwRates.SelectedItems.Count > 0 AndAlso Not lvwRates.SelectedItems(0).Tag.Isnull("OIDR")
        mnuAddNewCurrency.Enabled = lvwRates.SelectedItems.Count > 0 AndAlso lvwRates.SelectedItems(0).Tag.Isnull("OIDR")
        mnuChangeSaveDate.Visible = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "EUR"
    End Sub

    Private Sub mnuWriteRates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteRates.Click
        SetCursorWait()
        ' Saves every stored currency in Description order and stops at the first failed save,
        ' which has already shown its error.
        For Each Row As DataRow In tblCurrency.Select("not OIDR is null", "Description")
            If Not SaveDayRate(Row("FCurrencyCode"), Row) Then Exit For
        Next
        RefreshFromTable()
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' The row's Description is split on spaces: the first word becomes State and the second the
    ''' currency name for all three name fields, and later words are dropped. For "A B C", State is
    ''' "A" and the name is "B". A single word gives an empty State.
    ''' </summary>
    Private Sub mnuAddNewCurrency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddNewCurrency.Click
        Dim row As DataRow = lvwRates.SelectedItems(0).Tag
        Dim cur As BCSystem2007.BCObjectUIO = BCObjectUIO.GetBCObject(String.Empty)
        Dim description() As String = row("Description").ToString.Split(CChar(" "))
        Dim country As String = String.Empty
        Dim curr As String = String.Empty
        If description.Length > 1 Then
            country = description(0)
            curr = description(1)
        ElseIf description.Length = 1 Then
            curr = description(0)
        End If
        cur.Row("Code") = row("FCurrencyCode")
        cur.Row("State") = country
        cur.Row("OneCurr") = curr
        cur.Row("TwoCurr") = curr
        cur.Row("TenCurr") = curr
        Dim result As BOResult = cur.Save(Nothing)

        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            Exit Sub
        End If
        result = Nothing
        lvwRates.SelectedItems(0).ImageKey = "O0002200"
        ' Copying the new OIDR and setting Active turns the row into a stored currency, so the
        ' menu now offers writing its rate.
        row("OIDR") = cur.Row("OIDR")
        row("Active") = 1
    End Sub

    Private Sub mnuWriteRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteRate.Click
        Dim row As DataRow = lvwRates.SelectedItems(0).Tag
        If Not SaveDayRate(row("FCurrencyCode"), row) Then Exit Sub
        ' SaveDayRate has just rewritten Rate and currencyRate, so the cell is reformatted with
        ' the same choice ColumnCoverter_Rate makes.
        If dtpDate.Value < #1/1/2015# AndAlso BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "LTL" Then
            lvwRates.SelectedItems(0).SubItems("Rate").Text = String.Format("{0:#0.000000#}", row("Rate"))
        Else
            lvwRates.SelectedItems(0).SubItems("Rate").Text = String.Format("{0:#0.000000#}", row("currencyRate"))
        End If
    End Sub

    ''' <summary>
    ''' Rate is the amount per unit: RateService 25 with quantity 100 gives 0.25, and quantity 0
    ''' keeps RateService. With the dividing setting, currencyRate is 0.25 and Rate becomes 1/0.25 =
    ''' 4. Otherwise Rate stays 0.25 and currencyRate is 3.4528/0.25 = 13.8112, rounded to five
    ''' places.
    ''' </summary>
    Private Function SaveDayRate(ByVal Code As String, ByVal Row As DataRow) As Boolean
        If Row("quantity") > 0 Then
            Row("Rate") = Row("RateService") / Row("quantity")
        Else
            Row("Rate") = Row("RateService")
        End If
        Dim dec As Decimal = Row("Rate")
        Dim currencyRate As Decimal = dec
        If BCObjectUIO.BCSettings.ApplicationSettings.IsCurrencyRateMustBeDividing Then
            dec = (1 / currencyRate).RoundDecimal(12)
        Else
            currencyRate = CDec(3.4528 / CDbl(dec)).RoundDecimal(5)
        End If
        Row("Rate") = dec
        Row("currencyRate") = currencyRate

        ' Quotes in the code are doubled before it is embedded in the argument string, and both
        ' derived values go to the SaveDayRate method with the picked date.
        Dim result As BOResult = BCObjectUIO.Methods("SaveDayRate", _
                                                       String.Format("'{0}','{1}',{2},{3}", _
                                                                     If(Code, String.Empty).Replace("'", "''"), _
                                                                     dtpDate.Value.ToUniversalSQLDateString, _
                                                                     dec.ToSQLString, currencyRate.ToSQLString))
        ' False tells both callers to stop: the bulk write ends its loop and the single write
        ' leaves the cell unchanged.
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            Return False
        End If
        Return True
    End Function

End Class
