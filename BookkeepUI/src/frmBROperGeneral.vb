' Shows one budget operation: a header (group, series, number, date, comment) and a list of its
' entries, each with debit and credit accounts, sum, currency amounts and references. Every entry
' is checked on screen. The lower list shows either related operations or a balance built from
' this operation's entries plus the related ones. Menu actions add, copy and delete entries
' through `BROperUIO`, then call `FillBRRecords(True)` and `InputValidate` to redraw the list and
' recheck the buttons. `boolChanging` is raised while controls are filled in code, so change
' handlers do nothing during that time.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Public Class frmBROperGeneral
    ' Biudzeto operacija pagrindine eilute su kreditais ir debetais
    Private isGeneralBROper As Boolean
    ''' <summary>
    ''' Account list loaded on the first call of `TestAccountForExistence` and reused after that. If
    ''' the load fails it stays Nothing, so the next call tries again.
    ''' </summary>
    Private dtAccountList As DataTable
    ''' <summary>
    ''' Rows last returned by the "GetRelatedBR" property. `PrepareForBalanceFilling` reuses them,
    ''' so the balance view needs `FillRelatedBR` to have run first (`Initform` does this).
    ''' </summary>
    Private dtRelatedBR As DataTable
    ''' <summary>
    ''' Created once by `CreateBalanceTable` and only cleared after that. It holds one total row per
    ''' account, plus detail rows keyed by account &amp; "D", one for each correspondent account.
    ''' </summary>
    Private dtBalance As DataTable
    ''' <summary>
    ''' Result of `validateBROper`. A new instance has `ErrCode` 0 (`NoError`) and empty text, which
    ''' is what an entry that passes every check gets.
    ''' </summary>
    Private Structure BRTestResult
        Dim ErrCode As Integer
        Dim ErrDescription As String
        Dim ResultIcon As String
    End Structure
    ''' <summary>
    ''' The values are 0, 1 and 2. `FillBRRecords` stores `ErrCode.ToString` as the list item's
    ''' `Name`, and `InputValidate` looks for key 2 (`errCodeSTOP`) to block saving. Warnings (1) do
    ''' not block it.
    ''' </summary>
    Private Enum BRTestErrorCode
        NoError
        errCodeWarning
        errCodeSTOP
    End Enum

    ''' <summary>
    ''' `isGeneralBROper` must be set before `Initform`, because `Initform` reads it to show or hide
    ''' Save and Cancel.
    ''' </summary>
    Private Sub frmBROperGeneral_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        isGeneralBROper = (BCObjectUIO.Row("FOIDR").ToString.StartsWith("O0201500"))
        Initform()
    End Sub

    ''' <summary>
    ''' Fills the header, the entry list and the related list with `boolChanging` raised, so
    ''' `InputValidate` and the pay-date handler ignore the changes made here. `btnCancel_Click` and
    ''' `btnNew_Click` also call it to redraw after the data changes.
    ''' </summary>
    Private Sub Initform()
        boolChanging = True
        lvwBRRecord.SmallImageList = BCMainUI.ImageList16
        FillBROperHeader() ' Uzpildo bendra operacijos duomenu informacija
        FillBRRecords()    ' Operacijos irasu uzpildymas
        ' Checking the radio button in code does not raise its Click event, so `FillRelatedBR` is
        ' called directly.
        rdbRelatedBR.Checked = True
        FillRelatedBR()
        boolChanging = False

        ' For a new operation the button visibility set elsewhere is left as it is. For an
        ' existing one, Save and Cancel show only for operations whose FOIDR has the general
        ' prefix.
        If Not boolNew Then
            btnSave.Visible = isGeneralBROper
            btnCancel.Visible = isGeneralBROper
        End If
    End Sub

    Private Sub FillBROperHeader()
        With BCObjectUIO
            ' `boolNew` follows whether the row has an ID yet. `InputValidate` and `btnCancel`
            ' rely on it.
            boolNew = .Fields.IsNull("ID")
            ' The group selector gets its object by joining the eight-character prefix with
            ' `BROperGroupID`. `PrepareForSave` strips those eight characters again with
            ' `Substring(8)`.
            txtBRGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201400" & .Row("BROperGroupID").ToString, False)
            txtBRGroup.Fields = .Row
            txtBRGroup.Refresh()
            txtSerija.Text = .Row("Serija").ToString
            txtNumber.TextBox.Text = .Row("Number").ToString
            txtComment.TextBox.Text = .Row("Comment").ToString
            dtpDate.DateTimePicker.Value = .Row("DateD") ' operacijos data
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the entry list from the "BR" table; the select uses `CurrentRows`, so deleted
    ''' entries are left out. With `afterUpdate` the currency columns come from the first
    ''' "BRCurrency" row matching the entry's GUID (Sign 1 for debit, -1 for credit). Without it
    ''' they come from the entry's own `CurrSumD`/`CurrCodeD` and `CurrSumC`/`CurrCodeC` columns.
    ''' Only entries with a `BRTemplateAccID` are validated and get an icon.
    ''' </summary>
    Private Sub FillBRRecords(Optional afterUpdate As Boolean = False)
        With lvwBRRecord
            ' Columns are added only on the first fill, so later refreshes keep the user's column
            ' widths.
            If .Columns.Count = 0 Then
                .AddColumn("DateD", "Data", HorizontalAlignment.Left, 100, False, "")
                .AddColumn("AccountD", "Debetas", HorizontalAlignment.Left, 100, False, "")
                .AddColumn("AccountC", "Kreditas", HorizontalAlignment.Left, 100, False, "")
                .AddColumn("SumA", "SumA", HorizontalAlignment.Right, 110, False, "")
                .AddColumn("CurrCodeD", "Valuta D", HorizontalAlignment.Right, 100, False, "")
                .AddColumn("CurrCodeC", "Valiuta K", HorizontalAlignment.Right, 100, False, "")
                .AddColumn("", "Nuorodos", HorizontalAlignment.Left, 340, True, "")
            End If
        End With
        Dim fontBold As New Font(lvwBRRecord.Font, FontStyle.Bold)

        lvwBRRecord.Items.Clear()
        For Each BrRow As DataRow In BCObjectUIO.Ds.Tables("BR").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
            Dim LstViewItem As ListViewItem = lvwBRRecord.Items.Add(BrRow("DateD"))
            LstViewItem.SubItems.Add(BrRow("AccountD").ToString())
            LstViewItem.SubItems.Add(BrRow("AccountC").ToString())
            LstViewItem.SubItems.Add(String.Format("{0:0.00}", BrRow("SumA")))
            ' Turned off so that subitems can keep their own style rather than the item's style.
            LstViewItem.UseItemStyleForSubItems = False
            If afterUpdate Then
                Dim CurrRows() As DataRow = BCObjectUIO.Ds.Tables("BRCurrency").Select(
                    String.Format("BRGUID = '{0}' AND Sign=1", BrRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
                If CurrRows.Length > 0 Then
                    LstViewItem.SubItems.Add(String.Format("{0} {1}", CurrRows(0)("SumCurr"), CurrRows(0)("FCurrencyCode")))
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If
                CurrRows = Nothing
                CurrRows = BCObjectUIO.Ds.Tables("BRCurrency").Select(
                    String.Format("BRGUID = '{0}' AND Sign=-1", BrRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
                If CurrRows.Length > 0 Then
                    LstViewItem.SubItems.Add(String.Format("{0} {1}", CurrRows(0)("SumCurr"), CurrRows(0)("FCurrencyCode")))
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If
            Else
                ' A debit currency is shown when the amount is positive or a code is present. A
                ' code of three spaces still shows an empty cell.
                If Catalogue.StringToDecimal(BrRow("CurrSumD").ToString) > 0 OrElse (BrRow("CurrCodeD").ToString.Trim.Length > 0) Then
                    If BrRow("CurrCodeD").ToString <> "   " Then
                        LstViewItem.SubItems.Add(String.Format("{0} {1}", BrRow("CurrSumD"), BrRow("CurrCodeD")))
                    Else
                        LstViewItem.SubItems.Add(String.Empty)
                    End If
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If

                ' The credit side folds the three-space test into its condition. With amount 0 and
                ' code "   " the cell is empty; with amount 50 it shows "50 EUR", or "50" followed
                ' by the stored code.
                If Catalogue.StringToDecimal(BrRow("CurrSumC").ToString) > 0 OrElse _
                    (BrRow("CurrCodeC").ToString.Trim.Length > 0 AndAlso BrRow("CurrCodeC").ToString <> "   ") Then
                    LstViewItem.SubItems.Add(String.Format("{0} {1}", BrRow("CurrSumC"), BrRow("CurrCodeC")))
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If
            End If
            LstViewItem.SubItems.Add(GetReferenceInfo(BrRow))
            ' Entries added without a template have no `BRTemplateAccID`. They keep no icon, are
            ' never validated here, and so never block saving.
            If Not BrRow.IsNull("BRTemplateAccID") Then
                Dim BRTestRes As BRTestResult
                BRTestRes = validateBROper(BrRow)
                If BRTestRes.ErrCode = BRTestErrorCode.NoError Then
                    LstViewItem.ImageKey = "ico_checkBR"
                    LstViewItem.ToolTipText = String.Empty
                Else
                    LstViewItem.ImageKey = BRTestRes.ResultIcon
                    LstViewItem.ToolTipText = BRTestRes.ErrDescription
                    ' This name is the key `InputValidate` searches for. An entry with a STOP
                    ' result gets the name "2".
                    LstViewItem.Name = BRTestRes.ErrCode.ToString
                End If

            End If
            ' The data row is kept in `Tag`. Double-click, show, copy and delete all read the
            ' entry back from here.
            LstViewItem.Tag = BrRow
        Next


    End Sub

    ''' <summary>
    ''' Joins the `ShowString` of the first debit-side (Sign 1) and first credit-side (Sign -1)
    ''' property whose FOIDR has the prefix, with no separator. With neither present the result is
    ''' an empty string.
    ''' </summary>
    Private Function GetReferenceInfo(ByVal Row As DataRow) As String
        Dim RF() As DataRow = BCObjectUIO.Ds.Tables("BRProperties").Select(
            String.Format("BRGUID='{0}' and FOIDR Like 'O0201500%' and Sign=1", Row("GUID").ToString))
        Dim RC() As DataRow = BCObjectUIO.Ds.Tables("BRProperties").Select(
            String.Format("BRGUID='{0}' and FOIDR Like 'O0201500%' and Sign=-1", Row("GUID").ToString))
        Dim Result As String = String.Empty
        If RF.Length > 0 Then Result = RF(0)("ShowString")
        If RC.Length > 0 Then Result += RC(0)("ShowString")
        Return Result
    End Function

    ''' <summary>
    ''' The checks run in this order: sum, debit account, credit account, then currency, and the
    ''' first failure wins. Any failure is a STOP. The required-references check runs only when
    ''' everything else passed and the entry has a template account, and it can only give a warning.
    ''' Example: SumA 0 on entries 2410/5000 gives a description of the message, a new line, then
    ''' "2410 5000 0.00".
    ''' </summary>
    Private Function validateBROper(ByVal BRRow As DataRow) As BRTestResult
        Dim ErrDescription As String = String.Empty
        Dim ValidateRes As New BRTestResult
        With BRRow
            ErrDescription = String.Empty
            ' Zero and negative sums both fail.
            If .Item("SumA") <= 0 Then
                ErrDescription = "Klaidinga sumos reikšmė!"
            ElseIf Not TestAccountForExistence(.Item("AccountD")) Then
                ErrDescription = "Klaidinga  balansinės sąskaitos reikšmė!"
            ElseIf Not TestAccountForExistence(.Item("AccountC")) Then
                ErrDescription = "Klaidinga  balansinės sąskaitos reikšmė!"
            Else
                ErrDescription = CheckCurrency(BRRow, .Item("SumA"))
            End If
        End With
        If ErrDescription.Length > 0 Then
            ValidateRes.ErrCode = BRTestErrorCode.errCodeSTOP
            ValidateRes.ErrDescription = String.Format("{0}{1} {2} {3:#0.00}", _
                        ErrDescription & vbNewLine, BRRow("AccountD"), BRRow("AccountC"), BRRow("SumA"))
            ValidateRes.ResultIcon = "ico_stopBR"
        ElseIf Not BRRow.IsNull("BRTemplateAccID") Then
            ' Irase butinu turi buti adresatai, reikalingi pagal balansines operacijas (salygine debito arba kredito)
            If Not CheckRequiredAddr(BRRow, BCObjectUIO.Ds.Tables("RequiredAddr"), BCObjectUIO.Ds.Tables("BRProperties")) Then
                ValidateRes.ErrCode = BRTestErrorCode.errCodeWarning
                ValidateRes.ErrDescription = String.Format("{0}{1} {2} {3:#0.00}", _
                            "Nenurodyti būtini adresatai!" & vbNewLine, BRRow("AccountD"), BRRow("AccountC"), BRRow("SumA"))
                ValidateRes.ResultIcon = "ico_warning"
            End If
        End If

        Return ValidateRes

    End Function

    ''' <summary>
    ''' Empty numbers fail at once. The account list is loaded before "0" is accepted, so "0" still
    ''' returns False when the load fails. Any other number must match an `Account` value in the
    ''' cached list exactly.
    ''' </summary>
    Public Function TestAccountForExistence(ByVal AccountNumber As String) As Boolean
        If AccountNumber.Length = 0 Then Return False
        If dtAccountList Is Nothing Then
            Dim boRes = BCObjectUIO.Properties("GetAccountList")
            If boRes.ErrCode <> 0 Then
                Return False
            End If
            dtAccountList = boRes.Ds.Tables(0)
            boRes = Nothing
        End If
        If AccountNumber = "0" Then Return True
        If dtAccountList Is Nothing Then Return False
        Dim dRows() As DataRow = dtAccountList.Select(String.Format("Account = '{0}'", AccountNumber))
        Return dRows.Length > 0
    End Function
   
    ''' <summary>
    ''' Checks the credit side first, then the debit side, and returns the first message found. An
    ''' empty string means both sides pass. A side is checked only when its currency amount is
    ''' present and positive. The `SumA` parameter is not read; the row's own `SumA` is compared
    ''' instead.
    ''' </summary>
    Public Function CheckCurrency(ByVal row As DataRow, ByVal SumA As Double) As String
        ' Jei yra reikalai su valiuta, tikrina, ar pakankamai informacijos
        If Not row.IsNull("CurrSumC") AndAlso row("CurrSumC") > 0 Then
            ' The code must be exactly three characters, so a blank or trimmed code fails.
            If row("CurrCodeC").ToString.Length <> 3 Then Return "Nenurodytas valiutos tipas!"
            ' Example: `CurrSumC` 100 with rate 4.3453 rounds to 434.53, so `SumA` must be exactly
            ' 434.53 or the base-currency message is returned.
            If row.IsNull("CurrRateC") OrElse row("CurrRateC") = 0 Then Return "Nenurodytas valiutos kursas!"
            ' ar suma perskaiciavimo
            If BCFunctions.Round(row("CurrSumC") * row("CurrRateC"), 2) <> row("SumA") Then
                Return My.Resources.BROperRecord_validation_message_WrogSumInBaseCurrency
            End If
        End If
        ' Jei yra reikalai su valiuta, tikrina, ar pakankamai informacijos
        If Not row.IsNull("CurrSumD") AndAlso row("CurrSumD") > 0 Then
            If row("CurrCodeD").ToString.Length <> 3 Then Return "Nenurodytas valiutos tipas!"
            If row.IsNull("CurrRateD") OrElse row("CurrRateD") = 0 Then Return "Nenurodytas valiutos kursas!"
            ' ar suma perskaiciavimo
            If BCFunctions.Round(row("CurrSumD") * row("CurrRateD"), 2) <> row("SumA") Then
                Return My.Resources.BROperRecord_validation_message_WrogSumInBaseCurrency
            End If
        End If
        Return String.Empty
    End Function


    ''' <summary>
    ''' Returns True when the "RequiredAddr" table is empty. Otherwise the entry must have at least
    ''' as many properties as there are distinct required (AccID, FOID, Sign) rows for its template
    ''' account. Then each required row with a FOID needs a property whose FOIDR starts with that
    ''' FOID and has the same Sign. The first one missing gives False.
    ''' </summary>
    Public Function CheckRequiredAddr(ByVal currentBR As DataRow, ByVal dtRequiredAddr As DataTable, ByVal dtBRProperties As DataTable) As Boolean
        If dtRequiredAddr.Rows.Count = 0 Then Return True
        If dtBRProperties Is Nothing Then Return False
        ' Counts every property of the entry, whatever its FOIDR or Sign. This is a quick count
        ' test that runs before the detailed matching below.
        Dim RequiredAddresses As Integer = dtBRProperties.Select(String.Format("BRGUID ='{0}'", currentBR("GUID"))).Length
        If RequiredAddresses < GetDistinctRequiredAddressesCount(dtRequiredAddr, currentBR) Then Return False
        Dim foundinDebit, blnFound As Boolean
        For Each row As DataRow In dtRequiredAddr.Select(String.Format("AccID = {0}", currentBR("BRTemplateAccID")), _
                                        String.Empty, DataViewRowState.CurrentRows)
            If Not row.IsNull("FOID") Then
                foundinDebit = dtBRProperties.Select(String.Format("FOIDR LIKE '{0}%' AND Sign={1} AND BRGUID ='{2}'", _
                                        row("FOID").ToString, row("Sign"), currentBR("GUID").ToString)).Length > 0
                ' `blnFound` only copies `foundinDebit`; the match itself respects the required
                ' row's Sign, whether debit or credit.
                blnFound = foundinDebit
                If Not blnFound Then Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' `ToTable` with True as its first argument returns distinct rows over the three columns,
    ''' despite the `CountOnly` name. Duplicate required rows are counted once, and rows without a
    ''' FOID are not counted.
    ''' </summary>
    Private Function GetDistinctRequiredAddressesCount(ByVal dt As DataTable, ByVal BR As DataRow) As Integer
        Dim ds As DataView = dt.DefaultView
        Dim CountOnly As Boolean = True
        Dim Columns() As String = {"AccID", "Foid", "Sign"}
        Dim dtDistinct As DataTable = ds.ToTable(CountOnly, Columns)
        Return dtDistinct.Select("FOID IS NOT NULL AND AccID=" & BR("BRTemplateAccID").ToString).Length
    End Function

    ''' <summary>
    ''' The columns are rebuilt on every call because `PrepareForBalanceFilling` replaces them with
    ''' balance columns.
    ''' </summary>
    Private Sub FillRelatedBR()
        lvwBRRelated.Items.Clear()

        With lvwBRRelated
            .Columns.Clear()
            .AddColumn("DateD", "Data", HorizontalAlignment.Left, 70, False, "")
            .AddColumn("AccountD", "Debetas", HorizontalAlignment.Left, 75, False, "")
            .AddColumn("AccountC", "Kreditas", HorizontalAlignment.Left, 75, False, "")
            .AddColumn("SumA", "SumA", HorizontalAlignment.Right, 90, False, "")
            .AddColumn("CurrCodeD", "Valuta D", HorizontalAlignment.Right, 70, False, "")
            .AddColumn("CurrCodeC", "Valiuta K", HorizontalAlignment.Right, 70, False, "")
            .AddColumn("Preview", "Nuorodos", HorizontalAlignment.Left, 340, True, "")
        End With


        ' The argument string is the object's OIDR and its FOIDR, each in single quotes and
        ' separated by a comma. On an error the list stays empty and `dtRelatedBR` keeps its
        ' previous value.
        Dim boRes As BOResult = BCObjectUIO.Properties("GetRelatedBR", _
                                String.Format("'{0}','{1}'", BCObjectUIO.OIDR, BCObjectUIO.Fields("FOIDR")))
        If boRes.ErrCode <> 0 Then
            Exit Sub
        End If
        dtRelatedBR = boRes.Table
        boRes = Nothing
        ' The same ID can come back in several rows, one for each currency side. The first row
        ' creates the list item; later rows only fill the debit or credit currency cell of that
        ' same item.
        For Each row As DataRow In dtRelatedBR.Rows
            Dim LstViewItem As ListViewItem = _
                (From k As ListViewItem In lvwBRRelated.Items
                Where (CType(k.Tag, DataRow)("ID") = row("ID"))).FirstOrDefault
            If LstViewItem Is Nothing Then
                ' The subitems are addressed by column name below, so `AddNewLI` has to create
                ' them keyed by the names given in `AddColumn`.
                LstViewItem = lvwBRRelated.AddNewLI
                LstViewItem.Text = row("DateD")
                LstViewItem.SubItems("AccountD").Text = row("AccountD").ToString
                LstViewItem.SubItems("AccountC").Text = row("AccountC").ToString
                LstViewItem.SubItems("SumA").Text = String.Format("{0:#0.00}", row("SumA"))
                LstViewItem.Tag = row
            End If
            ' Sign 1 fills the debit currency cell. Any other non-null Sign fills the credit one.
            ' A null Sign leaves both cells as they are.
            If (Not row.IsNull("Sign") AndAlso row("Sign") = 1) Then
                If row("FcurrencyCode").ToString.Length > 0 OrElse Catalogue.StringToDecimal(row("SumCurr").ToString) > 0 Then
                    LstViewItem.SubItems("CurrCodeD").Text = String.Format("{0:#0.00} {1}", row("SumCurr"), row("FcurrencyCode"))
                End If
            End If
            If (Not row.IsNull("Sign") AndAlso row("Sign") <> 1) Then
                If row("FcurrencyCode").ToString.Length > 0 OrElse Catalogue.StringToDecimal(row("SumCurr").ToString) > 0 Then
                    LstViewItem.SubItems("CurrCodeC").Text = String.Format("{0:#0.00} {1}", row("SumCurr"), row("FcurrencyCode"))
                End If
            End If

            ' Without a stored preview, the text is built from the related operation's date,
            ' number and comment.
            If row.IsNull("Preview") Then
                LstViewItem.SubItems("Preview").Text = String.Format("{0} {1} {2}", row("BROperDate"), row("Number"), row("Comment"))
            Else
                LstViewItem.SubItems("Preview").Text = row("Preview")
            End If

        Next
    End Sub

 
    ' Paruosimo darbai uzpildant balansams
    Private Sub PrepareForBalanceFilling()
        ' Builds the balance view. It copies this operation's entries into `dtSumm` with an added
        ' `PSign` column that is null for all of them, appends related rows whose ID is not
        ' already there, then builds and shows `dtBalance`. A null `PSign` posts a row on both
        ' sides; 1 posts only the debit side and -1 only the credit side.
        With lvwBRRelated ' Sukuriamos balanso kolonos
            .Columns.Clear()
            .AddColumn("", "B/sąskaita", HorizontalAlignment.Left, 110, False, "")
            .AddColumn("", "Koresp. sąsk.", HorizontalAlignment.Left, 115, False, "")
            .AddColumn("", "Debetas", HorizontalAlignment.Right, 120, False, "")
            .AddColumn("", "Kreditas", HorizontalAlignment.Right, 120, False, "")
            .AddColumn("", "Likutis D", HorizontalAlignment.Right, 120, False, "")
            .AddColumn("", "Likutis K", HorizontalAlignment.Right, 120, False, "")
        End With
        Dim newRow As DataRow
        ' balans. ir kores saskaitu paruosimas
        lvwBRRelated.Items.Clear()
        ' The copy keeps row states, deleted rows included, which is why `FillBalanceTable` skips
        ' `Deleted` rows.
        Dim dtSumm As DataTable = BCObjectUIO.Ds.Tables("BR").Copy
        dtSumm.Columns.Add("PSign", GetType(Integer))
        If Not dtRelatedBR Is Nothing Then
        For Each row As DataRow In dtRelatedBR.Rows
            ' Skips a related row whose ID is already in the table, so the same entry is not
            ' counted twice when it also belongs to this operation.
            If dtSumm.Select(String.Format("id={0}", row("ID"))).Length > 0 Then Continue For
            newRow = dtSumm.Rows.Add()
            With newRow
                .Item("ID") = row("ID")
                .Item("AccountD") = row("AccountD")
                .Item("AccountC") = row("AccountC")
                .Item("SumA") = row("SumA")
                .Item("PSign") = row("PSign")
            End With
        Next
        End If
        CreateBalanceTable()
        FillBalanceTable(dtSumm)
        FillBalance(dtBalance)
    End Sub

    ''' <summary>
    ''' Called for its side effect. It reuses the existing table with its rows cleared, so columns
    ''' are defined only once.
    ''' </summary>
    Private Function CreateBalanceTable() As DataTable
        If Not dtBalance Is Nothing Then
            dtBalance.Rows.Clear()
            Return dtBalance
        End If
        dtBalance = New DataTable
        With dtBalance.Columns
            .Add("ID", GetType(Integer))
            .Add("AccountKey", GetType(String))
            .Add("Account", GetType(String))
            .Add("CorrAccount", GetType(String))
            .Add("Debit", GetType(Decimal))
            .Add("Credit", GetType(Decimal))
            .Add("SaldoD", GetType(Decimal))
            .Add("SaldoC", GetType(Decimal))
            .Add("PSign", GetType(Integer))
        End With
        Return dtBalance
    End Function

    ''' <summary>
    ''' For each side a row posts to, it adds a total row for the account if there is none, then a
    ''' detail row for the account and its correspondent. The sums themselves come from `Compute`
    ''' over the whole table, not from adding rows one at a time.
    ''' </summary>
    Private Sub FillBalanceTable(ByVal dt As DataTable)
        Dim RowFind() As DataRow
        For Each row As DataRow In dt.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            If row.IsNull("PSign") OrElse row("PSign") = 1 Then
                ' Debitas
                RowFind = dtBalance.Select(String.Format("Account='{0}'", row("AccountD")))
                ' Only the first row for an account creates its total. Later rows reuse it,
                ' because the total already sums every row for that account.
                If RowFind.Length = 0 Then
                    ' Jei saskaitos nera, jos sukurimas
                    CreateTotalLine(row("AccountD"), row)
                End If
                CreateDetailLine(row("AccountD").ToString, row("AccountC"), row)
            End If
            If row.IsNull("PSign") OrElse row("PSign") = -1 Then
                ' Kreditas
                RowFind = dtBalance.Select(String.Format("Account='{0}'", row("AccountC")))
                If RowFind.Length = 0 Then
                    ' Jei saskaitos nera, jos sukurimas
                    CreateTotalLine(row("AccountC"), row)
                End If
                CreateDetailLine(row("AccountC").ToString, row("AccountD"), row)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The totals sum `suma` over every row where the account is on the debit side or on the credit
    ''' side; a missing sum counts as 0. Only the positive difference is kept, on one side. Example:
    ''' 2410 debited 100 and 50 and credited 30 gives Debit 150, Credit 30, SaldoD 120, SaldoC 0.
    ''' `CorrAccount` takes the other account of the row that created the total.
    ''' </summary>
    Private Sub CreateTotalLine(ByVal Account As String, ByVal Row As DataRow)
        Dim RowBalance As DataRow
        RowBalance = dtBalance.Rows.Add()
        RowBalance("AccountKey") = Account
        RowBalance("Account") = Account
        If Not IsDBNull(Row.Table.Compute("sum(suma)", String.Format("AccountD = '{0}'", Account))) Then
            RowBalance("Debit") = Row.Table.Compute("sum(suma)", String.Format("AccountD = '{0}'", Account))
        Else
            RowBalance("Debit") = 0
        End If
        If Not IsDBNull(Row.Table.Compute("sum(suma)", String.Format("AccountC = '{0}'", Account))) Then
            RowBalance("Credit") = Row.Table.Compute("sum(suma)", String.Format("AccountC = '{0}'", Account))
        Else
            RowBalance("Credit") = 0
        End If
        ' Sudedama likuciai
        If RowBalance("Debit") > RowBalance("Credit") Then
            ' Equal debit and credit fall to the else branch, so both balances become 0.
            RowBalance("SaldoD") = RowBalance("Debit") - RowBalance("Credit")
            RowBalance("SaldoC") = 0
        Else
            RowBalance("SaldoC") = RowBalance("Credit") - RowBalance("Debit")
            RowBalance("SaldoD") = 0
        End If
        If Row("AccountD") = Account Then
            RowBalance("CorrAccount") = Row("AccountC")
        Else
            RowBalance("CorrAccount") = Row("AccountD")
        End If
    End Sub

    ''' <summary>
    ''' Adds at most one detail row per (account, correspondent) pair and returns early if one
    ''' exists. The row sums only the entries between these two accounts. Its `Account` cell is
    ''' empty so that it shows indented under the total.
    ''' </summary>
    Private Sub CreateDetailLine(ByVal Account As String, ByVal CorAccount As String, ByVal Row As DataRow)
        Dim RowF() As DataRow
        RowF = dtBalance.Select(String.Format("AccountKey='{0}' and CorrAccount='{1}'", _
                        Account & "D", CorAccount))
        If RowF.Length > 0 Then Exit Sub
        RowF = Nothing
        Dim RowBalance As DataRow = dtBalance.Rows.Add()
        RowBalance("AccountKey") = Account & "D"
        RowBalance("Account") = String.Empty
        RowBalance("Debit") = 0
        RowBalance("Credit") = 0
        RowBalance("SaldoC") = 0
        RowBalance("SaldoD") = 0
        If Row("AccountD") = Account Then
            RowBalance("CorrAccount") = Row("AccountC")
        Else
            RowBalance("CorrAccount") = Row("AccountD")
        End If
        ' Example: 2410 against 5000 with entries 2410→5000 for 100 and 5000→2410 for 40 gives
        ' Debit 100, Credit 40 and SaldoD 60 on the detail row.
        If Not IsDBNull(Row.Table.Compute("sum(suma)", String.Format("AccountD = '{0}' AND AccountC='{1}'", Account, CorAccount))) Then _
                        RowBalance("Debit") += Row.Table.Compute("sum(suma)", String.Format("AccountD = '{0}'AND AccountC='{1}'", Account, CorAccount))
        If Not IsDBNull(Row.Table.Compute("sum(suma)", String.Format("AccountC = '{0}'AND AccountD='{1}'", Account, CorAccount))) Then _
                        RowBalance("Credit") += Row.Table.Compute("sum(suma)", String.Format("AccountC = '{0}'AND AccountD='{1}'", Account, CorAccount))
        ' Sudedama likuciai
        If RowBalance("Debit") > RowBalance("Credit") Then
            RowBalance("SaldoD") += RowBalance("Debit") - RowBalance("Credit")
        Else
            RowBalance("SaldoC") += RowBalance("Credit") - RowBalance("Debit")
        End If
        ' The `PSign` is taken from the row that first created this pair. For this operation's own
        ' entries it is null, and `FillBalance` uses that to colour only related-entry details.
        RowBalance("Psign") = Row("Psign")
    End Sub


    ''' <summary>
    ''' Walks the rows sorted by `AccountKey` and then the correspondent account, so an account's
    ''' detail rows (key &amp; "D") follow its total. A detail row is drawn only when its
    ''' correspondent differs from the row just before it. So an account with one correspondent
    ''' shows a single total line that names the correspondent, and its matching detail is skipped.
    ''' </summary>
    Private Sub FillBalance(ByVal dt As DataTable) ' Isveda i ekrana presparuota masyva
        Dim fontBold As New Font(lvwBRRelated.Font, FontStyle.Bold)
        Dim bool As Boolean
        Dim i As Integer = 0
        Dim LstViewItem As ListViewItem
        Dim colorPSign As Color
        Dim sortedRows() As DataRow = dt.Select("", "AccountKey, corrAccount")
        colorPSign = System.Drawing.Color.Blue
        For Each row As DataRow In sortedRows
            If row("AccountKey").ToString.EndsWith("D") Then
                ' `i` moves in step with the loop, so `sortedRows(i)` is the current row and
                ' `sortedRows(i - 1)` the one before it.
                bool = sortedRows(i)("CorrAccount") <> sortedRows(i - 1)("CorrAccount")
            Else
                bool = True
            End If
            If bool Then
                LstViewItem = lvwBRRelated.Items.Add(row("Account").ToString)
                LstViewItem.UseItemStyleForSubItems = False
                LstViewItem.Font = fontBold
                If row("AccountKey").ToString.EndsWith("D") Then
                    ' Detalios eilutes pozymis
                    Dim CurrentItem = _
                    LstViewItem.SubItems.Add(row("CorrAccount"))
                    ' A non-null `PSign` marks a detail that came from a related entry. Only those
                    ' correspondent cells are drawn in blue.
                    If Not row.IsNull("PSign") Then CurrentItem.forecolor = colorPSign
                    CurrentItem = Nothing
                Else
                    ' Two rows ahead is the second detail row under this total. When that row
                    ' exists, the account has several correspondents, and the total's
                    ' correspondent cell is left blank instead of naming only the first one.
                    If (sortedRows.Length - 1) >= (i + 2) AndAlso _
                        sortedRows(i + 2)("AccountKey") = sortedRows(i)("AccountKey") + "D" Then
                        LstViewItem.SubItems.Add(String.Empty)
                    Else
                        LstViewItem.SubItems.Add(row("CorrAccount"))
                    End If
                End If
                ' Zero debit or credit cells are left blank rather than showing 0.
                If row("Debit") > 0 Then
                    Dim CurrentItem = LstViewItem.SubItems.Add(row("Debit"))
                    If Not row("AccountKey").ToString.EndsWith("D") Then CurrentItem.Font = LstViewItem.Font
                    CurrentItem = Nothing
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If
                If row("Credit") > 0 Then
                    Dim CurrentItem = LstViewItem.SubItems.Add(row("Credit"))
                    If Not row("AccountKey").ToString.EndsWith("D") Then CurrentItem.Font = LstViewItem.Font
                    CurrentItem = Nothing
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If
                ' Balances appear only on total lines, formatted to two decimals. Detail lines
                ' leave both balance cells empty.
                If Not row("AccountKey").ToString.EndsWith("D") Then
                    Dim CurrentItem = LstViewItem.SubItems.Add(String.Format("{0:#0.00}", row("SaldoD")))
                    CurrentItem.Font = LstViewItem.Font
                    CurrentItem = Nothing
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If
                If Not row("AccountKey").ToString.EndsWith("D") Then
                    Dim CurrentItem = LstViewItem.SubItems.Add(String.Format("{0:#0.00}", row("SaldoC")))
                    CurrentItem.Font = LstViewItem.Font
                    CurrentItem = Nothing
                Else
                    LstViewItem.SubItems.Add(String.Empty)
                End If
            End If
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Handles both radio buttons and redraws the lower list in the mode that is now checked.
    ''' </summary>
    Private Sub rdbBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbBalance.Click, rdbRelatedBR.Click
        If rdbRelatedBR.Checked Then
            FillRelatedBR()
        Else
            PrepareForBalanceFilling()
        End If
    End Sub

    ''' <summary>
    ''' The comment text is replaced only when the dialog reports OK.
    ''' </summary>
    Private Sub btnComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComment.Click
        Dim frm As New frmComments
        With frm
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                txtComment.TextBox.Text = .ReturnString
            End If
        End With
    End Sub

    ''' <summary>
    ''' Keeps the payment plan in step with the pay-date picker. A checked date is added to the
    ''' plan; if the plan refuses it, the picker goes back to the last payment's `DateTO`. Clearing
    ''' the date deletes the whole plan, but asks first when a payment with a sum exists. Refusing
    ''' re-checks the picker and returns False.
    ''' </summary>
    Private Function CheckPaymentDate() As Boolean
        Dim BROPER As BROperUIO = CType(BCObjectUIO, BROperUIO)
        Dim BROperPaymentPlan As BROperPaymentPlan = BROPER.BROperPaymentPlan
        If dtpPayDate.Checked Then
            If Not BROperPaymentPlan.Add(dtpPayDate.Value) Then
                '  BRProperty modulo klase nepasako, kad mokejimo plane erdve. Todel atstatoma
                boolChanging = True
                dtpPayDate.Value = BROperPaymentPlan.GetLastPayment()("DateTO")
                boolChanging = False
            End If
        ElseIf BROperPaymentPlan.IsExistsPaymentWithSum() Then
            If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti visą apmokėjimo planą?") = System.Windows.Forms.DialogResult.Yes Then
                BROperPaymentPlan.DeleteAll() ' Busima dienos isteigimas - tai visu buvusiu panaikinimas
            Else
                boolChanging = True
                dtpPayDate.Checked = True
                boolChanging = False
                Return False
            End If
        Else    '_ jei neegzistuoja mokejimas - salinamas datos irasas
            BROperPaymentPlan.DeleteAll()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Ignored while code is setting the picker.
    ''' </summary>
    Private Sub dtpPayDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged
        If boolChanging Then Exit Sub
        If Not CheckPaymentDate() Then Exit Sub
    End Sub

    ''' <summary>
    ''' After the plan dialog reports a change, the picker takes the last payment's date, or is
    ''' unchecked when the plan has no payments.
    ''' </summary>
    Private Sub lblPayDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPayDate.Click
        Dim BROPER As BROperUIO = CType(BCObjectUIO, BROperUIO)
        With BROPER
            If .BROperPaymentPlan.Show Then ' - Kvietimas paskutinio numesto salygose

                Dim LastPayment As DataRow = .BROperPaymentPlan.GetLastPayment
                If LastPayment Is Nothing Then
                    dtpPayDate.Checked = False
                Else
                    dtpPayDate.Checked = True
                    dtpPayDate.Value = LastPayment("DateTo")
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' Only items that carry a row in `Tag` open the entry editor.
    ''' </summary>
    Private Sub lvwBRRecord_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwBRRecord.DoubleClick
        If lvwBRRecord.SelectedItems.Count > 0 AndAlso _
            Not lvwBRRecord.SelectedItems(0).Tag Is Nothing Then
            AddEditBR(CType(lvwBRRecord.SelectedItems(0).Tag, DataRow))
        End If
    End Sub

    ''' <summary>
    ''' Actions that work on a selected entry are enabled only while something is selected. Their
    ''' handlers read `SelectedItems(0)` without checking the count.
    ''' </summary>
    Private Sub lvwBRRecord_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwBRRecord.MouseUp
        mnuRecordViaTemplate.Enabled = True
        mnuRecordWithoutTemplate.Enabled = True
        mnuChangeTemplate.Enabled = lvwBRRecord.SelectedItems.Count > 0
        mnuDeleteAllRecords.Enabled = lvwBRRecord.SelectedItems.Count > 0
        mnuProtocol.Enabled = lvwBRRecord.SelectedItems.Count > 0
        mnuRecordCopy.Enabled = lvwBRRecord.SelectedItems.Count > 0
        mnuShowRecord.Enabled = lvwBRRecord.SelectedItems.Count > 0
        mnuDeleteSelectedRecord.Enabled = lvwBRRecord.SelectedItems.Count > 0
    End Sub

    Private Sub mnuRecordViaTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordViaTemplate.Click
        AddBRViaTemplate()
    End Sub

    ''' <summary>
    ''' Opens the entry editor for `Row`, or for a new entry when `Row` is Nothing; a new entry
    ''' takes the operation's date. After OK the list is refilled with `afterUpdate` True, so
    ''' currency cells come from "BRCurrency", and the Save button is rechecked.
    ''' </summary>
    Private Sub AddEditBR(Optional ByVal Row As DataRow = Nothing, Optional ByVal boolNewViaTemplate As Boolean = False)
        Dim FrmBR As New frmBROperRecord
        FrmBR.BCObjectUIO = BCObjectUIO
        FrmBR.boolNewBRViaTemplate = boolNewViaTemplate
        FrmBR.BRRow = Row
        If Row Is Nothing Then
            FrmBR.dtpDate.Value = dtpDate.DateTimePicker.Value
        Else
            FrmBR.dtpDate.Value = Row("DateD")
        End If

        If FrmBR.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        '' Atnaujinimas
        FillBRRecords(True)
        InputValidate()
        Return
    End Sub

    Private Sub mnuShowRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowRecord.Click
        AddEditBR(CType(lvwBRRecord.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub mnuProtocol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProtocol.Click
        Dim FRM As New frmProtocol
        With FRM
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
        End With
    End Sub

    Private Sub mnuRecordWithoutTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordWithoutTemplate.Click
        AddEditBR()
    End Sub

    Private Sub mnuChangeTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeTemplate.Click
        AddBRViaTemplate(True)
    End Sub
    ''' <summary>
    ''' The template dialog starts from a blank entry made by `AddBRRecordWithoutTemplate`. When
    ''' asked to replace, it calls `DeleteAllRecords` through `BeforeInsertingRecords` before
    ''' inserting the template's entries. The handler is detached only after an OK result.
    ''' </summary>
    Private Sub AddBRViaTemplate(Optional ByVal boolDeleteAllBRs As Boolean = False)
        Dim FL As New frmTemplateSelect
        Dim BRoper As BROperUIO = CType(BCObjectUIO, BROperUIO)
        With FL
            .BCObjectUIO = BCObjectUIO
            .BRRow = BRoper.AddBRRecordWithoutTemplate()
            .boolDeleteAllRecords = boolDeleteAllBRs
            AddHandler .BeforeInsertingRecords, AddressOf DeleteAllRecords
            .ShowDialog()
            If .boolOK Then
                RemoveHandler .BeforeInsertingRecords, AddressOf DeleteAllRecords
                FillBRRecords(True)
                InputValidate()
            End If
        End With
        FL = Nothing
    End Sub

    ''' <summary>
    ''' Deletes every entry only when the dialog passes True.
    ''' </summary>
    Private Sub DeleteAllRecords(ByVal boolDeleteAll As Boolean)
        If boolDeleteAll Then
            Dim BROPER As BROperUIO = CType(BCObjectUIO, BROperUIO)
            BROPER.BROperBRRecord.DeleteAll()
        End If
    End Sub

    ''' <summary>
    ''' Save is enabled only when the number is valid, no entry carries the STOP key "2", and at
    ''' least one entry is listed. Cancel is enabled only for an operation that already has an ID.
    ''' It does nothing while `boolChanging` is raised.
    ''' </summary>
    Private Sub InputValidate()
        If boolChanging Then Exit Sub
        btnSave.Enabled = txtNumber.IsValid AndAlso Not lvwBRRecord.Items.ContainsKey(2) AndAlso lvwBRRecord.Items.Count > 0
        btnCancel.Enabled = Not boolNew
    End Sub

    ''' <summary>
    ''' One handler for number, comment and series changes, so any header edit rechecks the buttons.
    ''' </summary>
    Private Sub txtNumber_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.ValueChanged, txtComment.ValueChanged, txtSerija.TextChanged
        InputValidate()
    End Sub

    ''' <summary>
    ''' Header fields are copied into `Fields` before saving. After the save, `CheckContractSum` is
    ''' run. Error code 4 is shown as an exclamation, and any other non-zero code as an error.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        PrepareForSave()
        Save(txtNumber.TextBox.Text, Nothing)
        boolNew = False
        ShowButtons(False)
        Dim oResult = CType(BCObjectUIO, BROperUIO).CheckContractSum()
        If oResult.ErrCode <> 0 Then
            If oResult.ErrCode <> 4 Then
                BCMainUI.MessageError(oResult.ErrDescription)
            Else
                BCMainUI.MessageExclamation(oResult.ErrDescription)
            End If
        End If
    End Sub

    Private Sub PrepareForSave()
        With BCObjectUIO.Fields
            .Item("DateD") = dtpDate.DateTimePicker.Value
            .Item("Comment") = txtComment.TextBox.Text
            .Item("Serija") = txtSerija.Text
            .Item("Number") = txtNumber.TextBox.Text
            ' Drops the eight-character prefix from the selected group's OIDR, leaving the group
            ' ID that `FillBROperHeader` joined to the same prefix.
            .Item("BROperGroupID") = txtBRGroup.SelectedOIDR.Substring(8)
        End With
    End Sub
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        InputValidate()
    End Sub

    ''' <summary>
    ''' `Delete` only marks the row (or removes it if it was just added). The refill selects
    ''' `CurrentRows`, so the entry disappears from the list.
    ''' </summary>
    Private Sub mnuDeleteSelectedRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteSelectedRecord.Click
        Dim row As DataRow = CType(lvwBRRecord.SelectedItems(0).Tag, DataRow)
        row.Delete()
        FillBRRecords()
        InputValidate()
    End Sub

    Private Sub mnuDeleteAllRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteAllRecords.Click
        Dim BROPER As BROperUIO = CType(BCObjectUIO, BROperUIO)
        BROPER.BROperBRRecord.DeleteAll()
        FillBRRecords()
        InputValidate()
    End Sub

    ''' <summary>
    ''' Rolls back every pending change in the whole data set, then redraws the form from the
    ''' restored values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        BCObjectUIO.Ds.RejectChanges()
        ShowButtons(False)
        Initform()

    End Sub

    Private Sub mnuRecordCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordCopy.Click
        CopyBR()
    End Sub

    ''' <summary>
    ''' Copies the selected entry over several months. With a monthly split, the total is divided by
    ''' the month count and rounded to cents, for example 100 over 3 gives 33.33. Otherwise each
    ''' month gets the full sum. The day is either the month's last day (passed on as 31) or the
    ''' chosen day.
    ''' </summary>
    Private Sub CopyBR()
        Dim FL As New frmCopyBR
        Dim row As DataRow = CType(lvwBRRecord.SelectedItems(0).Tag, DataRow)
        With FL
            .txtSuma.TextBox.Text = row("SumA").ToString
            .ShowDialog()
            If Not .boolOK Then Exit Sub
            ' The entered text is converted to `Decimal` implicitly.
            Dim TotalSum As Decimal = .txtSuma.TextBox.Text
            Dim MonthSum As Decimal
            If .rbMonthSum.Checked Then
                MonthSum = BCSystem2007.BCFunctions.Round(TotalSum / .udMonths.Value, 2)
            Else
                MonthSum = TotalSum
            End If
            Dim _Date As Date
            If .rbLastMonthDay.Checked Then
                ' Last-day mode starts from the last day of the entry's own month.
                _Date = BCSystem2007.BCFunctions.DateLastDay(row("DateD"))
            Else
                ' A day beyond the length of the entry's month is limited to the month's last day.
                _Date = New Date(CDate(row("DateD")).Year, CDate(row("DateD")).Month, Math.Min(CInt(.udDay.Value), Date.DaysInMonth(CDate(row("DateD")).Year, CDate(row("DateD")).Month)))
            End If
            Dim comment As String = String.Empty

            If .chkCopyComment.Checked Then
                comment = row("Info").ToString
            Else
                comment = String.Empty
            End If
            Me.CreateCopiedRecords(row, .rbMonthSum.Checked, TotalSum, CInt(.udMonths.Value), MonthSum, _Date, comment, If(.rbLastMonthDay.Checked, 31, CInt(.udDay.Value)))
        End With

    End Sub


    ''' <summary>
    ''' The first month reuses the original entry: its sum and date are overwritten and its template
    ''' link is cleared, so it is no longer validated. Each later month gets a new entry with the
    ''' same accounts and the first property of the original entry copied across. A copy that fails
    ''' shows its error, and the loop goes on to the next month.
    ''' </summary>
    Private Sub CreateCopiedRecords(ByVal _brRecord As DataRow, _
                                                ByVal _boolMonthlySum As Boolean, _
                                                ByVal _TotalSum As Decimal, _
                                                ByVal _MonthCount As Integer, _
                                                ByVal _monthSum As Decimal, _
                                                ByVal _Date As Date, ByVal _comment As String, ByVal _Day As Integer)

        ' Running total of the sums handed out so far, including months whose copy failed.
        Dim summPropert As Decimal = 0

        Dim _dr() As DataRow = _brRecord.GetChildRows("BRProperties")

        For count As Integer = 1 To _MonthCount
            If count = 1 Then
                With _brRecord
                    .Item("SumA") = _monthSum
                    .Item("DateD") = _Date
                    .Item("BRTemplateAccID") = DBNull.Value

                End With
            Else

                ' The last month takes whatever is left of the total, so rounding errors land
                ' there. Example: 100 over 3 months gives 33.33, 33.33 and then 100 − 66.66 =
                ' 33.34.
                If _boolMonthlySum And count = _MonthCount Then
                    _monthSum = _TotalSum - summPropert
                End If
                ' Each copy falls in the next month, on the chosen day or that month's last day.
                Dim _month As Date = _Date.AddMonths(count - 1)
                Try
                    ' Each month is counted from the first date, not from the previous copy.
                    ' Starting on 31 January with day 31 gives 28 or 29 February, then 31 March,
                    ' then 30 April.
                    Dim _newRecord As DataRow = CType(BCObjectUIO, BROperUIO).CreateNewBR(CType(_brRecord("AccountD"), String), CType(_brRecord("AccountC"), String), _monthSum, New Date(_month.Year, _month.Month, Math.Min(_Day, Date.DaysInMonth(_month.Year, _month.Month))), _comment)
                    If Not _dr Is Nothing AndAlso _dr.Length > 0 Then
                        CType(BCObjectUIO, BROperUIO).BROperBRRecord.PropertyAdd(_newRecord, CStr(_dr(0)("FOIDR")), CStr(_dr(0)("ShowString")), CShort(_dr(0)("Sign")))
                    End If
                Catch ex As Exception
                    BCMainUI.MessageError(ex.Message)
                End Try

            End If
            summPropert += _monthSum
        Next

        ' Refilled with `afterUpdate` True, so the new entries' currency cells are read from
        ' "BRCurrency".
        FillBRRecords(True)
        InputValidate()
       
    End Sub


    Private Sub txtBRGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBRGroup.AfterSelect
        InputValidate()
    End Sub

    Private Sub txtBRGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtBRGroup.BCTreeViewNodeAdd
        ' Tree nodes whose OIDR starts with the operation prefix are not added, so the selector
        ' lists no rows with that prefix.
        e.Cancel = e.Row("OIDR").ToString.StartsWith("O0201500")
    End Sub

    ''' <summary>
    ''' Creates a new operation in the current one's group and swaps it into the form. Without a
    ''' group it just restores the cursor and stops. The old OIDR is kept so the desktop entry can
    ''' be renamed to the new operation's OIDR after the form is reloaded.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim BROPER As BROperUIO = CType(BCObjectUIO.GetBCObject(String.Empty), BROperUIO)
        ' Formos pavadinimo issaugojimas
        Dim frmTextOld As String = BCObjectUIO.OIDR
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With BCObjectUIO.Fields
            BROPER.Fields("BROperGroupID") = .Item("BROperGroupID")
            If Not BROPER.BROperGroup Is Nothing Then
                ' Initialization is passed whether the group has a non-empty `ANMask`.
                BROPER.BROperInicialization(BROPER.BROperGroup.Fields("ANMask").ToString.Length > 0)
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default : Exit Sub
            End If
        End With
        BCObjectUIO = BROPER
        Initform() ' Forma nuskaitoma is naujo
        RaiseEventRefreshObjectOnDesktop(frmTextOld, BROPER.OIDR)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The dialog gets the operation and the header date. The list is refreshed only when it
    ''' returns OK.
    ''' </summary>
    Private Sub mnuDebtsCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDebtsCover.Click
        Using f As New broperCoverDebtsDialog
            f.BROper = CType(BCObjectUIO, BROperUIO)
            f.dataDebt = dtpDate.Value
            If f.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' Atnaujinimas
            FillBRRecords(True)
            InputValidate()
        End Using
    End Sub

    ''' <summary>
    ''' An existing document for this operation is shown if there is one. Otherwise the group's
    ''' export template is used; a template OIDR shorter than nine characters counts as none, and
    ''' the user is asked to pick one from the group's template group. With still no template, no
    ''' document is created.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        With CType(BCMainUI.GetObjectUIOtemp("O0005000", False), IExportUIO)

            If .ShowExistingDocument(BCObjectUIO.Fields("OIDR")) Then Exit Sub

            Dim templateOperOIDR As String = txtBRGroup.SelectedRow("DocumentExportTemplateOIDR").ToString

            If templateOperOIDR.Length < 9 Then
                templateOperOIDR = .TemplateSelect("O0201500", String.Empty, txtBRGroup.SelectedRow("DocumentExportTemplatesGroupOIDR").ToString, False)
            End If
            If templateOperOIDR.Length < 9 Then Exit Sub
            .CreateDocumentFromTemplate(templateOperOIDR, txtBRGroup.SelectedRow("DocumentExportGroupOIDR").ToString, BCObjectUIO, "O0201500", False, "", True)
        End With
    End Sub
End Class
