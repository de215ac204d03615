' Builds the sales-and-payments debts journal report. It registers six filter parameters, sends
' their values to the stored procedure DO0200500_GetDebtsJournalByDebit, and reshapes the returned
' rows into a grouped, styled result table. GetReportTable starts the query and keeps the caller's
' callback pair. AsynchronousActionForFill takes the data, picks the base-currency or
' all-currencies builder from CurrencyMode, appends grand totals when no client is chosen, and
' passes the table back through that callback. Both builders group source rows by client and, in
' Detail mode, by document, and expand payments through a shared helper; rows with a PaymentDate
' count as payments, the others as sales.
Imports DalriVan
Imports DalriVan.Extensions
Imports BCReport3UI

''' <summary>
''' The parameter keys HeaderPeriod, Accounts, ClientOIDR, DetailMode, PaymentMode and CurrencyMode
''' are shared by ReportFilters, GetParameterTemplate, GetParams and the param* readers, so renaming
''' one key means changing it in every one of those places.
''' </summary>
Public Class SaleAndPaymentsJournalUIO
    Inherits CommonJournalUIO

    ''' <summary>
    ''' Stored in the CurrencyMode parameter as its integer text and read back by paramCurrencyMode,
    ''' so BaseCurrency is 0 and AllCurrencies is 1. An empty value gives AllCurrencies, not the
    ''' first member.
    ''' </summary>
    Public Enum enumJournaTypeCurrency
        BaseCurrency
        AllCurrencies
    End Enum

    ''' <summary>
    ''' Read from DetailMode. Detail (0) writes each client's document and payment rows ahead of its
    ''' total row. Total (1) writes only the client total rows, plus the currency rows in
    ''' all-currency mode.
    ''' </summary>
    Public Enum enumJournalType
        Detail
        Total
    End Enum

    ''' <summary>
    ''' No code in this class filters rows by these values. GetParams sends PaymentMode to the
    ''' procedure as a bare integer, so the explicit numbers here must match what that procedure
    ''' expects.
    ''' </summary>
    Public Enum enumJournaOperationFilter
        All = 0
        OperationHaveRestOnPeriodEnd = 1
        OperationHaveRestOnPeriodBeginAndEnd = 2
    End Enum


    ''' <summary>
    ''' Styles built once in the constructor and assigned by instance to each row's Style column.
    ''' Blue on gray marks a client total in base-currency detail mode. Bold gray marks the grand
    ''' total. Gray background marks a client total in all-currency total mode. Dark gray text marks
    ''' payment rows. Blue marks currency rows and detail client totals. None marks document rows.
    ''' </summary>
    Dim styleBlueGrayBackGround As DataRowFormatInfo
    Dim styleBoldGrayBackGround As DataRowFormatInfo
    Dim styleGrayBackGround As DataRowFormatInfo
    Dim styleGray As DataRowFormatInfo
    Dim styleBlue As DataRowFormatInfo
    Dim styleNone As DataRowFormatInfo

    ''' <summary>
    ''' Creates the style instances before any table is built, because the builders assign these
    ''' fields directly. It also sets the caption, the report type key and the preview title.
    ''' </summary>
    Sub New()
        styleBlueGrayBackGround = New DataRowFormatInfo With
            {
            .StyleType = FormatStyle.FullRowFormat,
            .ForeColor = Color.Blue,
            .BackColor = Color.LightGray,
            .UseSameStyleForAllItems = True
        }

        styleBoldGrayBackGround = New DataRowFormatInfo With
            {
            .StyleType = FormatStyle.FullRowFormat,
            .Font = New Font("Arial", 9, FontStyle.Bold),
            .BackColor = Color.LightGray,
            .UseSameStyleForAllItems = True
        }

        styleGrayBackGround = New DataRowFormatInfo With
            {
            .StyleType = FormatStyle.FullRowFormat,
            .BackColor = Color.LightGray,
            .UseSameStyleForAllItems = True
        }

        styleGray = New DataRowFormatInfo With
            {
            .StyleType = FormatStyle.FullRowFormat,
            .ForeColor = Color.DarkGray,
            .UseSameStyleForAllItems = True
        }

        styleBlue = New DataRowFormatInfo With
            {
            .StyleType = FormatStyle.FullRowFormat,
            .ForeColor = Color.Blue,
            .UseSameStyleForAllItems = True
        }

        styleNone = New DataRowFormatInfo With
            {
            .StyleType = FormatStyle.None
        }

        _reportName = My.Resources.Journals_SalesAndPayments_caption
        _reportType = "SaleAndPaymentsJournalUIO"
        Preview = _reportName

        ' Rows are not numbered and the total-line settings are not offered for this report.
        AllowRowNumeration = False
        ShowTotallineSettings = False
    End Sub

    ''' <summary>
    ''' When the base filter table already has rows it is returned as is. Otherwise the six
    ''' parameters are registered with ids 1 to 6 and the same table reference is returned, so the
    ''' registration runs only while that table is empty.
    ''' </summary>
    Public Overrides Property ReportFilters As DataTable
        Get
            Dim _rt As DataTable = MyBase.ReportFilters
            ' A table with rows skips the AddParameter calls below, so repeated reads do not add
            ' the parameters again.
            If _rt.Rows.Count > 0 Then
                Return _rt
            End If

            ' The period starts as the current month through GetParameter_PeriodForDate. The other
            ' five parameters start empty, and the param* readers map empty values to their
            ' defaults.
            AddParameter(
                "HeaderPeriod",
                1,
                BCReport3UIO.enumParameterType.parPeriod,
                My.Resources.Journals_parameters_caption_Period,
                1,
                0,
                GetParameter_PeriodForDate(Today, BCReport3UI.PeriodType.MonthCurrent),
                0,
                ""
            )

            ' Accounts is the only parameter here with 1 in the sixth argument. Its type, like
            ' those of ClientOIDR, DetailMode, PaymentMode and CurrencyMode, is given as a raw
            ' cast number.
            AddParameter(
                "Accounts",
                2,
                CType(4, BCReport3UIO.enumParameterType),
                My.Resources.Journals_SalesAndPayments_parameters_caption_Accounts,
                0,
                1,
                String.Empty,
                0,
                ""
            )

            AddParameter(
                "ClientOIDR",
                3,
                CType(1, BCReport3UIO.enumParameterType),
                My.Resources.Journals_SalesAndPayments_parameters_caption_Client,
                0,
                0,
                String.Empty,
                0,
                ""
              )

            AddParameter(
               "DetailMode",
               4,
               CType(4, BCReport3UIO.enumParameterType),
               My.Resources.Journals_SalesAndPayments_parameters_caption_JornalDetalizationType,
               0,
               0,
               String.Empty,
               0,
               ""
             )

            AddParameter(
               "PaymentMode",
               5,
               CType(4, BCReport3UIO.enumParameterType),
               My.Resources.Journals_SalesAndPayments_parameters_caption_OperationFilter,
               0,
               0,
               String.Empty,
               0,
               ""
             )

            AddParameter(
                "CurrencyMode",
                6,
                CType(5, BCReport3UIO.enumParameterType),
                My.Resources.Journals_SalesAndPayments_parameters_caption_JornalCurrencyType,
                0,
                0,
                String.Empty,
                0,
                ""
              )

            ' Returns the reference read at the top of the getter.
            Return _rt
        End Get
        Set(value As DataTable)
            ' Assigning replaces the base filter table, so the getter's empty-table check then
            ' applies to the assigned table.
            MyBase.ReportFilters = value
        End Set
    End Property

    ''' <summary>
    ''' Registers the same six keys as ReportFilters, but all as LabelValue with 1 in the fifth
    ''' argument, then sets each value and display text through UpdateParameter.
    ''' </summary>
    Public Overrides Function GetParameterTemplate() As DataTable

        '  Параметр=Период

        AddParameter(
            "HeaderPeriod",
            1,
            BCReport3UIO.enumParameterType.LabelValue,
            My.Resources.Journals_parameters_caption_Period,
            1,
            0,
            $"{Today.ToFirstDateOfMounth.ToShortDateString}_{Today.ToLastDateOfMounth.ToShortDateString}",
            0,
            ""
            )

        ' The value has a leading token before the two dates, giving three underscore-separated
        ' parts; GetParams reads such a value from parts 1 and 2. The third argument is the
        ' display form, with the dates joined by a hyphen.
        UpdateParameter(
            "HeaderPeriod",
            $"11_{Today.ToFirstDateOfMounth.ToShortDateString}_{Today.ToLastDateOfMounth.ToShortDateString}",
            $"{Today.ToFirstDateOfMounth().ToShortDateString}-{Today.ToLastDateOfMounth().ToShortDateString}"
            )

        ' Параметр=Счета
        AddParameter(
        "Accounts",
        2,
        BCReport3UIO.enumParameterType.LabelValue,
        My.Resources.Journals_SalesAndPayments_parameters_caption_Accounts,
        1,
        1,
        String.Empty,
        0,
        ""
        )

        ' An empty accounts list reaches the procedure as an empty quoted string in GetParams.
        UpdateParameter(
            "Accounts",
            "",
            ""
            )

        ' Параметр=Контрагент
        AddParameter(
            "ClientOIDR",
            3,
            BCReport3UIO.enumParameterType.LabelValue,
            My.Resources.Journals_SalesAndPayments_parameters_caption_Client,
            1,
            0,
            String.Empty,
            0,
            ""
            )

        ' An empty client value selects all clients and makes AsynchronousActionForFill append the
        ' grand totals.
        UpdateParameter(
           "ClientOIDR",
           "",
           ""
           )

        ' Параметр=тип детализации
        AddParameter(
           "DetailMode",
           4,
           BCReport3UIO.enumParameterType.LabelValue,
           My.Resources.Journals_SalesAndPayments_parameters_caption_JornalDetalizationType,
           1,
           0,
           String.Empty,
           0,
           ""
            )

        ' paramDetailMode reads this empty value as Detail.
        UpdateParameter(
           "DetailMode",
           "",
           ""
           )


        ' Параметр=вид операции
        AddParameter(
           "PaymentMode",
           5,
           BCReport3UIO.enumParameterType.LabelValue,
           My.Resources.Journals_SalesAndPayments_parameters_caption_OperationFilter,
           1,
           0,
           String.Empty,
           0,
           ""
               )

        ' paramPaymentMode reads this empty value as All.
        UpdateParameter(
           "PaymentMode",
           "",
           ""
           )

        ' Параметр=количество валют
        AddParameter(
                    "CurrencyMode",
                    6,
                    BCReport3UIO.enumParameterType.LabelValue,
                    My.Resources.Journals_SalesAndPayments_parameters_caption_JornalCurrencyType,
                    1,
                    0,
                    String.Empty,
                    0,
                    ""
                        )

        ' paramCurrencyMode reads this empty value as AllCurrencies, so the template leads to the
        ' all-currencies layout.
        UpdateParameter(
                    "CurrencyMode",
                    "",
                    ""
                    )

        ' The return value is always Nothing; the template exists only in the parameters updated
        ' above.
        Return Nothing

    End Function

    ''' <summary>
    ''' Supplies the filter editor control, linked back to this object through BCObjectUIO.
    ''' </summary>
    Public Overrides Function GetReportFilter() As Windows.Forms.UserControl

        Dim _uc As New ucSalesPurchasesFilter()
        _uc.BCObjectUIO = Me
        Return _uc

    End Function

    ''' <summary>
    ''' Builds the display column list once and caches it in dtColumns. Later calls return the
    ''' cached table unchanged, so edits to this list do not reach a table that has already been
    ''' built.
    ''' </summary>
    Public Overrides Function GetReportTemplateColumns() As DataTable

        'Если уже есть — возвращаем
        If (dtColumns IsNot Nothing) Then Return dtColumns

        ' CreateColunmsTable gives the empty column table that addColumn fills in the order below.
        dtColumns = CreateColunmsTable()

        ' These names must match the columns created in prepareResultTable for data to appear
        ' under them. The text columns pass 3 in the third argument; the amount columns and
        ' PaymentInfo pass 2, and PaymentInfo is the only one of those aligned left.
        addColumn("ClientName", My.Resources.Journals_SalesAndPayments_columns_caption_ClientName, 3, 165, HorizontalAlignment.Left, 1)
        addColumn("DateD", My.Resources.Journals_SalesAndPayments_columns_caption_DateD, 3, 100, HorizontalAlignment.Left, 1)
        addColumn("Number", My.Resources.Journals_SalesAndPayments_columns_caption_Number, 3, 165, HorizontalAlignment.Left, 1)
        addColumn("Comment", My.Resources.Journals_SalesAndPayments_columns_caption_Comment, 3, 165, HorizontalAlignment.Left, 1)
        addColumn("BeginRestBaseCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_BeginRestBaseCurrency, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("BeginRestCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_BeginRestCurrency, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("SumBaseCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_SumBaseCurrency, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("SumCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_SumCurrency, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("PaymentBaseCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_PaymentBaseCurrency, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("PaymentCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_PaymentCurrency, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("PaymentInfo", My.Resources.Journals_SalesAndPayments_columns_caption_PaymentInfo, 2, 110, HorizontalAlignment.Left, 1)
        addColumn("RestBaseCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_RestBaseCurrency, 2, 110, HorizontalAlignment.Right, 1)
        addColumn("RestCurrency", My.Resources.Journals_SalesAndPayments_columns_caption_RestCurrency, 2, 110, HorizontalAlignment.Right, 1)

        Return dtColumns
    End Function


#Region "fill Table"

    ''' <summary>
    ''' Starts the query. It saves the callback pair that AsynchronousActionForFill later uses,
    ''' clears the cancel flag, and runs the procedure with the argument list from GetParams. On a
    ''' non-zero ErrCode it shows the message and returns without setting cmdCancel; otherwise
    ''' cmdCancel takes the returned BCProperty.
    ''' </summary>
    Public Overrides Sub GetReportTable(callbackObject As Object, callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)
        _callbackObject = callbackObject
        _callBackDelegate = callBackDelegate
        Me.IsCancel = False

        Dim _ret As BOResultCommon

        ' The arguments are pasted into the SQL text, which is why GetParams doubles single quotes
        ' in its string values.
        _ret = PropertiesA_WithEvent(
            $"exec dbo.[DO0200500_GetDebtsJournalByDebit] {GetParams()}",
            "NATIVE")

        If _ret.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(_ret.ErrDescription)
            Return
        End If
        cmdCancel = _ret.BCProperty
    End Sub


    ''' <summary>
    ''' Receives the procedure result, builds the report table for the chosen currency mode, and
    ''' hands it to the callback saved by GetReportTable. An error is shown and ends the method
    ''' before any table is built.
    ''' </summary>
    Public Overrides Sub AsynchronousActionForFill(result As DalriVan.BOResultCommon)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            Return
        End If

        Dim oDataSet As DataSet = Nothing
        Dim oDataTable As DataTable = Nothing

        ' The property is sorted by its runtime type: a DataSet goes to oDataSet, and anything
        ' else is taken as a DataTable.
        If (TypeOf result.BCProperty Is DataSet) Then
            oDataSet = result.BCProperty
        Else
            oDataTable = result.BCProperty
        End If

        ' Заполняем возвращаемые данные в соответстии с полученными параметрами.
        Dim ResultTable As DataTable

        'определяем тип итогов
        If paramCurrencyMode = enumJournaTypeCurrency.BaseCurrency Then
            ' Both builders start from a fresh prepareResultTable structure, and the grand totals
            ' below are appended to the same returned table.
            ResultTable = prepareTable_WithBaseCurrency_Create(oDataTable)
        Else
            ResultTable = prepareTable_WithAllCurrencies_Create(oDataTable)
        End If


        ' With a client chosen, the client total rows already cover that client. So the grand
        ' totals are appended only when ClientOIDR is empty, and they are summed over the whole
        ' source table.
        If paramClient.Length = 0 Then
            ResultTable = prepareTable_AddTotal(oDataTable, ResultTable)
        End If

        ' The finished table is handed to the caller only through the callback object, as in
        ' BCBaseUC.FillAsync: Mono may answer InvokeRequired False on the worker thread (and its
        ' Invoke then runs there), so the worker thread is told by itself and BeginInvoke posts to
        ' the UI thread.
        If _callbackObject.invokerequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
            _callbackObject.EndInvoke(_callbackObject.BeginInvoke(_callBackDelegate, ResultTable))
        End If
    End Sub


#Region "частные процедуры заполнения таблицы"

    ''' <summary>
    ''' An empty DetailMode means Detail. Otherwise the text goes through ToInteger and is cast to
    ''' the enum, so "1" gives Total. A number other than 0 or 1 is not rejected and compares
    ''' unequal to both members.
    ''' </summary>
    Private Function paramDetailMode() As enumJournalType
        Dim _Value = GetParameter("DetailMode").Value
        If _Value.Length = 0 Then
            Return enumJournalType.Detail
        Else
            Return _Value.ToInteger()
        End If
    End Function

    ''' <summary>
    ''' An empty PaymentMode means All. GetParams does not use this reader; it converts the raw
    ''' value itself.
    ''' </summary>
    Private Function paramPaymentMode() As enumJournaOperationFilter
        Dim _Value = GetParameter("PaymentMode").Value
        If _Value.Length = 0 Then
            Return enumJournaOperationFilter.All
        Else
            Return _Value.ToInteger()
        End If
    End Function

    ''' <summary>
    ''' Returns the raw client key; an empty string means all clients and turns on the grand totals.
    ''' </summary>
    Private Function paramClient() As String
        Return GetParameter("ClientOIDR").Value
    End Function

    ''' <summary>
    ''' An empty value defaults to AllCurrencies rather than BaseCurrency, so "0" must be stored to
    ''' get the single-currency layout.
    ''' </summary>
    Private Function paramCurrencyMode() As enumJournaTypeCurrency
        Dim _Value = GetParameter("CurrencyMode").Value
        If _Value.Length = 0 Then
            Return enumJournaTypeCurrency.AllCurrencies
        Else
            Return _Value.ToInteger()
        End If
    End Function

    ''' <summary>
    ''' Builds the procedure arguments in the order start date, end date, accounts, client, payment
    ''' mode. The first four are quoted SQL literals and the last is a bare integer. Example: period
    ''' start_end, accounts A'B, an empty client and mode 2 give 'start','end','A''B','',2, with the
    ''' dates rendered by ToUniversalSQLDateString.
    ''' </summary>
    Protected Friend Function GetParams() As String
        ' Получаем параметры для передачи в процедуру
        Dim dt As DataTable = Ds.Tables("ReportFilters3")

        Dim parameterAccountsList As String
        Dim parameterClient As String


        'значения по умолчанию для дат
        Dim StartDate = Date.Today
        Dim EndDate = Date.Today


        Dim rp As ReportParameter
        Dim Value As String
        Dim Values() As String

        rp = GetParameter("HeaderPeriod")
        Value = rp.Value
        ' An empty or one-character value is skipped, which keeps the today defaults.
        If (Value.Length > 1) Then

            ' Splitting on underscore gives two parts for start_end and three for token_start_end.
            Values = Split(Value, "_")
            ' Two parts are read as start and end. Any other count is read as token_start_end,
            ' taking parts 1 and 2, which is the form written by GetParameterTemplate.
            If (Values.Length = 2) Then
                ' The text parts are converted to Date implicitly, so they must parse in the
                ' current culture.
                StartDate = Values(0)
                EndDate = Values(1)
            Else
                StartDate = Values(1)
                EndDate = Values(2)
            End If

        End If

        ' Счета
        rp = GetParameter("Accounts")
        ' Single quotes are doubled because the value is placed inside single quotes in the SQL
        ' argument string built below.
        parameterAccountsList = Replace(rp.Value, "'", "''")

        ' контрагент
        rp = GetParameter("ClientOIDR")
        ' The client key is escaped the same way for its quoted literal.
        parameterClient = Replace(rp.Value, "'", "''")

        ' вид операции
        rp = GetParameter("PaymentMode")
        ' The raw value is converted with ToInteger here, not through paramPaymentMode.
        Dim parameterPaymentMode = rp.Value.ToInteger()

        Return $"'{StartDate.ToUniversalSQLDateString("")}','{EndDate.ToUniversalSQLDateString("")}','{parameterAccountsList}','{parameterClient}',{parameterPaymentMode}"

    End Function

    ''' <summary>
    ''' построение таблицы с одной базовой валютой
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <returns>таблица с отформатированными данными</returns>
    Private Function prepareTable_WithBaseCurrency_Create(sourceTable As DataTable) As DataTable
        ' Builds the base-currency layout: one total row per client, ordered by client name, each
        ' preceded in Detail mode by that client's documents and payments. Per client, BeginRest
        ' sums debt, Sum sums SumA over rows without PaymentDate, Payment sums -SumA over rows
        ' with one, and Rest sums debt+SumA. Example: rows (debt 100, SumA 0, no date), (0, 50, no
        ' date) and (0, -30, dated) give 100, 50, 30 and 120.
        Dim ResultTable As DataTable = prepareResultTable(sourceTable)

        'группируем по контрагентам
        Dim _Clients = (From r As DataRow In sourceTable
                        Group By ClientOIDR = r("ClientOIDR").ToString() Into Group
                        Select New With
                        {
                          Key .ClientOIDR = ClientOIDR,
                          Key .ClientName = Group.Max(Function(p) p("ClientName").ToString()),
                            .BeginRestBaseCurrency = Group.Sum(Function(p) CDec(p("debt"))),
                            .SumBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumA")))),
                            .PaymentBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumA")), 0)),
                            .RestBaseCurrency = Group.Sum(Function(p) CDec(p("debt")) + CDec(p("SumA")))
                        }).OrderBy(Function(x) x.ClientName).ToList

        ' Read once and reused for every client in the loop.
        Dim _DetalizationMode = paramDetailMode()


        For Each _Client In _Clients


            'создаём строки
            'по каждому контрагенту добавляем в отчет детализацию
            If (_DetalizationMode = enumJournalType.Detail) Then
                ' Document rows are written before the client's total row, so in Detail mode the
                ' total row closes each client block.
                prepareTable_WithBaseCurrency_prepareDocumentRowsForClient(sourceTable, _Client.ClientOIDR, ResultTable, _Client.ClientName)
            End If


            'добавляем прокси-строку контрагента
            Dim _ClientRow As DataRow

            ' In Detail mode this row takes the total caption, because the client's name already
            ' heads the first document row. In Total mode it carries the name itself.
            _ClientRow = ResultTable.Rows.Add()
            _ClientRow("ClientOIDR") = _Client.ClientOIDR
            If (_DetalizationMode = enumJournalType.Detail) Then
                _ClientRow("ClientName") = My.Resources.Journals_Caption_Row_Total
            Else
                _ClientRow("ClientName") = _Client.ClientName
            End If

            ' BeginRest and Rest are always written, including zero or negative values. Sum and
            ' Payment stay empty unless they are positive.
            _ClientRow("BeginRestBaseCurrency") = _Client.BeginRestBaseCurrency

            If (_Client.SumBaseCurrency > 0) Then
                _ClientRow("SumBaseCurrency") = _Client.SumBaseCurrency
            Else
                _ClientRow("SumBaseCurrency") = DBNull.Value
            End If
            ' Currency amounts are never shown in this layout.
            _ClientRow("SumCurrency") = DBNull.Value

            If (_Client.PaymentBaseCurrency > 0) Then
                _ClientRow("PaymentBaseCurrency") = _Client.PaymentBaseCurrency
            Else
                _ClientRow("PaymentBaseCurrency") = DBNull.Value
            End If
            _ClientRow("RestBaseCurrency") = _Client.RestBaseCurrency

            ' In Total mode these rows get no Style value here.
            If (_DetalizationMode = enumJournalType.Detail) Then
                _ClientRow("Style") = styleBlueGrayBackGround
            End If
        Next

        Return ResultTable
    End Function

    ''' <summary>
    ''' по контрагенту формируем документы и потом для каждого документа добавляем дочерние строки - платежы
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <param name="ClientOIDR">OIDR контрагента</param>
    ''' <param name="result">результирующая таблица </param>
    ''' <param name="ClientName">наименование контрагента</param>
    Private Sub prepareTable_WithBaseCurrency_prepareDocumentRowsForClient(sourceTable As DataTable, ClientOIDR As String, result As DataTable, ClientName As String)
        'формируем строки с информацией о документах
        Dim _BaseCurrencyDocumentRows = (From sr In sourceTable.Select($"ClientOIDR='{ClientOIDR}'")
                Group By OIDR = sr("OIDR").ToString() Into Group
                Select New With
                {
                    Key .OIDR = OIDR,
                    Key .DateD = Group.Max(Function(p) CDate(p("DateD")).ToShortDateString()),
                    Key .Number = Group.Max(Function(p) p("Nr")),
                    Key .Comment = Group.Max(Function(p) p("Comment")),
                      .BeginRestBaseCurrency = Group.Sum(Function(p) CDec(p("debt"))),
                      .SumBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumA")))),
                      .PaymentBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumA")), 0)),
                      .PymentInfo = Group.Aggregate(New System.Text.StringBuilder, Function(current, r1) If(r1.IsNull("RelatedDateD"), current.Append(String.Empty), current.AppendFormat("{0} {1},", CDate(r1("RelatedDateD")).ToShortDateString(), r1("RelatedNr")))),
                      .RestBaseCurrency = Group.Sum(Function(p) CDec(p("debt")) + CDec(p("SumA")))
                }).OrderBy(Function(x) x.DateD).ToList()


        ' Groups the client's source rows by document OIDR with the same four sums as the client
        ' level. DateD, Number and Comment take the group maximum. PaymentInfo appends "date
        ' number," for each row that has a RelatedDateD, so two related rows give "d1 n1,d2 n2,"
        ' with a trailing comma. Documents are ordered by the DateD text.
        For Each BaseCurrencyDocumentRow In _BaseCurrencyDocumentRows
            ' Each document becomes one row with Style None.
            Dim DocumentRow = result.Rows.Add()

            DocumentRow("Style") = styleNone
            DocumentRow("OIDR") = BaseCurrencyDocumentRow.OIDR
            ' ClientOIDR is blank on document rows and is set on client total rows.
            DocumentRow("ClientOIDR") = String.Empty
            DocumentRow("ClientName") = ClientName
            ' The name is written only on the first document row and then cleared, so the
            ' following rows of the same client leave it empty. The parameter is ByVal, so
            ' clearing it does not touch the caller's value.
            If (ClientName.Length > 0) Then ClientName = String.Empty
            DocumentRow("DateD") = BaseCurrencyDocumentRow.DateD
            DocumentRow("Number") = BaseCurrencyDocumentRow.Number
            DocumentRow("Comment") = BaseCurrencyDocumentRow.Comment
            DocumentRow("PaymentInfo") = BaseCurrencyDocumentRow.PymentInfo

            ' BeginRest, Sum and Payment are written only when positive; zero and negative values
            ' stay blank.
            If BaseCurrencyDocumentRow.BeginRestBaseCurrency > 0 Then DocumentRow("BeginRestBaseCurrency") = BaseCurrencyDocumentRow.BeginRestBaseCurrency

            If BaseCurrencyDocumentRow.SumBaseCurrency > 0 Then DocumentRow("SumBaseCurrency") = BaseCurrencyDocumentRow.SumBaseCurrency

            If BaseCurrencyDocumentRow.PaymentBaseCurrency > 0 Then DocumentRow("PaymentBaseCurrency") = BaseCurrencyDocumentRow.PaymentBaseCurrency

            ' The decimal is converted to Boolean in this test, so Rest is written whenever it is
            ' non-zero, negative included, unlike the positive-only checks above.
            If (BaseCurrencyDocumentRow.RestBaseCurrency) Then DocumentRow("RestBaseCurrency") = BaseCurrencyDocumentRow.RestBaseCurrency

            ' The document's payment rows are placed directly under it.
            prepareTable_PreparePaymentRowsForDocument(BaseCurrencyDocumentRow.OIDR, sourceTable, result)
        Next
    End Sub

    ''' <summary>
    ''' построение таблицы с несколькими базовыми валютами
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <returns>таблица с отформатированными данными</returns>
    Private Function prepareTable_WithAllCurrencies_Create(sourceTable As DataTable) As DataTable
        'уточняем типы ожидаемых результатов
        'инициализуем результирующую таблицу (заполняем структуру)
        Dim ResultTable As DataTable = prepareResultTable(sourceTable)

        'группируем по контрагентам  
        Dim _Clients = (From r As DataRow In sourceTable
                        Group By ClientOIDR = r("ClientOIDR").ToString() Into Group
                        Select New With
                        {
                          Key .ClientOIDR = ClientOIDR,
                          Key .ClientName = Group.Max(Function(p) p("ClientName").ToString()),
                            .BeginRestBaseCurrency = Group.Sum(Function(p) CDec(p("debt"))),
                            .SumBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumA")))),
                            .PaymentBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumA")), 0)),
                            .RestBaseCurrency = Group.Sum(Function(p) CDec(p("debt")) + CDec(p("SumA")))
                        }).OrderBy(Function(x) x.ClientName).ToList

        ' Builds the all-currencies layout. Besides the per-client base sums, it groups rows by
        ' client and currency code, adding the same figures in document currency from debtCurr and
        ' SumCurr. Example: rows in code X with (debtCurr 10, SumCurr 5, no date) and (0, -3,
        ' dated) give BeginRestCurrency 10, SumCurrency 5, PaymentCurrency 3 and RestCurrency 12.
        Dim _Currencies = (From r As DataRow In sourceTable
                           Group By ClientOIDR = r("ClientOIDR").ToString(), CurrencyCode = r("CurrCode") Into Group
                           Select New With
                           {
                             Key .ClientOIDR = ClientOIDR,
                             Key .CurrencyCode = CurrencyCode,
                               .BeginRestBaseCurrency = Group.Sum(Function(p) CDec(p("debt"))),
                               .BeginRestCurrency = Group.Sum(Function(p) CDec(p("debtCurr"))),
                               .SumBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumA")))),
                               .SumCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumCurr")))),
                               .PaymentBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumA")), 0)),
                               .PaymentCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumCurr")), 0)),
                               .RestBaseCurrency = Group.Sum(Function(p) CDec(p("debt")) + CDec(p("SumA"))),
                               .RestCurrency = Group.Sum(Function(p) CDec(p("debtCurr")) + CDec(p("SumCurr")))
                           }).ToList

        ' Read once for the whole client loop.
        Dim _DetailMode = paramDetailMode()


        For Each _Client In _Clients

            If (_DetailMode = enumJournalType.Detail) Then
                'Добавляем строку итоги по документу

                Dim _DocumentotalRow As DataRow = ResultTable.Rows.Add()
                ' The row added just above is left unfilled and serves as a blank line ahead of
                ' the client's documents.
                prepareTable_WithAllCurrencies_prepareDocumentRowsForClient(sourceTable, _Client.ClientOIDR, ResultTable, _Client.ClientName)

            End If


            'Добавляем строку итого по контрагенту (в базовой валюте)
            Dim _DocumentTotalRowBaseCurrency As DataRow
            ' This row is the client total in base currency. Its caption follows the same Detail
            ' and Total rule as the base layout.
            _DocumentTotalRowBaseCurrency = ResultTable.Rows.Add()
            _DocumentTotalRowBaseCurrency("ClientOIDR") = _Client.ClientOIDR
            If (_DetailMode = enumJournalType.Detail) Then
                _DocumentTotalRowBaseCurrency("ClientName") = My.Resources.Journals_Caption_Row_Total
            Else
                _DocumentTotalRowBaseCurrency("ClientName") = _Client.ClientName
            End If
            ' Total mode uses the gray background and Detail mode uses blue.
            If (_DetailMode = enumJournalType.Total) Then
                _DocumentTotalRowBaseCurrency("Style") = styleGrayBackGround
            Else
                _DocumentTotalRowBaseCurrency("Style") = styleBlue
            End If

            ' Unlike the base layout, every amount here, BeginRest and Rest included, stays blank
            ' unless positive.
            If (_Client.BeginRestBaseCurrency > 0) Then _DocumentTotalRowBaseCurrency("BeginRestBaseCurrency") = _Client.BeginRestBaseCurrency

            If (_Client.SumBaseCurrency > 0) Then _DocumentTotalRowBaseCurrency("SumBaseCurrency") = _Client.SumBaseCurrency

            If (_Client.PaymentBaseCurrency > 0) Then _DocumentTotalRowBaseCurrency("PaymentBaseCurrency") = _Client.PaymentBaseCurrency

            If (_Client.RestBaseCurrency > 0) Then _DocumentTotalRowBaseCurrency("RestBaseCurrency") = _Client.RestBaseCurrency

            'Добавляем строки по суммам в валюте
            Dim _LocalCurrencies = From r In _Currencies
                                   Where r.ClientOIDR = _Client.ClientOIDR
                                   Order By r.CurrencyCode

            ' Adds one row for each currency the client has, ordered by currency code, without a
            ' client name, under the client's base-currency total.
            For Each _LocalCurrency In _LocalCurrencies

                Dim _DocumenTotalRowCurrency As DataRow
                _DocumenTotalRowCurrency = ResultTable.Rows.Add()
                _DocumenTotalRowCurrency("ClientOIDR") = _LocalCurrency.ClientOIDR
                _DocumenTotalRowCurrency("ClientName") = DBNull.Value

                If (_LocalCurrency.BeginRestBaseCurrency > 0) Then _DocumenTotalRowCurrency("BeginRestBaseCurrency") = _LocalCurrency.BeginRestBaseCurrency
                ' Currency columns hold the amount followed by the code, so 250 in code X is
                ' written as "250 X".
                If (_LocalCurrency.BeginRestCurrency > 0) Then _DocumenTotalRowCurrency("BeginRestCurrency") = $"{_LocalCurrency.BeginRestCurrency.ToString()} {_LocalCurrency.CurrencyCode}"
                'показывание на случай нехватки одного значения
                If (_LocalCurrency.BeginRestBaseCurrency > 0) AndAlso (_LocalCurrency.BeginRestCurrency <= 0) Then _DocumenTotalRowCurrency("BeginRestCurrency") = $"{_LocalCurrency.BeginRestBaseCurrency.ToString()} {_LocalCurrency.CurrencyCode}"

                If (_LocalCurrency.SumBaseCurrency > 0) Then _DocumenTotalRowCurrency("SumBaseCurrency") = _LocalCurrency.SumBaseCurrency
                ' When the base amount is positive and the currency amount is not, the currency
                ' column shows the base amount with the code. Example: base 500 and currency 0 in
                ' X give "500 X".
                If (_LocalCurrency.SumCurrency > 0) Then _DocumenTotalRowCurrency("SumCurrency") = $"{_LocalCurrency.SumCurrency.ToString()} {_LocalCurrency.CurrencyCode}"
                'показывание на случай нехватки одного значения
                If (_LocalCurrency.SumBaseCurrency > 0) AndAlso (_LocalCurrency.SumCurrency <= 0) Then _DocumenTotalRowCurrency("SumCurrency") = $"{_LocalCurrency.SumBaseCurrency.ToString()} {_LocalCurrency.CurrencyCode}"

                If (_LocalCurrency.PaymentBaseCurrency > 0) Then _DocumenTotalRowCurrency("PaymentBaseCurrency") = _LocalCurrency.PaymentBaseCurrency
                If (_LocalCurrency.PaymentCurrency > 0) Then _DocumenTotalRowCurrency("PaymentCurrency") = $"{_LocalCurrency.PaymentCurrency.ToString()} {_LocalCurrency.CurrencyCode}"
                'показывание на случай нехватки одного значения
                If (_LocalCurrency.PaymentBaseCurrency > 0) AndAlso (_LocalCurrency.PaymentCurrency <= 0) Then _DocumenTotalRowCurrency("PaymentCurrency") = $"{_LocalCurrency.PaymentBaseCurrency.ToString()} {_LocalCurrency.CurrencyCode}"

                If (_LocalCurrency.RestBaseCurrency > 0) Then _DocumenTotalRowCurrency("RestBaseCurrency") = _LocalCurrency.RestBaseCurrency
                If (_LocalCurrency.RestCurrency > 0) Then _DocumenTotalRowCurrency("RestCurrency") = $"{_LocalCurrency.RestCurrency.ToString()} {_LocalCurrency.CurrencyCode}"
                'показывание на случай нехватки одного значения
                If (_LocalCurrency.RestBaseCurrency > 0) AndAlso (_LocalCurrency.RestCurrency <= 0) Then _DocumenTotalRowCurrency("RestCurrency") = $"{_LocalCurrency.RestBaseCurrency.ToString()} {_LocalCurrency.CurrencyCode}"

                ' Currency rows are blue in both DetailMode values.
                _DocumenTotalRowCurrency("Style") = styleBlue

            Next
        Next

        Return ResultTable

    End Function


    ''' <summary>
    ''' по контрагенту формируем документы (в разных валютах) и потом для каждого документа добавляем дочерние строки - платежи
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <param name="ClientOIDR">OIDR контрагента</param>
    ''' <param name="result">результирующая таблица </param>
    ''' <param name="ClientName">наименование контрагента</param>
    Private Sub prepareTable_WithAllCurrencies_prepareDocumentRowsForClient(sourceTable As DataTable, ClientOIDR As String, result As DataTable, ClientName As String)
        'выбираем строки по документу
        Dim _LocalCurrencyRows = (From sr In sourceTable.Select($"ClientOIDR='{ClientOIDR}'")
                    Group By OIDR = sr("OIDR").ToString() Into Group
                    Select New With
                    {
                        Key .OIDR = OIDR,
                        Key .CurrencyCode = Group.Max(Function(p) p("CurrCode")),
                        Key .DateD = Group.Max(Function(p) CDate(p("DateD")).ToShortDateString()),
                        Key .Number = Group.Max(Function(p) p("Nr")),
                        Key .Comment = Group.Max(Function(p) p("Comment")),
                          .PymentInfo = Group.Aggregate(New System.Text.StringBuilder, Function(current, r1) If(r1.IsNull("RelatedDateD"), current.Append(String.Empty), current.AppendFormat("{0} {1},", CDate(r1("RelatedDateD")).ToShortDateString(), r1("RelatedNr")))),
                          .BeginRestBaseCurrency = Group.Sum(Function(p) CDec(p("debt"))),
                          .BeginRestCurrency = Group.Sum(Function(p) CDec(p("debtCurr"))),
                          .SumBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumA")))),
                          .SumCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumCurr")))),
                          .PaymentBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumA")), 0)),
                          .PaymentCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumCurr")), 0)),
                          .RestBaseCurrency = Group.Sum(Function(p) CDec(p("debt")) + CDec(p("SumA"))),
                          .RestCurrency = Group.Sum(Function(p) CDec(p("debtCurr")) + CDec(p("SumCurr")))
                    }).OrderBy(Function(x) x.DateD).ToList()

        'в пореводах нету строк в которых значение изменении больше нуля.
        'Значит придеться писать код для прохода тупо по строкам
        For Each _LocalCurrencyRow In _LocalCurrencyRows

            ' The client's documents are grouped by OIDR with base and currency sums. A document's
            ' CurrencyCode is the largest CurrCode among its rows, so each document shows one
            ' code. Documents are ordered by the DateD text, and each becomes one row with Style
            ' None.
            Dim _DocumentRow As DataRow = result.Rows().Add()
            _DocumentRow("Style") = styleNone
            _DocumentRow("OIDR") = _LocalCurrencyRow.OIDR
            _DocumentRow("ClientOIDR") = String.Empty
            _DocumentRow("ClientName") = ClientName
            ' As in the base layout, the name appears only on the first document row.
            If (ClientName.Length > 0) Then ClientName = String.Empty

            _DocumentRow("DateD") = _LocalCurrencyRow.DateD
            _DocumentRow("Number") = _LocalCurrencyRow.Number
            _DocumentRow("Comment") = _LocalCurrencyRow.Comment

            ' The rules are the same as on the currency total rows: amounts appear only when
            ' positive, and a positive base amount fills a non-positive currency amount as "amount
            ' code".
            If _LocalCurrencyRow.BeginRestBaseCurrency > 0 Then _DocumentRow("BeginRestBaseCurrency") = _LocalCurrencyRow.BeginRestBaseCurrency
            If _LocalCurrencyRow.BeginRestCurrency > 0 Then _DocumentRow("BeginRestCurrency") = $"{_LocalCurrencyRow.BeginRestCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"
            'показывание на случай нехватки одного значения
            If (_LocalCurrencyRow.BeginRestBaseCurrency > 0) AndAlso (_LocalCurrencyRow.BeginRestCurrency <= 0) Then _DocumentRow("BeginRestCurrency") = $"{_LocalCurrencyRow.BeginRestBaseCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"

            If _LocalCurrencyRow.SumBaseCurrency > 0 Then _DocumentRow("SumBaseCurrency") = _LocalCurrencyRow.SumBaseCurrency
            If _LocalCurrencyRow.SumCurrency > 0 Then _DocumentRow("SumCurrency") = $"{_LocalCurrencyRow.SumCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"
            'показывание на случай нехватки одного значения
            If _LocalCurrencyRow.SumBaseCurrency > 0 AndAlso _LocalCurrencyRow.SumCurrency <= 0 Then _DocumentRow("SumCurrency") = $"{_LocalCurrencyRow.SumBaseCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"

            If _LocalCurrencyRow.PaymentBaseCurrency > 0 Then _DocumentRow("PaymentBaseCurrency") = _LocalCurrencyRow.PaymentBaseCurrency
            If _LocalCurrencyRow.PaymentCurrency > 0 Then _DocumentRow("PaymentCurrency") = $"{_LocalCurrencyRow.PaymentCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"
            'показывание на случай нехватки одного значения
            If _LocalCurrencyRow.PaymentBaseCurrency > 0 AndAlso _LocalCurrencyRow.PaymentCurrency <= 0 Then _DocumentRow("PaymentCurrency") = $"{_LocalCurrencyRow.PaymentBaseCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"

            If _LocalCurrencyRow.RestBaseCurrency > 0 Then _DocumentRow("RestBaseCurrency") = _LocalCurrencyRow.RestBaseCurrency
            If _LocalCurrencyRow.RestCurrency > 0 Then _DocumentRow("RestCurrency") = $"{_LocalCurrencyRow.RestCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"
            'показывание на случай нехватки одого значения
            If _LocalCurrencyRow.RestBaseCurrency > 0 AndAlso _LocalCurrencyRow.RestCurrency <= 0 Then _DocumentRow("RestCurrency") = $"{_LocalCurrencyRow.RestBaseCurrency.ToString()} {_LocalCurrencyRow.CurrencyCode}"

            ' PaymentInfo is the related-document list joined during grouping.
            _DocumentRow("PaymentInfo") = _LocalCurrencyRow.PymentInfo

            ' The payment helper reads paramCurrencyMode again to decide whether to fill the
            ' currency column.
            prepareTable_PreparePaymentRowsForDocument(_LocalCurrencyRow.OIDR, sourceTable, result)

        Next
    End Sub

    ''' <summary>
    ''' по документу добаляем дочерние строки - платежи
    ''' </summary>
    ''' <param name="DocumentOIDR">OIDR документа</param>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <param name="result">результирующая таблица</param>
    Private Sub prepareTable_PreparePaymentRowsForDocument(DocumentOIDR As String, sourceTable As DataTable, result As DataTable)
        'добавляем строки платежей
        Dim _PaymentRows = (From sr In sourceTable.Select($"OIDR='{DocumentOIDR}' and not RelatedDateD is null", "DateD")
                            Select sr).ToArray()

        ' Selects the document's rows that have a RelatedDateD, sorted by DateD. Nothing is added
        ' for one such row or none, because that single related document already shows in the
        ' document's PaymentInfo. Two or more become child rows.
        If _PaymentRows.Length <= 1 Then Return
        Dim _PaymentRow As DataRow
        ' The check is for AllCurrencies exactly, so the currency column is filled only in that
        ' mode.
        Dim _IsAllCurrency = (paramCurrencyMode() = enumJournaTypeCurrency.AllCurrencies)

        ' Rows are added in the DateD order set by the Select sort.
        For Each sr In _PaymentRows

            _PaymentRow = result.Rows().Add()

            ' Payment rows describe the related document, not the parent: its OIDR, its date and
            ' number in PaymentInfo, and its comment.
            _PaymentRow("Style") = styleGray
            _PaymentRow("OIDR") = sr("RelatedOIDR")
            _PaymentRow("ClientOIDR") = String.Empty
            _PaymentRow("ClientName") = String.Empty
            _PaymentRow("PaymentInfo") = $"{CDate(sr("RelatedDateD")).ToShortDateString()} {sr("RelatedNR")}"

            _PaymentRow("Comment") = sr("RelatedComment")

            'платеж
            _PaymentRow("PaymentBaseCurrency") = (-sr("SumA"))

            ' SumA is negated for display, matching the Payment sums. In all-currency mode the
            ' currency column takes the negated SumCurr, formatted with two decimals and the code,
            ' or the negated SumA when SumCurr is zero. Example: SumA -1200, SumCurr -20 and code
            ' X give 1200 and "20.00 X"; with SumCurr 0 they give "1200.00 X".
            If (_IsAllCurrency) Then
                If (sr("SumCurr") <> 0) Then
                    _PaymentRow("PaymentCurrency") = $"{(-CDbl(sr("SumCurr").ToString())):#0.00} {sr("CurrCode")}"
                End If
                If (sr("SumA") <> 0) AndAlso (sr("SumCurr") = 0) Then
                    _PaymentRow("PaymentCurrency") = $"{(-CDbl(sr("SumA").ToString())):#0.00} {sr("CurrCode")}"
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' построение таблицы итогов
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <param name="result">таблица с суммами контрагентов</param>
    Private Function prepareTable_AddTotal(sourceTable As DataTable, result As DataTable) As DataTable
        ' The base-currency grand total comes first. The per-currency totals are added below it
        ' only in AllCurrencies mode, both appended after the client rows.
        result = prepareTable_AddBaseCurrencyTotal(sourceTable, result)
        'если по всем валютам до добавляем детализацию по валюте
        If (paramCurrencyMode() = enumJournaTypeCurrency.AllCurrencies) Then
            result = prepareTable_AddAllCurrenciesTotal(sourceTable, result)
        End If
        Return result
    End Function

    ''' <summary>
    ''' вставляем итоги в базовой валюте
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <param name="result">таблица с суммами контрагентов</param>
    Private Function prepareTable_AddBaseCurrencyTotal(sourceTable As DataTable, result As DataTable) As DataTable

        ' Grouping on a constant key puts every source row into one group, so the figures are
        ' totals over the whole result. An empty source has no group, and FirstOrDefault then
        ' yields Nothing.
        Dim _BaseCurrency = (From r In sourceTable
                             Group By Allclient = 1 Into Group
                             Select New With
                            {
                             Key .BeginRestBaseCurrency = Group.Sum(Function(p) CDec(p("debt"))),
                             Key .SumBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumA")))),
                             Key .PaymentBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumA")), 0)),
                                 .RestBaseCurrency = Group.Sum(Function(p) CDec(p("debt")) + CDec(p("SumA")))
                            }).FirstOrDefault()

        ' No source rows means no grand total line.
        If _BaseCurrency Is Nothing Then Return result

        Dim oTotalRowBaseCurrency As DataRow
        ' Appended after all client rows, so it is the last row when currency totals are not
        ' added.
        oTotalRowBaseCurrency = result.Rows.Add()
        ' The single grand total row is bold gray with the total caption, and only its positive
        ' amounts are written.
        oTotalRowBaseCurrency("Style") = styleBoldGrayBackGround
        oTotalRowBaseCurrency("ClientName") = My.Resources.Journals_Caption_Row_Total

        'в начальный остаток пишется всё  в базовой валюте
        If _BaseCurrency.BeginRestBaseCurrency > 0 Then oTotalRowBaseCurrency("BeginRestBaseCurrency") = _BaseCurrency.BeginRestBaseCurrency
        If _BaseCurrency.SumBaseCurrency > 0 Then oTotalRowBaseCurrency("SumBaseCurrency") = _BaseCurrency.SumBaseCurrency
        If _BaseCurrency.PaymentBaseCurrency > 0 Then oTotalRowBaseCurrency("PaymentBaseCurrency") = _BaseCurrency.PaymentBaseCurrency
        If _BaseCurrency.RestBaseCurrency > 0 Then oTotalRowBaseCurrency("RestBaseCurrency") = _BaseCurrency.RestBaseCurrency

        Return result

    End Function

    ''' <summary>
    ''' вставляем итоги в разрезе валют
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <param name="result">таблица с суммами контрагентов</param>
    Private Function prepareTable_AddAllCurrenciesTotal(sourceTable As DataTable, result As DataTable) As DataTable
        ' Adds one total row per currency code across all clients, ordered by code, directly below
        ' the grand total. Each uses the same sum formulas as the per-client currency grouping.
        Dim _LocalCurrency = (From r As DataRow In sourceTable
                              Group By CurrencyCode = r("CurrCode") Into Group
                              Select New With
                            {
                             Key .CurrencyCode = CurrencyCode,
                              .BeginRestBaseCurrency = Group.Sum(Function(p) CDec(p("debt"))),
                              .BeginRestCurrency = Group.Sum(Function(p) CDec(p("debtCurr"))),
                              .SumBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumA")))),
                              .SumCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), 0, CDec(p("SumCurr")))),
                              .PaymentBaseCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumA")), 0)),
                              .PaymentCurrency = Group.Sum(Function(p) If(Not p.IsNull("PaymentDate"), CDec(-p("SumCurr")), 0)),
                              .RestBaseCurrency = Group.Sum(Function(p) CDec(p("debt")) + CDec(p("SumA"))),
                              .RestCurrency = Group.Sum(Function(p) CDec(p("debtCurr")) + CDec(p("SumCurr")))
                            }).OrderBy(Function(x) x.CurrencyCode).ToList

        Dim oTotalRowBaseCurrency As DataRow

        For Each Total In _LocalCurrency

            oTotalRowBaseCurrency = result.Rows.Add()

            ' These rows have no caption and no BeginRestBaseCurrency. The base begin rest appears
            ' only through the fallback text when the currency figure is not positive.
            If (Total.BeginRestCurrency > 0) Then oTotalRowBaseCurrency("BeginRestCurrency") = $"{Total.BeginRestCurrency.ToString()} {Total.CurrencyCode}"
            'показывание на случай нехватки одного значения
            If (Total.BeginRestBaseCurrency > 0) AndAlso (Total.BeginRestCurrency <= 0) Then oTotalRowBaseCurrency("BeginRestCurrency") = $"{Total.BeginRestBaseCurrency.ToString()} {Total.CurrencyCode}"
            If (Total.SumBaseCurrency > 0) Then oTotalRowBaseCurrency("SumBaseCurrency") = Total.SumBaseCurrency
            If (Total.SumCurrency > 0) Then oTotalRowBaseCurrency("SumCurrency") = $"{Total.SumCurrency.ToString()} {Total.CurrencyCode}"
            'показывание на случай нехватки одного значения
            If (Total.SumBaseCurrency > 0) AndAlso (Total.SumCurrency <= 0) Then oTotalRowBaseCurrency("SumCurrency") = $"{Total.SumBaseCurrency.ToString()} {Total.CurrencyCode}"

            If (Total.PaymentBaseCurrency > 0) Then oTotalRowBaseCurrency("PaymentBaseCurrency") = Total.PaymentBaseCurrency
            If (Total.PaymentCurrency > 0) Then oTotalRowBaseCurrency("PaymentCurrency") = $"{Total.PaymentCurrency.ToString()} {Total.CurrencyCode}"
            'показывание на случай нехватки одного значения
            If (Total.PaymentBaseCurrency > 0) AndAlso (Total.PaymentCurrency <= 0) Then oTotalRowBaseCurrency("PaymentCurrency") = $"{Total.PaymentBaseCurrency.ToString()} {Total.CurrencyCode}"

            If (Total.RestBaseCurrency > 0) Then oTotalRowBaseCurrency("RestBaseCurrency") = Total.RestBaseCurrency
            If (Total.RestCurrency > 0) Then oTotalRowBaseCurrency("RestCurrency") = $"{Total.RestCurrency.ToString()} {Total.CurrencyCode}"
            'показывание на случай нехватки одного значения
            If (Total.RestBaseCurrency > 0) AndAlso (Total.RestCurrency <= 0) Then oTotalRowBaseCurrency("RestCurrency") = $"{Total.RestBaseCurrency.ToString()} {Total.CurrencyCode}"

            ' Every currency total row is styled blue.
            oTotalRowBaseCurrency("Style") = styleBlue

        Next

        Return result

    End Function

    ''' <summary>
    ''' подготовка структуры результирующий таблицы
    ''' </summary>
    ''' <param name="sourceTable">таблица с исходными данными</param>
    ''' <returns>результирующая таблица</returns>
    Private Function prepareResultTable(sourceTable As DataTable) As DataTable
        ' Creates the columns that the builders write to. The names must match those used in the
        ' builders and listed in GetReportTemplateColumns.
        Dim ResultTable = New DataTable

        ' OIDR holds the document key on document rows and the related document key on payment
        ' rows; client, currency and grand total rows leave it empty.
        ResultTable.Columns.Add("OIDR", GetType(String))
        ResultTable.Columns.Add("ClientOIDR", GetType(String))
        ResultTable.Columns.Add("ClientName", GetType(String))
        ResultTable.Columns.Add("DateD", GetType(Date))
        ResultTable.Columns.Add("Number", GetType(String))
        ResultTable.Columns.Add("Comment", GetType(String))

        ResultTable.Columns.Add("BeginRestBaseCurrency", GetType(Decimal)) ' по всем валютам, единственный, итоги по валюте
        ResultTable.Columns.Add("BeginRestCurrency", GetType(Decimal))

        ResultTable.Columns.Add("SumBaseCurrency", GetType(Decimal))
        ResultTable.Columns.Add("SumCurrency", GetType(Decimal))
        ResultTable.Columns.Add("PaymentBaseCurrency", GetType(Decimal))
        ResultTable.Columns.Add("PaymentCurrency", GetType(Decimal))

        ResultTable.Columns.Add("PaymentInfo", GetType(String))
        ResultTable.Columns.Add("RestBaseCurrency", GetType(Decimal)) ' по всем валютам
        ResultTable.Columns.Add("RestCurrency", GetType(Decimal)) ' по всем валютам, единственный, итоги по валюте

        ' Style, which every builder writes, is not in this list, so the rows depend on the
        ' structure returned by CreateResultTableStructure. The returned table replaces the local
        ' one.
        ResultTable = MyBase.CreateResultTableStructure(ResultTable, False)

        Return ResultTable
    End Function

#End Region

#End Region

End Class
