' Builds the general-ledger journal report. Filter parameters from the base report's filter table
' are turned into a quoted argument string, one or two stored procedures run asynchronously, and
' the returned rows are filtered, formatted and given summary rows before going to the caller's
' delegate. GetReportTable records the callback and the currency mode, and
' AsynchronousActionForFill reads both later, so the mode at request time decides how the result
' is read. Parameters are mostly read by position 1 to 8, so their order in ReportFilters and
' GetParameterTemplate must match the reads in GetParams, GetParamsWithCurrency and
' PrepareReportSettings.
Imports BCSystem2007
Imports BCReport3UI
Imports DalriVan
Imports System.Data.SqlClient
Public Class MainJournalUIO
    Inherits BookkeepUI.CommonJournalUIO

#Region "Kintamieji"
    ''' <summary>
    ''' Set in GetReportTable and read again when the asynchronous result arrives, so one request
    ''' and its fill must share the same mode.
    ''' </summary>
    Private currentMode As ReportMode
    ''' <summary>
    ''' Row styles rebuilt by PrepareReportSettings on every fill: blue for per-currency summary
    ''' rows and group currency rows, grey unused here, bold for the base-currency total row.
    ''' </summary>
    Private blueRow, greyRow, boldRow As DataRowFormatInfo
    ''' <summary>
    ''' Copied from parameters 6, 7 and 8, where only the text "1" counts as true. showGroups and
    ''' showSubAccounts decide which source rows reach the result table.
    ''' </summary>
    Private hidenEmptyAccount, showGroups, showSubAccounts As Boolean
    ''' <summary>
    ''' The numeric values 0, 1 and 2 are what the CurrencyMode parameter stores as text. The
    ''' template default "0" therefore selects showBaseCurrencyOnly.
    ''' </summary>
    Private Enum ReportMode
        showBaseCurrencyOnly
        showBaseCurrencyWithCurencies
        showOneCurrency
    End Enum
#End Region
#Region "BCReport3UIO override"
    Public Sub New()
        _reportName = My.Resources.Journals_MainJournal_caption
        _reportType = "MainJournalUIO"
        Preview = _reportName
        ' The report supplies its own total rows in AsynchronousActionForFill, so row numbering
        ' and the total-line settings are turned off.
        Me.AllowRowNumeration = False
        Me.ShowTotallineSettings = False
    End Sub
    Public Overrides Property ReportFilters() As System.Data.DataTable
        Get
            Dim dt As DataTable = MyBase.ReportFilters
            ' The parameters are seeded only when the filter table is empty, so a saved or already
            ' filled filter set is left untouched. Positions 1 to 8 here must match the
            ' GetParameter(n) reads elsewhere.
            If dt.Rows.Count = 0 Then
                'Periodas ataskaitose
                MyBase.AddParameter("HeaderPeriod", 1, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Laikotarpis", 1, 0, _
                                GetParameter_PeriodForDate(Today), 0, "")

                'Sarašas sasaitu iš kurių pagal kuriuos bus atrenkami sandoriai
                MyBase.AddParameter("Accounts", 2, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountPlan_Account, 0, 0, "", 0, "")

                ' Sasaitu adresatai  
                MyBase.AddParameter("AddresseeOIDR", 3, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Sąskaitų adresatas", 0, 0, "", 0, "")

                'Valiutos pasirinkimas
                MyBase.AddParameter("CurrencyMode", 4, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Valiutos pasirinkimas", 0, 0, "", 0, "")

                'Valiuta
                MyBase.AddParameter("CurrencyCode", 5, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Valiuta", 0, 0, "", 0, "")

                MyBase.AddParameter("HideEmptyAccounts", 6, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Nerodyti tuščių sąskaitų", 0, 0, "", 0, "")
                MyBase.AddParameter("ShowGroupAccounts", 7, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Sąskaitų grupės", 0, 0, "", 0, "")
                MyBase.AddParameter("ShowSubAccounts", 8, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Subsąskaitos", 0, 0, "", 0, "")
            End If
            Return MyBase.ReportFilters
        End Get
        Set(ByVal value As System.Data.DataTable)
            MyBase.ReportFilters = value
        End Set
    End Property
    Public Overrides Function GetReportFilter() As System.Windows.Forms.UserControl
        ' A new filter control is created on each call and linked back to this object so it can
        ' write the parameters.
        Dim filter As New ucMainJournalFilter
        filter.BCObjectUIO = Me
        Return filter
    End Function
    Public Overrides Function GetReportTemplateColumns() As DataTable
        ' The column table is built once and cached in dtColumns. Later calls return the same
        ' instance, so caption changes need a new object. The column names are the field names the
        ' formatting and summary code write to.
        If dtColumns IsNot Nothing Then Return dtColumns
        dtColumns = MyBase.CreateColunmsTable()
        addColumn("Account", My.Resources.Journals_Main_columns_caption_Account, 3, 95, HorizontalAlignment.Left, 1)
        addColumn("AccName", My.Resources.Journals_Main_columns_caption_AccountName, 3, 165, HorizontalAlignment.Left, 1)
        addColumn("RestD", My.Resources.Journals_Main_columns_caption_RestDebt, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("RestC", My.Resources.Journals_Main_columns_caption_RestCredit, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("Debit", My.Resources.Journals_Main_columns_caption_Debt, 2, 120, HorizontalAlignment.Right, 1)
        addColumn("Credit", My.Resources.Journals_Main_columns_caption_Credit, 2, 120, HorizontalAlignment.Right, 1)
        addColumn("SaldoD", My.Resources.Journals_Main_columns_caption_SaldoD, 2, 120, HorizontalAlignment.Right, 1)
        addColumn("SaldoC", My.Resources.Journals_Main_columns_caption_SaldoC, 2, 120, HorizontalAlignment.Right, 1)
        Return dtColumns
    End Function
    Public Overrides Sub GetReportTable(ByVal callbackObject As Object, ByVal callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)
        ' The callback object and delegate are kept in fields because the result comes back later
        ' through AsynchronousActionForFill, which posts the finished table through them.
        _callbackObject = callbackObject
        _callBackDelegate = callBackDelegate
        IsCancel = False
        ' The mode must be set before GetParamsWithCurrency runs, because that method reads
        ' currentMode to decide the currency code.
        currentMode = paramCurrencyMode()
        Dim paramsInStringWithoutCurrency As String = GetParams()
        Dim paramsInStringWithCurrency As String = GetParamsWithCurrency()
        If currentMode = ReportMode.showBaseCurrencyWithCurencies Then
            ' In the combined mode both procedures are sent as one native batch, so two result
            ' sets are expected. AsynchronousActionForFill reads them as ds.Tables(0) for
            ' base-currency rows and ds.Tables(1) for per-currency rows.
            Dim result As BOResultCommon = PropertiesA_WithEvent("exec dbo.[DO0200500_GetGeneralLedger] " + paramsInStringWithoutCurrency + _
                           " exec dbo.[DO0200500_GetGeneralLedgerByCurrency]" + paramsInStringWithCurrency, "NATIVE")
            If result.ErrCode <> 0 Then
                ' On a start error the message is shown and the method returns, so cmdCancel is
                ' not replaced for this request.
                BCMainUI.MessageError(result.ErrDescription)
                Exit Sub
            End If
            ' The running SqlCommand is kept in cmdCancel so the pending query can be reached
            ' while the fill is outstanding.
            cmdCancel = DirectCast(result.BCProperty, System.Data.SqlClient.SqlCommand)
        ElseIf currentMode = ReportMode.showOneCurrency Then
            Dim result As BOResultCommon = PropertiesA_WithEvent("DO0200500_GetGeneralLedgerByCurrency", paramsInStringWithCurrency)
            If result.ErrCode <> 0 Then
                BCMainUI.MessageError(result.ErrDescription)
                Exit Sub
            End If
            cmdCancel = DirectCast(result.BCProperty, System.Data.SqlClient.SqlCommand)
        Else
            Dim result As BOResultCommon = PropertiesA_WithEvent("DO0200500_GetGeneralLedger", paramsInStringWithoutCurrency)
            If result.ErrCode <> 0 Then
                BCMainUI.MessageError(result.ErrDescription)
                Exit Sub
            End If
            cmdCancel = DirectCast(result.BCProperty, System.Data.SqlClient.SqlCommand)
        End If
    End Sub

    ''' <summary>
    ''' An empty CurrencyMode value falls back to base currency only. Any other text is converted to
    ''' an integer and cast straight to ReportMode, so "2" gives showOneCurrency.
    ''' </summary>
    Private Function paramCurrencyMode() As ReportMode
        Dim paramVal As String = GetParameter("CurrencyMode").Value
        If paramVal.Length = 0 Then Return ReportMode.showBaseCurrencyOnly
        Return CType(paramVal.ToInteger, ReportMode)
    End Function
    Public Overrides Sub AsynchronousActionForFill(ByVal result As DalriVan.BOResultCommon)
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
            Exit Sub
        End If
        Dim ds As DataSet = Nothing
        Dim litasTable As DataTable = Nothing
        ' A DataSet arrives only from the two-procedure batch of the combined mode. Every other
        ' mode yields a single DataTable, so exactly one of ds and litasTable is set.
        If TypeOf (result.BCProperty) Is DataSet Then
            ds = DirectCast(result.BCProperty, DataSet)
        Else
            litasTable = DirectCast(result.BCProperty, DataTable)
        End If
        ' The styles and the group/sub-account flags must be prepared before any table is built,
        ' because the row filters and the formatting read them.
        PrepareReportSettings()
        Dim resultTable As DataTable
        If currentMode = ReportMode.showBaseCurrencyWithCurencies Then
            resultTable = CreateTableWithBaseCurrencyAndCurrency(ds.Tables(0), ds.Tables(1))
        ElseIf currentMode = ReportMode.showBaseCurrencyOnly Then
            resultTable = CreateTableWithBaseCurrencyAndCurrency(litasTable)
        Else
            resultTable = CreateTableWithCurrency(litasTable)
        End If

        ' With the DataSet, a bold base-currency total comes from table 0, followed by one blue
        ' total per currency from table 1 without the total caption. With a single table,
        ' one-currency mode gets per-currency totals with the caption, and base-only mode gets the
        ' bold total.
        If litasTable Is Nothing Then
            CreateBaseCurrencySummaryRow(ds.Tables(0), resultTable)
            CreateSummaryRows(ds.Tables(1), resultTable, False)
        Else
            If currentMode = ReportMode.showOneCurrency Then
                CreateSummaryRows(litasTable, resultTable, True)
            Else
                CreateBaseCurrencySummaryRow(litasTable, resultTable)
            End If
        End If
        ' As BCBaseUC.FillAsync: Mono may answer InvokeRequired False on the worker thread (and its
        ' Invoke then runs there), so the worker thread is told by itself and BeginInvoke posts to
        ' the UI thread.
        If _callbackObject.invokerequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
            ' EndInvoke waits until the UI thread has run the delegate with the finished table, so
            ' this worker call does not return before the report is shown.
            _callbackObject.EndInvoke(_callbackObject.BeginInvoke(_callBackDelegate, resultTable))
        End If
    End Sub

    ''' <summary>
    ''' New style objects are created on every fill, so rows from an earlier fill keep their own
    ''' instances.
    ''' </summary>
    Private Sub PrepareReportSettings()
        blueRow = New DataRowFormatInfo
        With blueRow
            .StyleType = FormatStyle.TotallineStyle
            .ForeColor = Color.Blue
            .UseSameStyleForAllItems = True
        End With

        greyRow = New DataRowFormatInfo
        With greyRow
            .StyleType = FormatStyle.TotallineStyle
            .ForeColor = Color.DarkGray
            .UseSameStyleForAllItems = True
        End With

        boldRow = New DataRowFormatInfo
        With boldRow
            .StyleType = FormatStyle.TotallineStyle
            .Font = New Font("Arial", 9, FontStyle.Bold)
            .ForeColor = Color.Black
            .UseSameStyleForAllItems = True
        End With

        ' Positions 6, 7 and 8 are the hide-empty, group and sub-account parameters. Only a value
        ' of exactly "1" turns a flag on.
        hidenEmptyAccount = (GetParameter(6).Value = "1")
        showGroups = (GetParameter(7).Value = "1")
        showSubAccounts = (GetParameter(8).Value = "1")
    End Sub


    ''' <summary>
    ''' Builds the argument list for the base-currency procedure as four quoted values and one
    ''' unquoted number: from date, to date, accounts, addressees and the hide-empty flag.
    ''' </summary>
    Private Function GetParams() As String
        GetParams = ""
        Dim dt As DataTable = Me.Ds.Tables("ReportFilters3")
        Dim accounts, addessees As String
        Dim dvFrom As Date
        Dim dvTo As Date
        dvFrom = Today
        dvTo = Today
        ' The period value is split on "_". A two-part value "A_B" gives from A and to B. With
        ' more parts the first segment is a prefix and is skipped, so "P_A_B" also gives A and B.
        ' A value of one character or less leaves both dates at today.
        With GetParameter(1)
            Dim s As String = .Value
            If s.Length > 1 Then
                Dim mas1() = Split(s, "_")
                If mas1.Length = 2 Then
                    dvFrom = mas1(0)
                    dvTo = mas1(1)
                Else
                    dvFrom = mas1(1)
                    dvTo = mas1(2)
                End If
            End If
        End With
        With GetParameter(2) : accounts = .Value : End With
        With GetParameter(3) : addessees = .Value : End With
        ' The hide-empty flag defaults to "1" and is replaced only when parameter 6 parses as an
        ' integer. It is then rewritten with the invariant culture because it is placed unquoted
        ' in the argument string.
        Dim hideEmptyAccount As String = "1"
        Dim hideEmptyAccountValue As Integer
        If GetParameter(6).Value.Length > 0 AndAlso Integer.TryParse(GetParameter(6).Value.Trim, hideEmptyAccountValue) Then
            hideEmptyAccount = hideEmptyAccountValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Single quotes inside accounts and addressees are doubled so the quoted SQL literal stays
        ' closed. For example, A'B becomes 'A''B'.
        GetParams = String.Format("'{0}','{1}','{2}','{3}',{4}", _
                                  dvFrom.ToUniversalSQLDateString(""), _
                                   dvTo.ToUniversalSQLDateString(""), _
                                   accounts.Replace("'", "''"), _
                                   addessees.Replace("'", "''"), _
                                   hideEmptyAccount)

    End Function
    ''' <summary>
    ''' Builds the five quoted arguments for the by-currency procedure: the same dates, accounts and
    ''' addressees as GetParams, plus a currency code instead of the hide-empty flag.
    ''' </summary>
    Private Function GetParamsWithCurrency() As String
        GetParamsWithCurrency = ""
        Dim dt As DataTable = Me.Ds.Tables("ReportFilters3")
        Dim accounts, addessees, currencyType, currencyCode As String
        Dim dvFrom As Date
        Dim dvTo As Date
        dvFrom = Today
        dvTo = Today
        ' The period is parsed exactly as in GetParams: the two-part form uses indexes 0 and 1,
        ' and the longer form skips the first segment.
        With GetParameter(1)
            Dim s As String = .Value
            If s.Length > 1 Then
                Dim mas1() = Split(s, "_")
                If mas1.Length = 2 Then
                    dvFrom = mas1(0)
                    dvTo = mas1(1)
                Else
                    dvFrom = mas1(1)
                    dvTo = mas1(2)
                End If
            End If
        End With
        With GetParameter(2) : accounts = .Value : End With
        With GetParameter(3) : addessees = .Value : End With
        With GetParameter(5) : currencyCode = .Value : End With
        With GetParameter(4) : currencyType = .Value : End With

        ' The currency code is sent empty in the combined mode or when parameter 4 is empty. In
        ' one-currency mode with no code chosen, the base currency is used.
        If currentMode = ReportMode.showBaseCurrencyWithCurencies OrElse currencyType.Length = 0 Then
            currencyCode = String.Empty
        ElseIf currentMode = ReportMode.showOneCurrency AndAlso currencyCode.Length = 0 Then
            currencyCode = BCSystem.BCSettings.ApplicationSettings.BaseCurrency
        End If

        ' The dates are written with ToUniversalSQLDateString here, as in GetParams.
        GetParamsWithCurrency = String.Format("'{0}','{1}','{2}','{3}','{4}'", _
                                                                    dvFrom.ToUniversalSQLDateString(""), _
                                                                    dvTo.ToUniversalSQLDateString(""), _
                                                                     accounts.Replace("'", "''"), _
                                                                     addessees.Replace("'", "''"), _
                                                                    currencyCode.Replace("'", "''"))
    End Function

    ''' <summary>
    ''' Adds all eight parameters with their defaults and returns Nothing. Each UpdateParameter call
    ''' stores the value and then the text shown to the user.
    ''' </summary>
    Public Overrides Function GetParameterTemplate() As System.Data.DataTable
        With MyBase.AddParameter("HeaderPeriod", 1, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Laikotarpis", 1, 0, _
                 String.Format("{0}_{1}", Today.ToFirstDateOfMounth, Today.ToLastDateOfMounth), 0, "")
            ' The stored period value carries a leading segment before the two dates, which is why
            ' GetParams handles the three-part split. The display text joins the dates with a
            ' hyphen.
            UpdateParameter(1, String.Format("11_{0}_{1}", Today.ToFirstDateOfMounth, Today.ToLastDateOfMounth), String.Format("{0}-{1}", Today.ToFirstDateOfMounth, Today.ToLastDateOfMounth))
        End With

        'Sarašas sasaitu iš kurių pagal kuriuos bus atrenkami sandoriai
        With MyBase.AddParameter("Accounts", 2, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountPlan_Account, 1, 0, String.Empty, 0, "")
            UpdateParameter(2, "", "")
        End With

        ' Sasaitu adresatai  
        With MyBase.AddParameter("AddresseeOIDR", 3, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Sąskaitų adresatas", 1, 0, String.Empty, 0, "")
            UpdateParameter(3, "", "")
        End With

        'Valiutos pasirinkimas
        With MyBase.AddParameter("CurrencyMode", 4, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Valiutos pasirinkimas", 1, 0, String.Empty, 0, "")
            ' "0" maps to ReportMode.showBaseCurrencyOnly in paramCurrencyMode.
            UpdateParameter(4, "0", "Bazinė valiuta")
        End With

        'Valiuta
        With MyBase.AddParameter("CurrencyCode", 5, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Valiuta", 1, 0, String.Empty, 0, "")
            UpdateParameter(5, "", "")
        End With

        With MyBase.AddParameter("HideEmptyAccounts", 6, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Nerodyti tuščių sąskaitų", 1, 0, String.Empty, 0, "")
            ' Hiding empty accounts, showing groups and showing sub-accounts all start switched on
            ' with the value "1".
            UpdateParameter(6, "1", "Taip")
        End With
        With MyBase.AddParameter("ShowGroupAccounts", 7, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Sąskaitų grupės", 1, 0, String.Empty, 0, "")
            UpdateParameter(7, "1", "Taip")
        End With
        With MyBase.AddParameter("ShowSubAccounts", 8, Global.BCReport3UI.BCReport3UIO.enumParameterType.LabelValue, "Subsąskaitos", 1, 0, String.Empty, 0, "")
            UpdateParameter(8, "1", "Taip")
        End With

        Return Nothing
    End Function
#End Region

#Region "Privatur"
    ''' <summary>
    ''' Copies the base-currency rows that pass the group and sub-account filter into a new result
    ''' table and formats them. When a currency table is given, that account's currency rows are
    ''' inserted right after each copied row.
    ''' </summary>
    Private Function CreateTableWithBaseCurrencyAndCurrency(ByVal litasTable As DataTable, _
                                         Optional ByVal currencyTabe As DataTable = Nothing) As DataTable
        Dim resultTable As DataTable = MyBase.CreateResultTableStructure(litasTable, False)
        For Each litasRow As DataRow In litasTable.Rows
            ' A row is kept when it is a leaf row (GroupFlag 0) with sub-accounts shown, or a
            ' group row (GroupFlag above 0) with groups shown. Every other row is skipped. With
            ' both flags off, the result has no account rows.
            If showSubAccounts AndAlso litasRow("GroupFlag") = 0 Then
                ' praleidžiam sąskaitą jo subsąsknos įrašą
            Else
                If showGroups AndAlso litasRow("GroupFlag") > 0 Then
                    'Visa sąskaitai priklausančios grupės
                Else
                    Continue For
                End If
            End If
            resultTable.ImportRow(litasRow)
            ' The newly imported row is the last one in the table, so it is formatted in place
            ' there.
            formatResultRow(resultTable.Rows(resultTable.Rows.Count - 1))

            If currencyTabe IsNot Nothing Then
                AddCurrencyRows(litasRow("Account"), litasRow, currencyTabe, resultTable)
            End If
        Next
        Return resultTable
    End Function 'CreateTableWithBaseCurrencyAndCurrency

    ''' <summary>
    ''' Appends the currency rows of one account under its base-currency row.
    ''' </summary>
    Private Sub AddCurrencyRows(ByVal Account As String, ByVal LitasRow As DataRow, _
                                   ByVal currencyTable As DataTable, ByVal resultTable As DataTable)
        ' The same Select filter runs up to three times. No match means there is nothing to add.
        If currencyTable.Select(String.Format("Account = '{0}'", Account)).Length = 0 Then
            Exit Sub
        End If
        ' A single currency row in the base currency would only repeat the base row, so it is
        ' skipped. When several currencies exist, the base-currency row is imported together with
        ' the others.
        If currencyTable.Select(String.Format("Account = '{0}'", Account)).Length = 1 AndAlso currencyTable.Select(String.Format("Account = '{0}'", Account))(0)("CurrCode") = BCSystem.BCSettings.ApplicationSettings.BaseCurrency Then
            Exit Sub
        End If
        For Each currencyRow As DataRow In currencyTable.Select(String.Format("Account = '{0}'", Account))
            resultTable.ImportRow(currencyRow)
            FormatAdditionalCurrencyRow(resultTable.Rows(resultTable.Rows.Count - 1), currencyRow("CurrCode").ToString)
        Next
    End Sub
    ''' <summary>
    ''' Blanks Account and AccName so the row reads as a sub-line of the account above it, empties
    ''' zero numeric cells, and adds the currency code to other string cells except GroupFlag. For
    ''' example, "150" in USD becomes "150 USD".
    ''' </summary>
    Private Sub FormatAdditionalCurrencyRow(ByVal currencyRow As DataRow, ByVal currCode As String)
        For Each currentColumn As DataColumn In currencyRow.Table.Columns
            If currentColumn.ColumnName = "Account" OrElse currentColumn.ColumnName = "AccName" Then
                currencyRow(currentColumn.ColumnName) = String.Empty
            ElseIf IsNumeric(currencyRow(currentColumn)) AndAlso currencyRow(currentColumn) = 0 Then
                currencyRow(currentColumn) = String.Empty
            ElseIf currentColumn.ColumnName <> "GroupFlag" AndAlso TypeOf (currencyRow(currentColumn)) Is String Then
                currencyRow(currentColumn) = currencyRow(currentColumn).ToString & " " & currCode
            End If
        Next
        ' Group currency rows get the blue style and all other rows get no style, so a style
        ' carried over by ImportRow is cleared.
        If currencyRow("GroupFlag") = "1" Then
            currencyRow("Style") = blueRow
        Else
            currencyRow("Style") = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Works like CreateTableWithBaseCurrencyAndCurrency for the one-currency result: the same
    ''' GroupFlag filter applies, but each kept row gets its own currency code appended instead of
    ''' having currency rows added under it.
    ''' </summary>
    Private Function CreateTableWithCurrency(ByVal originalTable As DataTable) As DataTable
        Dim resultTable As DataTable = MyBase.CreateResultTableStructure(originalTable, False)
        For Each originalRow As DataRow In originalTable.Rows
            If showSubAccounts AndAlso originalRow("GroupFlag") = 0 Then
                ' praleidžiam sąskaitą jo subsąsknos įrašą
            Else
                If showGroups AndAlso originalRow("GroupFlag") > 0 Then
                    'Visa sąskaitai priklausančios grupės
                Else
                    Continue For
                End If
            End If
            resultTable.ImportRow(originalRow)
            formatResultRowWithCurrCode(resultTable.Rows(resultTable.Rows.Count - 1))
        Next
        Return resultTable
    End Function
    ''' <summary>
    ''' Leaves Account and AccName as they are, empties zero numeric cells, and adds the row's
    ''' CurrCode to the remaining string cells. The code is read once before the loop because the
    ''' cells are overwritten inside it.
    ''' </summary>
    Private Sub formatResultRowWithCurrCode(ByRef currentRow As DataRow)
        Dim table As DataTable = currentRow.Table
        Dim currCode As String = currentRow("CurrCode").ToString
        For Each currentColumn As DataColumn In table.Columns
            If currentColumn.ColumnName = "Account" OrElse currentColumn.ColumnName = "AccName" Then
                Continue For
            End If
            If IsNumeric(currentRow(currentColumn)) AndAlso currentRow(currentColumn) = 0 Then
                currentRow(currentColumn) = String.Empty
            ElseIf TypeOf (currentRow(currentColumn)) Is String Then
                currentRow(currentColumn) += " " & currCode
            End If
        Next

        currentRow("Style") = Nothing
    End Sub

    ''' <summary>
    ''' Base-currency rows only have their zero numeric cells emptied, except Account and AccName,
    ''' so zero amounts show blank. Style is then cleared.
    ''' </summary>
    Private Sub formatResultRow(ByRef currentRow As DataRow)
        Dim table As DataTable = currentRow.Table
        For Each currentColumn As DataColumn In table.Columns
            If currentColumn.ColumnName = "Account" OrElse currentColumn.ColumnName = "AccName" Then
                Continue For
            End If
            If IsNumeric(currentRow(currentColumn)) AndAlso currentRow(currentColumn) = 0 Then currentRow(currentColumn) = String.Empty
        Next
        currentRow("Style") = Nothing
    End Sub

    ''' <summary>
    ''' Sums only leaf rows (GroupFlag 0) so group rows are not counted twice. The rows are grouped
    ''' by CurrCode, giving one blue total row per currency.
    ''' </summary>
    Private Sub CreateSummaryRows(ByVal originalTable As DataTable, ByVal resultTable As DataTable, ByVal withTotalword As Boolean)
        Dim summaryQuery = (From row In originalTable Where row.Field(Of Byte)("GroupFlag") = 0
                                    Group By key = row.Field(Of String)("CurrCode") Into Group
                                    Select Result = key, _
                                    TotalRestD = Group.Sum(Function(p) p.Field(Of Decimal)("RestD")), _
                                    TotalRestC = Group.Sum(Function(p) p.Field(Of Decimal)("RestC")), _
                                    TotalSaldoC = Group.Sum(Function(p) p.Field(Of Decimal)("SaldoC")), _
                                    TotalSaldoD = Group.Sum(Function(p) p.Field(Of Decimal)("SaldoD")), _
                                    TotalDebit = Group.Sum(Function(p) p.Field(Of Decimal)("Debit")), _
                                    TotalCredit = Group.Sum(Function(p) p.Field(Of Decimal)("Credit")))
        Dim newRow As DataRow
        ' Late binding reads the anonymous members. A sum is written only when it is above zero,
        ' so zero or negative totals stay blank. For example, two USD rows with Debit 10 and 5
        ' give Debit "15 USD".
        For Each sumRow As Object In summaryQuery
            newRow = resultTable.Rows.Add
            With newRow
                If sumRow.TotalRestD > 0 Then .Item("RestD") = sumRow.TotalRestD.ToString + " " + sumRow.Result
                If sumRow.TotalRestC > 0 Then .Item("RestC") = sumRow.TotalRestC.ToString + " " + sumRow.Result
                If sumRow.TotalSaldoD > 0 Then .Item("SaldoD") = sumRow.TotalSaldoD.ToString + " " + sumRow.Result
                If sumRow.TotalSaldoC > 0 Then .Item("SaldoC") = sumRow.TotalSaldoC.ToString + " " + sumRow.Result
                If sumRow.TotalDebit > 0 Then .Item("Debit") = sumRow.TotalDebit.ToString + " " + sumRow.Result
                If sumRow.TotalCredit > 0 Then .Item("Credit") = sumRow.TotalCredit.ToString + " " + sumRow.Result
                ' The upper-case total caption is added only in one-currency mode. In the combined
                ' mode the currency totals follow the bold base total without a caption.
                If withTotalword Then .Item("AccName") = Global.BookkeepUI.My.Resources.Resources.conGroupTotal.ToUpper
            End With
            newRow("Style") = blueRow
        Next
    End Sub

    ''' <summary>
    ''' Filters to leaf rows and then groups by GroupFlag, which is always 0 after the filter. This
    ''' gives one bold total row, or no row when the table has no leaf rows.
    ''' </summary>
    Private Sub CreateBaseCurrencySummaryRow(ByVal originalTable As DataTable, ByVal resultTable As DataTable)
        Dim summaryQueryWithGroup = (From row In originalTable Where row.Field(Of Byte)("GroupFlag") = 0
                            Group By key = row.Field(Of Byte)("GroupFlag") Into Group
                            Select Result = key, TotalRestD = Group.Sum(Function(p) p.Field(Of Decimal)("RestD")), _
                                    TotalRestC = Group.Sum(Function(p) p.Field(Of Decimal)("RestC")), _
                                    TotalSaldoC = Group.Sum(Function(p) p.Field(Of Decimal)("SaldoC")), _
                                    TotalSaldoD = Group.Sum(Function(p) p.Field(Of Decimal)("SaldoD")), _
                                    TotalDebit = Group.Sum(Function(p) p.Field(Of Decimal)("Debit")), _
                                    TotalCredit = Group.Sum(Function(p) p.Field(Of Decimal)("Credit"))
            )
        Dim newRow As DataRow
        For Each sumRow As Object In summaryQueryWithGroup
            newRow = resultTable.Rows.Add
            With newRow
                ' Values are written without a currency code. Only positive sums appear, so leaf
                ' RestD values of 100 and 50 give "150", while a zero total stays blank.
                If sumRow.TotalRestD > 0 Then .Item("RestD") = sumRow.TotalRestD.ToString
                If sumRow.TotalRestC > 0 Then .Item("RestC") = sumRow.TotalRestC.ToString
                If sumRow.TotalSaldoD > 0 Then .Item("SaldoD") = sumRow.TotalSaldoD.ToString
                If sumRow.TotalSaldoC > 0 Then .Item("SaldoC") = sumRow.TotalSaldoC.ToString
                If sumRow.TotalDebit > 0 Then .Item("Debit") = sumRow.TotalDebit.ToString
                If sumRow.TotalCredit > 0 Then .Item("Credit") = sumRow.TotalCredit.ToString
                .Item("AccName") = Global.BookkeepUI.My.Resources.Resources.conGroupTotal.ToUpper
            End With
            newRow("Style") = boldRow
        Next
    End Sub
#End Region

End Class
