' Edits one currency record and lists its dated exchange rates for a chosen period. On load,
' InitForm binds the record's fields to the controls and sets the fixed-rate controls, the
' base-currency lock and the rate list. The boolChanging flag is raised during binding so that
' InputValidation and the fixed-rate checkbox handler do nothing until setup ends. The rates are
' read into tblCurrencyRates, which the list view shows and which the rate dialog and deletion
' both work on; after each change the list is reloaded from the source. Record saving goes through
' btnSave_Click, and rate edits go through EditRate or the context menu.
Imports BCViews.Events
Imports BCBaseViews
Imports DalriVan
Imports DalriVan.BOResult
Imports System.ComponentModel

Public Class CurrencyView
    Inherits BCViews.BCBaseUC
    Private tblCurrencyRates As DataTable

    ''' <summary>
    ''' InitForm is started through RunWorkerAsync, and IsCanDelete is hooked to the base view's
    ''' delete request so that it can veto deletion.
    ''' </summary>
    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RunWorkerAsync(AddressOf InitForm, Nothing, False)
        AddHandler RequestForDelete, AddressOf IsCanDelete
    End Sub

    ''' <summary>
    ''' Also used by Cancel and New to rebuild the form. BeginEdit opens an edit that btnSave_Click
    ''' ends with EndEdit and btnCancel_Click rolls back with CancelEdit.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True
        boolNew = BCObjectUIO.Row.IsNull("ID")
        btnNew.Enabled = (Not boolNew AndAlso BCSystem2007.BCSystem.BCSecurity.IsInsert("CCurrency", ""))

        BCObjectUIO.Row.BeginEdit()

        With BCObjectUIO.Row
            BindControl(.Table, txtCode.TextBox, "Code", AddressOf InputValidation, "", "")
            BindControl(.Table, chkActive, "Active", AddressOf InputValidation, "", "")
            BindControl(.Table, txtCountry.TextBox, "State", AddressOf InputValidation, "", "")
            ' With EUR as the base currency the box edits FixedCurrencyRate, and otherwise it
            ' edits FixedRate.
            Dim FixedRateColumn As String = "FixedCurrencyRate"
            If BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency <> "EUR" Then FixedRateColumn = "FixedRate"
            BindControl(.Table, txtFixedRate.TextBox, FixedRateColumn, AddressOf InputValidation, "", "")

            BindControl(.Table, cmbGenderCurrency, "GenderCurr", AddressOf InputValidation, "", "")
            BindControl(.Table, txtOneCurrency, "OneCurr", AddressOf InputValidation, "", "")
            BindControl(.Table, txtTwoCurrency, "TwoCurr", AddressOf InputValidation, "", "")
            BindControl(.Table, txtTenCurrency, "TenCurr", AddressOf InputValidation, "", "")

            BindControl(.Table, cmbGenderSmallCurrency, "GenderSmall", AddressOf InputValidation, "", "")
            BindControl(.Table, txtOneSmallCurrency, "OneSmall", AddressOf InputValidation, "", "")
            BindControl(.Table, txtTwoSmallCurrency, "TwoSmall", AddressOf InputValidation, "", "")
            BindControl(.Table, txtTenSmallCurrency, "TenSmall", AddressOf InputValidation, "", "")

            ' Moves the binding manager to this record's row so the bound controls show it rather
            ' than the table's first row.
            BindingContext(.Table).Position = BCObjectUIO.Row.Table.Rows.IndexOf(BCObjectUIO.Row)
        End With

        ' An existing record counts as fixed-rate only when its bound fixed rate is above zero.
        Me.chkFixedRate.Checked = (Not boolNew AndAlso Me.txtFixedRate.NumericValue > 0)

        disableFieldsForBaseCurrency()
        Me.txtFixedRate.ReadOnlyTextBox = Not chkFixedRate.Checked

        lvwCurrencyRates_Fill()
        boolChanging = False

        ShowButtons(False)
    End Sub

    ''' <summary>
    ''' Columns and the refresh delegate are set up only on the first call, so later calls from a
    ''' period change just reload the rows.
    ''' </summary>
    Private Sub lvwCurrencyRates_Fill()
        If Me.lvwCurrencyRates.Columns.Count = 0 Then
            lvwCurrencyRates.AddColumn("DateD", "Data", HorizontalAlignment.Left, 120, False, "d")
            lvwCurrencyRates.AddColumn("CurrencyRate", "Kursas", HorizontalAlignment.Right, 700, True, AddressOf ColumnCoverter_Rate)
            lvwCurrencyRates.RefreshDelegate = AddressOf RefreshCurrencyRates
        End If

        RefreshCurrencyRates()
    End Sub

    ''' <summary>
    ''' Formats with six to seven decimals; for example 3.4528 shows as 3.452800. With LTL as the
    ''' base currency the value comes from the Rate column, and otherwise from currencyRate.
    ''' </summary>
    Public Function ColumnCoverter_Rate(ByVal Item As Object, ByVal Row As DataRow) As String
        If BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "LTL" Then
            Return String.Format("{0:#0.000000#}", Row.Item("Rate"))
        Else
            Return String.Format("{0:#0.000000#}", Row.Item("currencyRate"))
        End If
    End Function

    Private Sub RefreshCurrencyRates()
        SetCursorWait()
        ' Passes the record's OIDR and the period's start and end dates as one quoted,
        ' comma-separated argument string.
        With BCObjectUIO.Properties("GetCurrencyRates", String.Format("'{0}','{1}','{2}'", BCObjectUIO.OIDR, RatePeriod.DateFrom.Value.ToUniversalSQLDateString(""), RatePeriod.DateTo.Value.ToUniversalSQLDateString("")))
            ' On error the message is shown and the table and list keep their previous contents.
            If .ErrCode <> BOErrorType.success Then
                BCSystem2007.BCMainUI.MessageError(.ErrDescription)
                SetCursorDefault()
                Exit Sub
            End If
            SetCursorDefault()

            tblCurrencyRates = .Table
            tblCurrencyRates.TableName = "DayRate"
        End With
        ' Shows the rows newest first by DateD.
        lvwCurrencyRates.FillRows(tblCurrencyRates.Select(String.Empty, "DateD desc"))
    End Sub

    Private Sub RatePeriod_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RatePeriod.ValueChanged
        lvwCurrencyRates_Fill()
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Skipped while the form is being filled, so binding does not turn the Save and Cancel
        ' buttons on.
        If boolChanging Then Exit Sub

        If Not BCSystem2007.BCSystem.BCSecurity.IsPermission("CCurrency", "") Then Exit Sub

        ' Save and Cancel are offered only when each of these inputs is valid.
        ShowButtons(txtCode.IsValid AndAlso txtCountry.IsValid AndAlso txtOneCurrency.IsValid AndAlso txtTwoCurrency.IsValid AndAlso txtTenCurrency.IsValid AndAlso txtFixedRate.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        BCObjectUIO.Row.EndEdit()

        ' Stores the inverse of the fixed rate, rounded to nine places. For example, a
        ' FixedCurrencyRate of 4 gives a FixedRate of 0.25.
        If BCObjectUIO.BCSettings.ApplicationSettings.IsCurrencyRateMustBeDividing AndAlso chkFixedRate.Checked = True Then
            BCObjectUIO.Row.Item("FixedRate") = CDec(1 / BCObjectUIO.Row.Item("FixedCurrencyRate")).RoundDecimal(9)
        End If

        Save(Me.txtCode.TextBox.Text, Nothing)
        ' Saving can give the record an ID, so the base-currency lock and the New button are
        ' rechecked afterwards.
        disableFieldsForBaseCurrency()
        btnNew.Enabled = (Not boolNew AndAlso BCSystem2007.BCSystem.BCSecurity.IsInsert("CCurrency", ""))

    End Sub

    ''' <summary>
    ''' For a saved base currency, the code and active flag are locked and the fixed rate can only
    ''' be changed if one is already set. Other records get all of these controls back.
    ''' </summary>
    Private Sub disableFieldsForBaseCurrency()
        If (Not BCObjectUIO.Row.IsNull("ID") AndAlso BCObjectUIO.Row.Item("BaseCurrency") = 1) Then
            Me.txtCode.ReadOnlyTextBox = True
            Me.chkActive.Enabled = False
            Me.chkFixedRate.Enabled = Me.txtFixedRate.NumericValue > 0
            lblBaseCurrency.Visible = True
            Me.txtFixedRate.ReadOnlyTextBox = Not Me.chkFixedRate.Checked
        Else
            Me.txtCode.ReadOnlyTextBox = False
            Me.chkActive.Enabled = True
            Me.chkFixedRate.Enabled = True
            lblBaseCurrency.Visible = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Puts the row back to its values from BeginEdit, and then InitForm rebinds the controls
        ' and opens a new edit.
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' If no new object is returned, the current record stays as it is.
        Dim BCO As BCSystem2007.BCObjectUIO = BCObjectUIO.GetBCObject(String.Empty)
        If BCO Is Nothing Then Exit Sub

        boolNew = True

        Dim PrevOIDR As String = BCObjectUIO.OIDR
        BCObjectUIO = BCO

        InitForm()

        ToolTipText = String.Empty

        ' Passes both the old and new identifiers so the desktop entry for the previous record can
        ' be refreshed.
        RaiseEventRefreshObjectOnDesktop(PrevOIDR, BCO.OIDR)

    End Sub

    Private Sub mnuMain_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMain.Opening
        ' New rates need a saved record that is not the base currency. Editing also needs a
        ' selected row, but deleting needs only a selection.
        mnuNew.Enabled = Not BCObjectUIO.Row.IsNull("ID") AndAlso BCObjectUIO.Row.Item("BaseCurrency") <> 1
        mnuEdit.Enabled = lvwCurrencyRates.SelectedItems.Count > 0 AndAlso BCObjectUIO.Row.Item("BaseCurrency") <> 1
        mnuDelete.Enabled = (lvwCurrencyRates.SelectedItems.Count > 0)
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        EditRate(Nothing)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If BCSystem2007.BCMainUI.MessageExclamationQuery(String.Format(My.Resources.Resources.con_Q_Delete, String.Empty, String.Empty), MessageBoxButtons.OKCancel) <> DialogResult.OK Then Exit Sub

        ' The list item's Tag holds its DataRow. Deleting marks that row, and the whole table is
        ' then saved so the deletion reaches the source.
        CType(lvwCurrencyRates.SelectedItems(0).Tag, DataRow).Delete()
        SetCursorWait()
        With BCObjectUIO.BCMainUI.SaveProperties(tblCurrencyRates, "")
            If .ErrCode <> BOErrorType.success Then
                BCSystem2007.BCMainUI.MessageError(.ErrDescription)
                SetCursorDefault()
                Exit Sub
            End If
        End With
        SetCursorDefault()

        RefreshCurrencyRates()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditRate(CType(lvwCurrencyRates.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub lvwCurrencyRates_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwCurrencyRates.DoubleClick
        If lvwCurrencyRates.SelectedItems.Count = 0 Then Exit Sub
        EditRate(CType(lvwCurrencyRates.SelectedItems(0).Tag, DataRow))
    End Sub

    ''' <summary>
    ''' A row of Nothing means a new rate. The dialog gets the shared table and the parent record,
    ''' and the list is reloaded unless the dialog was cancelled.
    ''' </summary>
    Private Sub EditRate(ByVal row As DataRow)
        Dim ObjView1 As New CurrencyRateView
        ObjView1.Row = row
        ObjView1.ParentRow = BCObjectUIO.Row
        ObjView1.TableSource = tblCurrencyRates
        ObjView1.BCObjectUIO = BCObjectUIO
        Dim dlgResult As DialogResult = ObjView1.ShowDialog()
        ObjView1.Dispose()
        If dlgResult = DialogResult.Cancel Then Exit Sub
        RefreshCurrencyRates()
    End Sub

    Private Sub IsCanDelete(ByVal Sender As Object, ByVal e As BCDeleteEventArgs)
        ' Deletion is blocked without delete permission, and the base currency can never be
        ' deleted.
        e.Cancel = Not BCSystem2007.BCSystem.BCSecurity.IsDelete("CCurrency", "")
        If Not e.Cancel Then e.Cancel = BCObjectUIO.Row.Item("BaseCurrency") = 1
    End Sub

    Private Sub chkFixedRate_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFixedRate.CheckStateChanged
        If boolChanging Then Exit Sub
        ' Unchecking makes the rate read-only, allows it to be empty and resets it to 0.
        ' InputValidation then updates the buttons for the change.
        Me.txtFixedRate.ReadOnlyTextBox = Not Me.chkFixedRate.Checked
        Me.txtFixedRate.IsCanBeEmpty = Me.txtFixedRate.ReadOnlyTextBox
        If Not chkFixedRate.Checked Then
            Me.txtFixedRate.NumericValue = 0
        End If
        InputValidation(Nothing, Nothing)
    End Sub

End Class
