' Filter panel for a journal report that fills its pickers and currency list, restores control
' states from saved report parameters, and writes them back when the parent settings form
' confirms. On Load, Init binds the account and addressee pickers, loads currencies, then restores
' from ReportFilters if any exist. The OK handler then writes parameter slots 2 through 8 in a
' fixed order. Each Update* method and fillControlsfromParameters must agree on slot numbers and
' value encodings, because one reads back what the other stores.
Imports System.Data
Imports BCSystem2007
Imports BCReport3UI

Public Class ucMainJournalFilter
    Inherits ucBaseFilter
    Implements BCReport3UI.ICommonSettings

    Public BCObjectUIO As CommonJournalUIO
    ''' <summary>
    ''' Indexed by a checkbox CheckState: Unchecked (0) gives the No caption, Checked (1) gives Yes.
    ''' </summary>
    Private YesOrNo() As String = {My.Resources.Resources.con_ColumnSettings_No, _
                                 My.Resources.Resources.con_ColumnSettings_Yes}

    ''' <summary>
    ''' Always reports every required value as set; assignments are ignored.
    ''' </summary>
    Public Property IsAllRequiredValueSetted() As Boolean Implements ICommonSettings.IsAllRequiredValueSetted
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            Return
        End Set
    End Property

    Private Sub ucMainJournalFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Init()
        ' Parameters are written back only through this subscription, so without a ParentControl
        ' nothing the user changes reaches the report.
        If ParentControl IsNot Nothing Then AddHandler ParentControl.UpdatingParameters, New BCReport3UI.frmReport3Settings.UpdatingParametersEventHandler(AddressOf ParentForm_ClickButton_OK)
    End Sub

    ''' <summary>
    ''' Order matters: the currency list must be filled before fillControlsfromParameters, since
    ''' restoring the currency selection searches cmbCurrency's items. Setup ends by signalling with
    ''' False, while user-driven handlers below pass True.
    ''' </summary>
    Private Sub Init()
        ' select account control
        txtSAccount.BCObjectUIO = DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.GetObjectUIOtemp("O0200400", False)


        'select addresse control
        With txtSAddressee
            .MultiObject = True
            .Objects = GetAddresseeItems()
            .BCObjectUIO = DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.GetObjectUIOtemp("O0000100", False)
        End With

        'settings controls
        Call FillCurency()

        ucBCObjectUIO = BCObjectUIO
        If BCObjectUIO.ReportFilters IsNot Nothing Then
            fillControlsfromParameters()
        End If

        RaiseEventValueChanged(False)

    End Sub

    ''' <summary>
    ''' Turns each GetAddresseeList row into a multi-object item, with Name as caption and FOID as
    ''' OID. On a non-zero ErrCode it shows the error and returns Nothing, which Init then assigns
    ''' to the addressee picker's Objects.
    ''' </summary>
    Private Function GetAddresseeItems() As Collection
        Dim r As DalriVan.BOResult
        Dim TmpO As BCViews.BCMultiObject
        Dim row As DataRow

        Dim items As New Collection()

        r = DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.GetObjectUIOtemp("O0201500", False).Methods("GetAddresseeList", "NONE")

        If r.ErrCode = 0 Then
            For Each row In r.Table.Rows
                TmpO = New BCViews.BCMultiObject
                TmpO.Caption = CStr(row("Name"))
                TmpO.OID = CStr(row("FOID"))
                items.Add(TmpO)
            Next
        Else
            BCMainUI.MessageError(r.ErrDescription)
            Return Nothing
        End If

        r = Nothing

        Return items

    End Function

    ''' <summary>
    ''' The list is cleared first, so on a failed GetCurrencyList call it stays empty. The current
    ''' time is passed wrapped in single quotes.
    ''' </summary>
    Private Sub FillCurency()

        Dim row As DataRow
        Dim r As DalriVan.BOResult
        cmbCurrency.Items.Clear()

        r = DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.GetObjectUIOtemp("O0201500", False).Methods("GetCurrencyList", String.Format("'{0}'", Now()))

        If r.ErrCode = 0 Then
            For Each row In r.Table.Rows
                cmbCurrency.Items.Add(row("Code"))
            Next
        Else
            BCMainUI.MessageError(r.ErrDescription)
            Exit Sub
        End If

        r = Nothing

    End Sub


    ''' <summary>
    ''' Writes slots 2 (account), 3 (addressee), 4 and 5 (currency mode and code), and 6 to 8
    ''' (checkbox settings).
    ''' </summary>
    Private Sub ParentForm_ClickButton_OK()
        UpdateAccountParameter()
        UpdateAddreseeParameter()
        UpdateCurrencyParameters()
        UpdateSettingsEmptyParameter()
        UpdateSettingsAccountGroupsParameter()
        UpdateSettingsSubAccountParameter()
    End Sub

    Private Sub UpdateAddreseeParameter()
        Dim paramValue As String
        Dim paramCaption As String

        paramValue = txtSAddressee.SelectedOIDR
        paramCaption = txtSAddressee.textBox.Text

        UpdateParameter(3, paramValue, paramCaption)
    End Sub

    ''' <summary>
    ''' The account slot is filled only when SelectedOIDR is longer than 8 characters; a shorter one
    ''' stores empty value and caption. The stored value is the Account field, which
    ''' fillControlsfromParameters later resolves through DO0200500_GetAccount.
    ''' </summary>
    Private Sub UpdateAccountParameter()
        Dim paramValue As String
        Dim paramCaption As String
        If txtSAccount.SelectedOIDR.Length > 8 Then
            paramValue = String.Format("{0}", txtSAccount.BCObjectUIO.Fields("Account"))
            paramCaption = String.Format("{0}-{1}", txtSAccount.BCObjectUIO.Fields("Account"), txtSAccount.textBox.Text)
        Else
            paramValue = String.Empty
            paramCaption = String.Empty
        End If

        UpdateParameter(2, paramValue, paramCaption)
    End Sub

    ''' <summary>
    ''' Slot 4 holds the mode code: 1 for all currencies, 2 for one currency, 0 for base currency
    ''' when neither other button is checked. The one-currency caption is empty because slot 5
    ''' carries the code itself.
    ''' </summary>
    Private Sub UpdateCurrencyParameters()
        Dim value As String
        Dim caption As String

        If rbAllCurrency.Checked Then
            value = 1
            caption = rbAllCurrency.Text
        ElseIf rbOneCurrency.Checked Then
            value = 2
            caption = String.Empty
        Else
            value = 0
            caption = rbBaseCurrency.Text
        End If

        UpdateParameter(4, value, caption)

        ' Slot 5 gets a code only in one-currency mode with an item selected; otherwise it is
        ' cleared, so a stale code is never kept.
        If cmbCurrency.SelectedItem IsNot Nothing AndAlso rbOneCurrency.Checked Then
            value = cmbCurrency.SelectedItem.ToString()
            caption = value
        Else
            value = String.Empty
            caption = String.Empty
        End If

        UpdateParameter(5, value, caption)

    End Sub

    ''' <summary>
    ''' The CheckState integer is stored as text, e.g. Checked gives "1" with the Yes caption. The
    ''' next two methods use the same encoding for slots 7 and 8.
    ''' </summary>
    Private Sub UpdateSettingsEmptyParameter()
        Dim value As String
        Dim caption As String

        value = Convert.ToInt16(chkHideEmptyAccounts.CheckState())
        caption = YesOrNo(chkHideEmptyAccounts.CheckState())

        UpdateParameter(6, value, caption)

    End Sub

    Private Sub UpdateSettingsAccountGroupsParameter()
        Dim value As String
        Dim caption As String

        value = Convert.ToInt16(chkAccountGroups.CheckState())
        caption = YesOrNo(chkAccountGroups.CheckState())

        UpdateParameter(7, value, caption)

    End Sub

    Private Sub UpdateSettingsSubAccountParameter()
        Dim value As String
        Dim caption As String

        value = Convert.ToInt16(chkSubAccounts.CheckState())
        caption = YesOrNo(chkSubAccounts.CheckState())

        UpdateParameter(8, value, caption)

    End Sub


    ''' <summary>
    ''' Reverses the Update* methods slot by slot; an empty slot leaves its control at its current
    ''' state.
    ''' </summary>
    Private Sub fillControlsfromParameters()
        Dim AccountOIDR As String
        Dim AddreseeOIDR As String
        Dim CurrencyIsChecked As String
        Dim CurrencyValue As String
        Dim SettingsHideEmpty As String
        Dim SettingsAccountGroups As String
        Dim SettingsSubAccount As String
        Dim indx As Integer

        AccountOIDR = GetParameter(2).Value
        If AccountOIDR.Length > 0 Then
            ' The account is restored only when the lookup succeeds, using the OIDR from the
            ' returned row.
            With DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.Properties("DO0200500_GetAccount", AccountOIDR)
                If .ErrCode = 0 Then
                    txtSAccount.BCObjectUIO = DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.GetObjectUIOtemp(CStr(.Row("OIDR")), False)
                End If
            End With
        End If

        AddreseeOIDR = GetParameter(3).Value
        If AddreseeOIDR.Length > 0 Then
            txtSAddressee.BCObjectUIO = DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.GetObjectUIOtemp(AddreseeOIDR, False)
        Else
            ' With no saved addressee, the picker falls back to the same object Init binds.
            txtSAddressee.BCObjectUIO = DirectCast(BCObjectUIO, BCSystem2007.BCObjectUIO).BCMainUI.GetObjectUIOtemp("O0000100", False)
        End If

        CurrencyIsChecked = GetParameter(4).Value
        CurrencyValue = GetParameter(5).Value
        If CurrencyIsChecked.Length > 0 Then
            ' Mode "2" is honoured only when a code was saved; "2" with no code, or any value
            ' other than "1" or "2", selects base currency.
            If CurrencyIsChecked = "2" AndAlso CurrencyValue.Length > 0 Then
                rbOneCurrency.Checked = True
                cmbCurrency.Enabled = True
            ElseIf CurrencyIsChecked = "1" Then
                rbAllCurrency.Checked = True
                cmbCurrency.Enabled = False
            Else
                rbBaseCurrency.Checked = True
                cmbCurrency.Enabled = False
            End If

            If CurrencyValue.Length > 0 Then
                indx = -1
                ' FindString matches the first item that starts with the saved code, ignoring
                ' case. The saved code is applied whenever slot 5 is non-empty, but slot 5 is only
                ' ever written in one-currency mode.
                indx = cmbCurrency.FindString(CurrencyValue)
                If indx >= 0 Then
                    cmbCurrency.SelectedIndex = indx
                End If
            End If
        End If

        SettingsHideEmpty = GetParameter(6).Value
        If SettingsHideEmpty.Length > 0 Then
            ' "0" restores Unchecked and "1" restores Checked, mirroring
            ' UpdateSettingsEmptyParameter.
            chkHideEmptyAccounts.CheckState = Convert.ToInt16(SettingsHideEmpty)
        End If


        SettingsAccountGroups = GetParameter(7).Value
        If SettingsAccountGroups.Length > 0 Then
            chkAccountGroups.CheckState = Convert.ToInt16(SettingsAccountGroups)
        End If

        SettingsSubAccount = GetParameter(8).Value
        If SettingsSubAccount.Length > 0 Then
            chkSubAccounts.CheckState = Convert.ToInt16(SettingsSubAccount)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all three currency buttons, so the combo is enabled only while
    ''' one-currency mode is checked.
    ''' </summary>
    Private Sub rbOneCurrency_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOneCurrency.CheckedChanged, rbAllCurrency.CheckedChanged, rbBaseCurrency.CheckedChanged
        Me.cmbCurrency.Enabled = rbOneCurrency.Checked
        Call RaiseEventValueChanged(True)
    End Sub

    Private Sub txtSAccount_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSAddressee.AfterSelect, txtSAccount.AfterSelect
        Call RaiseEventValueChanged(True)
    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccountGroups.CheckedChanged, chkSubAccounts.CheckedChanged, chkHideEmptyAccounts.CheckedChanged
        Call RaiseEventValueChanged(True)
    End Sub

    Private Sub cmbCurrency_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCurrency.SelectedValueChanged
        Call RaiseEventValueChanged(True)
    End Sub

End Class
