' Builds sale invoices from renter tax values for the month range in the date pickers, either for
' one client given through properties or for each client behind the selected list items.
' Generate_Click reads the minimum document sum and then picks one of those two paths. Both paths
' call GenerateInvoiceForClient, which loads the tax rows and opens a transaction. It then groups
' consecutive rows into document lines through AddNewDocumentItem and saves the document together
' with the tax rows and a link row. The running totals and StartDate are class fields shared by
' the grouping loop and AddNewDocumentItem, so a line must be emitted before they are reset.
Imports TradeUI
Imports DalriVan
Public Class frmGenerateInvoices
    Inherits BCBaseViews.BCDialog
    Public RenterAddressAreaOIDR As String
    Public RenterTaxOIDR As String

    ''' <summary>
    ''' Source of BCMainUI for every object lookup here; Load and both generation paths dereference
    ''' it, so it must be set before the form loads.
    ''' </summary>
    Private mvarBCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' A non-Nothing collection of list items, each with a DataRow in its tag, switches
    ''' Generate_Click to the multi-client path.
    ''' </summary>
    Private mvarSelectedItems As Object
    Private _CanCheckFirmLimit As Boolean = True
    Private _ClientOIDR As String
    Private _PayerOIDR As String
    Private _MunicipalityID As Integer
    Private boolCancel As Boolean
    ''' <summary>
    ''' Read from the MinYearTaxValue setting on each Generate click, with a default of 0. A
    ''' document whose total is below it is not saved, and when it is above 0, lines that round to a
    ''' zero sum are dropped.
    ''' </summary>
    Private decMinDocumentSum As Decimal

    ''' <summary>
    ''' DateFrom of the first row in the line being accumulated; it becomes the start date in each
    ''' line's comment.
    ''' </summary>
    Private StartDate As Date

    ''' <summary>
    ''' Per-line accumulators filled by the row loop and read by AddNewDocumentItem: summed Value,
    ''' summed Tariff and the number of months counted since the last line or tariff change.
    ''' </summary>
    Private TotalAmount As Decimal
    Private TotalTariff As Decimal
    Private TotalMounth As Decimal


    Public Overloads Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return mvarBCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            mvarBCObjectUIO = Value
        End Set
    End Property
    Public Property SelectedItems() As Object
        Get
            Return mvarSelectedItems
        End Get
        Set(ByVal Value As Object)
            mvarSelectedItems = Value
            If Value Is Nothing Then Exit Property
            If Value.Count = 0 Then Exit Property
        End Set
    End Property

    Public Property CanCheckFirmLimit() As Boolean
        Get
            Return _CanCheckFirmLimit
        End Get
        Set(ByVal value As Boolean)
            _CanCheckFirmLimit = value
        End Set
    End Property

    Public Property ClientOIDR() As String
        Get
            Return _ClientOIDR
        End Get
        Set(ByVal value As String)
            _ClientOIDR = value
        End Set
    End Property

    Public Property PayerOIDR() As String
        Get
            Return _PayerOIDR
        End Get
        Set(ByVal value As String)
            _PayerOIDR = value
        End Set
    End Property

    Public Property MunicipalityID() As Integer
        Get
            Return _MunicipalityID
        End Get
        Set(ByVal value As Integer)
            _MunicipalityID = value
        End Set
    End Property


    Private Sub frmGenerateInvoices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnSave.Enabled = True
        If Not Me.DesignMode Then
            ' The document group picker is bound to the object named by the DocumentGroup setting,
            ' so Save is enabled on load only if that setting yields a selected group.
            txtSDocumentGroup.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "DocumentGroup", "O1000200", DalriVan.IBCSettings.conSaveSettings.SaveDefault), False)
            dtpIvoiceDate.Value = Today
        End If
        btnSave.Enabled = txtSDocumentGroup.SelectedOIDR.Length > 0
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        ' The start picker is snapped to the first day of its month. If it then passes the end,
        ' the end moves to the last day of that same month, so the range always covers whole
        ' months.
        dtpFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpFrom.Value)
        If dtpFrom.Value > dtpTo.Value Then dtpTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpFrom.Value)
    End Sub

    ''' <summary>
    ''' This also runs when the pay date changes, which re-snaps dtpTo to the last day of its month.
    ''' </summary>
    Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged, dtpPayDate.ValueChanged
        dtpTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpTo.Value)

        If dtpFrom.Value > dtpTo.Value Then dtpFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpTo.Value)
    End Sub


    Private Sub Generate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        decMinDocumentSum = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "MinYearTaxValue", "0", DalriVan.IBCSettings.conSaveSettings.SaveDefault).ToDecimal
        If Not mvarSelectedItems Is Nothing Then
            ' A list of selected items takes precedence over the ClientOIDR, PayerOIDR and
            ' MunicipalityID properties.
            GenerateInvoicesForClienFromListViewCollection()
        Else
            GenerateInvoceFromProperties()
        End If
    End Sub
    Private Sub GenerateInvoceFromProperties()
        Dim DocumentGroupUIO As BCSystem2007.BCObjectUIO
        Dim DocumentGroupId As Integer
        Dim FirmUIO As BCSystem2007.BCObjectUIO
        btnSave.Enabled = False
        boolCancel = False

        ' With no document group object, Save is re-enabled and nothing is generated.
        DocumentGroupUIO = GetDocumentGroupUIO()
        If DocumentGroupUIO Is Nothing Then
            btnSave.Enabled = True
            Exit Sub
        End If
        DocumentGroupId = DocumentGroupUIO.Fields("ID")

        FirmUIO = Nothing
        ' The firm object is loaded only when the credit limit option is visible and checked. Its
        ' presence later makes the pay date come from the payer's limit days instead of the pay
        ' date picker.
        If gbPaymentDate.Visible AndAlso chkCreditLimit.Checked Then
            FirmUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", True)
        End If
        GenerateInvoiceForClient(ClientOIDR, PayerOIDR, MunicipalityID, DocumentGroupId, FirmUIO)
        boolOK = True
        Close()
    End Sub
    Private Function GenerateInvoiceForClient(ByVal ClientOIDR As String, ByVal PayerOIDR As String, _
                                              ByVal MunicipalityID As Integer, ByVal DocumentGroupId As Integer, ByVal FirmUIO As BCSystem2007.BCObjectUIO) As Boolean
        Dim bResult As Boolean
        Dim boolNewDoc As Boolean

        Dim DocumentsUIO As DocumentsUIO
        Dim ResDs As DataSet
        Dim drASum As Object, decAsum As Decimal
        Dim bRes As DalriVan.BOResult

        Dim drNewD As DataRow
        Dim dt As DataTable
        Dim drRef As DataRow
        Dim sqlRes As BCSystem2007.sqlTransactionResult
        Dim drVl As DataRow

        bResult = False
        DocumentsUIO = Nothing

        ' GetValidClients returns Nothing after showing an error and closing the form; Exit
        ' Function then returns False. A client with no tax rows counts as success, and no
        ' transaction is started.
        ResDs = GetValidClients(ClientOIDR)
        If ResDs Is Nothing Then Exit Function
        If ResDs.Tables(0).Rows.Count = 0 Then Return True

        sqlRes = BCSystem2007.BCMainUI.BeginTransaction(0)
        If sqlRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(sqlRes.ErrDescription)
            Return False
        End If

        bRes = BCObjectUIO.Properties("GetDocuments", "NONE", "RenterExportedInvoices")
        If bRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            BCSystem2007.BCMainUI.MessageError(bRes.ErrDescription)
            Exit Function
        End If
        dt = bRes.Ds.Tables(0)
        ' A DataTable can belong to only one DataSet, so it is detached before being added to
        ' ResDs. It is then saved with the tax rows and receives the link row.
        bRes.Ds.Tables.Remove(dt)
        ResDs.Tables.Add(dt)
        bRes = Nothing

        DocumentsUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIO("O1000100", "SALE", False)
        With DocumentsUIO
            .Fields("DocumentGroupID") = DocumentGroupId
            bRes = DocumentsUIO.TradeDocumentInicialization(dtpIvoiceDate.Value.ToShortDateString)
            If bRes.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                BCSystem2007.BCMainUI.MessageError(bRes.ErrDescription)
                Exit Function
            End If
            bRes = Nothing

            .Fields("AddresseeOIDR") = PayerOIDR
            ' PayDate equals the invoice date plus LimitDays from the first row of the payer's
            ' firm limit. For example, an invoice on the 1st with 30 limit days is due on the
            ' 31st. Otherwise the visible pay date picker is used with its time dropped.
            If CanCheckFirmLimit AndAlso Not FirmUIO Is Nothing Then
                bRes = FirmUIO.Properties("GetFirmLimit", String.Format("'{0}'", SqlText(PayerOIDR)))
                If bRes.ErrCode <> 0 Then
                    BCSystem2007.BCMainUI.RollbackTransaction(0)
                    BCSystem2007.BCMainUI.MessageError(bRes.ErrDescription)
                    Exit Function
                End If
                DocumentsUIO.Fields("PayDate") = dtpIvoiceDate.Value.AddDays(bRes.Ds.Tables(0).Rows(0).Item("LimitDays"))
                bRes = Nothing
            ElseIf dtpPayDate.Visible Then
                .Fields("PayDate") = CDate(dtpPayDate.Value.ToShortDateString)
            End If
        End With
        drRef = Nothing
        boolNewDoc = False
        ' The first row seeds drRef and StartDate. Because drRef is that same row on the first
        ' pass, no break test can fire there.
        With ResDs.Tables(0).Rows
            If .Count > 0 Then
                drRef = .Item(0)
                StartDate = drRef.Item("DateFrom")
            End If
        End With
        TotalTariff = 0
        TotalAmount = 0
        TotalMounth = 0
        bResult = False
        Dim hasPreviousRow As Boolean = False
        For Each drVl In ResDs.Tables(0).Rows
            ' With monthly periodicity, every row after the first closes the line before it, so
            ' each month becomes its own invoice line. hasPreviousRow is False only on the first
            ' row, where drRef is the same row as drVl.
            If drRef("PeriodicityByMonth") = 1 AndAlso hasPreviousRow Then
                'tikrinam mėnesį      
                'vienkartinis mokesčius sumuojame tik konkrečiame mėnesyje
                bResult = True
            Else
                ' A line closes when the previous row's month is a multiple of the periodicity and
                ' the current month is not, or when the value changes. With a periodicity of 3 and
                ' rows for January to April, only March (3 mod 3 = 0) followed by April (4 mod 3 =
                ' 1) breaks, so January to March form one line.
                If (CDec(drRef("DateFrom").Month) Mod CDec(drRef("PeriodicityByMonth")) = 0 AndAlso _
                    CDec(drVl("DateFrom").Month) Mod CDec(drVl("PeriodicityByMonth")) <> 0) OrElse ( _
                     drRef("Value") <> drVl("Value") _
                    ) Then
                    bResult = True
                End If
            End If



            ' A change of area tax also closes the line. The closed line is built from drRef and
            ' the totals gathered so far. The totals are then reset and the next line starts at
            ' the current row's date.
            If drRef("RenterAreaTaxId") <> drVl("RenterAreaTaxId") Or bResult Then
                AddNewDocumentItem(DocumentsUIO, drRef, drRef.IsNull("SumValueInInvoice"))
                bResult = False
                TotalAmount = 0
                TotalTariff = 0
                TotalMounth = 0
                StartDate = drVl("DateFrom")
            End If
            ' A tariff change restarts only the month count, not the summed amounts.
            ' AddNewDocumentItem then uses full-period pricing only if the months after the change
            ' equal the periodicity.
            If drRef!RenterTaxTariffId.ToString <> drVl!RenterTaxTariffId.ToString Then
                TotalMounth = 0
            End If
            TotalMounth = TotalMounth + 1
            TotalAmount += drVl("Value")
            TotalTariff += drVl("Tariff")
            ' Each tax row is stamped with the document's GUID, so saving ResDs ties these values
            ' to the new document.
            drVl("DocumentGUID") = DocumentsUIO.Fields("GUID")

            drRef = drVl

            hasPreviousRow = True
        Next drVl

        If Not drRef Is Nothing Then
            ' The loop only emits a line when the next row breaks it, so the last accumulated line
            ' is added here.
            AddNewDocumentItem(DocumentsUIO, drRef, drRef.IsNull("SumValueInInvoice"))
        End If

        ' If every line was dropped for rounding to zero, nothing is saved and the open
        ' transaction is committed empty.
        If DocumentsUIO.Ds.Tables("Sales").Rows.Count = 0 Then
            BCSystem2007.BCMainUI.CommitTransaction(0)
            Return True
        End If

        DocumentsUIO.CalculateAdditionalValues(DocumentsUIO.Ds.Tables("Sales"), False)
        drASum = DocumentsUIO.Ds.Tables("Sales").Compute("sum(SumA)+sum(VAT)", Nothing)
        decAsum = CDec(drASum)
        ' The document is skipped, and still counted as success, when SumA plus VAT over all lines
        ' is below the configured minimum.
        If decAsum < decMinDocumentSum Then
            BCSystem2007.BCMainUI.CommitTransaction(0)
            Return True
        End If

        drNewD = dt.Rows.Add()
        ' A MunicipalityID of 0 means none and is stored as DBNull.
        If MunicipalityID = 0 Then
            drNewD("MunicipalityID") = DBNull.Value
        Else
            drNewD("MunicipalityID") = MunicipalityID
        End If
        drNewD("DocumentGUID") = DocumentsUIO.Fields("GUID")
        ' The characters from index 8 on in ClientOIDR must form an integer, or CInt throws.
        drNewD("RenterClientId") = CInt(ClientOIDR.Substring(8))

        FinalPrepareDocument(DocumentsUIO, drRef.Item("ClientInternalCode"), drRef.Item("AddressId"), ResDs.Tables(0))
        bRes = DocumentsUIO.Save(ResDs)
        If bRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            BCSystem2007.BCMainUI.MessageError(bRes.ErrDescription)
            Return False
        End If
        bRes = Nothing
        BCSystem2007.BCMainUI.CommitTransaction(0)
        Return True
    End Function
    Protected Overridable Function GetValidClients(ByVal ClientOIDR As String) As DataSet
        Dim bRes As DalriVan.BOResult

        With Me.BCObjectUIO
            ' Parameters are the two picker dates, the literal 1, and the client, area and tax
            ' OIDRs, each quoted with embedded apostrophes doubled by SqlText.
            bRes = .Properties("GetValidClients", _
                               String.Format("'{0}','{1}','{2}',1,'{3}','{4}'", _
                                dtpFrom.Value.ToShortDateString, _
                                dtpTo.Value.ToShortDateString, _
                                SqlText(ClientOIDR), _
                                SqlText(RenterAddressAreaOIDR), _
                                SqlText(RenterTaxOIDR)), _
                               "RenterTaxValues")
            If bRes.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(bRes.ErrDescription)
                Me.Close()
                Exit Function
            End If
            Return bRes.Ds

        End With
    End Function

    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Overridable hook run just before Save, given the document, the last row's client code and
    ''' address, and all tax rows. It does nothing here.
    ''' </summary>
    Public Overridable Sub FinalPrepareDocument(ByVal DocumentUIO As DocumentsUIO, ByVal ClientInternalCode As Integer, ByVal AddressId As Integer, ByVal TaxValueTable As DataTable)
    End Sub

    Private Sub GenerateInvoicesForClienFromListViewCollection()
        Dim DocumentGroupUIO As BCSystem2007.BCObjectUIO
        Dim DocumentGroupId As Integer
        Dim FirmUIO As BCSystem2007.BCObjectUIO

        Dim strOldClID As String
        Dim dRow As DataRow
        Dim intMun As Integer
        Dim boolBreak As Boolean

        Dim listItem As Object

        DocumentGroupUIO = GetDocumentGroupUIO()
        If DocumentGroupUIO Is Nothing Then Exit Sub

        With pbCalculate
            .Visible = True
            .Value = 0
            ' The maximum leaves room for one step more than there are selected items.
            .Maximum = (mvarSelectedItems.Count + 1) * 10
        End With
        btnSave.Enabled = False
        boolCancel = False

        strOldClID = String.Empty
        DocumentGroupId = DocumentGroupUIO.Fields("ID")

        FirmUIO = Nothing
        If gbPaymentDate.Visible AndAlso chkCreditLimit.Checked Then
            FirmUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", True)
        End If

        For Each listItem In mvarSelectedItems
            dRow = listItem.tag
            lblInfo.Text = dRow.Item("ClientName")
            ' Consecutive items with the same ClientOIDR are invoiced once; only the immediately
            ' previous item is compared.
            If strOldClID <> dRow.Item("ClientOIDR") Then
                strOldClID = dRow.Item("ClientOIDR")
                intMun = 0
                If dRow.Table.Columns.Contains("MunicipalityID") Then
                    Integer.TryParse(dRow.Item("MunicipalityID").ToString, intMun)
                End If
                boolBreak = True
                ' On failure the user is asked whether to continue. No stops the whole run, while
                ' Yes runs GenerateInvoiceForClient again for the same client until it succeeds.
                Do While boolBreak
                    If Not GenerateInvoiceForClient(strOldClID, dRow.Item("PayerOIDR"), intMun, DocumentGroupId, FirmUIO) Then
                        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tęsti pranešimų kūrimą?") = Windows.Forms.DialogResult.No Then
                            Exit For
                        End If
                    Else
                        boolBreak = False
                    End If
                Loop
            End If
            pbCalculate.PerformStep()
            ' Processing pending messages keeps the form responsive between clients. boolCancel is
            ' checked right after, so the run stops once it has been set.
            Windows.Forms.Application.DoEvents()
            If boolCancel Then
                Exit For
            End If
        Next listItem
        boolOK = True
        Close()
    End Sub



    Protected Overridable Function GetDocumentGroupUIO() As BCSystem2007.BCObjectUIO
        Return mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(txtSDocumentGroup.SelectedOIDR, False)
    End Function

    ''' <summary>
    ''' With boolSumTariff (SumValueInInvoice null), the line takes the last row's Value as its
    ''' amount. It uses the full-period tariff, times factor if present, when the months counted
    ''' equal PeriodicityByMonth, and otherwise the summed tariff. Otherwise the summed amount is
    ''' rounded to the row's precision and priced at the row's single Tariff.
    ''' </summary>
    Public Overridable Function AddNewDocumentItem(ByVal DocumentUIO As DocumentsUIO, ByVal Row As DataRow, ByVal boolSumTariff As Boolean) As DataRow
        Dim decAmount As Decimal
        Dim decAmountm As Decimal
        Dim decPrice As Decimal

        If boolSumTariff Then
            decAmountm = Row.Item("Value")
            decAmount = Row.Item("Value")
            If Not Row.IsNull("TariffFullPeriod") And Row.Item("PeriodicityByMonth") = TotalMounth Then
                If Row.IsNull("factor") Then
                    decPrice = Row.Item("TariffFullPeriod")
                Else
                    decPrice = Row.Item("TariffFullPeriod") * Row.Item("factor")
                End If
            Else
                decPrice = TotalTariff
            End If
        Else
            decAmountm = BCSystem2007.BCFunctions.Round(TotalAmount, Row.Item("AmountPrecision"))
            decAmount = decAmountm
            decPrice = Row.Item("Tariff")
        End If


        ' Lines whose sum rounds to 0.00 are dropped and return Nothing, but only when a minimum
        ' document sum is configured.
        If decMinDocumentSum > 0 AndAlso BCSystem2007.BCFunctions.Round(decAmountm * decPrice, 2) = 0 Then
            Return Nothing
        End If

        Dim newD As System.Data.DataRow = DocumentUIO.AddDocumentItem(False)
        With newD
            .Item("AmountMeasure") = decAmountm
            .Item("Amount") = decAmount
            .Item("Price") = decPrice
            .Item("GoodId") = Row.Item("GoodId")
            .Item("MeasureId") = Row.Item("MeasureId")
            .Item("VatFactor") = DocumentUIO.Fields("VatFactor")
            ' The comment runs from the line's StartDate to the DateTo of the last row in the
            ' line.
            .Item("Comment") = String.Format("({0}-{1})", StartDate.ToShortDateString, Row.Item("DateTo").ToShortDateString)
        End With
        Return newD
    End Function

    Private Sub txtSDocumentGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDocumentGroup.AfterSelect
        ' Generation is allowed only for groups whose document type code is SALE.
        If txtSDocumentGroup.BCObjectUIO.Fields("DocumentTypeCode") <> "SALE" Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
        End If
    End Sub

    Private Sub txtSDocumentGroup_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSDocumentGroup.BCTreeViewNodeAdd

    End Sub

    Private Sub txtSDocumentGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSDocumentGroup.BCTreeViewNodeClick
        ' Only nodes of type GROUP can be selected; clicks on other nodes are cancelled.
        e.Cancel = Not e.Row.Item("OType").ToString.ToUpper = "GROUP"
    End Sub

    Private Sub dtpIvoiceDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpIvoiceDate.ValueChanged
        ' The pay date can never be set earlier than the invoice date.
        dtpPayDate.MinDate = dtpIvoiceDate.Value
    End Sub

    ''' <summary>
    ''' Checking the credit limit hides the manual pay date, so the firm limit decides the due date.
    ''' </summary>
    Private Sub chkCreditLimit_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreditLimit.CheckStateChanged
        lblPayTo.Visible = Not chkCreditLimit.Checked
        dtpPayDate.Visible = Not chkCreditLimit.Checked
    End Sub

End Class
