''' <summary>
''' Edits one debt adjustment record and its list of detail documents. On load, InitForm binds the
''' record row's fields to input controls, fills the document list with per-currency and
''' base-currency totals, and sets the buttons from the row's state and the user's insert, update
''' and delete rights. _localBROperAdjustmentUIO is the same object as BCObjectUIO under its
''' specific type, so the property setter must run before InitForm reads the group row, the details
''' table or the auto number. Edits pass through InputValidation, which shows the save buttons only
''' when the key fields are valid. Save, cancel, new and refresh each re-enter this cycle.
''' </summary>
Public Class BROperDebtAdjustmentView
    ''' <summary>
    ''' Typed view of BCObjectUIO, kept in step by the property setter; all access to the adjustment
    ''' group, the details dataset, numbering and detail preparation goes through it.
    ''' </summary>
    Private _localBROperAdjustmentUIO As BROperDebtAdjustmentUIO


    Private Sub View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitForm()
        ' The delete request handler is attached once here, so every delete request is cancelled
        ' whenever the user lacks the delete right.
        AddHandler RequestForDelete, AddressOf IsCanDelete
    End Sub
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = value

            ' The base-typed value is converted to the specific UIO type here, so only that type
            ' can be assigned to this view.
            _localBROperAdjustmentUIO = BCObjectUIO
        End Set
        Get
            Return MyBase.BCObjectUIO
        End Get
    End Property
    Private Sub InitForm()
        ' The flag stays set through all the binding below so that InputValidation ignores the
        ' conversions binding fires, and it is cleared only near the end.
        boolChanging = True

        ' A null or negative ID means an unsaved record, e.g. ID -1 is new and ID 17 is existing.
        boolNew = BCObjectUIO.Row.IsNull("ID") OrElse BCObjectUIO.Row.Item("ID") < 0

        btnNew.Enabled = Not boolNew AndAlso BCSystem2007.BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustments", "")

        ' For a new record the series is copied from the adjustment group first, so it is already
        ' on the row when GetAutoNumber(0) is called.
        If boolNew Then
            BCObjectUIO.Row.Item("Serija") = _localBROperAdjustmentUIO.BROperAjustrmentGroup.Row("Serija")
            _localBROperAdjustmentUIO.GetAutoNumber(0)
        End If

        If Not BCObjectUIO.Row.IsNull("SentDate") Then
            lblSentDate.Text = BCObjectUIO.Row.Item("SentDate").ToString
        End If

        ' The edit opened here is what btnCancel_Click rolls back with CancelEdit.
        BCObjectUIO.Row.BeginEdit()

        Dim dt As DataTable = BCObjectUIO.Row.Table
        txtSGroup.BindingObjectOID = "O0202500"
        BindControl(dt, txtSGroup, "BROperDebtAdjustmentGroupID", AddressOf InputValidation, "", "")
        BindControl(dt, txtSerija.TextBox, "Serija", AddressOf InputValidation, "", "")
        BindControl(dt, txtNumber.TextBox, "Number", AddressOf InputValidation, "", "")
        BindControl(dt, dtpDate.DateTimePicker, "Date", AddressOf InputValidation, "", "")

        ' The client can be picked only while the record is new; btnSave_Click locks it after
        ' saving.
        txtSClient.SelectEnable = boolNew
        txtSClient.HierarchyStartOIDR = _localBROperAdjustmentUIO.BROperAjustrmentGroup.Row.Item("ClientGroupOIDR").ToString
        txtSClient.HierarchyShow = True
        ' The binding OID is set before ClearForRebinding and BindControl so the rebinding uses
        ' it.
        txtSClient.BindingObjectOID = GetClientBindingOID()
        txtSClient.ClearForRebinding()
        BindControl(dt, txtSClient, "ClientOIDR", AddressOf InputValidation, "", "BindingObjectOIDR")

        ' The table may hold several rows, so the binding position is moved to this record's row;
        ' otherwise the controls would show whichever row is current.
        CType(Me, Control).BindingContext(BCObjectUIO.Row.Table).Position = BCObjectUIO.Row.Table.Rows.IndexOf(BCObjectUIO.Row)

        lvwDocuments_Fill()

        boolChanging = False

        ' Save buttons stay hidden until the first valid edit, while refresh is always enabled and
        ' print only for a saved record.
        ShowButtons(False)

        btnRefresh.Enabled = True

        btnPrint.Enabled = Not boolNew

    End Sub
    ''' <summary>
    ''' For a saved record the first eight characters of the stored ClientOIDR are reused. For a new
    ''' one the group's IsFirms flag decides: a group found with IsFirms false gives "O0001402", and
    ''' a missing group or IsFirms true gives "O0000100".
    ''' </summary>
    Private Function GetClientBindingOID() As String
        If Not boolNew Then
            Return BCObjectUIO.Row.Item("ClientOIDR").ToString.Substring(0, 8)
        End If

        Dim ClientGroup As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0202500", CType(BCObjectUIO.Row("BROperDebtAdjustmentGroupID"), Integer), False)
        If CBool(Not ClientGroup Is Nothing AndAlso Not ClientGroup.Row.Item("IsFirms")) Then
            Return "O0001402"
        Else
            Return "O0000100"
        End If
    End Function

    Private Sub lvwDocuments_Fill()
        ' Columns are created only on the first call; later calls, such as after Cancel re-runs
        ' InitForm, only refresh the rows. The refresh delegate lets the list reload itself
        ' through RefreshDetails.
        If lvwDocuments.Columns.Count = 0 Then
            lvwDocuments.AddColumn("DocumentName", My.Resources.BROper_DebtAdjustment_Detail_caption_Document, HorizontalAlignment.Left, 400, True, "")
            lvwDocuments.AddColumn("Date", My.Resources.BROper_DebtAdjustment_Detail_caption_Date, HorizontalAlignment.Left, 80, False, "d")
            lvwDocuments.AddColumn("Debt", My.Resources.BROper_DebtAdjustment_Detail_caption_Debt, HorizontalAlignment.Right, 100, False, AddressOf ColumnCoverter_NumberToString)
            lvwDocuments.AddColumn("CurrencyCodeD", My.Resources.BROper_DebtAdjustment_Detail_caption_Currency, HorizontalAlignment.Left, 60, False, "")
            lvwDocuments.AddColumn("OwnDebt", My.Resources.BROper_DebtAjustment_Detail_caption_OwnDebt, HorizontalAlignment.Right, 100, False, AddressOf ColumnCoverter_NumberToString)
            lvwDocuments.AddColumn("CurrencyCodeC", My.Resources.BROper_DebtAdjustment_Detail_caption_Currency, HorizontalAlignment.Left, 60, False, "")
            lvwDocuments.AddColumn("DebtBaseCurrency", My.Resources.BROper_DebtAdjustment_Detail_caption_Debt & "(" & BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency & ")", HorizontalAlignment.Right, 100, False, _
                                  AddressOf ColumnCoverter_NumberToString)
            lvwDocuments.AddColumn("OwnDebtBaseCurrency", My.Resources.BROper_DebtAjustment_Detail_caption_OwnDebt + "(" + BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency + ")", HorizontalAlignment.Right, 100, False, _
                                                              AddressOf ColumnCoverter_NumberToString)

            lvwDocuments.AddColumn("Comment", "", HorizontalAlignment.Left, 200, True, AddressOf ColumnCoverter_Comment)

            lvwDocuments.RefreshDelegate = AddressOf RefreshDetails
        End If
        RefreshDetails()
    End Sub
    ''' <summary>
    ''' A zero amount is shown blank, e.g. 0 gives "" and 12.5 gives "12.5".
    ''' </summary>
    Public Function ColumnCoverter_NumberToString(ByVal Item As Object, ByVal Row As DataRow) As String
        If Item = 0 Then
            Return String.Empty
        Else
            Return Item.ToString
        End If
    End Function
    Public Function ColumnCoverter_Comment(ByVal Item As Object, ByVal Row As DataRow) As String
        ' Rows whose IsDocumentExist is not 1 get the deleted-document message, and
        ' lvwDocuments_ItemAdd colours the same rows red.
        If Row("IsDocumentExist") = 1 Then
            Return String.Empty
        Else
            Return My.Resources.BROper_DebtAdjustment_Detail_message_DocumentDeleted
        End If
    End Function
    Private Sub lvwDocuments_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwDocuments.ItemAdd
        If e.Row.Item("IsDocumentExist") = 1 Then Return
        e.Item.ForeColor = Color.Red
    End Sub
    Private Sub RefreshDetails()
        ' An empty filter selects all detail rows, sorted by Date.
        Dim RowsDetail() As DataRow = _localBROperAdjustmentUIO.Ds.Tables("BROperDebtAdjustmentDetails").Select(String.Empty, "Date")
        lvwDocuments.FillRows(RowsDetail)

        ' With no detail rows, no total rows are added.
        If RowsDetail.Length = 0 Then Return

        ' Sums are grouped by currency separately for debt and own debt, since each has its own
        ' currency column. For example, debts EUR 10, USD 5 and EUR 2 give EUR 12 and USD 5.
        Dim debtoz = (From r In RowsDetail Group r By CurrencyCode = r("CurrencyCodeD").ToString Into Group Select CurrencyCode, Sum = Group.Sum(Function(dr As DataRow) CDec(dr("Debt")))).ToArray
        Dim owndebtoz = (From r In RowsDetail Group r By CurrencyCode = r("CurrencyCodeC").ToString Into Group Select CurrencyCode, Sum = Group.Sum(Function(dr As DataRow) CDec(dr("OwnDebt")))).ToArray

        ' The grand total adds the base-currency columns, so amounts in different currencies can
        ' be summed. It is shown in both the amount and base columns, labelled with the base
        ' currency.
        Dim SumDebt As Decimal = RowsDetail.Sum(Function(r As DataRow) CDec(r("DebtBaseCurrency")))
        Dim SumOwnDebt As Decimal = RowsDetail.Sum(Function(r As DataRow) CDec(r("OwnDebtBaseCurrency")))
        Dim lviTotal As ListViewItem = lvwDocuments.AddNewLI(True, My.Resources.Journals_Caption_Row_Total)


        lviTotal.SubItems("Debt").Text = SumDebt.ToString("#0.00")
        lviTotal.SubItems("CurrencyCodeD").Text = BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency
        lviTotal.SubItems("OwnDebt").Text = SumOwnDebt.ToString("#0.00")
        lviTotal.SubItems("CurrencyCodeC").Text = BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency

        lviTotal.SubItems("DebtBaseCurrency").Text = SumDebt.ToString("#0.00")
        lviTotal.SubItems("OwnDebtBaseCurrency").Text = SumOwnDebt.ToString("#0.00")

        ' One blue row is added per index up to the longer group list, and row i pairs the i-th
        ' debt currency with the i-th own-debt currency. For example, two debt currencies and one
        ' own-debt currency give two rows, the second with only debt filled. A sum of zero or less
        ' leaves its cells empty.
        Dim zCount As Integer = debtoz.Length
        If owndebtoz.Length > zCount Then zCount = owndebtoz.Length

        For i = 0 To zCount - 1
            lviTotal = lvwDocuments.AddNewLI(Color.Blue)
            If debtoz.Length > i Then
                Dim d = debtoz(i)
                If d.Sum > 0 Then
                    lviTotal.SubItems("Debt").Text = d.Sum.ToString("#0.00")
                    lviTotal.SubItems("CurrencyCodeD").Text = d.CurrencyCode
                End If
            End If
            If owndebtoz.Length > i Then
                Dim d = owndebtoz(i)
                If d.Sum > 0 Then
                    lviTotal.SubItems("OwnDebt").Text = d.Sum.ToString("#0.00")
                    lviTotal.SubItems("CurrencyCodeC").Text = d.CurrencyCode
                End If
            End If

        Next


    End Sub
    ''' <summary>
    ''' Called by every bound control on conversion and directly by RefreshDebts with Nothing
    ''' arguments, so sender and e are not used. It leaves the buttons unchanged while binding, or
    ''' when the user lacks the insert right (new record) or the update right (existing record).
    ''' Otherwise group, client and number must all be valid for the save buttons to show.
    ''' </summary>
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Return
        If boolNew Then
            If Not BCSystem2007.BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustments", "") Then Return
        ElseIf Not BCSystem2007.BCSystem.BCSecurity.IsUpdate("CBROperDebtAdjustments", "") Then
            Return
        End If

        If Not txtSGroup.IsValid OrElse _
                     Not txtSClient.IsValid OrElse _
                     Not txtNumber.IsValid Then
            ShowButtons(False)
            Return
        End If

        btnRefresh.Enabled = True
        ShowButtons(True)

    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The new-state is captured before Save so that a freshly inserted record is re-read with
        ' Read(False) afterwards.
        Dim boolWasNew As Boolean = boolNew

        ' Series and number are joined by a space and trimmed, e.g. "AB" and "15" give "AB 15".
        If Not Save((CType(txtSerija.TextBox, TextBox).Text & " " & CType(txtNumber.TextBox, TextBox).Text).Trim, Nothing) Then Return
        If boolWasNew Then BCObjectUIO.Read(False)
        txtSClient.SelectEnable = False

        btnNew.Enabled = Not boolNew AndAlso BCSystem2007.BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustments", "")

        btnPrint.Enabled = Not boolNew

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The row edit opened in InitForm and all detail table changes are discarded; InitForm
        ' then rebinds and opens a fresh edit.
        BCObjectUIO.Row.CancelEdit()
        BCObjectUIO.Ds.Tables("BROperDebtAdjustmentDetails").RejectChanges()
        InitForm()
    End Sub
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim _newUIO As BCSystem2007.BCObjectUIO
        ' A new record inherits the current group and date. The old OIDR is kept before switching
        ' so the desktop can refresh the previous object, and assigning through Me.BCObjectUIO
        ' keeps the typed field in step.
        _newUIO = MyBase.BCObjectUIO.GetBCObject(String.Empty)
        If _newUIO Is Nothing Then Exit Sub

        'Pavyko sukurti naują objektą
        _newUIO.Row("BROperDebtAdjustmentGroupID") = MyBase.BCObjectUIO.Row("BROperDebtAdjustmentGroupID")
        _newUIO.Row("Date") = MyBase.BCObjectUIO.Row("Date")

        _newUIO.Preview = My.Resources.BROper_DebtAdjustment_mnu_New
        boolNew = True

        Dim LastObjectr As String = MyBase.BCObjectUIO.OIDR
        Me.BCObjectUIO = _newUIO
        InitForm()
        Me.ToolTipText = String.Empty
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(LastObjectr)

    End Sub
    Private Sub IsCanDelete(ByVal Sender As Object, ByVal e As BCViews.BCBaseUC.BCDeleteEventArgs)
        e.Cancel = Not BCSystem2007.BCSystem.BCSecurity.IsDelete("CBROperDebtAdjustments", "")
    End Sub
    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        If e.Row Is Nothing Then Return
        ' Nodes whose OIDR starts with "O0202600" are kept out of the group picker; a node without
        ' a row is left alone.
        If e.Row.Item("OIDR").ToString.StartsWith("O0202600") Then e.Cancel = True
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshDebts()
    End Sub
    Private Sub RefreshDebts()
        SetCursorWait()

        ' On a nonzero error code the message is shown and the list is left as it was. On success
        ' the list is redrawn and InputValidation re-run so the save buttons can appear for the
        ' changed details.
        Dim res As DalriVan.BOResult = _localBROperAdjustmentUIO.prepareDetails()
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            SetCursorDefault()
            Return
        End If

        SetCursorDefault()

        RefreshDetails()
        InputValidation(Nothing, Nothing)
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        'Exporto modulis
        Dim ExportUIO As DalriVan.IExportUIO = BCMainUI.GetObjectUIOtemp("O0005000", True)

        ' The group's own template is used when its OIDR has at least 9 characters and it loads a
        ' row. Otherwise the user picks one from the group's template folder, which defaults to
        ' "O0005000" & "T".
        Dim TemplateOIDR As String = _localBROperAdjustmentUIO.BROperAjustrmentGroup.Row("DocumentExportTemplateOIDR").ToString
        Dim objectTemplate As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)

        Dim TemplateGroupOIDR As String = _localBROperAdjustmentUIO.BROperAjustrmentGroup.Row("DocumentExportTemplatesGroupOIDR").ToString
        If TemplateGroupOIDR.Length = 0 Then TemplateGroupOIDR = "O0005000" & "T"

        'Jei šablonas nepasirinktas arba pasirinktas, bet nurodytas aplankas neegzistuoja, 
        If TemplateOIDR.Length < 9 OrElse objectTemplate.Row Is Nothing Then
            TemplateOIDR = ExportUIO.TemplateSelect("O0202600", String.Empty, TemplateGroupOIDR, False)
            objectTemplate = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)
        End If
        ' If no usable template is chosen, nothing is exported.
        If TemplateOIDR.Length < 9 Then Exit Sub
        If objectTemplate.Row Is Nothing Then Exit Sub

        If objectTemplate.Row Is Nothing Then objectTemplate = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)
        If objectTemplate.Row Is Nothing Then Exit Sub

        ' The document is built from the template using this record and its Preview text.
        ExportUIO.CreateDocumentFromTemplate(TemplateOIDR, String.Empty, BCObjectUIO, "O0202600", True, BCObjectUIO.Preview, False)

    End Sub
End Class
