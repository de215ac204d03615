' A dialog where the user picks an account, an addressee type, an addressee and a date, then loads
' matching debt documents into a list view. On load, InitForm fills both combo boxes through
' BROper and restores the last choices saved in the Bookkeeping settings. Changing any choice
' saves it and clears the list, since the list would no longer match. Fill starts an asynchronous
' "GetDebtsByAccount" call whose table arrives through FillListview, Cancel stops that call, and
' Save closes the dialog with OK.
Imports BCBaseViews
Imports BCSystem2007
Imports BCViews
Imports DalriVan


Public Class broperDocumentDebtsDialog
    Inherits BCBaseViews.BCDialog

    ''' <summary>
    ''' Must be assigned before the form loads, because InitForm and every fetch go through it.
    ''' </summary>
    Public Property BROper As BROperUIO
    ''' <summary>
    ''' Seeds the date picker on load; after each fetch that starts without error it is overwritten
    ''' with the picker's date.
    ''' </summary>
    Public Property dataDebt As Date
    Public Property Account As String
    ''' <summary>
    ''' Kept so the account selection handler can read the Type column of the chosen row.
    ''' </summary>
    Private tblAccounts As DataTable

    Private Const conSettings_DebitSelect_PrimaryAccount = "Settings_DebitSelect_PrimaryAccount"
    Private Const conSettings_DebitSelect_Addressee = "Settings_DebitSelect_Addressee"
    ''' <summary>
    ''' The table from the last completed fetch; protected so derived dialogs can read it.
    ''' </summary>
    Protected tblRests As DataTable
    ''' <summary>
    ''' The running asynchronous command, kept so Cancel can stop it; reset to Nothing after a
    ''' cancel or a failed start.
    ''' </summary>
    Private sqlCmd As System.Data.SqlClient.SqlCommand

    Private Sub broperCoverDebtsView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.DesignMode Then Exit Sub
        Me.InitForm()
    End Sub

    ''' <summary>
    ''' Both combo boxes are bound before the list view and the handler calls, so the handlers see
    ''' bound data.
    ''' </summary>
    Public Overridable Sub InitForm()
        Me.dateDebts.Value = dataDebt
        prepareAccounts()
        prepareEnabledAddressee()
        prepareListView()
        ' Mono raises no SelectedValueChanged when ValueMember is set, so the bound choices are taken up here.
        cmbAccount_SelectedValueChanged(cmbAccount, EventArgs.Empty)
        cmbAddresseType_SelectedValueChanged(cmbAddresseType, EventArgs.Empty)
    End Sub

    Private Sub prepareAccounts()

        Dim res As BOResult = Me.BROper.Properties("GetAccountList")
        ' On an error code the combo stays unbound and the handlers exit because SelectedValue is
        ' Nothing.
        If res.ErrCode <> 0 Then Exit Sub

        Dim defaultAccount As String = BCSystem.BCSettings.GetBCSettings("Bookkeeping", conSettings_DebitSelect_PrimaryAccount, "")
        tblAccounts = res.Table

        cmbAccount.DataSource = res.Table
        cmbAccount.DisplayMember = "Preview"
        cmbAccount.ValueMember = "Account"

        ' Restores the saved account by moving the binding position of the same table the combo
        ' uses, so the combo selects that row; if no row matches, the default selection stays.
        If defaultAccount.Length > 0 Then
            Dim rows() As DataRow
            rows = tblAccounts.Select(String.Format("Account='{0}'", defaultAccount))
            If rows.Count > 0 Then
                cmbAccount.BindingContext(tblAccounts).Position = tblAccounts.Rows.IndexOf(rows(0))
            End If
        End If


    End Sub


    ''' <summary>
    ''' Fetches the addressee types from another object UI; if that object is missing or returns an
    ''' error, the combo stays empty.
    ''' </summary>
    Private Sub prepareEnabledAddressee()
        Dim brb As BCObjectUIO = Me.BROper.BCMainUI.GetObjectUI("O0201600")
        If brb Is Nothing Then Exit Sub
        Dim res As BOResult = brb.Properties("GetEnabledAddressee")
        If res.ErrCode <> 0 Then Exit Sub

        Dim str As String = BCSystem.BCSettings.GetBCSettings("Bookkeeping", conSettings_DebitSelect_Addressee, "")

        cmbAddresseType.DataSource = res.Table
        cmbAddresseType.DisplayMember = "Name"
        cmbAddresseType.ValueMember = "FOID"

        If str.Length > 0 Then
            Dim rows() As DataRow
            rows = res.Table.Select(String.Format("FOID='{0}'", str))
            If rows.Count > 0 Then
                cmbAddresseType.BindingContext(res.Table).Position = res.Table.Rows.IndexOf(rows(0))
            End If
        End If
    End Sub
    Private Sub cmbAccount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbAccount.KeyPress

    End Sub
    Private Sub cmbAccount_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbAccount.SelectedValueChanged
        Me.lvwBROpers.Items.Clear()
        If cmbAccount.SelectedValue Is Nothing Then Exit Sub

        Dim r As DataRow = (From r1 As DataRow In tblAccounts.Rows Where r1("Account").ToString = cmbAccount.SelectedValue.ToString).FirstOrDefault
        If r Is Nothing Then Exit Sub

        BCSystem.BCSettings.SaveBCSettings("Bookkeeping", conSettings_DebitSelect_PrimaryAccount, r("Account").ToString)

        ' A Type of "D" checks the debit option; any other value checks the credit option.
        optDebt.Checked = r("Type").ToString = "D"
        optKredit.Checked = Not optDebt.Checked

    End Sub
    Private Sub cmbAddresseType_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbAddresseType.SelectedValueChanged

        ' Values that are not strings, such as those seen while binding is still being set up, are
        ' ignored.
        If cmbAddresseType.SelectedValue Is Nothing OrElse Not TypeOf (cmbAddresseType.SelectedValue) Is String Then Exit Sub
        Dim addresse As String = CStr(cmbAddresseType.SelectedValue)

        BCSystem.BCSettings.SaveBCSettings("Bookkeeping", conSettings_DebitSelect_Addressee, addresse)
        ' The chosen type code decides which object UI the addressee selector searches.
        txtSAddressee.BCObjectUIO = BROper.BCMainUI.GetObjectUIO(addresse)

        Me.lvwBROpers.Items.Clear()
    End Sub
    Public Overridable Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Callback passed to PropertiesA; it stores the table, fills the list and stops the elapsed
    ''' timer started by Fill.
    ''' </summary>
    Protected Sub FillListview(tbl As DataTable)
        tblRests = tbl
        lvwBROpers.FillRows(tblRests)
        Me.BcElapsed.StopTimer()
    End Sub
    Private Function CreateParameters() As String
        Return String.Empty
    End Function
    Private Sub btnCancelFilling_Click(sender As Object, e As EventArgs) Handles btnCancelFilling.Click
        Me.CancelAsynchSQLCommand(sqlCmd)
        sqlCmd = Nothing
        Me.BcElapsed.StopTimer()
    End Sub
    Private Sub btnFill_Click(sender As Object, e As EventArgs) Handles btnFill.Click
        If cmbAccount.SelectedValue Is Nothing Then cmbAccount.SelectedIndex = 0


        ' The addressee's OIDR is preferred, with OID used when OIDR is empty.
        Dim addresse As String = Me.txtSAddressee.BCObjectUIO.OIDR
        If addresse.Length = 0 Then addresse = Me.txtSAddressee.BCObjectUIO.OID

        Dim debtSign As Integer = optDebt.Checked.ToInt
        ' When ToInt gives 0 because debit is unchecked, the sign becomes -1, so credit fetches
        ' pass -1.
        If debtSign = 0 Then debtSign = -1

        Me.BcElapsed.StartTimerWithDisabling(btnCancelFilling, Nothing)
        ' The parameter string is a leading 0, the quoted account, date and addressee, the sign,
        ' and 1 when chkRestSign is unchecked; apostrophes are doubled, so an account O'K is
        ' passed as 'O''K'.
        Dim reso = Me.BROper.PropertiesA("GetDebtsByAccount", String.Format("0,'{0}','{1}','{2}',{3},{4}", Replace(CStr(cmbAccount.SelectedValue), "'", "''"), Me.dateDebts.Value.ToUniversalSQLDateString, Replace(addresse, "'", "''"), debtSign, (Not chkRestSign.Checked).ToInt), Me, AddressOf FillListview)

        If reso.ErrCode <> 0 Then
            BCMainUI.MessageError(reso.ErrDescription)
            BCDialog.SetCursorDefault()
            Me.BcElapsed.StopTimer()
            sqlCmd = Nothing
            Exit Sub
        Else
            ' The returned command is kept so btnCancelFilling can stop this fetch.
            sqlCmd = reso.BCProperty
        End If

        ' Recorded only once a fetch has started without error, so callers read the account and
        ' date of the last fetch.
        Me.Account = CStr(cmbAccount.SelectedValue)
        Me.dataDebt = Me.dateDebts.Value

    End Sub

    Private Sub txtSAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSAddressee.AfterSelect
        Me.lvwBROpers.Items.Clear()
    End Sub

    Private Sub prepareListView()
        With Me.lvwBROpers
            .AddColumn("BRPropertiesShowString", "Adresatas", HorizontalAlignment.Left, 200)
            .AddColumn("Number", "Numeris", HorizontalAlignment.Left, 80)
            .AddColumn("BROperDate", "Data", HorizontalAlignment.Left, 80, True, "d")
            .AddColumn("FullSum", "Suma", HorizontalAlignment.Right, 80, True, "#0.00")
            .AddColumn("RestInBaseCurrency", "Likutis", HorizontalAlignment.Right, 80, True, "#0.00")
            .AddColumn("FCurrencyCode", "Valiuta", HorizontalAlignment.Left, 50)
            .AddColumn("FullSumCurr", "Suma valiuta", HorizontalAlignment.Right, 80, True, AddressOf ColumnCoverter_ZeroToSpace)
            .AddColumn("RestInCurrency", "Likutis valiuta", HorizontalAlignment.Right, 80, True, AddressOf ColumnCoverter_ZeroToSpace)
            .AddColumn("CurrencyRate", "Kursas", HorizontalAlignment.Right, 80, True, "#0.00############")
            .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 200)
        End With
    End Sub
    ''' <summary>
    ''' Hides zero amounts: 0 becomes an empty cell and 12.5 becomes "12.50".
    ''' </summary>
    Function ColumnCoverter_ZeroToSpace(ByVal Item As Object, ByVal Row As DataRow) As String
        If Item = 0 Then Return String.Empty
        Return String.Format("{0:#0.00}", Item)
    End Function
    Private Sub chkAll_Click(sender As Object, e As EventArgs) Handles chkAll.Click


        ' If any items are checked, all of them are unchecked; otherwise every item is checked.
        ' The checked items are copied to an array first because unchecking changes CheckedItems
        ' during the loop.
        If Me.lvwBROpers.CheckedItems.Count > 0 Then
            Dim i() As ListViewItem = (From i1 As ListViewItem In Me.lvwBROpers.CheckedItems).ToArray
            For Each i1 As ListViewItem In i
                i1.Checked = False
            Next
        Else
            For Each i As ListViewItem In Me.lvwBROpers.Items
                i.Checked = True
            Next
        End If

    End Sub

    ''' <summary>
    ''' A new date makes the loaded rests stale, so the list is cleared until Fill runs again.
    ''' </summary>
    Private Sub dateDebts_ValueChanged(sender As Object, e As EventArgs) Handles dateDebts.ValueChanged
        Me.lvwBROpers.Items.Clear()
    End Sub
End Class
