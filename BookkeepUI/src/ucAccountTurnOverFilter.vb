Imports BCReport3UI

''' <summary>
''' Filter of the account turnover ledger and of the cash journal. Parameter slots as
''' AccountTurnOverLedgerUIO reads them: 2 account number, 3 addressee, 4 currency mode (0 base,
''' 1 all, 2 one), 5 currency code, 6 and 7 the addressee kinds shown beside the account and the
''' correspondent account, 8 totals by day, 9 one line per operation, 10 operation totals.
''' </summary>
Public Class ucAccountTurnOverFilter
    Inherits ucBaseFilter
    Implements ICommonSettings

    Public BCObjectUIO As CommonJournalUIO
    ''' <summary>Only one currency can be chosen (cash journal).</summary>
    Public OnlyCurrencycodes As Boolean = False
    Public IsEnabledAddressee As Boolean = True

    Public Property IsAllRequiredValueSetted() As Boolean Implements ICommonSettings.IsAllRequiredValueSetted
        Get
            Return cmbAccount.SelectedItem IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Private Sub ucAccountTurnOverFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BROper As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201500", False)
        With BROper.Properties("GetAccountList")
            If .ErrCode = 0 Then
                For Each row As DataRow In .Ds.Tables(0).Rows
                    cmbAccount.Items.Add(New Account(row("Account").ToString, row("Name").ToString))
                Next
            End If
        End With
        Dim kinds As New Collection
        With BROper.Methods("GetAddresseeList", "NONE")
            If .ErrCode = 0 Then
                For Each row As DataRow In .Table.Rows
                    kinds.Add(New BCViews.BCMultiObject With {.Caption = row("Name").ToString, .OID = row("FOID").ToString})
                    clbAddressees.Items.Add(New Addressee(row("Name").ToString, row("FOID").ToString))
                    clbCorrAddressees.Items.Add(New Addressee(row("Name").ToString, row("FOID").ToString))
                Next
            End If
        End With
        With BROper.Methods("GetCurrencyList", String.Format("'{0}'", Now()))
            If .ErrCode = 0 Then
                For Each row As DataRow In .Table.Rows
                    cmbCurrency.Items.Add(row("Code"))
                Next
            End If
        End With
        txtSAddressee.MultiObject = True
        txtSAddressee.Objects = kinds
        txtSAddressee.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", False)
        txtSAddressee.Enabled = IsEnabledAddressee
        rbBaseCurrency.Visible = Not OnlyCurrencycodes
        rbAllCurrency.Visible = Not OnlyCurrencycodes

        ucBCObjectUIO = BCObjectUIO
        FillControlsFromParameters()
        If OnlyCurrencycodes Then rbOneCurrency.Checked = True
        cmbCurrency.Enabled = rbOneCurrency.Checked
        If ParentControl IsNot Nothing Then AddHandler ParentControl.UpdatingParameters, AddressOf ParentForm_ClickButton_OK
        boolChanging = False
        RaiseEventValueChanged(IsAllRequiredValueSetted)
    End Sub

    Private Sub FillControlsFromParameters()
        Dim value As String = GetParameter(2).Value
        For Each item As Account In cmbAccount.Items
            If item.Account = value Then cmbAccount.SelectedItem = item
        Next
        value = GetParameter(3).Value
        If value.Length > 8 Then txtSAddressee.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(value, False)
        Select Case GetParameter(4).Value
            Case "1" : rbAllCurrency.Checked = True
            Case "2" : rbOneCurrency.Checked = True
            Case Else : rbBaseCurrency.Checked = True
        End Select
        cmbCurrency.SelectedItem = GetParameter(5).Value
        CheckKinds(clbAddressees, GetParameter(6).Value)
        CheckKinds(clbCorrAddressees, GetParameter(7).Value)
        chkTotalByDay.Checked = GetParameter(8).Value = "1"
        chkPressByOper.Checked = GetParameter(9).Value = "1"
        chkTotalByOper.Checked = GetParameter(10).Value = "1"
    End Sub

    Private Shared Sub CheckKinds(ByVal clb As CheckedListBox, ByVal value As String)
        For i As Integer = 0 To clb.Items.Count - 1
            clb.SetItemChecked(i, value.Contains(CType(clb.Items(i), Addressee).OID))
        Next
    End Sub

    Private Sub ParentForm_ClickButton_OK()
        Dim account As Account = CType(cmbAccount.SelectedItem, Account)
        If account Is Nothing Then
            UpdateParameter(2, String.Empty, String.Empty)
        Else
            UpdateParameter(2, account.Account, account.ToString)
        End If
        If txtSAddressee.SelectedOIDR.Length > 8 Then
            UpdateParameter(3, txtSAddressee.SelectedOIDR, txtSAddressee.textBox.Text)
        Else
            UpdateParameter(3, String.Empty, String.Empty)
        End If
        If rbOneCurrency.Checked Then
            UpdateParameter(4, "2", rbOneCurrency.Text)
        ElseIf rbAllCurrency.Checked Then
            UpdateParameter(4, "1", rbAllCurrency.Text)
        Else
            UpdateParameter(4, "0", rbBaseCurrency.Text)
        End If
        Dim code As String = If(rbOneCurrency.Checked AndAlso cmbCurrency.SelectedItem IsNot Nothing, cmbCurrency.SelectedItem.ToString, String.Empty)
        UpdateParameter(5, code, code)
        UpdateKinds(6, clbAddressees)
        UpdateKinds(7, clbCorrAddressees)
        UpdateParameter(8, If(chkTotalByDay.Checked, "1", "0"), chkTotalByDay.Text)
        UpdateParameter(9, If(chkPressByOper.Checked, "1", "0"), chkPressByOper.Text)
        UpdateParameter(10, If(chkTotalByOper.Checked, "1", "0"), chkTotalByOper.Text)
    End Sub

    ''' <summary>
    ''' The kinds are stored as their FOIDs joined by ";" and shown as their names.
    ''' </summary>
    Private Sub UpdateKinds(ByVal ParameterNumber As Integer, ByVal clb As CheckedListBox)
        Dim kinds = clb.CheckedItems.Cast(Of Addressee)()
        UpdateParameter(ParameterNumber, String.Join(";", kinds.Select(Function(k) k.OID)), String.Join(", ", kinds.Select(Function(k) k.Name)))
    End Sub

    Private Sub Control_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccount.SelectedIndexChanged, cmbCurrency.SelectedIndexChanged, txtSAddressee.AfterSelect, _
        rbBaseCurrency.CheckedChanged, rbAllCurrency.CheckedChanged, rbOneCurrency.CheckedChanged, chkTotalByDay.CheckedChanged, chkPressByOper.CheckedChanged, chkTotalByOper.CheckedChanged, clbAddressees.ItemCheck, clbCorrAddressees.ItemCheck
        If boolChanging Then Exit Sub
        cmbCurrency.Enabled = rbOneCurrency.Checked
        RaiseEventValueChanged(IsAllRequiredValueSetted)
    End Sub
End Class
