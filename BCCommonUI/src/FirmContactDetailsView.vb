' Lets the user edit a firm contact's phones or e-mails in a copy of the matching table from
' BCObjectUIO.Ds, which is merged back only on Save. InitForm copies the table, fills the list,
' appends a placeholder row and binds the text box and check box to the selected row. Each value
' pushed into a row refreshes its list item and, once the placeholder is typed over, appends a new
' one.
Imports BCBaseViews, DalriVan
Public Class FirmContactDetailsView
    Inherits BCDialog
    Public Property ParentRow As DataRow
    Public Property Row As DataRow
    Public Property TableSource As DataTable
    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Property DetailsType As enumDetailsType
    Public Enum enumDetailsType
        Phones
        Emails
    End Enum

    ''' <summary>
    ''' Working copy of TableSource; all edits in the dialog land here and reach TableSource only
    ''' through the merge in btnSave_Click.
    ''' </summary>
    Private TableClone As DataTable = Nothing
    Private DetailCaption As String
    Private DetailName As String

    ''' <summary>
    ''' Any type other than Phones is handled as Emails. DetailName is the bound column and the
    ''' first list column's key; TableSource is replaced here whatever the caller set.
    ''' </summary>
    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DetailsType = enumDetailsType.Phones Then
            DetailCaption = "Telefonas"
            DetailName = "Phone"
            TableSource = BCObjectUIO.Ds.Tables("FirmContactPhones")
        Else
            DetailCaption = "El. paštas"
            DetailName = "Email"
            TableSource = BCObjectUIO.Ds.Tables("FirmContactEmails")
            txtDetailValue.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Email
        End If
        Label1.Text = DetailCaption

        InitForm()
    End Sub

    Private Sub InitForm()
        TableClone = TableSource.Copy
        ' Marks the copied rows Unchanged, so later row states show only this dialog's changes.
        TableClone.AcceptChanges()

        FillDetails()
        AddNewRecord()

        ' The first list item becomes the edited row: an existing detail if any, otherwise the
        ' placeholder just added.
        If TableClone.Select.Length > 0 Then
            lvwDetails.Items(0).Selected = True
            Me.Row = lvwDetails.Items(0).Tag
        End If

        PrepareRow()
    End Sub

    Private Sub FillDetails()
        lvwDetails.AddColumn(DetailName, DetailCaption, HorizontalAlignment.Left, 120)
        lvwDetails.AddColumn("IsPrivate", "Asmeninis", HorizontalAlignment.Left, 60, False, AddressOf BCBaseViews.BCListView.Converter_BoolToString)
        lvwDetails.FillRows(TableClone.Select)
    End Sub

    Private Sub PrepareRow()

        Row.BeginEdit()
        ' Moving the currency manager to the row's index makes the bound controls show this row.
        Me.BindingContext(Row.Table).Position = Row.Table.Rows.IndexOf(Row)

        AddHandler Me.BindingContext(Row.Table).BindingComplete, AddressOf BindingComplete

        Me.BindControl(Row.Table, Me.txtDetailValue, DetailName, AddressOf InputValidation, "", "")
        Me.BindControl(Row.Table, Me.chkIsPrivate, "IsPrivate", AddressOf InputValidation, "", "")
        ' Mono's Binding drops the constructor's formattingEnabled, without which it raises no BindingComplete, and raises it
        ' on itself only, not on its binding manager as .NET's does.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            For Each b As Binding In {Me.txtDetailValue.DataBindings(0), Me.chkIsPrivate.DataBindings(0)}
                b.FormattingEnabled = True
                AddHandler b.BindingComplete, AddressOf BindingComplete
            Next
        End If

    End Sub

    Private Sub AddNewRecord()
        Dim r As DataRow = TableClone.Rows.Add()

        r.Item(DetailName) = My.Resources.con_FirmContactDetails_NewRecord
        r.Item("IsPrivate") = False

        r.Item("FirmContactID") = Me.ParentRow.Item("ID")

        lvwDetails.AddRow(r)
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' AndAlso binds tighter than OrElse, so Save is disabled when the box is empty or holds
        ' invalid non-placeholder text. E.g. empty gives 0, False; placeholder text gives 1, True.
        Me.btnSave.Enabled = If(txtDetailValue.TextLength <= 0 OrElse txtDetailValue.Text <> My.Resources.con_FirmContactDetails_NewRecord AndAlso Not txtDetailValue.IsValid, 0, 1)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Row.EndEdit()
        ' A placeholder is a row with a negative ID still holding the placeholder text; the first
        ' such row is deleted so it is not merged.
        Dim rDeleted = TableClone.Select.Where(Function(r) If(r.Item("ID") < 0 AndAlso r.Item(DetailName).ToString = My.Resources.con_FirmContactDetails_NewRecord, True, False)).Select(Function(r) r).FirstOrDefault
        If rDeleted IsNot Nothing Then rDeleted.Delete()
        If TableClone IsNot Nothing Then TableSource.TableMerge(TableClone)

        Me.Close()
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnSave.Enabled = False
        DialogResult = Windows.Forms.DialogResult.Cancel

        ' Only the current row's pending edit is rolled back; TableSource is not touched.
        Row.CancelEdit()
        Me.Close()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        lvwDetails.SelectedItems(0).Remove()
        Row.Delete()
        InputValidation(Nothing, Nothing)
    End Sub

    Private Sub lvwDetails_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwDetails.ItemSelectionChanged
        btnPutDetailsToContact.Enabled = False
        If e.IsSelected Then
            If lvwDetails.SelectedItems.Count = 0 Then Exit Sub
            Row = lvwDetails.SelectedItems(0).Tag
            ' Position comes from the list index, so this relies on list items following the
            ' table's row order.
            Me.BindingContext(Row.Table).Position = lvwDetails.Items.IndexOf(lvwDetails.SelectedItems(0))
            Row.BeginEdit()
            btnPutDetailsToContact.Enabled = If(lvwDetails.SelectedItems(0).Text = My.Resources.con_FirmContactDetails_NewRecord, False, True)
        End If
    End Sub

    Private Sub BindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.BindingCompleteEventArgs)
        ' Only control-to-row pushes matter; row-to-control formatting is ignored.
        If e.BindingCompleteContext <> Windows.Forms.BindingCompleteContext.DataSourceUpdate Then Exit Sub
        If lvwDetails.SelectedItems.Count = 0 Then Exit Sub

        lvwDetails.SelectedItems(0).Text = txtDetailValue.Text
        btnPutDetailsToContact.Enabled = If(lvwDetails.SelectedItems(0).Text = My.Resources.con_FirmContactDetails_NewRecord, False, True)
        lvwDetails.SelectedItems(0).SubItems(1).Text = BCBaseViews.BCListView.Converter_BoolToString(Row.Item("Isprivate"), Row)

        ' If no item is still a placeholder, the user has typed over it, so a fresh one is
        ' appended.
        Dim liNewRecord = lvwDetails.Items.Cast(Of Object).Select(Function(li) CType(li, ListViewItem)).Where(Function(li) If(li.Tag.Item("ID") < 0 AndAlso li.Text = My.Resources.con_FirmContactDetails_NewRecord, True, False)).Select(Function(li) li).FirstOrDefault
        If liNewRecord Is Nothing Then AddNewRecord()
    End Sub

    Private Sub mnuDetails_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDetails.Opening
        If lvwDetails.SelectedItems.Count = 0 Then
            mnuDelete.Enabled = False
        Else
            mnuDelete.Enabled = If(lvwDetails.SelectedItems(0).Text = My.Resources.con_FirmContactDetails_NewRecord, False, True)
        End If
    End Sub

    Private Sub btnPutDetailsToContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPutDetailsToContact.Click
        ' Writes straight to ParentRow, outside the clone, so neither the merge on Save nor Cancel
        ' changes this value.
        ParentRow.Item(DetailName) = txtDetailValue.Text
        btnPutDetailsToContact.Enabled = False
        InputValidation(Nothing, Nothing)
    End Sub

End Class
