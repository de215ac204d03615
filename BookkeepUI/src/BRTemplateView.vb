' Edits a bookkeeping-entry template: its name, comment, parent group and a list of debit/credit
' account rows with factors, held in the "BRTemplateAcc" table of the bound UIO's dataset.
' InitForm loads the header fields, makes sure at least one account row exists, fills the list
' view and binds the BRDetails editor to one row. Each list item's Tag is that same DataRow, so
' edits made through BRDetails or the factor box update the list in place. While boolChanging is
' True, the change handlers return early, so text set by the code itself does not trigger
' validation or write-back.
Imports BCSystem2007.BCSystem
Imports BCSystem2007

Public Class BRTemplateView

#Region " Naudojamų objektų aprašymai, kintamųjų apibrėžimas, savybės"

    Private _BRTemplateUIO As BRTemplateUIO

    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            ' In the designer the value is ignored, so no cast is tried on a design-time object.
            If Me.DesignMode Then Exit Property
            MyBase.BCObjectUIO = value
            ' Keeps a typed reference to the same object; a UIO of any other type makes CType
            ' throw.
            _BRTemplateUIO = CType(value, BRTemplateUIO)
        End Set
    End Property

    ' Naudojimasis savybe boolUseUnknownAccountInDebt perduodamas ir į BR detales
    Private boolUseUnknownAccountInDebt As Boolean = False

    Public Property UseUnknownAccountInDebt() As Boolean
        Get
            Return boolUseUnknownAccountInDebt
        End Get
        Set(ByVal value As Boolean)
            boolUseUnknownAccountInDebt = value
            ' Forwards the flag so the detail editor applies the same rule as this view.
            BRDetails.UseUnknownAccountInDebt = value
        End Set
    End Property

    ' Naudojimasis savybe boolUseUnknownAccountInCredit perduodama ir į BR detales
    Private boolUseUnknownAccountInCredit As Boolean = False

    Public Property UseUnknownAccountInCredit() As Boolean
        Get
            Return boolUseUnknownAccountInCredit
        End Get
        Set(ByVal value As Boolean)
            boolUseUnknownAccountInCredit = value
            BRDetails.UseUnknownAccountInCredit = value
        End Set
    End Property

    ' sukonfigūruojamas šis buhalterinio įrašo šablono atvejis
    Private Sub frmBRTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Delete requests are routed to IsCanDelete, which can cancel them.
        AddHandler Me.RequestForDelete, AddressOf IsCanDelete

        InitForm()

    End Sub

#End Region

#Region " Form'as sukonfigūruojamas pagal UIO'ją"

    Private Sub InitForm()

        Dim Row As DataRow

        boolChanging = True

        ' A UIO whose row has a null ID has not been saved yet, so creating another template from
        ' it is disabled.
        boolNew = Me.BCObjectUIO.Row.IsNull("ID")

        Me.btnNew.Enabled = Not boolNew

        Row = Me._BRTemplateUIO.Row

        Me.txtName.TextBox.Text = Row("Name").ToString
        Me.txtComment.TextBox.Text = Row("Comment").ToString

        Row = Nothing

        ' The group selector's UIO key is the fixed prefix followed by this template's ParentID.
        Me.txtSGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0201600" & Me._BRTemplateUIO.Row("ParentID").ToString, True)

        ' Val gives 0 for empty or non-numeric text, so only a NewMode of 1 hides the comment and
        ' locks the name.
        If Val(_BRTemplateUIO.Fields("NewMode").ToString) = 1 Then

            Me.txtComment.Visible = False
            Me.txtName.ReadOnlyTextBox = True

        End If

        With Me._BRTemplateUIO.Ds.Tables("BRTemplateAcc").Rows

            ' RefreshTemplates(0) below needs at least one current row at index 0.
            If .Count = 0 Then

                AddNewTemplate()

            End If

        End With

        RefreshTemplates(0)

        boolChanging = False

    End Sub

    Private Sub AddNewTemplate()

        With Me._BRTemplateUIO.Ds.Tables("BRTemplateAcc").Rows.Add
            .Item("GUID") = Guid.NewGuid
            .Item("BRtemplateGUID") = _BRTemplateUIO.Fields("GUID")
            ' A new row starts with "*" for both accounts and a factor of 1.
            .Item("AccountD") = "*"
            .Item("AccountC") = "*"
            .Item("Factor") = "1"
        End With

    End Sub

    Private Sub RefreshTemplates(ByVal IndexForSelecting As Integer)

        FillTemplates()

        With BRDetails
            .BCObjectUIO = Me._BRTemplateUIO

            ' Uses the same filter as FillTemplates (deleted rows excluded), so the index picks
            ' the row that matches list item IndexForSelecting.
            .Row = Me._BRTemplateUIO.Ds.Tables("BRTemplateAcc").Select("", "", DataViewRowState.CurrentRows)(IndexForSelecting)
            .FillControl()
        End With

        Me.lvwRows.Items(IndexForSelecting).Selected = True

        Me.txtFactor.TextBox.Text = lvwRows.SelectedItems(0).Tag.Item("Factor").ToString

    End Sub

    Private Sub FillTemplates()

        Dim row As DataRow

        lvwRows.Items.Clear()

        For Each row In Me._BRTemplateUIO.Ds.Tables("BRTemplateAcc").Select("", "", DataViewRowState.CurrentRows)
            ' Item text is "account name" for the debit side; the credit side and the factor go
            ' into sub-items 1 and 2.
            With lvwRows.Items.Add(String.Format("{0} {1}", row("AccountD"), row("NameD")))
                .SubItems.Add(String.Format("{0} {1}", row("AccountC"), row("NameC")))
                .SubItems.Add(row("Factor"))
                ' The Tag keeps the DataRow, which later handlers use to read and update the row.
                .Tag = row
            End With
        Next

    End Sub

#End Region

#Region " Grupės parinkimas"

    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd

        ' Reduces to Row IsNot Nothing AndAlso GroupFlag = 0, so only nodes with GroupFlag 0 are
        ' cancelled; nodes with no row or a non-zero GroupFlag are added.
        e.Cancel = Not (Not (Not e.Row Is Nothing) OrElse Not (e.Row("GroupFlag") = 0))

    End Sub

#End Region

#Region " TextBox'u reikšmių keitimas"

    Private Sub txtValueChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles txtComment.ValueChanged, txtName.ValueChanged

        If boolChanging Then Exit Sub

        ValidateInput()

    End Sub

#End Region

#Region " Mygtukų spaudimo apdorojimas"

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' A non-zero ErrCode counts as failure; on success, the re-read data is shown again
        ' through InitForm.
        Dim result As DalriVan.BOResult = BCObjectUIO.Read(False)

        If result.ErrCode Then
            BCMainUI.MessageExclamation(result.ErrDescription)
        Else
            ShowButtons(False)
            InitForm()
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        With Me._BRTemplateUIO.Row
            .Item("Name") = Me.txtName.TextBox.Text
            .Item("Comment") = Me.txtComment.TextBox.Text
            ' The parent becomes the ID of the group currently chosen in the selector.
            .Item("ParentID") = Me.txtSGroup.SelectedObject.Row("ID")
        End With

        Save(Me.BCObjectUIO.Row("Name").ToString, Nothing)

        CloseModalDialog(True)

        Me.btnNew.Enabled = Not boolNew

    End Sub

    Private Sub ValidateInput()

        ' The buttons are shown only when both the name and the group are valid.
        Me.ShowButtons(Me.txtName.IsValid AndAlso Me.txtSGroup.IsValid)

    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim NewBCObjectUIO As BCObjectUIO = BCObjectUIO.GetBCObject(String.Empty)

        ' No new object was returned, so the current one stays loaded.
        If NewBCObjectUIO Is Nothing Then Exit Sub

        boolNew = True

        NewBCObjectUIO.Row("ParentID") = BCObjectUIO.Row("ParentID")
        NewBCObjectUIO.Row("GroupFlag") = 0

        ' Taken before the swap, because after the next line BCObjectUIO refers to the new object;
        ' the old object is then refreshed on the desktop.
        Dim OIDR As String = BCObjectUIO.OIDR

        ' Goes through the property setter, which also updates _BRTemplateUIO before InitForm
        ' reads it.
        Me.BCObjectUIO = NewBCObjectUIO

        InitForm()

        ToolTipText = String.Empty

        Me.BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)

    End Sub

    Private Sub txtFactor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactor.ValueChanged
        If boolChanging Then Exit Sub

        ValidateInput()

        ' Writes into the row bound to BRDetails and into sub-item 2, the factor column of the
        ' selected item.
        BRDetails.Row("Factor") = txtFactor.TextBox.Text
        lvwRows.SelectedItems(0).SubItems(2).Text = txtFactor.TextBox.Text

    End Sub

#End Region

#Region " BRDetails parametrų keitimas"

    Private Sub BRDetails_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BRDetails.ValueChanged

        ValidateInput()

        ' Rebuilds the selected item's texts from its Tag row, which BRDetails has just edited.
        With lvwRows.SelectedItems(0)
            .Text = String.Format("{0} {1}", .Tag.Item("AccountD"), .Tag.Item("NameD"))
            .SubItems(1).Text = String.Format("{0} {1}", .Tag.Item("AccountC"), .Tag.Item("NameC"))
            .SubItems(2).Text = .Tag.Item("Factor").ToString
        End With

    End Sub

#End Region

#Region " ListView eilučių parinkimas, panaikinimas ir pridėjimas"

    Private Sub lvwRows_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwRows.MouseUp

        ' Ar paspaudė dešinį pelės mygtuką
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        ' mnuDelete.Enabled meniu punktas galimas, kai yra pažymėta konstrukcija ir kai 
        ' eilučių skaičius didesnis už 1
        mnuDelete.Enabled = (lvwRows.SelectedItems.Count > 0 AndAlso _
            Me._BRTemplateUIO.Ds.Tables("BRTemplateAcc").Select("", "", DataViewRowState.CurrentRows).Length > 1)

    End Sub

    Private Sub lvwRows_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRows.SelectedIndexChanged

        If boolChanging Then Exit Sub

        If lvwRows.SelectedItems.Count = 0 Then Exit Sub

        ' Jei tas pats įrašas, nevertina
        If BRDetails.Row.Equals(lvwRows.SelectedItems(0).Tag) Then Exit Sub

        ' Without this guard, setting the factor text would make txtFactor_ValueChanged write it
        ' into the previously bound row before BRDetails.Row is switched.
        boolChanging = True
        txtFactor.TextBox.Text = lvwRows.SelectedItems(0).Tag.Item("Factor").ToString
        BRDetails.Row = lvwRows.SelectedItems(0).Tag
        BRDetails.FillRow()
        boolChanging = False

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click

        ' Marks the tagged DataRow deleted, so the CurrentRows selects used here no longer return
        ' it.
        lvwRows.SelectedItems(0).Tag.delete()

        boolChanging = True

        RefreshTemplates(0)

        boolChanging = False

        ' Validation runs after the guard is cleared, so the removal can enable saving.
        ValidateInput()

    End Sub

    Private Sub mnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdd.Click

        boolChanging = True

        AddNewTemplate()

        ' The last current index is used for the added row, e.g. with two rows, adding one gives
        ' Length 3 and selects index 2.
        RefreshTemplates(Me._BRTemplateUIO.Ds.Tables("BRTemplateAcc").Select("", "", DataViewRowState.CurrentRows).Length - 1)

        boolChanging = False

        ValidateInput()

    End Sub

#End Region

#Region "Papildomi veiksmai"

    Private Sub IsCanDelete(ByVal Sender As Object, ByVal e As BCViews.BCBaseUC.BCDeleteEventArgs)

        ' The delete is cancelled unless the user has the "CTemplatesLock" permission.
        e.Cancel = Not BCSystem.BCSecurity.IsPermission("CTemplatesLock", "")

    End Sub

#End Region

End Class
