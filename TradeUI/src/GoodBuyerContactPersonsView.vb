''' <summary>
''' Edits the contact persons attached to one sale in a dialog. On load it fetches the sale's
''' contacts as a table and shows each row as a list item whose Tag is that row. It then appends a
''' placeholder row and binds the contact selector to whichever row is selected. Picking a contact
''' writes its ID into that row, relabels the item and adds a fresh placeholder when none is left,
''' while clearing the pick removes the row. Save drops an unused placeholder and sends the whole
''' table back in one call, and SaleID and AddresseeOIDR must be set before the form loads because
''' loading reads both.
''' </summary>
Public Class GoodBuyerContactPersonsView
    Inherits BCBaseViews.BCDialog

    Private _SaleID As Integer
    Public Property SaleID() As Integer
        Get
            Return _SaleID
        End Get
        Set(ByVal Value As Integer)
            _SaleID = Value
        End Set
    End Property

    Private _AddresseeOIDR As String
    Public Property AddresseeOIDR() As String
        Get
            Return _AddresseeOIDR
        End Get
        Set(ByVal Value As String)
            _AddresseeOIDR = Value
        End Set
    End Property

    Protected SaleContacts As DataTable
    Protected Row As DataRow
    Protected BCMain As BCSystem2007.BCMainUI

    Private Sub Dialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        SetCursorWait()
        BCMain = DalriVan.RootBCSystem.BCMainUI
        ' The sale ID is passed as text, and a nonzero ErrCode ends loading after the message,
        ' leaving SaleContacts unset and the list empty.
        Dim result As DalriVan.BOResult = BCMain.GetObjectUI("O1000100").Properties("GetSaleContacts", SaleID.ToString)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        SaleContacts = result.Table
        SetCursorDefault()
        result = Nothing

        SaleContacts.TableName = "SalePersons"

        ' Creating a new contact from the selector is offered only when the user has update rights
        ' on "CFirms".
        txtSContactPerson.NewObjectCreateEnable = BCSystem2007.BCSystem.BCSecurity.IsUpdate("CFirms")

        FillDetails()
        AddNewRecord()
        ' The placeholder is appended last but item 0 is selected, so editing starts on the first
        ' existing contact, or on the placeholder when the sale has none.
        lvwDetails.Items(0).Selected = True
        Row = lvwDetails.Items(0).Tag

        PrepareRow()

    End Sub
    Private Sub FillDetails()
        ' The column is added only once, so filling the list again does not duplicate it.
        If lvwDetails.Columns.Count = 0 Then lvwDetails.AddColumn("Preview", "Kontaktas", HorizontalAlignment.Left, 200)
        lvwDetails.FillRows(SaleContacts.Select)
    End Sub

    Private Sub PrepareRow()
        txtSContactPerson.SQLCommandParameters = String.Format(" '{0}'", AddresseeOIDR)
        ' Opening an edit here is what lets Cancel roll the row back with CancelEdit.
        Row.BeginEdit()
        ' Moving the table's binding position to this row makes the selector show and write this
        ' row's FirmContactID.
        BindingContext(Row.Table).Position = Row.Table.Rows.IndexOf(Row)
        txtSContactPerson.BindingObjectOID = "O0002100"
        BindControl(Row.Table, txtSContactPerson, "FirmContactID", AddressOf InputValidation)
    End Sub

    Private Sub AddNewRecord()
        Dim NewRow As DataRow
        ' Rows.Add with no values appends an empty row whose ID stays null, and that null ID
        ' together with the placeholder text is how Save and BindingComplete recognise the
        ' placeholder.
        NewRow = SaleContacts.Rows.Add()
        NewRow("Preview") = My.Resources.con_NewRecord
        NewRow("SaleID") = SaleID
        lvwDetails.AddRow(NewRow)
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Any value parsed through the binding enables Save.
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The result is set to OK first and put back to None if saving fails, which keeps the
        ' dialog open.
        DialogResult = System.Windows.Forms.DialogResult.OK

        Row.EndEdit()

        Dim DeleteRow As DataRow
        ' Only a row that still has a null ID and the placeholder text is deleted, so a new row
        ' that has been given a contact name is kept and saved.
        DeleteRow = (From r As DataRow In SaleContacts.Select _
                      Where r.IsNull("ID") AndAlso r.Item("Preview").ToString = My.Resources.con_NewRecord _
                      Select r).FirstOrDefault
        If DeleteRow IsNot Nothing Then DeleteRow.Delete()

        SetCursorWait()
        ' The whole table goes in one call, with rows marked deleted in this dialog included.
        Dim result As DalriVan.BOResult = BCMain.SaveProperties(SaleContacts)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            SetCursorDefault()
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        SetCursorDefault()
        result = Nothing

        Me.Close()
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnSave.Enabled = False
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Row.CancelEdit()
        Me.Close()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim li As ListViewItem

        li = lvwDetails.SelectedItems.Item(0)
        ' Selecting the following item first moves Row and the binding position to it through
        ' ItemSelectionChanged.
        lvwDetails.Items(lvwDetails.Items.IndexOf(li) + 1).Selected = True
        li.Remove()

        Row.Delete()
        btnSave.Enabled = True

    End Sub

    Private Sub lvwDetails_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwDetails.ItemSelectionChanged
        If e.IsSelected Then
            ' The event can fire while SelectedItems is still empty, so there is no row to take
            ' yet.
            If lvwDetails.SelectedItems.Count = 0 Then Exit Sub
            Row = lvwDetails.SelectedItems.Item(0).Tag
            ' The list index is used as the table position, which holds only while list items and
            ' table rows stay in the same order.
            BindingContext(Row.Table).Position = lvwDetails.Items.IndexOf(lvwDetails.SelectedItems(0))
            Row.BeginEdit()
        End If
    End Sub

    ''' <summary>
    ''' A pick of the selector, which its binding has just written into the row, updates the list and offers Save. Mono's
    ''' bindings raise no BindingComplete, and the placeholder's empty value keeps the binding out of the selector's
    ''' bindings, so its Parse (InputValidation) does not run either.
    ''' </summary>
    Private Sub txtSContactPerson_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSContactPerson.AfterSelect
        InputValidation(sender, Nothing)
        ' A synthetic successful DataSourceUpdate makes BindingComplete take its update path.
        BindingComplete(sender, New BindingCompleteEventArgs(Nothing, BindingCompleteState.Success, BindingCompleteContext.DataSourceUpdate))
    End Sub

    Private Sub BindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.BindingCompleteEventArgs)
        If e.BindingCompleteContext <> BindingCompleteContext.DataSourceUpdate Then Exit Sub
        If lvwDetails.SelectedItems.Count = 0 Then Exit Sub
        ' No selected row in the selector means the pick was cleared, so the item and its row are
        ' dropped.
        If txtSContactPerson.SelectedRow Is Nothing Then
            Dim li As ListViewItem
            li = lvwDetails.SelectedItems.Item(0)
            ' The last item, normally the placeholder, is never removed this way.
            If lvwDetails.Items.IndexOf(li) + 1 >= lvwDetails.Items.Count Then Exit Sub
            lvwDetails.Items(lvwDetails.Items.IndexOf(li) + 1).Selected = True
            li.Remove()
            Row.Delete()
            btnSave.Enabled = True
        Else
            ' Both the item text and the row's Preview take the selector's text, so this row no
            ' longer matches the placeholder test.
            lvwDetails.SelectedItems.Item(0).Text = txtSContactPerson.textBox.Text
            lvwDetails.SelectedItems.Item(0).Tag.Item("Preview") = txtSContactPerson.textBox.Text

            Dim NewItem As ListViewItem
            ' For example, after a contact is picked on the placeholder, no item has a null ID and
            ' the placeholder text, so AddNewRecord appends a new placeholder at the end.
            NewItem = (From li As ListViewItem In lvwDetails.Items _
                Where li.Tag.Isnull("ID") AndAlso li.Text = My.Resources.con_NewRecord _
                Select li).FirstOrDefault
            If NewItem Is Nothing Then AddNewRecord()
        End If
    End Sub

    Private Sub mnuDetails_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDetails.Opening

        If lvwDetails.SelectedItems.Count = 0 Then
            mnuDelete.Enabled = False
            Exit Sub
        End If
        ' Delete is disabled for the placeholder item.
        mnuDelete.Enabled = (lvwDetails.SelectedItems.Item(0).Text <> My.Resources.con_NewRecord)

    End Sub

    Private Sub txtSContactPerson_AfterPressButtonPlus(ByRef NewBCObjectUIO As BCSystem2007.BCObjectUIO, ByRef Cancel As Boolean) Handles txtSContactPerson.AfterPressButtonPlus
        ' The argument is Val of AddresseeOIDR from character index 8 on, and a Nothing result
        ' cancels creating the contact.
        Dim result As BCSystem2007.BCObjectUIO = BCSystem2007.BCSystem.MainUI.GetObjectUI("O0002100").Properties("GetNewContact", Val(AddresseeOIDR.Substring(8))).BCProperty
        If result Is Nothing Then Cancel = True : Exit Sub
        NewBCObjectUIO = BCSystem2007.BCSystem.MainUI.GetObjectUIO(result.OIDR)
    End Sub

    'Tikrinam ar nebuvo toks kontaktas jau pridetas
    Private Sub txtSContactPerson_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSContactPerson.BCTreeViewNodeAdd
        e.Cancel = IsContactAdded(e)
    End Sub
    Private Sub txtSContactPerson_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSContactPerson.BCTreeViewNodeClick
        e.Cancel = IsContactAdded(e)
    End Sub
    Private Function IsContactAdded(ByVal e As BCViews.ViewEventNodeArgs) As Boolean
        ' The string forms of FirmContactID and the node's ID are compared, and Select() returns
        ' only current rows, so a contact deleted in this dialog can be picked again.
        Return (From CRow As DataRow In Me.SaleContacts.Select _
                Where CRow.Item("FirmContactID").ToString = e.Row.Item("ID").ToString _
                ).Count > 0
    End Function
End Class
