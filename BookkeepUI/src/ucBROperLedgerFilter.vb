' A report filter control where the user picks an addressee type and optionally one addressee, an
' amount range, an operation group and an account with a debit/credit side. When the parent raises
' UpdatingParameters, each choice is written as a value/caption pair into report parameters 2 to
' 6, and most values are filter expressions or OIDR strings. On load the same strings are parsed
' back into the controls. Initform must fill the addressee combo before restoring, because
' restoring parameter 2 searches the combo text and parameter 5 reuses the OID found for parameter
' 2.
Imports BCSystem2007
Imports DalriVan
Imports System.Data.SqlClient
Imports BCReport3UI
Imports BCViews
Imports BCBaseViews
Imports bc = BCSystem2007.Functions
Imports BCSystem2007.ExMessage
Public Class ucBROperLedgerFilter
  Inherits ucBaseFilter
  Implements BCReport3UI.ICommonSettings

#Region "Fields"
  ''' <summary>
  ''' Must be assigned before Load, because Initform reads BCMainUI and ReportFilters from it
  ''' without a Nothing check.
  ''' </summary>
  Public BCObjectUIO As BookkeepUI.CommonJournalUIO
  ''' <summary>
  ''' Filled by FillAddressees, and its Addressee objects are also the combo items, so SelectedItem
  ''' can be cast back to Addressee.
  ''' </summary>
  Private AddresseeList As List(Of Addressee)
#End Region

#Region "Properties-Methods"
  Public Property IsAllRequiredValueSetted() As Boolean Implements BCReport3UI.ICommonSettings.IsAllRequiredValueSetted
    Get
      ' Always reports true and ignores the setter, so this filter never blocks the host as
      ' incomplete.
      Return True
    End Get
    Set(ByVal value As Boolean)
    End Set
  End Property
#End Region

#Region "Form"
  Private Sub ucBROperLedgerFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Initform()
    ' Without a parent no handler is attached, and the Update*Parameter methods are then never
    ' called from this file.
    If Not ParentControl Is Nothing Then
      AddHandler ParentControl.UpdatingParameters, AddressOf ParentForm_ClickButton_OK
    End If
  End Sub

  Private Sub Initform()
    InitControls()
    FillAddressees()
    ucBCObjectUIO = BCObjectUIO

    ' Restoring runs only when filters already exist, and after FillAddressees so that FindString
    ' in fillControlsfromParameters has items to match.
    If Not BCObjectUIO.ReportFilters Is Nothing Then
      fillControlsfromParameters()
    End If

  End Sub

  Private Sub InitControls()
    ' Both radio groups start disabled; txtSAccount_AfterSelect and
    ' cmbAddressees_SelectedIndexChanged enable them later.
    rbDebitAndCredit.Enabled = False
    rbDebit.Enabled = False
    rbCredit.Enabled = False

    rbShowAll.Enabled = False
    rbShowSelected.Enabled = False

    txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201400", False)
    txtSAccount.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0200400", False)

    txtSAddressee.Enabled = False
  End Sub

  Private Function GetAddresseeItems() As Collection
    Dim addCollection As New Collection


    ' Builds one BCMultiObject per addressee, with Caption from Name and OID from OID.
    For Each tempAddressee As Addressee In AddresseeList
      Dim value As BCMultiObject = Nothing

      value.Caption = tempAddressee.Name
      value.OID = tempAddressee.OID
      addCollection.Add(value)
    Next

    Return addCollection
  End Function

  Private Sub FillAddressees()

    cmbAddressees.Items.Clear()
    AddresseeList = New List(Of Addressee)

    Dim AddresseeListResult As DalriVan.BOResult
    Dim addr As DataRow

    ' ErrCode 0 means the call succeeded, and each returned row gives a Name and an FOID.
    AddresseeListResult = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201500", False).Methods("GetAddresseeList", "NONE")
    If AddresseeListResult.ErrCode = 0 Then
      For Each addr In AddresseeListResult.Table.Rows
        AddresseeList.Add(New Addressee(CType(addr("Name"), String), CType(addr("FOID"), String)))
      Next
    Else
      ' On failure the message is shown and the combo stays empty, while AddresseeList is left as
      ' a new empty list.
      BCMainUI.MessageError(AddresseeListResult.ErrDescription)
      Exit Sub
    End If
    AddresseeListResult = Nothing

    cmbAddressees.Items.AddRange(AddresseeList.ToArray())

  End Sub

  Private Sub cmbAddressees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAddressees.SelectedIndexChanged

    With txtSAddressee
      ' The addressee picker and show-all/show-selected options are usable only while a type is
      ' selected, and the picker is rebound to that type's OID.
      .Enabled = cmbAddressees.SelectedIndex >= 0
      If Not cmbAddressees.SelectedItem Is Nothing Then
        .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(cmbAddressees.SelectedItem, Addressee).OID, False)
      End If
    End With

    rbShowAll.Enabled = txtSAddressee.Enabled
    rbShowSelected.Enabled = txtSAddressee.Enabled

    RaiseEventValueChanged(True)
  End Sub

  Private Sub btnClearAddresseeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAddresseeList.Click
    cmbAddressees.SelectedItem = Nothing
    ' An OIDR longer than 8 characters means a specific addressee was picked, so rebinding to its
    ' first 8 characters returns the picker to its type level.
    If txtSAddressee.SelectedOIDR.Length > 8 Then
      txtSAddressee.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(txtSAddressee.SelectedOIDR.Substring(0, 8), False)
    End If
    RaiseEventValueChanged(True)
  End Sub

  Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
    RaiseEventValueChanged(True)
  End Sub

  Private Sub txtSGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeClick
    ' Cancels clicks on nodes whose OIDR lacks the group prefix, so only nodes of that object type
    ' can be selected.
    e.Cancel = Not e.Row("OIDR").ToString.StartsWith("O0201400")
  End Sub

  Private Sub rbAllSum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllSum.CheckedChanged, rbSelectedSum.CheckedChanged
    ' The from/to boxes are editable only when a chosen range is selected rather than all sums.
    txtSumFrom.Enabled = rbSelectedSum.Checked
    txtSumTo.Enabled = rbSelectedSum.Checked

    RaiseEventValueChanged(True)
  End Sub

  'Pritaikyti parametrus:
  Private Sub ParentForm_ClickButton_OK()
    ' Writes parameters 2 through 6 in turn, each through UpdateParameter with a value and a
    ' caption.
    UpdateAddressesParameter()
    UpdateSumAParameter()
    UpdateBROperGroupParameter()
    UpdateAddresseeOptionParameter()
    UpdateAccountParameter()
  End Sub

#End Region

#Region "Update Parameters"
  Private Sub UpdateAddressesParameter()
    Dim val1, val2 As String
    val1 = String.Empty : val2 = String.Empty

    ' Three cases apply: no type gives empty values, a type without an addressee gives the type
    ' OID, and an addressee OIDR longer than 8 gives that full OIDR. An OIDR of 1 to 8 characters
    ' leaves both values empty.
    If cmbAddressees.SelectedItem Is Nothing Then
      val1 = String.Empty
      val2 = String.Empty
    ElseIf Not cmbAddressees.SelectedItem Is Nothing AndAlso txtSAddressee.SelectedOIDR.Length = 0 Then
      val1 = CType(cmbAddressees.SelectedItem, Addressee).OID
      val2 = CType(cmbAddressees.SelectedItem, Addressee).Name
    ElseIf Not cmbAddressees.SelectedItem Is Nothing AndAlso txtSAddressee.SelectedOIDR.Length > 8 Then
      val1 = txtSAddressee.SelectedOIDR
      val2 = CType(cmbAddressees.SelectedItem, Addressee).Name
    End If

    UpdateParameter(2, val1, val2)
  End Sub

  Private Sub UpdateSumAParameter()
    Dim value As String
    Dim caption As String

    If rbAllSum.Checked Then
      value = String.Empty
      caption = rbAllSum.Text
    Else
      ' A range of 100 to 500 gives "SumA>=100 AND SumA<=500", and fillControlsfromParameters
      ' relies on exactly this shape to parse it back.
      value = "SumA>=" + txtSumFrom.TextBox.Text + " AND SumA<=" + txtSumTo.TextBox.Text
      caption = "Suma nuo " + txtSumFrom.TextBox.Text + " iki " + txtSumTo.TextBox.Text
    End If

    UpdateParameter(3, value, caption)
  End Sub

  Private Sub UpdateBROperGroupParameter()
    Dim val1, val2 As String


    ' An OIDR shorter than 9 characters is treated as no concrete group, so the parameter is
    ' cleared.
    If txtSGroup.SelectedOIDR.Length < 9 Then
      val1 = String.Empty : val2 = String.Empty
    Else
      val1 = txtSGroup.SelectedOIDR : val2 = txtSGroup.textBox.Text
    End If

    UpdateParameter(4, val1, val2)
  End Sub

  Private Sub UpdateAddresseeOptionParameter()
    Dim val1, val2 As String

    ' The suffix #1 or #0 records show-selected versus show-all; restoring splits on "#" and reads
    ' the part before it.
    If txtSAddressee.SelectedOIDR.Length > 8 AndAlso rbShowSelected.Checked Then
      val1 = txtSAddressee.SelectedOIDR + "#1"
      val2 = String.Format("{0}, {1}", txtSAddressee.textBox.Text, rbShowSelected.Text.ToLower)
    ElseIf txtSAddressee.SelectedOIDR.Length > 8 AndAlso Not rbShowSelected.Checked Then
      val1 = txtSAddressee.SelectedOIDR + "#0"
      val2 = String.Format("{0}, {1}", txtSAddressee.textBox.Text, rbShowAll.Text.ToLower)
    Else
      val1 = txtSAddressee.SelectedOIDR
      val2 = txtSAddressee.textBox.Text
    End If

    UpdateParameter(5, val1, val2)
  End Sub

  Private Sub UpdateAccountParameter()
    Dim value As String
    Dim caption As String

    ' The account's Account field is used as a LIKE prefix, so account 271 with both sides gives
    ' "(AccountD LIKE '271%' OR AccountC LIKE '271%')". If no side is checked, the Else branch
    ' clears the parameter.
    If txtSAccount.SelectedOIDR.Length > 9 AndAlso rbDebitAndCredit.Checked Then
      value = String.Format("(AccountD LIKE '{0}%' OR AccountC LIKE '{0}%')", txtSAccount.BCObjectUIO.Fields("Account"))
      caption = String.Format("{0}-{1}, {2}", txtSAccount.BCObjectUIO.Fields("Account"), txtSAccount.textBox.Text, rbDebitAndCredit.Text.ToLower)
    ElseIf txtSAccount.SelectedOIDR.Length > 9 AndAlso rbDebit.Checked Then
      value = String.Format("AccountD LIKE '{0}%' ", txtSAccount.BCObjectUIO.Fields("Account"))
      caption = String.Format("{0}-{1}, {2}", txtSAccount.BCObjectUIO.Fields("Account"), txtSAccount.textBox.Text, rbDebit.Text.ToLower)
    ElseIf txtSAccount.SelectedOIDR.Length > 9 AndAlso rbCredit.Checked Then
      value = String.Format("AccountC LIKE '{0}%' ", txtSAccount.BCObjectUIO.Fields("Account"))
      caption = String.Format("{0}-{1}, {2}", txtSAccount.BCObjectUIO.Fields("Account"), txtSAccount.textBox.Text, rbCredit.Text.ToLower)
    Else
      value = String.Empty
      caption = String.Empty

    End If

    UpdateParameter(6, value, caption)
  End Sub
#End Region

#Region "FillControls"
  Private Sub txtSAccount_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSAccount.AfterSelect
    ' The threshold of more than 9 characters matches UpdateAccountParameter, so sides can be
    ' chosen only when that method would use them.
    rbDebitAndCredit.Enabled = txtSAccount.SelectedOIDR.Length > 9
    rbDebit.Enabled = rbDebitAndCredit.Enabled
    rbCredit.Enabled = rbDebitAndCredit.Enabled

    RaiseEventValueChanged(True)
  End Sub

  Private Sub fillControlsfromParameters()
    Dim parameter As ReportParameter
    Dim value As String
    Dim index As Integer

    Dim addresseeOID As String = String.Empty
    parameter = GetParameter(2)
    If parameter.Value.Length > 0 Then
      index = -1
      ' FindString matches the start of an item's text, ignoring case, against the stored caption,
      ' which is the addressee name.
      index = cmbAddressees.FindString(parameter.CaptionValue)
      If index >= 0 Then
        cmbAddressees.SelectedIndex = index
      End If

      ' Kept for parameter 5, whose type-level form needs this OID to restore a specific
      ' addressee.
      addresseeOID = parameter.Value
    End If

    parameter = GetParameter(3)
    value = parameter.Value
    If value.Length > 0 Then
      rbSelectedSum.Checked = True
      Dim CaptionValue As String = "SumA>=" + txtSumFrom.TextBox.Text + " AND SumA<=" + txtSumTo.TextBox.Text
      ' "SumA>=100 AND SumA<=500" becomes "100 AND 500", and splitting on "AND" gives "100 " and "
      ' 500", which are then trimmed.
      value = value.Replace("SumA", "")
      value = value.Replace(">=", "")
      value = value.Replace("<=", "")
      Dim strings() As String = value.Split(New String() {"AND"}, StringSplitOptions.RemoveEmptyEntries)
      txtSumFrom.TextBox.Text = Trim(strings(0))
      txtSumTo.TextBox.Text = Trim(strings(1))
    End If

    parameter = GetParameter(4)
    If parameter.Value.Length > 8 Then
      txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(parameter.Value, False)
    End If

    parameter = GetParameter(5)
    If parameter.Value.Length > 8 Then
      Dim addressee As String = String.Empty
      ' The part before "#" has 8 characters for a type-level value, so the addressee is taken
      ' from parameter 2 with show-all. A longer part is itself the addressee OIDR.
      Dim options() As String = Split(parameter.Value, "#")
      addressee = options(0)
      If addressee.Length = 8 Then
        If addresseeOID.Length > 8 Then
          txtSAddressee.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(addresseeOID, False)
        End If
        rbShowAll.Checked = True
      ElseIf addressee.Length > 8 Then
        txtSAddressee.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(addressee, False)
        ' Show-selected is checked unless the caption contains the lower-cased show-all text that
        ' UpdateAddresseeOptionParameter appended.
        rbShowSelected.Checked = parameter.CaptionValue.IndexOf(rbShowAll.Text.ToLower) < 0
      End If
    End If

    parameter = GetParameter(6)
    If parameter.Value.Length > 8 Then

      Dim point As Integer = Trim(parameter.Value.LastIndexOf("LIKE"))
      If point > 0 Then
        ' Takes the text after the last LIKE and removes "%" and ")" before using it to look up
        ' the account.
        Dim accountNumber As String = parameter.Value.Substring(point + 4)
        accountNumber = accountNumber.Replace("%", "")
        accountNumber = accountNumber.Replace(")", "")
        With BCObjectUIO.BCMainUI.Properties("DO0200500_GetAccount", accountNumber)
          If .ErrCode = 0 Then
            txtSAccount.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(.Row("OIDR"), String), False)
            ' Called directly to enable the side radio buttons before one of them is checked
            ' below.
            txtSAccount_AfterSelect(Nothing, Nothing)
          End If
        End With
      End If

      ' Only the both-sides form contains "OR", so it is tested first, because that form also
      ' contains both AccountD and AccountC.
      If parameter.Value.IndexOf("OR") > 0 Then
        rbDebitAndCredit.Checked = True
      ElseIf parameter.Value.IndexOf("AccountD") >= 0 Then
        rbDebit.Checked = True
      ElseIf parameter.Value.IndexOf("AccountC") >= 0 Then
        rbCredit.Checked = True
      End If

    End If

  End Sub
#End Region

  Private Sub txtSAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSAddressee.AfterSelect
    RaiseEventValueChanged(True)
  End Sub

  Private Sub rbDebitAndCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDebitAndCredit.Click, rbDebit.Click, rbCredit.Click, rbShowSelected.Click, rbShowAll.Click
    RaiseEventValueChanged(True)
  End Sub

  Private Sub txtSumFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSumFrom.Validating
    ' Keeps from ≤ to: entering from 500 while to is 100 raises to to 500.
    If txtSumTo.NumericValue < txtSumFrom.NumericValue Then
      txtSumTo.NumericValue = txtSumFrom.NumericValue
      RaiseEventValueChanged(True)
    Else
      RaiseEventValueChanged(True)
    End If
  End Sub

  Private Sub txtSumTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSumTo.Validating
    ' The mirror case lowers from: entering to 100 while from is 500 sets from to 100.
    If txtSumTo.NumericValue < txtSumFrom.NumericValue Then
      txtSumFrom.NumericValue = txtSumTo.NumericValue
      RaiseEventValueChanged(True)
    Else
      RaiseEventValueChanged(True)
    End If
  End Sub

End Class
