' Builds an account turnover ledger report: it declares the filter parameters and grid columns,
' sends one batch of three stored-procedure calls, and turns the returned DataSet into display
' rows. GetReportTable builds the batch in a fixed order: rest at the period start, rest at the
' day after the period end, then turnover between the dates. The result tables are read back by
' index in that same order. AsynchronousActionForFill first calls PrepareReportSettings to load
' the mode, flags and row styles. It then folds turnover rows into ledger lines with optional day
' and operation subtotals, appends the period totals, wraps everything in opening and closing rest
' rows and posts the table to the stored callback. DateFrom and DateTo are shared state: every
' parameter builder overwrites them, and the rest-row code reads the values the last builder left.
Imports BCSystem2007.BCFunctions
Imports BCSystem2007
Imports BCSystem2007.BCSystem
Imports DalriVan
Imports BCReport3UI

Public Class AccountTurnOverLedgerUIO
    Inherits CommonJournalUIO
    Private _createTableStructure As DataTable
    ''' <summary>
    ''' Set by PrepareReportSettings from parameter 8; when true, a day subtotal row is emitted each
    ''' time BRDate changes between postings.
    ''' </summary>
    Private isTotalByDay As Boolean
    ''' <summary>
    ''' Set from parameter 9; when true, consecutive ledger lines with equal account, correspondent
    ''' account, currencies and operation are merged into one row.
    ''' </summary>
    Private isPressByOper As Boolean
    ''' <summary>
    ''' Set from parameter 10; when true, a subtotal row is emitted when the operation key
    ''' BROperOIDR changes, provided that operation had more than one posting.
    ''' </summary>
    Private isTotalByOper As Boolean
    Private _header As UserControl
    ''' <summary>
    ''' Defaults to showBaseCurrencyOnly (0); PrepareReportSettings only assigns it when parameter 4
    ''' is non-empty, so otherwise the value from the previous run is kept.
    ''' </summary>
    Private currentMode As ReportMode
    ''' <summary>
    ''' Overwritten by both GetParamForAccountRest and GetParamForTurnOver; GetParamForTurnOver runs
    ''' last, so the rest rows use the unshifted period start and end.
    ''' </summary>
    Protected DateFrom As Date
    Protected DateTo As Date
    ''' <summary>
    ''' Currency chosen in parameter 5; it is only used for filtering when currentMode is
    ''' showOneCurrency.
    ''' </summary>
    Protected currencyCode As String = String.Empty
    ''' <summary>
    ''' Compared with the first 8 characters of each row's AddrByAccFOIDR using IndexOf; while
    ''' empty, the account addressee column stays blank.
    ''' </summary>
    Private addreseeList As String = String.Empty 'specific address of account 
    ''' <summary>
    ''' Same rule as addreseeList, applied to AddrByCorespFOIDR and the correspondent addressee
    ''' column.
    ''' </summary>
    Private corrAddreseeList As String = String.Empty 'specific address of account 
    ''' <summary>
    ''' Rebuilt on every PrepareReportSettings call; it marks currency breakdown and subtotal rows.
    ''' </summary>
    Private blueRow As DataRowFormatInfo
    Private greyRow As DataRowFormatInfo
    ''' <summary>
    ''' Created only once, on the first PrepareReportSettings call; it marks rest rows and period
    ''' total rows.
    ''' </summary>
    Private boldRow As DataRowFormatInfo

    ''' <summary>
    ''' Sets the caption and report type key, and turns off the total line settings and row
    ''' numbering for this report.
    ''' </summary>
    Sub New()

        _reportName = My.Resources.Journals_AccountTurnOverLedger_caption
        _reportType = "AccountTurnOverLedgerUIO"
        Me.Preview = _reportName
        ShowTotallineSettings = False
        AllowRowNumeration = False
    End Sub

    Public Overrides Property ReportFilters() As System.Data.DataTable
        Get
            Dim tbl = MyBase.ReportFilters
            ' Seeds the ten parameters only while the base table is empty, so user edits survive
            ' later reads; the sequence numbers 1 to 10 are the indexes that GetParameter reads
            ' later.
            If tbl.Rows.Count = 0 Then
                ' The period value is later split on "_": three parts give from and to in parts 1
                ' and 2, two parts give them in parts 0 and 1; the default is the current month.
                MyBase.AddParameter("HeaderPeriod", 1, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_Period, 1, 0, GetParameter_PeriodForDate(Today, BCReport3UI.PeriodType.MonthCurrent), 0, "")
                MyBase.AddParameter("Account", 2, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountPlan_Account, 0, 1, "", 0, "")
                MyBase.AddParameter("Addressee", 3, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_Adressee, 0, 0, "", 0, "")
                MyBase.AddParameter("CurrencyMode", 4, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_CurrencyType, 0, 0, "", 0, "")
                MyBase.AddParameter("CurrencyCode", 5, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_Currency, 0, 0, "", 0, "")
                MyBase.AddParameter("AddresseeList", 6, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_AddresseePreview, 0, 0, "", 0, "")
                MyBase.AddParameter("CorrAddresseeList", 7, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_CorrAddresseePreview, 0, 0, "", 0, "")
                MyBase.AddParameter("TotalByDay", 8, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_SumsByDay, 0, 0, "", 0, "")
                MyBase.AddParameter("PressByOper", 9, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_SumSameDocument, 0, 0, "", 0, "")
                MyBase.AddParameter("TotalByOper", 10, BCReport3UIO.enumParameterType.LabelValue, My.Resources.conAccountTurnOver_parameterCaption_PreviewCommonDocumentSum, 0, 0, "", 0, "")
            End If
            Return MyBase.ReportFilters
        End Get
        Set(ByVal value As System.Data.DataTable)
            MyBase.ReportFilters = value
        End Set
    End Property
    Public Overrides Function GetReportTemplateColumns() As System.Data.DataTable
        ' The column table is built once and cached; each later call returns the same instance.
        If dtColumns IsNot Nothing Then Return dtColumns
        dtColumns = MyBase.CreateColunmsTable
        ' Every column name used here also exists in CreateTableStructure, so the template columns
        ' line up with the rows produced by AsynchronousActionForFill.
        addColumn("Number", My.Resources.Journals_AccountTurnOverLedger_columns_caption_Nr, 3, 95, HorizontalAlignment.Left, 1)
        addColumn("DateD", My.Resources.Journals_AccountTurnOverLedger_columns_caption_Date, CType(3, Decimal), 90, HorizontalAlignment.Left, 1)
        addColumn("Account", My.Resources.Journals_AccountTurnOverLedger_columns_caption_Account, 3, 110, HorizontalAlignment.Left, 1)
        addColumn("AccountCorresp", My.Resources.Journals_AccountTurnOverLedger_columns_caption_AccountCorrespondent, 3, 110, HorizontalAlignment.Left, 1)
        addColumn("Comment", My.Resources.Journals_AccountTurnOverLedger_columns_caption_Comments, 2, 120, HorizontalAlignment.Left, 1)
        addColumn("SumD", My.Resources.Journals_AccountTurnOverLedger_columns_caption_SumD, 2, 95, HorizontalAlignment.Right, 1)
        addColumn("SumCurrD", My.Resources.Journals_AccountTurnOverLedger_columns_caption_SumCurrD, 2, 120, HorizontalAlignment.Right, 1)
        addColumn("SumC", My.Resources.Journals_AccountTurnOverLedger_columns_caption_SumC, 2, 95, HorizontalAlignment.Right, 1)
        addColumn("SumCurrC", My.Resources.Journals_AccountTurnOverLedger_columns_caption_SumCurrC, 2, 120, HorizontalAlignment.Right, 1)
        addColumn("AddrByAcc", My.Resources.Journals_AccountTurnOverLedger_columns_caption_AccountAddressee, 2, 120, HorizontalAlignment.Left, 1)
        addColumn("AddrByCoresp", My.Resources.Journals_AccountTurnOverLedger_columns_caption_AccountCorrespondenceAddressee, 2, 120, HorizontalAlignment.Left, 1)
        Return dtColumns
    End Function

    Public Overrides Function GetReportFilter() As System.Windows.Forms.UserControl
        ' A new filter control is created on each call and bound back to this object.
        Dim value As New ucAccountTurnOverFilter
        value.BCObjectUIO = Me
        Return value
    End Function
    Public Overrides Property ReportHeader() As System.Windows.Forms.UserControl
        Get
            ' The header is created lazily once and receives ReportFilters, which also seeds the
            ' parameters if they are still missing.
            If _header Is Nothing Then
                _header = New ucAccountTurnOverHeader
                CType(_header, ucAccountTurnOverHeader).BCObjectUIO = Me
                CType(_header, ucAccountTurnOverHeader).tblReportFilterValues = ReportFilters
            End If
            Return _header
        End Get
        Set(ByVal value As System.Windows.Forms.UserControl)
            _header = value
        End Set
    End Property
    Public Overrides Sub GetReportTable(ByVal callbackObject As Object, ByVal callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)
        ' The callback is stored for AsynchronousActionForFill, which posts the finished table
        ' back through it.
        _callbackObject = callbackObject
        _callBackDelegate = callBackDelegate
        IsCancel = False
        ' False gives the rest at DateFrom and True the rest at the day after DateTo. Changing
        ' this order changes which result table AsynchronousActionForFill reads as the opening
        ' rest (Tables(0)) and which as the closing rest (Tables(1)).
        Dim paramDateForAccRest As String = GetParamForAccountRest(False)
        Dim paramDateForAccRestByIncrement As String = GetParamForAccountRest(True)
        ' Runs last and resets DateFrom and DateTo from the period parameter, undoing the extra
        ' day added by the previous call.
        Dim turnoverParam As String = GetParamForTurnOver()
        '' calc rest by date by input parameters. 
        '' calc turnover by input parameters
        With Me.PropertiesA_WithEvent( _
            "exec dbo.[DO0200500_GetAccountRest] " + paramDateForAccRest + _
            " exec dbo.[DO0200500_GetAccountRest]" + paramDateForAccRestByIncrement + _
            " exec dbo.[DO0200500_GetAccountTurnover]" + turnoverParam, "NATIVE")
            ' On an error the message is shown and cmdCancel is not replaced.
            If .ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            End If
            ' The returned command object is kept in cmdCancel.
            cmdCancel = .BCProperty
        End With
    End Sub

    ''' <summary>
    ''' Receives the batch result: Tables(0) is the opening rest, Tables(1) the closing rest,
    ''' Tables(2) the turnover rows.
    ''' </summary>
    Public Overrides Sub AsynchronousActionForFill(ByVal result As DalriVan.BOResultCommon)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            Exit Sub
        End If
        Dim ds As DataSet = Nothing
        If TypeOf (result.BCProperty) Is DataSet Then
            ds = result.BCProperty
        End If
        ' prepare parameters
        PrepareReportSettings()
        Dim tmpTable As DataTable = Nothing
        If Not ds.Tables(2) Is Nothing Then
            Dim originalTable As DataTable = ds.Tables(2)
            tmpTable = CreateTableStructure()
            ' Fills tmpTable with ledger lines, plus any day or operation subtotals, in BRDate
            ' order.
            normalResultFromTurnover(tmpTable, originalTable)
            ' The period total block is only added when more than one row was produced; a single
            ' line gets no totals.
            If tmpTable.Rows.Count > 1 Then
                createTotalTurnOverRow(ds.Tables(2), tmpTable)
            End If
        End If
        ' creat first row with rest by start of period if not exists then last row by end of period 
        CreateResultRestRow(ds.Tables(0), tmpTable, True)
        CreateResultRestRow(ds.Tables(1), tmpTable, False)
        ' The table is passed on only when this runs off the UI thread, as in BCBaseUC.FillAsync:
        ' Mono may answer InvokeRequired False on the worker thread (and its Invoke then runs
        ' there), so the worker thread is told by itself and BeginInvoke posts to the UI thread.
        If _callbackObject.invokerequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
            ' EndInvoke blocks the worker thread until the delegate has finished on the UI thread.
            _callbackObject.EndInvoke(_callbackObject.BeginInvoke(_callBackDelegate, tmpTable))
        End If
    End Sub

    ''' <summary>
    ''' Walks turnover rows sorted by BRDate and folds all consecutive rows with the same BRID into
    ''' one ledger line. The line is emitted when BRID changes and once more after the loop. This
    ''' relies on rows of one BRID being adjacent after the sort. Operation subtotals and day
    ''' subtotals are emitted at the group boundary, before the next line, so they follow the lines
    ''' they cover.
    ''' </summary>
    Private Sub normalResultFromTurnover(ByVal result As DataTable, ByVal dt As DataTable)
        Dim brId As Integer
        Dim dateD As String = String.Empty
        Dim comment As String = String.Empty
        Dim dateText As String = String.Empty
        Dim number As String = String.Empty
        Dim account As String = String.Empty
        Dim accountCorresp As String = String.Empty
        Dim sumD As Decimal = 0
        Dim sumCurrD As Decimal = 0
        Dim currCodeD As String = String.Empty
        Dim sumC As Decimal = 0
        Dim sumCurrC As Decimal = 0
        Dim currCodeC As String = String.Empty
        Dim AddresseesByAccountStr As String = String.Empty
        Dim AddresseesByCorrAccountStr As String = String.Empty
        Dim tempStr As String = String.Empty
        Dim currentBROperOIDR As String = String.Empty
        Dim sourceRows As DataRow()
        Dim values As String()
        ' In one-currency mode only rows that use the currency on either side are kept; for the
        ' base currency, rows with both codes empty count as well. For example, with base "EUR"
        ' and currency "EUR", a row with CurrCodeD "" and CurrCodeC "" is included.
        If currentMode = ReportMode.showOneCurrency Then
            If currencyCode = BCSettings.ApplicationSettings.BaseCurrency Then
                sourceRows = dt.Select(String.Format("CurrCodeD='{0}' or CurrCodeC='{1}' or (CurrCodeD='' and CurrCodeC='')", currencyCode, currencyCode), "BRDate")
            Else
                sourceRows = dt.Select(String.Format("CurrCodeD='{0}' or CurrCodeC='{1}'", currencyCode, currencyCode), "BRDate")
            End If
        Else
            ' An empty filter keeps every row; only the BRDate sort is applied.
            sourceRows = dt.Select(String.Empty, "BRDate")
        End If
        For Each row As DataRow In sourceRows
            ' brId starts at 0, so the first row opens a group without emitting anything; a group
            ' is only emitted when brId > 0, which assumes BRID values are positive.
            If brId <> row.Item("BRID") Then
                If brId > 0 Then
                    ' create new row and fill this by values  
                    values = New String() {dateText, number, comment, account, accountCorresp, sumD, sumCurrD, currCodeD, _
                    sumC, sumCurrC, currCodeC, AddresseesByAccountStr, AddresseesByCorrAccountStr, currentBROperOIDR}
                    createRowFromAccountTurnOverSet(values, result)
                End If
                brId = row.Item("BRID")
                ' Per-line accumulators are reset at each new BRID, while dateText and
                ' currentBROperOIDR carry over so the subtotal checks below can compare old and
                ' new.
                sumD = 0
                sumCurrD = 0
                currCodeD = String.Empty
                sumC = 0
                sumCurrC = 0
                currCodeC = String.Empty
                AddresseesByAccountStr = String.Empty
                AddresseesByCorrAccountStr = String.Empty
                comment = String.Empty
                number = row.Item("Number")
                If Me.isTotalByOper Then
                    ' create total row by column BROperOIDR
                    If currentBROperOIDR.Length > 8 AndAlso currentBROperOIDR <> row.Item("BROperOIDR") Then
                        createTotalByBROper(result, dt, currentBROperOIDR)
                    End If
                End If
                currentBROperOIDR = row.Item("BROperOIDR")
                ' For these four operation codes the comment is the text of Parameters before the
                ' first "#", and only when that "#" sits at index 2 or later; otherwise the
                ' comment stays empty.
                If row.Item("BROperFOIDR").ToString = "O0201501" OrElse
                    row.Item("BROperFOIDR").ToString = "O0201502" OrElse
                    row.Item("BROperFOIDR").ToString = "O0201503" OrElse
                    row.Item("BROperFOIDR").ToString = "O0201504" Then
                    tempStr = row.Item("Parameters").ToString
                    If tempStr.IndexOf("#") > 1 Then
                        comment = tempStr.Substring(0, tempStr.IndexOf("#"))
                    End If
                Else
                    comment = row.Item("Comment").ToString
                End If
                dateD = Convert.ToDateTime(row.Item("DateD")).ToShortDateString
                ' A day subtotal for the previous date is added when the BRDate of the new group
                ' differs; when both the operation and the day change, the operation subtotal
                ' comes first.
                If Me.isTotalByDay Then
                    If dateText.Length > 0 Then

                        If dateText <> Convert.ToDateTime(row.Item("BRDate")).ToShortDateString Then

                            ' this row not last by date of BR operation 
                            createTotalRowByDay(result, dt, dateText)

                        End If
                    End If
                End If
                ' The BRDate short date string is what appears in the DateD column and what
                ' createTotalRowByDay receives as its day key.
                dateText = Convert.ToDateTime(row.Item("BRDate")).ToShortDateString
                ' create new row  
                accountCorresp = row.Item("AccountCorresp")
                account = row.Item("Account")
            End If
            ' Within a group, a non-zero value replaces the previous one rather than adding to it,
            ' so the last non-zero amount wins; for example, rows with SumD 100 then 0 give 100.
            If row.Item("SumD") <> 0 Then sumD = row.Item("SumD")
            If row.Item("SumCurrD") <> 0 Then sumCurrD = row.Item("SumCurrD")
            If row.Item("CurrCodeD").ToString.Length > 0 Then currCodeD = row.Item("CurrCodeD").ToString
            If row.Item("SumC") <> 0 Then sumC = row.Item("SumC").ToString
            If row.Item("SumCurrC") <> 0 Then sumCurrC = row.Item("SumCurrC").ToString
            If row.Item("CurrCodeC").ToString.Length > 0 Then currCodeC = row.Item("CurrCodeC").ToString
            ' Addressees from every row of the group that pass the FOIDR prefix check are joined
            ' with "#", which createRowFromAccountTurnOverSet later turns into ", ".
            If addreseeList.Length > 0 Then
                tempStr = row.Item("AddrByAccFOIDR").ToString
                If row.Item("AddrByAcc").ToString.Length > 0 AndAlso _
                    addreseeList.IndexOf(tempStr.Substring(0, 8)) >= 0 Then
                    If AddresseesByAccountStr.Length > 0 Then AddresseesByAccountStr = AddresseesByAccountStr + "#"
                    AddresseesByAccountStr = AddresseesByAccountStr + row.Item("AddrByAcc").ToString
                End If
            End If
            If corrAddreseeList.Length > 0 Then
                tempStr = row.Item("AddrByCorespFOIDR").ToString
                If row.Item("AddrByCoresp").ToString.Length > 0 AndAlso _
                    corrAddreseeList.IndexOf(tempStr.Substring(0, 8)) >= 0 Then
                    If AddresseesByCorrAccountStr.Length > 0 Then AddresseesByCorrAccountStr = AddresseesByCorrAccountStr + "#"
                    AddresseesByCorrAccountStr = AddresseesByCorrAccountStr + row.Item("AddrByCoresp").ToString
                End If
            End If

        Next
        ' Flushes the last open group, then closes the last operation and the last day with their
        ' subtotals.
        If brId > 0 Then
            values = New String() {dateText, number, comment, account, accountCorresp, sumD, sumCurrD, currCodeD, _
            sumC, sumCurrC, currCodeC, AddresseesByAccountStr, AddresseesByCorrAccountStr, currentBROperOIDR}
            createRowFromAccountTurnOverSet(values, result)
        End If
        If Me.isTotalByOper Then
            ' Unlike the in-loop check, this call has no length guard; createTotalByBROper still
            ' adds nothing unless the operation has more than one posting.
            createTotalByBROper(result, dt, currentBROperOIDR)
        End If
        If Me.isTotalByDay Then
            If dateText.Length > 0 Then
                createTotalRowByDay(result, dt, dateText)
            End If
        End If
    End Sub
    ''' <summary>
    ''' values holds, by index: 0 date, 1 number, 2 comment, 3 account, 4 correspondent account, 5
    ''' debit sum, 6 debit currency sum, 7 debit currency, 8 credit sum, 9 credit currency sum, 10
    ''' credit currency, 11 and 12 "#"-joined addressees, 13 operation key. Decimals arrive as
    ''' strings through implicit conversion.
    ''' </summary>
    Private Sub createRowFromAccountTurnOverSet(ByVal values As String(), ByVal result As DataTable)
        ' Base-only mode clears the currency amounts and codes; the other modes treat an empty
        ' code as the base currency, with the currency amount equal to the base amount.
        If currentMode = ReportMode.showBaseCurrencyOnly Then
            values(6) = 0
            values(7) = String.Empty
            values(9) = 0
            values(10) = String.Empty
        Else
            If LTrim(values(7)) = String.Empty Then
                values(6) = values(5)
                values(7) = BCSettings.ApplicationSettings.BaseCurrency
            End If
            If LTrim(values(10)) = String.Empty Then
                values(9) = values(8)
                values(10) = BCSettings.ApplicationSettings.BaseCurrency
            End If
        End If
        ' create row and add to result table 
        If isPressByOper AndAlso result.Rows.Count > 0 Then
            ' look for row with mat: Account
            Dim row As DataRow = result.Rows(result.Rows.Count - 1)
            With row
                If .Item("Account").ToString = values(3) AndAlso
                    .Item("AccountCorresp").ToString = values(4) AndAlso
                    .Item("CurrCodeD").ToString = values(7) AndAlso
                    .Item("BROperOIDR").ToString = values(13) AndAlso
                    .Item("CurrCodeC").ToString = values(10) Then
                    ' add sums to already created row 
                    If NullToDec(.Item("SumD")) + Convert.ToDecimal(values(5)) > 0 Then
                        .Item("SumD") = NullToDec(.Item("SumD")) + Convert.ToDecimal(values(5))
                    Else
                        .Item("SumD") = String.Empty
                    End If
                    ' Currency cells hold "amount code", so the amount is recovered by splitting
                    ' on the space; for example, "150 USD" plus 50 gives "200 USD".
                    If .Item("SumCurrD").ToString.Length > 0 Then
                        Dim oldValue As String = .Item("SumCurrD").ToString
                        Dim res As String() = oldValue.Split(New Char() {" "c})
                        .Item("SumCurrD") = (Convert.ToDecimal(res(0)) + Convert.ToDecimal(values(6))).ToString & " " & values(7)
                    ElseIf CDbl(values(6)) > 0 Then
                        .Item("SumCurrD") = values(6) & " " & values(7)
                    Else
                        .Item("SumCurrD") = String.Empty
                    End If
                    If NullToDec(.Item("SumC")) + Convert.ToDecimal(values(8)) > 0 Then
                        .Item("SumC") = Convert.ToDecimal(values(8)) + NullToDec(.Item("SumC"))
                    Else
                        .Item("SumC") = String.Empty
                    End If
                    If .Item("SumCurrC").ToString.Length > 0 Then
                        Dim oldValue As String = .Item("SumCurrC").ToString
                        Dim res As String() = oldValue.Split(New Char() {" "c})
                        .Item("SumCurrC") = (Convert.ToDecimal(res(0)) + Convert.ToDecimal(values(9))).ToString & " " & values(10)
                    ElseIf CDbl(values(9)) > 0 Then
                        .Item("SumCurrC") = values(9) & " " & values(10)
                    Else
                        .Item("SumCurrC") = String.Empty
                    End If
                    ' The merged values are already in the last row, so no new row is added.
                    Exit Sub
                End If
            End With
            row = Nothing
        End If
        ' The row is added before its cells are filled, so the previous line is at Count - 2 in
        ' the check below.
        Dim newRow As DataRow = result.Rows.Add
        Dim firstSymbols As String = values(13)
        With newRow

            ' Date, number and comment are only shown on the first line of an operation; later
            ' lines of the same BROperOIDR leave them blank. For example, lines with keys A, A, B
            ' show header text on the first and third rows.
            If result.Rows.Count = 1 OrElse (result.Rows.Count > 1 AndAlso result.Rows(result.Rows.Count - 2).Item("BROperOIDR").ToString <> firstSymbols) Then
                .Item("DateD") = values(0)
                .Item("Number") = values(1)
                .Item("Comment") = values(2)
            Else
                .Item("DateD") = String.Empty
                .Item("Number") = String.Empty
                .Item("Comment") = String.Empty

            End If
            .Item("BROperOIDR") = values(13)
            .Item("Account") = values(3)
            .Item("AccountCorresp") = values(4)
            ' Zero or negative amounts are shown as empty cells.
            If CDbl(values(5)) > 0 Then
                .Item("SumD") = values(5)
            Else
                .Item("SumD") = String.Empty
            End If
            If CDbl(values(6)) > 0 Then
                .Item("SumCurrD") = values(6) & " " & values(7)
            Else
                .Item("SumCurrD") = String.Empty
            End If
            .Item("CurrCodeD") = values(7)

            If CDbl(values(8)) > 0 Then
                .Item("SumC") = values(8)
            Else
                .Item("SumC") = String.Empty
            End If
            If CDbl(values(9)) > 0 Then
                .Item("SumCurrC") = values(9) & " " & values(10)
            Else
                .Item("SumCurrC") = String.Empty
            End If
            .Item("CurrCodeC") = values(10)
            ' The "#" separators from normalResultFromTurnover are turned into ", " for display.
            .Item("AddrByAcc") = values(11).Replace("#", ", ")
            .Item("AddrByCoresp") = values(12).Replace("#", ", ")
        End With
    End Sub
    ''' <summary>
    ''' Builds "'account','date','addressee'" for DO0200500_GetAccountRest. The date is DateFrom for
    ''' the opening rest; with incrementDate set it is DateTo plus one day for the closing rest.
    ''' </summary>
    Private Function GetParamForAccountRest(ByVal incrementDate As Boolean) As String
        Dim Account As String
        Dim Addressee As String
        DateFrom = Today
        DateTo = Today

        With GetParameter(1)
            Dim str As String = .Value
            Dim values As String() = Split(str, "_")
            ' Three parts give from and to in parts 1 and 2, two parts give them in parts 0 and 1;
            ' any other shape leaves both dates at today.
            If values.Length = 3 Then
                DateFrom = values(1)
                DateTo = values(2)
            ElseIf values.Length = 2 Then
                DateFrom = values(0)
                DateTo = values(1)
            End If
        End With
        With GetParameter(2)
            Account = .Value
        End With
        With GetParameter(3)
            Addressee = .Value
        End With
        ' Nothing becomes an empty string, and single quotes are doubled so the value stays inside
        ' its SQL literal; for example, a'b becomes a''b.
        Account = If(Account, String.Empty).Replace("'", "''")
        Addressee = If(Addressee, String.Empty).Replace("'", "''")
        If incrementDate Then

            ' This changes the shared DateTo field; GetParamForTurnOver later resets it before the
            ' rest rows are built.
            DateTo = DateTo.AddDays(1)
            Return String.Format("'{0}','{1}','{2}'", Account, DateTo.ToUniversalSQLDateString(""), Addressee)
        Else
            Return String.Format("'{0}','{1}','{2}'", Account, DateFrom.ToUniversalSQLDateString(""), Addressee)

        End If
    End Function
    ''' <summary>
    ''' Adds a rest block whose comment is the rest text. The opening block is dated the day before
    ''' DateFrom; the closing block is dated DateTo. A positive rest goes to the debit columns and a
    ''' negative one to credit as its absolute value. The opening block is inserted at the top and
    ''' followed by a blank row; the closing block is appended after a blank row.
    ''' </summary>
    Private Sub CreateResultRestRow(ByVal restTable As DataTable, ByVal resultTable As DataTable, ByVal isPeriodBegin As Boolean)
        Dim templTable As DataTable = CreateTableStructure()
        Dim templRow As DataRow = resultTable.NewRow()
        templRow.Item("Comment") = My.Resources.conAccountTurnOver_RestText
        If isPeriodBegin Then
            templRow.Item("DateD") = DateFrom.AddDays(-1).ToShortDateString
        Else
            templRow.Item("DateD") = DateTo.ToShortDateString
        End If
        If currentMode = ReportMode.showBaseCurrencyOnly Then
            ' create one row only 
            Dim pos As Integer = 0
            ' For the closing rest, a blank separator is appended first and the rest row goes just
            ' after it.
            If Not isPeriodBegin Then
                pos = resultTable.Rows.Count
                InsertBlankRow(resultTable, pos)
                pos = pos + 1
            End If
            ' Base-only mode sums RestLt over all rest rows; a total of exactly zero leaves both
            ' sum cells empty.
            Dim result As Decimal = restTable.AsEnumerable.Sum(Function(row) row.Field(Of Decimal)("RestLt"))
            If result > 0 Then
                templRow.Item("SumD") = result
            ElseIf result < 0 Then
                templRow.Item("SumC") = -1 * result
            End If
            templRow.Item("Style") = boldRow
            resultTable.Rows.InsertAt(templRow, pos)
            If isPeriodBegin Then
                pos = pos + 1
                InsertBlankRow(resultTable, pos)
            End If
        ElseIf currentMode = ReportMode.showBaseCurrencyWithCurencies Then
            ' create few row - first row - base currency. Next row corresponds to addition currencies 
            Dim pos As Integer = 0
            If Not isPeriodBegin Then
                pos = resultTable.Rows.Count
                InsertBlankRow(resultTable, pos)
                pos = pos + 1
            End If
            ' Only currencies with a non-zero RestLT are used, in SortOrder order; if none remain,
            ' no rest row is added in this mode.
            Dim rows As DataRow() = restTable.Select("RestLT<>0", "SortOrder")
            Dim i As Integer = 0
            If rows.Length > 0 Then
                For i = 0 To rows.Length - 1
                    ' The first pass inserts the bold base-currency total at pos; each currency
                    ' then gets a blue row below it.
                    If i = 0 Then
                        ' set sum in base currency 
                        Dim result As Decimal = rows.Sum(Function(Row) Row.Field(Of Decimal)("RestLt"))
                        If result > 0 Then
                            templRow.Item("SumD") = result
                        Else
                            templRow.Item("SumC") = -1 * result
                        End If
                        templRow.Item("Style") = boldRow
                        resultTable.Rows.InsertAt(templRow, pos)
                    End If
                    Dim tmpRow As DataRow = resultTable.NewRow
                    ' The sign of each currency row picks the debit or credit side. The base
                    ' currency shows RestLT in the currency cell, and other currencies show
                    ' RestCurr, followed by the code.
                    If rows(i).Item("RestCurr") > 0 OrElse rows(i).Item("RestLT") > 0 Then
                        tmpRow.Item("SumD") = rows(i).Item("RestLT").ToString
                        If rows(i).Item("CurrCode").ToString = BCSettings.ApplicationSettings.BaseCurrency Then
                            tmpRow.Item("SumCurrD") = String.Format("{0:#0.00} {1}", rows(i).Item("RestLT").ToString, rows(i).Item("CurrCode"))
                        Else
                            tmpRow.Item("SumCurrD") = String.Format("{0:#0.00} {1}", rows(i).Item("RestCurr").ToString, rows(i).Item("CurrCode"))
                        End If
                    Else
                        tmpRow.Item("SumC") = (-1) * rows(i).Item("RestLT")
                        If rows(i).Item("CurrCode").ToString = BCSettings.ApplicationSettings.BaseCurrency Then
                            tmpRow.Item("SumCurrC") = String.Format("{0:#0.00} {1}", (-1) * rows(i).Item("RestLt"), rows(i).Item("CurrCode"))
                        Else
                            tmpRow.Item("SumCurrC") = String.Format("{0:#0.00} {1}", CDbl(-1) * (CDbl(rows(i).Item("RestCurr").ToString)), rows(i).Item("CurrCode"))
                        End If
                    End If
                    tmpRow.Item("Style") = blueRow
                    ' Blue rows sit at pos + 1 + i, directly under the bold total row.
                    resultTable.Rows.InsertAt(tmpRow, pos + 1 + i)
                Next
            End If
            If isPeriodBegin Then
                pos = pos + 1
                ' The blank row goes after the whole block; for example, with two currency rows
                ' the bold row is at 0, the blue rows at 1 and 2, and the blank at 3.
                InsertBlankRow(resultTable, pos + restTable.Select("RestLT<>0").Length)
            End If
        ElseIf currentMode = ReportMode.showOneCurrency Then
            ' create row with specific currency
            Dim pos As Integer = 0
            If Not isPeriodBegin Then
                pos = resultTable.Rows.Count
                InsertBlankRow(resultTable, pos)
                pos = pos + 1
            End If
            ' One-currency mode uses only the first rest row for the chosen currency.
            Dim results As DataRow() = restTable.Select(String.Format("CurrCode='{0}'", currencyCode))
            If results.Length > 0 Then
                Dim result As Decimal = 0
                Dim resultCurr As Decimal = 0

                ' For the base currency both cells use RestLt. For any other currency the sum
                ' column takes RestLt and the currency cell RestCurr. No row is added when the rest table
                ' has no row for the currency.
                If currencyCode = BCSettings.ApplicationSettings.BaseCurrency Then
                    result = results(0).Item("RestLt")
                    resultCurr = result
                Else
                    result = results(0).Item("RestLt")
                    resultCurr = results(0).Item("RestCurr")
                End If
                ' A zero or negative rest goes to the credit columns, so a zero rest shows as
                ' credit 0.
                If result > 0 Then
                    templRow.Item("SumD") = result
                    templRow.Item("SumCurrD") = String.Format("{0:#0.00} {1}", resultCurr, currencyCode)
                Else
                    templRow.Item("SumC") = result * (-1)
                    templRow.Item("SumCurrC") = String.Format("{0:#0.00} {1}", resultCurr * (-1), currencyCode)
                End If
                templRow.Item("Style") = boldRow
                resultTable.Rows.InsertAt(templRow, pos)
                If isPeriodBegin Then
                    pos = pos + 1
                    InsertBlankRow(resultTable, pos)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Inserts an empty separator row whose DateD holds a single space.
    ''' </summary>
    Private Sub InsertBlankRow(ByVal resultTable As DataTable, ByVal insertIndex As Integer)
        Dim row As DataRow = resultTable.NewRow
        row.Item("DateD") = " "
        resultTable.Rows.InsertAt(row, insertIndex)
    End Sub
    ''' <summary>
    ''' Builds "'account','from','to','addressee'" for DO0200500_GetAccountTurnover, reading the
    ''' same period, account and addressee parameters and applying the same quote doubling as
    ''' GetParamForAccountRest.
    ''' </summary>
    Private Function GetParamForTurnOver() As String
        Dim Account As String
        Dim Addressee As String
        Dim values As String()
        Dim str As String
        DateFrom = Today
        DateTo = Today
        Dim param As ReportParameter
        param = GetParameter(1)
        With param
            str = .Value
            values = Split(str, "_")
            If values.Length = 3 Then
                DateFrom = values(1)
                DateTo = values(2)
            ElseIf values.Length = 2 Then
                DateFrom = values(0)
                DateTo = values(1)
            End If
        End With
        param = GetParameter(2)
        Account = param.Value
        param = GetParameter(3)
        Addressee = param.Value
        Account = If(Account, String.Empty).Replace("'", "''")
        Addressee = If(Addressee, String.Empty).Replace("'", "''")
        str = "'{0}','{1}','{2}','{3}'"
        ' The dates are formatted with ToUniversalSQLDateString, the same call used for the rest
        ' parameters.
        Return String.Format(str, Account, DateFrom.ToUniversalSQLDateString(""), DateTo.ToUniversalSQLDateString(""), Addressee)

    End Function
    ''' <summary>
    ''' Reads parameters 4 to 10 into the mode, currency, addressee lists and flags, then builds the
    ''' row styles.
    ''' </summary>
    Private Sub PrepareReportSettings()
        Dim str As String
        With GetParameter(4)
            str = .Value
        End With
        With GetParameter(5)
            currencyCode = .Value
        End With
        ' "2" with a currency code gives one-currency mode, "1" gives base plus currencies, and
        ' any other non-empty value (including "2" without a code) gives base only; an empty value
        ' leaves currentMode unchanged.
        If str.Length > 0 Then
            If str = "2" AndAlso currencyCode.Length > 0 Then
                currentMode = ReportMode.showOneCurrency
            ElseIf str = "1" Then
                currentMode = ReportMode.showBaseCurrencyWithCurencies
            Else
                currentMode = ReportMode.showBaseCurrencyOnly
            End If

        End If
        With GetParameter(6)
            Me.addreseeList = .Value
        End With
        With GetParameter(7)
            Me.corrAddreseeList = .Value
        End With
        With GetParameter(8)
            ' Each flag is on only when its parameter is exactly "1".
            Me.isTotalByDay = (.Value = "1")

        End With
        With GetParameter(9)
            Me.isPressByOper = (.Value = "1")
        End With
        With GetParameter(10)
            Me.isTotalByOper = (.Value = "1")
        End With
        blueRow = New DataRowFormatInfo
        With blueRow
            .StyleType = FormatStyle.FullRowFormat
            .ForeColor = Color.Blue
            .UseSameStyleForAllItems = True
        End With
        ' boldRow is built once and then reused across runs.
        If boldRow Is Nothing Then
            boldRow = New DataRowFormatInfo
            With boldRow
                .StyleType = FormatStyle.FullRowFormat
                .Font = New Font("Arial", 9, FontStyle.Bold)
                .ForeColor = Color.Black
                .UseSameStyleForAllItems = True
            End With
        End If
    End Sub
    ''' <summary>
    ''' Display columns are strings, so any cell can be left blank with an empty string. The
    ''' currency codes and the Style column are typed as Object; Style carries a DataRowFormatInfo.
    ''' </summary>
    Private Function CreateTableStructure() As DataTable
        CreateTableStructure = New DataTable
        With CreateTableStructure.Columns
            .Add("BROperOIDR", GetType(String))
            .Add("Number", GetType(String))
            .Add("DateD", GetType(String))
            .Add("Account", GetType(String))
            .Add("AccountCorresp", GetType(String))
            .Add("SumD", GetType(String))
            .Add("SumCurrD", GetType(String))
            .Add("SumC", GetType(String))
            .Add("SumCurrC", GetType(String))
            .Add("AddrByAcc", GetType(String))
            .Add("Comment", GetType(String))
            .Add("AddrByCoresp", GetType(String))
            ' currency codes is not part of view 
            .Add("CurrCodeD", GetType(Object))
            .Add("CurrCodeC", GetType(Object))
            .Add("Style", GetType(Object))
        End With

    End Function

    ''' <summary>
    ''' Builds the period total block from the whole turnover table. Postings are grouped by BRID
    ''' and the Max of each amount is taken, so a posting spread over several rows counts once.
    ''' These are then regrouped by debit currency and by credit currency. A bold total row is
    ''' appended, followed, in base-plus-currencies mode, by blue rows per currency. For example,
    ''' postings of 100 USD debit and 40 USD credit give one blue row with both sides.
    ''' </summary>
    Private Sub createTotalTurnOverRow(ByVal OriginalTable As DataTable, ByVal resultTable As DataTable)
        ' this method create totalRow by document senD.
        Dim templTable As DataTable = resultTable.Clone
        ' prepare table with total by currencies of turnover 
        Dim groupTurnOver =
            From t In OriginalTable
            Group t By BRID = t.Field(Of Integer)("BRID") Into Group
            Select New TotalTurnOverResult With
            {
                .SumCurrD = Group.Max(Function(p) p.Field(Of Decimal)("SumCurrD")),
                .SumD = Group.Max(Function(p) p.Field(Of Decimal)("SumD")),
                .SumCurrC = Group.Max(Function(p) p.Field(Of Decimal)("SumCurrC")),
                .SumC = Group.Max(Function(p) p.Field(Of Decimal)("SumC")),
                .CurrD = Group.Max(Function(p) Trim(p("CurrCodeD"))),
                .CurrC = Group.Max(Function(p) Trim(p("CurrCodeC")))
            }
        ' group by .CurrD
        Dim resultD = (
                          From r In groupTurnOver
                          Group r By CodeD = r.CurrD Into Group Select New With
                              {.CurrCodeD = CodeD, .TotalSumD = Group.Sum(Function(p) p.SumD),
                               .totalSumCurrD = Group.Sum(Function(p) p.SumCurrD)
                              }).OrderBy(Function(p) p.CurrCodeD).ToArray
        ' group by .CurrC
        Dim resultC = (
                          From r In groupTurnOver
                          Group r By CodeC = r.CurrC Into Group Select New With
                              {.CurrCodeC = CodeC, .TotalSumC = Group.Sum(Function(p) p.SumC),
                               .totalSumCurrC = Group.Sum(Function(p) p.SumCurrC)
                              }).OrderBy(Function(p) p.CurrCodeC).ToArray
        Dim templRow As DataRow
        Dim mainDataRow As DataRow = Nothing
        Dim currCodeD As String = String.Empty, currCodeC As String = String.Empty
        Dim baseCurr As String = BCSettings.ApplicationSettings.BaseCurrency
        Dim totalSumC, totalSumD As Decimal


        ' One-currency mode keeps only the chosen currency's groups, plus the empty-code group
        ' when the chosen currency is the base; debit groups are filtered by the debit code and
        ' credit groups by the credit code.
        If currentMode = ReportMode.showOneCurrency Then
            ' remove all currencyes except current currency 
            resultD = (From D In resultD Where D.CurrCodeD = currencyCode _
                            OrElse (D.CurrCodeD = String.Empty AndAlso baseCurr = currencyCode)).ToArray
            resultC = (From C In resultC Where C.CurrCodeC = currencyCode _
                            OrElse (C.CurrCodeC = String.Empty AndAlso baseCurr = currencyCode)).ToArray
        End If
        ' The totals sum the base amounts of every remaining currency group.
        totalSumD = resultD.Sum(Function(p) p.TotalSumD)
        totalSumC = resultC.Sum(Function(p) p.TotalSumC)
        If currentMode = ReportMode.showOneCurrency Then
            ' For the base currency, the currency text repeats the base total; for any other
            ' currency it uses the first remaining group's currency sum.
            If totalSumD > 0 Then
                If currencyCode = baseCurr Then
                    currCodeD = String.Format("{0:#0.00} {1}", totalSumD, currencyCode)
                Else
                    currCodeD = String.Format("{0:#0.00} {1}", resultD(0).totalSumCurrD, currencyCode)
                End If
            End If
            If totalSumC > 0 Then
                If currencyCode = baseCurr Then
                    currCodeC = String.Format("{0:#0.00} {1}", totalSumC, currencyCode)
                Else
                    currCodeC = String.Format("{0:#0.00} {1}", resultC(0).totalSumCurrC, currencyCode)
                End If
            End If
        End If
        ' The bold period total row is appended before any per-currency rows.
        CreateTurnOverLastSummaryRow(resultTable, totalSumD, totalSumC, currCodeD, currCodeC)

        ' One scratch row is added per debit currency; an empty code is shown and keyed as the
        ' base currency.
        For Each rowD In resultD
            ' add values to mainDataRow 
            templRow = templTable.Rows.Add()
            templRow.Item("SumD") = rowD.TotalSumD
            If Len(rowD.CurrCodeD) > 0 Then
                templRow.Item("SumCurrD") = rowD.totalSumCurrD.ToString & " " & rowD.CurrCodeD
                templRow.Item("CurrCodeD") = rowD.CurrCodeD
            Else
                templRow.Item("SumCurrD") = rowD.TotalSumD.ToString & " " & baseCurr
                templRow.Item("CurrCodeD") = baseCurr
            End If
        Next
        Dim rowNumber = 0
        ' Credit totals join the scratch row with the same debit currency, so one row shows both
        ' sides; if there is none, a new row is added.
        For Each rowC In resultC
            If rowC.TotalSumC > 0 Then
                Dim currentCurr As String = rowC.CurrCodeC
                If currentCurr.Length = 0 Then currentCurr = baseCurr
                Dim newRows As DataRow() = templTable.Select(String.Format("CurrCodeD='{0}'", currentCurr))
                If newRows.Length > 0 Then
                    templRow = newRows(0)
                Else
                    templRow = templTable.Rows.Add()
                End If
                templRow.Item("SumC") = rowC.TotalSumC
                If Len(rowC.CurrCodeC) > 0 Then
                    templRow.Item("SumCurrC") = rowC.totalSumCurrC.ToString & " " & rowC.CurrCodeC
                Else
                    templRow.Item("SumCurrC") = rowC.TotalSumC.ToString & " " & baseCurr
                End If
            End If
            rowNumber = rowNumber + 1
        Next
        If currentMode = ReportMode.showOneCurrency Then
            If Not mainDataRow Is Nothing Then
                mainDataRow.Item("Style") = boldRow
                resultTable.ImportRow(mainDataRow)
            End If

        ElseIf currentMode <> ReportMode.showBaseCurrencyOnly Then
            ' Of the three modes, only showBaseCurrencyWithCurencies reaches this branch; scratch
            ' rows with both sums zero are skipped, and the others are copied in blue.
            For Each row As DataRow In templTable.Rows
                ' add values only for 
                If NullToDec(row.Item("SumD")) > 0 OrElse NullToDec(row.Item("SumC")) > 0 Then
                    templRow = resultTable.Rows.Add
                    If NullToDec(row.Item("SumD")) > 0 Then
                        templRow.Item("SumD") = row.Item("SumD")
                    End If
                    templRow.Item("SumCurrD") = row.Item("SumCurrD")
                    If NullToDec(row.Item("SumC")) > 0 Then
                        templRow.Item("SumC") = row.Item("SumC")
                    End If
                    templRow.Item("SumCurrC") = row.Item("SumCurrC")
                    templRow.Item("Style") = blueRow
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Holds one posting's collapsed amounts and currency codes as produced by the BRID grouping in
    ''' createTotalTurnOverRow.
    ''' </summary>
    Private Class TotalTurnOverResult
        Property SumD As Decimal
        Property SumC As Decimal
        Property SumCurrC As Decimal
        Property SumCurrD As Decimal
        Property CurrD As String
        Property CurrC As String
        Property BRID As Integer
    End Class
    ''' <summary>
    ''' Appends the bold period total row with the total text in the comment; sums that are not
    ''' positive become empty strings. The lowercase column names still resolve, because DataTable
    ''' column lookup ignores case when the name is unique.
    ''' </summary>
    Private Sub CreateTurnOverLastSummaryRow(ByVal resultTable As DataTable, ByVal summaryD As Decimal, SummaryC As Decimal, sumCurrD As String, sumCurrC As String)
        Dim newRow As DataRow
        newRow = resultTable.Rows.Add
        newRow.Item("SumD") = IIf(summaryD > 0, summaryD, String.Empty)
        newRow.Item("SumC") = IIf(SummaryC > 0, SummaryC, String.Empty)

        newRow.Item("sumCurrC") = sumCurrC
        newRow.Item("sumCurrD") = sumCurrD
        newRow.Item("Style") = boldRow
        newRow.Item("Comment") = My.Resources.conAccountTurnOver_TotalOverPeriodText

    End Sub
    Private Sub AddTotalTurnOverRow(ByVal resultTable As DataTable, ByVal currCode As String, sumD As Decimal, sumC As Decimal, sumCurrD As Decimal, sumCurrC As Decimal)
        Dim newRow As DataRow
        newRow = resultTable.Rows.Add
        With newRow
            .Item("SumD") = sumD
            .Item("SumC") = sumC
            .Item("SumCurrD") = sumCurrD.ToString & " " & currCode
            .Item("SumCurrC") = sumCurrC.ToString & " " & currCode
            .Item("Style") = blueRow
        End With
    End Sub
    Private Sub AddTotalSummaryTurnOverRow(ByVal resultTable As DataTable, ByVal currCode As String, sumD As Decimal, sumC As Decimal, sumCurrD As Decimal, sumCurrC As Decimal, ByVal index As Integer)
        Dim newRow As DataRow
        newRow = resultTable.NewRow
        With newRow
            .Item("SumD") = sumD
            .Item("SumC") = sumC
            If currentMode = ReportMode.showOneCurrency Then
                .Item("SumCurrD") = sumCurrD.ToString & " " & currCode
                .Item("SumCurrC") = sumCurrC.ToString & " " & currCode
            End If
            .Item("Style") = boldRow
        End With
        resultTable.Rows.InsertAt(newRow, index)
    End Sub

    ''' <summary>
    ''' Adds a day subtotal for one BRDate, counting each BRID once by the Max of its amounts. dateD
    ''' is a short date string parsed back to midnight, so only rows whose BRDate has no time part
    ''' are matched.
    ''' </summary>
    Private Sub createTotalRowByDay(ByVal result As DataTable, ByVal OriginalTable As DataTable, ByVal dateD As String)
        Dim groupTurnOver = (
            From t In OriginalTable
            Where t.Field(Of Date)("BRDate").Equals(Convert.ToDateTime(dateD))
            Group t By BRID = t.Field(Of Integer)("BRID") Into Group
            Select New With
            {.BRID = BRID,
            .SumCurrD = Group.Max(Function(p) p.Field(Of Decimal)("SumCurrD")),
             .SumD = Group.Max(Function(p) p.Field(Of Decimal)("SumD")),
             .SumCurrC = Group.Max(Function(p) p.Field(Of Decimal)("SumCurrC")),
             .SumC = Group.Max(Function(p) p.Field(Of Decimal)("SumC")),
             .CurrCodeD = Group.Max(Function(p) Trim(p("CurrCodeD"))),
             .CurrCodeC = Group.Max(Function(p) Trim(p("CurrCodeC"))),
             .CurrCode = Group.Max(Function(p) p("CurrCodeD")) + Group.Max(Function(p) p("CurrCodeC"))
            }).OrderBy(Function(p) p.CurrCode).ToArray
        Dim currCode As String = String.Empty
        Dim sumCurrD As Decimal = 0
        Dim sumCurrC As Decimal = 0
        Dim sumD As Decimal = 0
        Dim sumC As Decimal = 0
        Dim baseCurr As String = BCSettings.ApplicationSettings.BaseCurrency
        If currentMode = ReportMode.showOneCurrency Then
            ' A posting matches when its debit or credit code is that currency. One with both
            ' codes empty counts for the base currency.
            groupTurnOver = (From t In groupTurnOver Where t.CurrCodeD = Me.currencyCode OrElse t.CurrCodeC = Me.currencyCode _
                                OrElse (t.CurrCodeD = String.Empty AndAlso t.CurrCodeC = String.Empty AndAlso baseCurr = Me.currencyCode)).ToArray

            ' Currency sums are only gathered in one-currency mode; in the other modes the
            ' currency cells stay empty.
            sumCurrD = groupTurnOver.Sum(Function(p) p.SumCurrD)
            sumCurrC = groupTurnOver.Sum(Function(p) p.SumCurrC)
            currCode = currencyCode
        End If

        sumD = groupTurnOver.Sum(Function(p) p.SumD)
        sumC = groupTurnOver.Sum(Function(p) p.SumC)

        ' The subtotal is appended at the current end of the result, right after the lines of that
        ' day; DateD holds the group total text followed by the date.
        Dim rowTotal = result.Rows.Add
        rowTotal.Item("DateD") = My.Resources.conGroupTotal & dateD
        If sumD > 0 Then rowTotal.Item("SumD") = sumD
        If sumC > 0 Then rowTotal.Item("SumC") = sumC
        If currentMode = ReportMode.showOneCurrency Then
            ' When no currency amounts exist, for example for base-currency postings, the base sum
            ' is shown with the currency code instead.
            If sumCurrD = 0 Then
                If sumD > 0 Then rowTotal.Item("SumCurrD") = sumD.ToString & " " & currencyCode
            Else
                rowTotal.Item("SumCurrD") = sumCurrD.ToString & " " & currencyCode
            End If
            If sumCurrC = 0 Then
                If sumC > 0 Then rowTotal.Item("SumCurrC") = sumC.ToString & " " & currencyCode
            Else
                rowTotal.Item("SumCurrC") = sumCurrC.ToString & " " & currencyCode
            End If
        End If
        rowTotal.Item("Style") = Me.blueRow
    End Sub
    ''' <summary>
    ''' Adds a subtotal for one BROperOIDR using the same BRID grouping as the day total. It is only
    ''' added when the operation has more than one posting, so an operation with a single posting
    ''' gets no subtotal row.
    ''' </summary>
    Private Sub createTotalByBROper(ByVal result As DataTable, ByVal OriginalTable As DataTable, ByVal BROperOIDR As String)
        Dim groupTurnOver = (
            From t In OriginalTable
            Where t.Field(Of String)("BROperOIDR").Equals(BROperOIDR)
            Group t By BRID = t.Field(Of Integer)("BRID") Into Group
            Select New With
            {.BRID = BRID,
            .SumCurrD = Group.Max(Function(p) p.Field(Of Decimal)("SumCurrD")),
             .SumD = Group.Max(Function(p) p.Field(Of Decimal)("SumD")),
             .SumCurrC = Group.Max(Function(p) p.Field(Of Decimal)("SumCurrC")),
             .SumC = Group.Max(Function(p) p.Field(Of Decimal)("SumC")),
             .CurrCodeD = Group.Max(Function(p) Trim(p("CurrCodeD"))),
             .CurrCodeC = Group.Max(Function(p) Trim(p("CurrCodeC"))),
             .CurrCode = Group.Max(Function(p) p("CurrCodeD")) + Group.Max(Function(p) p("CurrCodeC"))
            }).OrderBy(Function(p) p.CurrCode).ToArray
        Dim currCode As String = String.Empty
        Dim sumCurrD As Decimal = 0
        Dim sumCurrC As Decimal = 0
        Dim sumD As Decimal = 0
        Dim sumC As Decimal = 0
        Dim totalLine As Integer = 0
        Dim baseCurr As String = BCSettings.ApplicationSettings.BaseCurrency
        If currentMode = ReportMode.showOneCurrency Then
            groupTurnOver = (From t In groupTurnOver Where t.CurrCodeD = Me.currencyCode OrElse t.CurrCodeC = Me.currencyCode _
                                OrElse (t.CurrCodeD = String.Empty AndAlso t.CurrCodeC = String.Empty AndAlso baseCurr = Me.currencyCode)).ToArray

            sumCurrD = groupTurnOver.Sum(Function(p) p.SumCurrD)
            sumCurrC = groupTurnOver.Sum(Function(p) p.SumCurrC)
            currCode = currencyCode
        End If
        If groupTurnOver.Length > 1 Then
            sumD = groupTurnOver.Sum(Function(p) p.SumD)
            sumC = groupTurnOver.Sum(Function(p) p.SumC)
            Dim rowTotal = result.Rows.Add
            rowTotal.Item("DateD") = My.Resources.conGroupTotal
            If sumD > 0 Then rowTotal.Item("SumD") = sumD
            If sumC > 0 Then rowTotal.Item("SumC") = sumC
            If currentMode = ReportMode.showOneCurrency Then
                ' A positive currency sum is preferred; otherwise the base sum is shown with the
                ' currency code.
                If sumCurrD > 0 Then
                    rowTotal.Item("SumCurrD") = sumCurrD.ToString & " " & currencyCode
                ElseIf sumD > 0 Then
                    rowTotal.Item("SumCurrD") = sumD.ToString & " " & currencyCode
                End If
                If sumCurrC > 0 Then
                    rowTotal.Item("SumCurrC") = sumCurrC.ToString & " " & currencyCode
                ElseIf sumC > 0 Then
                    rowTotal.Item("SumCurrC") = sumC.ToString & " " & currencyCode
                End If
            End If

            rowTotal.Item("Style") = blueRow
        End If
    End Sub

    ''' <summary>
    ''' The numeric values line up with parameter 4, where "1" selects base plus currencies and "2"
    ''' selects one currency.
    ''' </summary>
    Private Enum ReportMode As Integer
        showBaseCurrencyOnly = 0
        showBaseCurrencyWithCurencies = 1
        showOneCurrency = 2
    End Enum

End Class
