' Edits one renter tax type record held in BCObjectUIO, together with the good record it links to
' through GoodID and its tariff rows. InitForm copies the rows into the controls while
' boolChanging is set, and it runs again when the user cancels or starts a copy. After that, each
' control change calls ValidateControls. That method keeps the periodicity labels and the row in
' step and shows the save buttons when permissions and inputs allow. btnSave_Click copies the
' controls back, saves the good and then the tax type in one SQL transaction, and either commits
' or rolls back. Tariffs are edited in a dialog on the same dataset, so they are saved or reverted
' with the record.
Imports BCBaseViews
Imports BCSystem2007.BCSystem
Imports BCViews
Imports System.Data
Imports System.Data.SqlClient
Imports BCSystem2007
Imports BCBaseViews.BCTextBox
Imports DalriVan

Public Class RenterTaxTypeView
    Inherits BCBaseUC

    ''' <summary>
    ''' Loaded in each InitForm run; decides whether ValidateControls and the tariff actions may
    ''' show the save buttons.
    ''' </summary>
    Private mSec As BCSecurity.BCPermissionShort
    Const conField_MeasureID As String = "MeasureID"
    Const conField_MunicipalityID As String = "MunicipalityID"
    Const conField_GoodID As String = "GoodID"
    ''' <summary>
    ''' Good object linked to the tax type. Its name, precision and measure mirror this form, and it
    ''' is saved first in the same transaction.
    ''' </summary>
    Private GoodUIO As BCObjectUIO
    ''' <summary>
    ''' Set only for new records. The characters after the first eight become the new good's
    ''' ParentID.
    ''' </summary>
    Private GoodGroupOIDR As String

#Region " init form "

    Private Sub frmRenterTaxTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The schema is read before InitForm so the name box cannot accept more than the column
        ' holds.
        With BCObjectUIO.GetTableSchema()
            txtName.MaxLength = .Item("Name").ColumnSize
        End With
        InitForm()
    End Sub

    Private Sub InitForm()
        ' InitForm is also run by btnNew_Click and btnCancel_Click, so it must rebuild every
        ' control from whatever BCObjectUIO currently holds.
        mSec = BCMainUI.BCSecurity.GetPermissionShort("CRenterTaxes", "")
        ' While set, ValidateControls exits at once, so assigning control values here neither
        ' writes back into the row nor shows the save buttons.
        boolChanging = True ' used as a flag to indicate the init form procedure
        With BCObjectUIO
            ' Looks up the group object from ParentID, and falls back to the bare reference when
            ' nothing is found.
            txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1200200" & BCObjectUIO.Row.Item("ParentID").ToString, False)
            If txtSGroup.BCObjectUIO Is Nothing Then
                txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1200200", False)
            End If
            ' A row without an ID is unsaved. btnNew stays disabled because copying needs a saved
            ' source, and btnNew_Click exits on a null ID.
            If .Row.IsNull("ID") Then
                boolNew = True
                btnNew.Enabled = False
            End If
        End With

        With BCObjectUIO
            txtSMeasure.BCObjectUIO = .BCMainUI.GetObjectUIO("O0001606" & .Row(conField_MeasureID).ToString, True)
            txtSMeasure.Fields = .Row
            txtSMeasure.ColumnName = conField_MeasureID
        End With

        With BCObjectUIO.Row
            txtName.Text = .Item("Name").ToString
            ' For a new row, InputType is forced to 0 before the combo reads it, so the combo
            ' starts on its first entry.
            If Not boolNew Then txtPeriodicity.Value = .Item("PeriodicityByMonth") Else .Item("InputType") = 0
            cmbInputType.SelectedIndex = .Item("InputType")

            If Not boolNew Then
                Dim result As BOResult
                ' Once the tax has been calculated (Calculated not 0), the input type is locked.
                ' If the query fails, the combo keeps its current state.
                result = BCObjectUIO.Properties("CheckIsTaxCalculated", BCObjectUIO.OIDR)
                If result.ErrCode = 0 Then
                    cmbInputType.Enabled = result.Row.Item("Calculated") = 0
                End If
            End If
            chkShowField12.Checked = False
            ' A null ShowField12, or any value other than 1, leaves the box unchecked.
            If Not .IsNull("ShowField12") Then
                If .Item("ShowField12") = 1 Then
                    chkShowField12.Checked = True
                End If
            End If
            ' AndAlso keeps a DBNull indicator from reaching the comparison. When unchecked, the
            ' value box and its label are hidden.
            If Not .IsNull("IndicatorContainer") AndAlso .Item("IndicatorContainer") = 1 Then
                chkConteiner.Checked = True
                txtContValue.Text = .Item("ContainerValue").ToString
            Else
                chkConteiner.Checked = False
                txtContValue.Visible = False
                lblConValue.Visible = False
            End If
        End With

        With BCObjectUIO
            If boolNew Then
                ' The good group comes from a user-level setting. A reference that resolves to no
                ' object is cleared, which makes btnSave_Click refuse to save.
                GoodGroupOIDR = BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "GoodGroup", "O0000200", DalriVan.IBCSettings.conSaveSettings.User)
                If GoodGroupOIDR.Length > 0 Then
                    If BCMainUI.GetObjectUIOtemp(GoodGroupOIDR, False) Is Nothing Then
                        GoodGroupOIDR = String.Empty
                    End If
                End If
            End If

            GoodUIO = .BCMainUI.GetObjectUIO("O0000200" & .Row(conField_GoodID).ToString, True)
            ' Precision is shown from the good row, not the tax row, and btnSave_Click writes it
            ' back to the good.
            bctxtAmountPrecision.NumericValue = GoodUIO.Row.Item("AmountPrecision")

            txtSGood.BCObjectUIO = GoodUIO
            txtSGood.Fields = .Row
            txtSGood.ColumnName = conField_GoodID
        End With

        With BCObjectUIO
            txtSMunicipality.BCObjectUIO = .BCMainUI.GetObjectUIO("O0001617" & .Row(conField_MunicipalityID).ToString, True)
            txtSMunicipality.Fields = .Row
            txtSMunicipality.ColumnName = conField_MunicipalityID
        End With
        ' The label carries the periodicity multiplier, and ValidateControls keeps it current as
        ' periodicity changes.
        chkShowField12.Text = String.Format("{0} (x{1})", My.Resources.con_RenterTax_ShowField_Name, txtPeriodicity.Value)
        prepareLvwTariffs()
        ' A new record has no tariffs to list.
        If Not boolNew Then FillTariff()
        ' From here on, control events run full validation.
        boolChanging = False

    End Sub

    ''' <summary>
    ''' Column order matters, because ValidateControls renames columns 3 and 5 by index.
    ''' </summary>
    Private Sub prepareLvwTariffs()
        With lvwTariff
            .Items.Clear()
            .UseInternalImageList = False
            .Columns.Clear()
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 80, False, "d")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 80, False, "d")
            .AddColumn("Tariff", String.Format("Tarifas {0}", BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency), HorizontalAlignment.Right, 150, False, "#0.00#####")
            .AddColumn("TariffFullPeriod", String.Format("Tarifas (x{0}){1}", txtPeriodicity.Value, BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency), HorizontalAlignment.Right, 150, False, "#0.00##")
            ' The two extra columns appear only when the tariff table has TariffLTL and the base
            ' currency is not LTL. That brings the count to 6, which ValidateControls detects with
            ' Count > 5.
            If BCObjectUIO.Ds.Tables("RenterTaxTariffs").Columns.Contains("TariffLTL") _
              AndAlso BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency <> "LTL" Then
                .AddColumn("TariffLTL", "Tarifas LTL", HorizontalAlignment.Right, 150, False, "#0.00#####")
                .AddColumn("TariffFullPeriodLTL", String.Format("Tarifas (x{0})LTL", txtPeriodicity.Value), HorizontalAlignment.Right, 150, False, "#0.00##")
            End If
            ' Lets the list reload itself through FillTariff.
            .RefreshDelegate = AddressOf FillTariff
        End With
    End Sub

#End Region

#Region " Controls Changed "

    Private Sub txtSelect_Changed(ByVal FieldName As String) Handles txtSMunicipality.Changed, txtSMeasure.Changed
        ValidateControls()
    End Sub

    Private Sub ControlChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtPeriodicity.TextChanged, cmbInputType.TextChanged
        ValidateControls()
    End Sub

    ''' <summary>
    ''' Headers, the checkbox label and the row's PeriodicityByMonth are refreshed before the
    ''' permission check, so they update even for users who cannot save. Only the buttons are gated.
    ''' </summary>
    Private Sub ValidateControls()
        If boolChanging Then Exit Sub
        With lvwTariff
            .Columns(3).Text = String.Format("Tarifas (x{0}){1}", txtPeriodicity.Value, BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency)
            If .Columns.Count > 5 Then .Columns(5).Text = String.Format("Tarifas (x{0})LTL", txtPeriodicity.Value)
        End With
        chkShowField12.Text = String.Format("{0} (x{1})", My.Resources.con_RenterTax_ShowField_Name, txtPeriodicity.Value)
        BCObjectUIO.Row.Item("PeriodicityByMonth") = txtPeriodicity.Value
        ' New records need insert rights and existing ones need update rights. Without them,
        ' ShowButtons is never called here.
        If boolNew AndAlso mSec.IsInsert = False Then
            Exit Sub
        ElseIf boolNew = False AndAlso mSec.IsUpdate = False Then
            Exit Sub
        End If
        With BCObjectUIO.Row
            ' Saving is offered only with a valid name, a valid measure and a periodicity above 0.
            ' For example, periodicity 0 passes False to ShowButtons.
            ShowButtons(txtName.IsValid AndAlso _
            txtSMeasure.IsValid AndAlso _
            txtPeriodicity.Value > 0)
        End With
    End Sub

#End Region

#Region " Control's Events "

    ''' <summary>
    ''' Steps run in order: new-only setup of the good, then copying the controls into both rows,
    ''' opening the transaction, saving the good, linking it, saving the tax type, and finally
    ''' commit or rollback.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If boolNew Then
            ' Under 9 characters means nothing follows the 8-character prefix. For example,
            ' "O000020015" gives Substring(8) = "15", so ParentID becomes 15.
            If GoodGroupOIDR.Length < 9 Then
                MessageBox.Show("Nenustatyta atsargų grupę!", BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            With GoodUIO.Row
                .Item("ParentID") = CInt(GoodGroupOIDR.Substring(8))
                ' Relies on the measure picker having a selected row, which ValidateControls
                ' requires before the buttons show.
                .Item("MeasureId") = txtSMeasure.SelectedRow.Item("ID")
                .Item("WithRest") = 0
            End With
        End If
        Dim OIDR As String
        Dim result As BOResult
        Dim trn As SqlTransaction

        With BCObjectUIO.Row
            .Item("Name") = txtName.Text

            GoodUIO.Row.Item("Name") = txtName.Text
            GoodUIO.Row.Item("AmountPrecision") = bctxtAmountPrecision.NumericValue
            GoodUIO.Row.Item("MeasureId") = txtSMeasure.SelectedRow.Item("ID")

            .Item("PeriodicityByMonth") = txtPeriodicity.Value
            .Item("InputType") = cmbInputType.SelectedIndex

            If chkShowField12.Checked = True Then
                .Item("ShowField12") = 1
            Else
                .Item("ShowField12") = 0
            End If
            If chkConteiner.Checked = True Then
                ' ContainerValue is written only when the box is checked; otherwise the row keeps
                ' its earlier value while the indicator becomes 0.
                .Item("ContainerValue") = txtContValue.Text
                .Item("IndicatorContainer") = 1
            Else
                .Item("IndicatorContainer") = 0
            End If
        End With

        ' The reference is captured before saving, because a new record gets its ID during the
        ' save and its OIDR is rebuilt afterwards. The desktop refresh uses this earlier value.
        OIDR = BCObjectUIO.OIDR

        With BCObjectUIO
            Dim res As BCSystem2007.sqlTransactionResult = BCSystem2007.BCMainUI.BeginTransaction(0)
            If res.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
                Exit Sub
            End If
            trn = res.sqlTransaction

            ' The good is saved first because a new tax type needs the good's generated ID.
            result = GoodUIO.Save(Nothing, trn)

            If result.ErrCode = 0 Then
                If boolNew Then
                    ' A new good's ID is linked into the tax row. An existing good is re-read, and
                    ' its measure is copied back so both rows agree.
                    .Row("GoodId") = GoodUIO.Row.Item("ID")
                Else
                    GoodUIO.Read(False)
                    .Row("MeasureId") = GoodUIO.Row.Item("MeasureId")
                End If
                ' save tax type
                result = .Save(Nothing, trn)
            End If
            ' A failure in either save falls through to the rollback, since both saves share the
            ' same transaction.
            If result.ErrCode = 0 Then
                BCSystem2007.BCMainUI.CommitTransaction(0)
                ' after save actions
                .OIDR = .OID & .Row.Item("ID").ToString
                ' The preview text follows the saved name. The modal dialog then closes with a
                ' positive result.
                BCObjectUIO.Preview = txtName.Text
                BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
                ShowButtons(False)
                boolNew = False
                btnNew.Enabled = True
                CloseModalDialog(True)
            Else
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                BCSystem2007.BCMainUI.MessageExclamation(result.ErrDescription)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Copies measure, municipality, group flag and parent from the saved record into a fresh
    ''' object. Name, good and tariffs are not copied, and InitForm treats the copy as new because
    ''' its ID is null.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If BCObjectUIO.Row.IsNull("ID") Then Exit Sub
        Dim newObjectUIO As RenterTaxTypesUIO = BCObjectUIO.GetBCObject(String.Empty)
        Dim OIDR As String
        ' copy data to new UIO from old one
        With BCObjectUIO.Row
            newObjectUIO.Row.Item(conField_MeasureID) = .Item(conField_MeasureID)
            newObjectUIO.Row.Item(conField_MunicipalityID) = .Item(conField_MunicipalityID)
            newObjectUIO.Row.Item("GroupFlag") = .Item("GroupFlag")
            newObjectUIO.Row.Item("ParentID") = .Item("ParentID")
            newObjectUIO.Preview = My.Resources.con_mnu_TaxTypeNew
        End With

        OIDR = BCObjectUIO.OIDR
        ' The object must be swapped before InitForm, which reads everything from BCObjectUIO.
        BCObjectUIO = newObjectUIO
        ' init with new uio data (from old one)
        InitForm()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
        txtName.Focus()
    End Sub

    Private Sub txtSGood_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeAdd
        ' The good picker hides nodes whose OType is "C" or "GEXIST".
        If e.Row.Item("OType").ToString = "C" OrElse e.Row.Item("OType").ToString = "GEXIST" Then e.Cancel = True
    End Sub

    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) _
        Handles txtSGood.BCTreeViewNodeClick, txtSMeasure.BCTreeViewNodeClick, txtSMunicipality.BCTreeViewNodeClick
        ' Shared by all three pickers: a missing row or a group node cannot be chosen, so only
        ' leaf items can be selected.
        If e.Row Is Nothing OrElse e.Row.Item("GroupFlag") Then e.Cancel = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Rejecting the whole dataset also undoes tariff rows added, edited or deleted since the
        ' last save, before the controls are reloaded.
        BCObjectUIO.Ds.RejectChanges()
        InitForm()
        ShowButtons(False)
    End Sub

    Private Sub lvwTariff_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTariff.DoubleClick
        If lvwTariff.SelectedItems.Count < 1 Then Exit Sub
        EditTariff(lvwTariff.SelectedItems(0).Tag)
    End Sub

    Private Sub lvwTariff_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTariff.MouseUp
        ' Context menu items are enabled to match the current selection before the menu opens.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mnuNewTariff.Enabled = Not boolNew
            If lvwTariff.SelectedItems.Count = 0 Then
                mnuEditTariff.Enabled = False
                mnuDeleteTariff.Enabled = False
            Else
                mnuEditTariff.Enabled = True
                mnuDeleteTariff.Enabled = True
                mnuNewTariff.Enabled = True
            End If
        End If
    End Sub

    Private Sub mnuNewTariff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewTariff.Click
        EditTariff()
    End Sub

    Private Sub mnuEditTariff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditTariff.Click
        If lvwTariff.SelectedItems.Count = 0 Then Exit Sub
        EditTariff(lvwTariff.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuDeleteTariff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteTariff.Click
        If lvwTariff.SelectedItems.Count = 0 Then Exit Sub
        ' The item's Tag is used as the underlying DataRow. Delete only marks the row, so it is
        ' persisted by btnSave_Click or undone by btnCancel_Click.
        Dim Row As DataRow = lvwTariff.SelectedItems(0).Tag
        Row.Delete()
        FillTariff()
        ' The list refreshes in every case, but save buttons appear only for users with update
        ' rights.
        If Not mSec.IsUpdate Then Exit Sub
        ShowButtons(True)
    End Sub

    ''' <summary>
    ''' A Nothing row means a new tariff. The dialog edits the shared dataset directly, and Using
    ''' disposes it even when Exit Sub leaves early.
    ''' </summary>
    Private Sub EditTariff(Optional ByVal Row As DataRow = Nothing)
        Using frm As New frmInputTAXTariff
        With frm
            .Row = Row
            .DS = BCObjectUIO.Ds
            .BCObjectUIO = BCObjectUIO
            .boolShowField12 = chkShowField12.Checked
            .ShowDialog()
            If .boolOK Then
                FillTariff()
                If Not mSec.IsUpdate Then Exit Sub
                ShowButtons(True)
            End If
        End With
        End Using
    End Sub

    Private Sub FillTariff()
        ' Reloads the whole tariff table after each change.
        lvwTariff.FillRows(BCObjectUIO.Ds.Tables("RenterTaxTariffs"))
    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        ValidateControls()
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' When the rows carry GroupFlag, only nodes with GroupFlag 1 are added, so only groups can
        ' be picked. Rows without that column are left alone.
        If e.Row.Table.Columns.Contains("GroupFlag") Then e.Cancel = Not e.Row.Item("GroupFlag") = 1
    End Sub

    Private Sub chkShowField12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowField12.Click, chkConteiner.Click
        ValidateControls()
    End Sub

    Private Sub chkConteiner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConteiner.CheckedChanged
        lblConValue.Visible = chkConteiner.Checked
        txtContValue.Visible = chkConteiner.Checked
        ValidateControls()
    End Sub

    Private Sub txtContValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContValue.TextChanged
        ' Assigning Text below raises TextChanged again, and the flag stops that nested call from
        ' recursing.
        If boolChanging Then Exit Sub
        boolChanging = True
        If Not IsNumeric(txtContValue.Text) Then
            ' Val reads the leading number using a dot as the decimal mark. For example, "12,5"
            ' becomes "12.5" and then 12.5, while "abc" becomes 0.
            txtContValue.Text = Val(txtContValue.Text.Replace(",", "."))
        End If
        boolChanging = False
        ValidateControls()
    End Sub

    Private Sub cmbInputType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInputType.SelectedIndexChanged
        ' Index 0 hides the container controls and unchecks the box, so no container value is
        ' stored for that input type.
        If 0 = cmbInputType.SelectedIndex Then
            chkConteiner.Visible = False
            txtContValue.Visible = False
            lblConValue.Visible = False
            chkConteiner.Checked = False
        Else : chkConteiner.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' A precision change only revalidates; btnSave_Click copies the value into the good row.
    ''' </summary>
    Private Sub bctxtAmountPrecizion_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bctxtAmountPrecision.ValueChanged
        ValidateControls()
    End Sub
#End Region

End Class
