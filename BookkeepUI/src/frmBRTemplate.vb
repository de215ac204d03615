' Edits a template made of a name, a comment and a list of account rows in the "BRTemplateAcc"
' table, where each row holds a debit account, a credit account and a factor. The list view
' mirrors the current rows and keeps each DataRow in its Tag. BRDetails edits the selected row and
' txtFactor edits its factor, and the handlers copy changes back into the row and the list item.
' boolChanging is set while the code fills controls itself, so the change handlers skip their work
' during those fills. BCObjectUIO must be assigned before Load, because InitForm reads the typed
' copy of it.
Imports BCSystem2007

Public Class frmBRTemplate
    Inherits BCViews.BCBaseUC
    Private mvarBRTemplateUIO As BRTemplateUIO

    Private boolUseUnknownAccountInDebt As Boolean = False
    Private boolUseUnknownAccountInCredit As Boolean = False


#Region " Kontroles metodai "
    Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            If DesignMode Then Exit Property
            MyBase.BCObjectUIO = Value
            ' Keeps the same object under its typed name so the template fields and dataset can be
            ' reached without casting.
            mvarBRTemplateUIO = Value
        End Set
    End Property
    Public Property UseUnknownAccountInDebt() As Boolean
        Get
            Return boolUseUnknownAccountInDebt
        End Get
        Set(ByVal Value As Boolean)
            boolUseUnknownAccountInDebt = Value
            ' The flag is forwarded to the details control, so that control follows this setting
            ' as well.
            BRDetails.UseUnknownAccountInDebt = Value
        End Set
    End Property
    Public Property UseUnknownAccountInCredit() As Boolean
        Get
            Return boolUseUnknownAccountInCredit
        End Get
        Set(ByVal Value As Boolean)
            boolUseUnknownAccountInCredit = Value
            BRDetails.UseUnknownAccountInCredit = Value
        End Set
    End Property

#End Region

    Private Sub frmBRTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnNew.Visible = False
        InitForm()
    End Sub

    ''' <summary>
    ''' Runs on load and again after Cancel re-reads the data, so every control is refilled from the
    ''' fields each time.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True

        With mvarBRTemplateUIO.Fields
            txtName.TextBox.Text = .Item("Name").ToString
            txtComment.TextBox.Text = .Item("Comment").ToString
        End With
        'If the rowsource is group then we are not to display any rows

        If mvarBRTemplateUIO.Fields("GroupFlag") = 1 Then
            lvwRows.Visible = False
            gbBRDetails.Visible = False
            boolChanging = False
            Exit Sub
        End If

        If Val(mvarBRTemplateUIO.Fields("NewMode").ToString) = 1 Then
            txtComment.Visible = False
            txtName.ReadOnlyTextBox = True
        End If

        With mvarBRTemplateUIO.Ds.Tables("BRTemplateAcc").Rows
            ' RefreshTemplates(0) below indexes element 0, so an empty template first gets a
            ' default row.
            If .Count = 0 Then AddNewTemplate()
        End With
        RefreshTemplates(0)

        boolChanging = False
    End Sub

    Private Sub AddNewTemplate()
        With mvarBRTemplateUIO.Ds.Tables("BRTemplateAcc").Rows.Add()
            .Item("GUID") = Guid.NewGuid
            .Item("BRtemplateGUID") = mvarBRTemplateUIO.Fields.Item("GUID")
            ' A new row starts with "*" for both accounts and a factor of "1".
            .Item("AccountD") = "*"
            .Item("AccountC") = "*"
            .Item("Factor") = "1"
        End With
    End Sub

    Private Sub RefreshTemplates(ByVal IndexForSelecting As Integer)
        FillTemplates()
        With BRDetails
            .BCObjectUIO = mvarBRTemplateUIO
            ' Select with CurrentRows leaves out deleted rows and returns them in the same order
            ' FillTemplates uses, so this index matches the list item selected below.
            .Row = mvarBRTemplateUIO.Ds.Tables("BRTemplateAcc").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)(IndexForSelecting)
            .FillControl()
        End With

        lvwRows.Items.Item(IndexForSelecting).Selected = True
        txtFactor.TextBox.Text = lvwRows.SelectedItems(0).Tag.Item("Factor").ToString
    End Sub

    Private Sub FillTemplates()

        Dim objRecord As DataRow
        Dim li As ListViewItem
        lvwRows.Items.Clear()
        For Each objRecord In mvarBRTemplateUIO.Ds.Tables("BRTemplateAcc").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
            li = lvwRows.Items.Add(String.Format("{0} {1}", objRecord.Item("AccountD"), objRecord.Item("NameD")))

            li.SubItems.Add(String.Format("{0} {1}", objRecord.Item("AccountC"), objRecord.Item("NameC")))
            li.SubItems.Add(objRecord.Item("Factor"))
            ' Other handlers read and write the row through this Tag.
            li.Tag = objRecord
        Next
    End Sub

    Private Sub txtValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.ValueChanged, txtName.ValueChanged
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub


#Region " Control eventai "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim objResult As DalriVan.BOResult
        objResult = BCObjectUIO.Read(False)
        If objResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(objResult.ErrDescription)
        Else
            ShowButtons(False)
            InitForm()
        End If
    End Sub

    ''' <summary>
    ''' This override has an empty body, so the base class handler does not run for this control.
    ''' </summary>
    Public Overrides Sub btnClose_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With mvarBRTemplateUIO.Fields
            .Item("Name") = txtName.TextBox.Text
            .Item("Comment") = txtComment.TextBox.Text
        End With
        Save(BCObjectUIO.Fields("Name").ToString, Nothing)
        ' The dialog closes right after Save is called, whatever Save returns.
        CloseModalDialog(True)
    End Sub
    Private Sub ValidateInput()
        ' Save and Cancel are shown only while the name is not empty.
        ShowButtons(txtName.TextBox.Text.Length > 0)
    End Sub


    Private Sub txtFactor_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactor.ValueChanged
        If boolChanging Then Exit Sub
        ValidateInput()
        ' This writes to the row shown in BRDetails and to the selected list item, so it assumes a
        ' row is selected.
        BRDetails.Row.Item("Factor") = txtFactor.TextBox.Text
        lvwRows.SelectedItems(0).SubItems(2).Text = txtFactor.TextBox.Text


    End Sub

    Private Sub BRDetails_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BRDetails.ValueChanged
        ValidateInput()
        ' Rebuilds the selected item's text from its Tag row after the details control has changed
        ' that row.
        With lvwRows.SelectedItems(0)
            .Text = String.Format("{0} {1}", .Tag.Item("AccountD"), .Tag.Item("NameD"))
            .SubItems(1).Text = String.Format("{0} {1}", .Tag.Item("AccountC"), .Tag.Item("NameC"))
            .SubItems(2).Text = .Tag.Item("Factor").ToString
        End With
    End Sub

    Private Sub lvwRows_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwRows.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        With mnuDelete
            ' Delete is enabled only while more than one current row remains, for example it stays
            ' off with one row, so a template never drops to zero rows and RefreshTemplates(0)
            ' always has a row to select.
            .Enabled = _
                lvwRows.SelectedItems.Count > 0 AndAlso _
                mvarBRTemplateUIO.Ds.Tables("BRTemplateAcc").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows).Length > 1

        End With
    End Sub

    Private Sub lvwRows_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRows.SelectedIndexChanged
        If boolChanging Then Exit Sub
        ' The list can briefly have no selection while the selection moves, so that case is
        ' ignored.
        If lvwRows.SelectedItems.Count = 0 Then Exit Sub
        boolChanging = True
        txtFactor.TextBox.Text = lvwRows.SelectedItems(0).Tag.Item("Factor").ToString
        BRDetails.Row = lvwRows.SelectedItems(0).Tag
        BRDetails.FillRow()
        boolChanging = False


    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' The row is deleted through its Tag, and RefreshTemplates(0) then rebuilds the list
        ' without it and selects the first row.
        lvwRows.SelectedItems(0).Tag.delete()
        boolChanging = True
        RefreshTemplates(0)
        boolChanging = False
        ValidateInput()
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click

        boolChanging = True
        AddNewTemplate()
        ' The new row is last among the current rows, so with two rows before the add the index is
        ' 3 - 1 = 2.
        RefreshTemplates(mvarBRTemplateUIO.Ds.Tables("BRTemplateAcc").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows).Length - 1)
        boolChanging = False
        ValidateInput()

    End Sub


#End Region

End Class
