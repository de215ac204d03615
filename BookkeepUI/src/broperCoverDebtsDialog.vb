' Builds bookkeeping entries that close the checked debt rows of the inherited debts dialog
' against a chosen correspondent account. InitForm loads the last correspondent account from local
' settings, and each new selection in the account picker saves it back and toggles Save. On Save,
' prepareBroper gathers the DataRow tags of the checked list items and passes each to addBRforRow.
' That method appends one entry, or two when the remaining base-currency amount is zero, to the
' BROper record table before the base save runs.
Imports BCViews
Imports BCSystem2007
Imports BCSystem2007.BC
Imports DalriVan

Public Class broperCoverDebtsDialog
    Inherits broperDocumentDebtsDialog

    ''' <summary>
    ''' Key in the "Bookkeeping" local settings section that holds the correspondent account; it is
    ''' read in InitForm and written after each selection.
    ''' </summary>
    Private Const conSettings_DebitSelect_CorrAccount = "Settings_DebitSelect_CorrAccount"

    Private Shared priviousSelecteCorrespoondentAccout As String = ""

    Public Overrides Sub InitForm()
        ' The debt date is set before MyBase.InitForm so the base initialisation sees it.
        MyBase.dataDebt = #12/31/2014#
        MyBase.InitForm()
        Dim sBKCorrAccount As String
        sBKCorrAccount = BCSystem.BCSettings.GetBCSettings("Bookkeeping", conSettings_DebitSelect_CorrAccount, "", IBCSettings.conSaveSettings.conSaveLocally)
        ' Stored values shorter than eight characters, including the empty default, fall back to a
        ' fixed account code; the same code is used when the stored one resolves to no object.
        If sBKCorrAccount.Length < 8 Then
            sBKCorrAccount = "O0200400"
        End If
        txtSCorrespoondentAccout.BCObjectUIO = BCSystem.MainUI.GetObjectUIO(sBKCorrAccount)
        If txtSCorrespoondentAccout.BCObjectUIO Is Nothing Then
            txtSCorrespoondentAccout.BCObjectUIO = BCSystem.MainUI.GetObjectUIO("O0200400")
        End If
        ' Save stays disabled until the picker holds a valid account.
        Me.btnSave.Enabled = txtSCorrespoondentAccout.IsValid
    End Sub

    Public Overrides Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With nothing checked, no entries are built and the base save is not called.
        If Me.lvwBROpers.CheckedItems.Count = 0 Then Exit Sub
        prepareBroper()
        MyBase.btnSave_Click(sender, e)
    End Sub

    Private Sub txtSCorrespoondentAccout_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSCorrespoondentAccout.AfterSelect
        Me.btnSave.Enabled = Me.txtSCorrespoondentAccout.IsValid
        BCSystem.BCSettings.SaveBCSettings("Bookkeeping", conSettings_DebitSelect_CorrAccount, txtSCorrespoondentAccout.SelectedOIDR, IBCSettings.conSaveSettings.conSaveLocally)
    End Sub

    Private Sub prepareBroper()
        ' Each list item's Tag must hold its DataRow; the rows are copied to an array before any
        ' entries are added.
        Dim checkedItems() As DataRow = (From item As Windows.Forms.ListViewItem In Me.lvwBROpers.CheckedItems Select CType(item.Tag, DataRow)).ToArray
        Dim pAccount As String = CType(Me.cmbAccount.SelectedValue, String)
        ' Relies on a selected object whose row has an "Account" column.
        Dim corrAccount As String = CType(Me.txtSCorrespoondentAccout.SelectedObject.Row("Account"), String)
        Dim IsAccountDebit As Boolean = (Me.optDebt.Checked)
        For Each checkedItem As DataRow In checkedItems
            addBRforRow(checkedItem, pAccount, corrAccount, IsAccountDebit, Me.txtComment.TextBox.Text)
        Next
    End Sub

    ''' <summary>
    ''' The side that primaryAccount lands on depends on IsAccountDebit and the sign of
    ''' restInBaseCurrency. The source row is modified, because its restInBaseCurrency is
    ''' overwritten in the zero case.
    ''' </summary>
    Private Sub addBRforRow(ByVal row As DataRow, ByVal primaryAccount As String, ByVal corrAccount As String, ByVal IsAccountDebit As Boolean, ByVal comment As String)

        Dim newbrRow As DataRow = BROper.BROperBRRecord.Add
        Dim sign As BROperRecord.enumSign
        Dim accountCurrencyisForeign As Boolean
        ' The currency counts as foreign when the row's currency code differs from the application
        ' base currency.
        accountCurrencyisForeign = Not (row("FCurrencyCode").ToString = BROper.BCSettings.ApplicationSettings.BaseCurrency)

        ' A zero rest still produces entries: a 0.01 entry on the account's own side with zero
        ' currency amounts. The rest is then set to 0.01, so the entry below posts 0.01 the
        ' opposite way. With IsAccountDebit True, the first entry debits primary and credits corr,
        ' and the second reverses this.
        If row("restInBaseCurrency") = 0 Then
            newbrRow("SumA") = 0.01
            newbrRow("DateD") = dateDebts.Value
            If IsAccountDebit Then
                newbrRow("AccountD") = primaryAccount
                sign = BROperRecord.enumSign.SignDebet
                newbrRow("AccountC") = corrAccount
            Else
                newbrRow("AccountC") = primaryAccount
                sign = BROperRecord.enumSign.SignCredit
                newbrRow("AccountD") = corrAccount
            End If
            BROper.BROperBRRecord().PropertyAdd(newbrRow, row("BRPropertiesFOIDR"), row("BRPropertiesShowString"), sign)
            BROper.BROperBRRecord().PropertyAdd(newbrRow, row("OIDR"), row("Number"), sign)
            If accountCurrencyisForeign Then
                If sign = BROperRecord.enumSign.SignDebet Then
                    newbrRow("CurrencyRateD") = row("CurrencyRate")
                Else
                    newbrRow("CurrencyRateC") = row("CurrencyRate")
                End If
                BROper.BROperBRRecord.CurrencyAdd(newbrRow, sign, row("FCurrencyCode").ToString, 0, 0, 0)
            End If
            newbrRow("Info") = comment
            newbrRow("VATTariff") = DBNull.Value
            newbrRow("VATFlag") = 0
            newbrRow("TradeOperationType") = DBNull.Value
            newbrRow("VATIndication") = 0
            newbrRow("RestoringSign") = enumTradeOperationCommonType.conStandard
            newbrRow.EndEdit()
            row("restInBaseCurrency") = newbrRow("SumA")
            newbrRow = BROper.BROperBRRecord.Add
        End If

        ' SumA is the absolute rest and the sign picks only the direction. A positive rest puts
        ' primaryAccount opposite its IsAccountDebit side, and a negative rest puts it on that
        ' side.
        newbrRow("SumA") = Math.Abs(row("restInBaseCurrency"))
        newbrRow("DateD") = dateDebts.Value
        If row("restInBaseCurrency") > 0 Then
            If IsAccountDebit Then
                newbrRow("AccountD") = corrAccount
                newbrRow("AccountC") = primaryAccount
                sign = BROperRecord.enumSign.SignCredit
            Else
                newbrRow("AccountD") = primaryAccount
                sign = BROperRecord.enumSign.SignDebet
                newbrRow("AccountC") = corrAccount
            End If
        Else
            If IsAccountDebit Then
                newbrRow("AccountD") = primaryAccount
                sign = BROperRecord.enumSign.SignDebet
                newbrRow("AccountC") = corrAccount
            Else
                newbrRow("AccountD") = corrAccount
                newbrRow("AccountC") = primaryAccount
                sign = BROperRecord.enumSign.SignCredit
            End If
        End If
        BROper.BROperBRRecord().PropertyAdd(newbrRow, row("BRPropertiesFOIDR"), row("BRPropertiesShowString"), sign)
        BROper.BROperBRRecord().PropertyAdd(newbrRow, row("OIDR"), row("Number"), sign)
        If accountCurrencyisForeign Then
            ' The rate is foreign units per base unit, rounded to eight places, and backCrate is
            ' its inverse. For example, RestInCurrency -200 with SumA 400 gives CRate 0.5 and
            ' backCrate 2.
            Dim CRate As Decimal = DalriVan.Extensions.RoundDecimal(Math.Abs(row("RestInCurrency")) / (newbrRow("SumA")), 8)
            Dim backCrate As Decimal
            ' A zero foreign rest makes CRate 0, so the inverse is set to 0 instead of dividing by
            ' zero.
            If row("RestInCurrency") = 0 Then
                backCrate = 0
            Else
                backCrate = 1 / CRate
            End If
            BROper.BROperBRRecord.CurrencyAdd(newbrRow, sign, row("FCurrencyCode").ToString, Math.Abs(row("RestInCurrency")), backCrate, CRate)
        End If
        newbrRow("Info") = comment
        newbrRow("VATTariff") = DBNull.Value
        newbrRow("VATFlag") = 0
        newbrRow("TradeOperationType") = DBNull.Value
        newbrRow("VATIndication") = 0
        newbrRow("RestoringSign") = enumTradeOperationCommonType.conStandard
        newbrRow.EndEdit()

    End Sub

End Class
