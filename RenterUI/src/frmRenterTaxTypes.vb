' Edits one renter tax type record, or a group of such records, held in BCObjectUIO, together with
' its linked goods record and its tariff rows. InitForm fills the pickers and controls from the
' record's fields, and boolChanging keeps ValidateControls quiet until filling ends. After that,
' every edit calls ValidateControls, which refreshes the periodicity captions and shows the save
' buttons only when permission and the required fields allow. Tariff rows are edited in place in
' the shared dataset through frmInputTAXTariff and redrawn by FillTariff. btnSave_Click copies the
' controls into the records and saves them in one transaction, committing only if every save
' succeeds.
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007
Imports BCViews

Public Class frmRenterTaxTypes

    ''' <summary>
    ''' Read again on each InitForm; it decides in ValidateControls and the tariff handlers whether
    ''' the save buttons may be shown.
    ''' </summary>
    Dim mSec As BCSecurity.BCPermissionShort

    Const conField_MeasureID As String = "MeasureID"
    Const conField_MunicipalityID As String = "MunicipalityID"
    Const conField_GoodID As String = "GoodID"

    ''' <summary>
    ''' The goods record tied to this tax type through GoodID; for non-group records it is saved
    ''' before the tax record in btnSave_Click.
    ''' </summary>
    Dim GoodUIO As BCObjectUIO
    ''' <summary>
    ''' Set only for new records, from an enterprise-level setting; it is cleared when that object
    ''' cannot be loaded, so that btnSave_Click refuses to save.
    ''' </summary>
    Dim GoodGroupOIDR As String
    ''' <summary>
    ''' True once InitForm finds GroupFlag = 1; group records skip every goods, measure and tariff
    ''' step.
    ''' </summary>
    Private boolGroup As Boolean
    Private Sub frmRenterTaxTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BCTableColumns As SortedList = BCObjectUIO.GetTableSchema
        With BCTableColumns
            ' Takes the name length limit from the table schema's column size, so typed text can
            ' never exceed what the column stores.
            Me.txtName.MaxLength = .Item("Name").ColumnSize
        End With
        Call InitForm()
    End Sub
    ''' <summary>
    ''' Can run several times on one form: at load, after btnNew swaps in a fresh object and after
    ''' Cancel rejects changes. It rebinds every control from the current BCObjectUIO.
    ''' </summary>
    Private Sub InitForm()

        mSec = BCMainUI.BCSecurity.GetPermissionShort("CRenterTaxes", "")

        ' Set first so that the TextChanged and Changed events fired while filling controls do not
        ' reach ValidateControls.
        Me.boolChanging = True
        With BCObjectUIO
            Me.txtSGroup.BCObjectUIO = .BCMainUI.GetObjectUIO("O1200200" & .Fields("ParentID").ToString, True)
            Me.txtSGroup.Fields = .Fields

            ' A null ID marks an unsaved record; btnNew stays disabled because it copies from a
            ' saved one.
            If .Fields.IsNull("ID") Then Me.boolNew = True : Me.btnNew.Enabled = False

            If .Fields.Item("GroupFlag") = 1 Then
                'Visoms nereikia
                Me.tabMain.Visible = False
                ' The group branch leaves early, so measure, goods, municipality and tariffs are
                ' never bound for groups, and boolChanging has to be cleared here as well.
                boolGroup = True
                Me.txtName.Text = BCObjectUIO.Fields("Name").ToString
                Me.boolChanging = False
                Exit Sub
            End If

        End With
        With BCObjectUIO
            Me.txtSMeasure.BCObjectUIO = .BCMainUI.GetObjectUIO("O0001606" & .Fields(conField_MeasureID).ToString, True)
            Me.txtSMeasure.Fields = .Fields
            Me.txtSMeasure.ColumnName = conField_MeasureID
        End With


        With BCObjectUIO.Fields
            Me.txtName.Text = .Item("Name").ToString

            If Not Me.boolNew Then
                Me.txtPeriodicity.Value = .Item("PeriodicityByMonth")
            Else
                ' A new record always starts with input type 0, which makes
                ' cmbInputType_SelectedIndexChanged hide the container controls.
                .Item("InputType") = 0
            End If
            Me.cmbInputType.SelectedIndex = .Item("InputType")

            If Not boolNew Then
                Dim BOResult As BOResult = BCObjectUIO.Properties("CheckIsTaxCalculated", BCObjectUIO.OIDR)

                If BOResult.ErrCode = 0 Then
                    ' Once the server reports the tax as already calculated, the input type is
                    ' locked; if the check fails, the combo stays enabled.
                    cmbInputType.Enabled = (BOResult.Row.Item("Calculated") = 0)
                End If
            End If

            If Not .IsNull("ShowField12") AndAlso .Item("ShowField12") = 1 Then
                Me.chkShowField12.Checked = True
            Else
                Me.chkShowField12.Checked = False
            End If

            If Not .IsNull("IndicatorContainer") AndAlso .Item("IndicatorContainer") = 1 Then
                Me.chkConteiner.Checked = True
                Me.txtContValue.Text = .Item("ContainerValue").ToString
            Else
                Me.chkConteiner.Checked = False
                Me.txtContValue.Visible = False
                Me.lblConValue.Visible = False
            End If

        End With

        With BCObjectUIO
            'Kadangi laukeliai tie patys lvwTariff jų nepanaikinam, bet pervadinam
            If Me.boolNew Then

                GoodGroupOIDR = BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "GoodGroup", "O0000200", IBCSettings.conSaveSettings.Enterprise)

                ' Tada nuimtas statusas 10.10.2008. Contexto klaida, jei nesu priskirta grupė nieko nevyksta PATS imu grupę
                If GoodGroupOIDR.Length > 0 Then
                    ' A group key that cannot be loaded is treated as no group at all, so Save
                    ' shows its warning instead of writing a bad ParentID.
                    If BCMainUI.GetObjectUIOtemp(GoodGroupOIDR, False) Is Nothing Then
                        GoodGroupOIDR = String.Empty
                    End If
                End If

            End If

            GoodUIO = .BCMainUI.GetObjectUIO("O0000200" & .Fields(conField_GoodID).ToString, True)

            ' Precision is shown from the goods record and written back to it in btnSave_Click,
            ' not to the tax record.
            Me.bctxtAmountPrecizion.NumericValue = GoodUIO.Fields.Item("AmountPrecision")

            Me.txtSGood.BCObjectUIO = GoodUIO
            Me.txtSGood.Fields = .Fields
            Me.txtSGood.ColumnName = conField_GoodID

            Me.txtSMunicipality.BCObjectUIO = .BCMainUI.GetObjectUIO("O0001617" & .Fields(conField_MunicipalityID).ToString, True)
            Me.txtSMunicipality.Fields = .Fields
            Me.txtSMunicipality.ColumnName = conField_MunicipalityID

        End With

        With lvwTariff
            .Items.Clear()
        End With

        ' A new record has no saved tariffs, so the list is left empty.
        If Not Me.boolNew Then
            Call FillTariff()
        End If

        With lvwTariff
            ' The header shows the periodicity multiplier; for example, a periodicity of 3 gives
            ' "Tarifas (x3)".
            .Columns(3).Text = String.Format("Tarifas (x{0})", txtPeriodicity.Value)
        End With
        With chkShowField12
            .Text = String.Format("{0} (x{1})", My.Resources.con_RenterTax_ShowField_Name, txtPeriodicity.Value)
        End With

        Me.boolChanging = False
    End Sub
    Private Sub txtSelect_Changed(ByVal FieldName As String) Handles txtSMeasure.Changed, txtSMunicipality.Changed
        Call ValidateControls()
    End Sub
    Private Sub ControlChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtPeriodicity.TextChanged, cmbInputType.TextChanged
        Call ValidateControls()
    End Sub
    ''' <summary>
    ''' Also mirrors the periodicity into the record on every change, even when the user may not
    ''' save.
    ''' </summary>
    Private Sub ValidateControls()
        If boolChanging Then Exit Sub

        'Visada iš naujo rašom, kad tikrai atnaujintų nuo IloadRow
        With lvwTariff
            .Columns(3).Text = String.Format("Tarifas (x{0})", txtPeriodicity.Value)
        End With
        With chkShowField12
            .Text = String.Format("{0} (x{1})", My.Resources.con_RenterTax_ShowField_Name, txtPeriodicity.Value)
        End With

        BCObjectUIO.Fields("PeriodicityByMonth") = txtPeriodicity.Value

        If boolNew AndAlso Not mSec.IsInsert Then Exit Sub
        If Not boolNew AndAlso Not mSec.IsUpdate Then Exit Sub

        With BCObjectUIO.Fields
            ' Buttons show only when the name is non-empty and the record is a group, or has a
            ' measure and a periodicity above 0. For example, a name with periodicity 0 keeps them
            ' hidden.
            Call ShowButtons((txtName.TextLength > 0 _
            AndAlso (.Item("GroupFlag") = 1 OrElse (Not .IsNull(conField_MeasureID) AndAlso txtPeriodicity.Value > 0))))
        End With


    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The group setting is needed only when a new goods record is created for a new non-group
        ' tax.
        If Me.boolNew AndAlso Not Me.boolGroup Then
            'Reikia nustatyti grupę
            If GoodGroupOIDR.Length < 9 Then
                MessageBox.Show("Nenustatyta atsargų grupę!", BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' The characters after the eight-character prefix are parsed as the goods record's
            ' parent ID.
            GoodUIO.Fields("ParentID") = CType(Me.GoodGroupOIDR.Substring(8), Integer)
            GoodUIO.Fields("MeasureId") = Me.txtSMeasure.SelectedRow("ID")
            GoodUIO.Fields("WithRest") = 0
        End If


        Dim OIDR As String
        Dim BOResult As BOResult
        Dim sqlTransactionResult As sqlTransactionResult
        With BCObjectUIO.Fields
            .Item("Name") = Me.txtName.Text
            If Not Me.boolGroup Then


                GoodUIO.Fields("Name") = Me.txtName.Text
                GoodUIO.Fields("AmountPrecision") = Me.bctxtAmountPrecizion.NumericValue
                ' For existing records the measure comes from the tax record; new ones took it
                ' from the picker's selected row above.
                If Not Me.boolNew Then GoodUIO.Fields("MeasureId") = .Item(conField_MeasureID)
            End If

            .Item("PeriodicityByMonth") = txtPeriodicity.Value
            .Item("InputType") = cmbInputType.SelectedIndex

            If Me.chkShowField12.Checked Then
                .Item("ShowField12") = 1
            Else
                .Item("ShowField12") = 0
            End If

            If Me.chkConteiner.Checked Then
                .Item("ContainerValue") = Me.txtContValue.Text
                .Item("IndicatorContainer") = 1
            Else
                .Item("IndicatorContainer") = 0
            End If

        End With
        ' Captured before saving, so the desktop refresh below targets the key the item had when
        ' the form opened.
        OIDR = BCObjectUIO.OIDR
        With BCObjectUIO
            Dim sqlTransaction As System.Data.SqlClient.SqlTransaction
            sqlTransactionResult = BCSystem2007.BCMainUI.BeginTransaction()
            If sqlTransactionResult.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(sqlTransactionResult.ErrDescription)
                Exit Sub
            End If
            sqlTransaction = sqlTransactionResult.sqlTransaction
            ' The goods record goes first, inside the same transaction, so a new one has an ID to
            ' link before the tax record is written.
            If Not Me.boolGroup Then BOResult = GoodUIO.Save(Nothing, sqlTransaction)
            If BOResult.ErrCode = 0 Then
                If Not Me.boolGroup Then
                    If Me.boolNew Then
                        .Fields("GoodId") = GoodUIO.Fields("ID")
                    Else
                        ' Re-reads the goods record and copies its measure back, keeping both
                        ' records' MeasureId equal.
                        GoodUIO.Read(False)
                        .Fields("MeasureId") = GoodUIO.Fields("MeasureId")
                    End If
                End If
                BOResult = .Save(Nothing, sqlTransaction)
            End If


            If BOResult.ErrCode = 0 Then
                BCSystem2007.BCMainUI.CommitTransaction()

                ' Rebuilds the key from the saved ID, which for a new record exists only after
                ' Save.
                .OIDR = .OID & .Fields("ID").ToString
                Me.BCObjectUIO.Preview = txtName.Text

                BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
                Me.ShowButtons(False)
                Me.boolNew = False
                Me.btnNew.Enabled = True
                Me.CloseModalDialog(True)
            Else
                ' Any failure rolls back both saves, so the goods and tax records are never left
                ' half written.
                BCSystem2007.BCMainUI.RollbackTransaction()
                BCSystem2007.BCMainUI.MessageExclamation(BOResult.ErrDescription)
            End If
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Only a saved record can serve as the template for a new one.
        If BCObjectUIO.Fields.IsNull("ID") Then Exit Sub

        Dim newBCObjectUIO As RenterTaxTypesUIO = CType(BCObjectUIO.GetBCObject("", "", False), RenterTaxTypesUIO)
        Dim OIDR As String

        With BCObjectUIO.Fields
            ' The new record inherits measure, municipality, group flag and parent, so it lands
            ' beside the current one.
            newBCObjectUIO.Fields(conField_MeasureID) = .Item(conField_MeasureID)
            newBCObjectUIO.Fields(conField_MunicipalityID) = .Item(conField_MunicipalityID)
            newBCObjectUIO.Fields("GroupFlag") = .Item("GroupFlag")
            newBCObjectUIO.Fields("ParentID") = .Item("ParentID")

            If .Item("GroupFlag") = 1 Then
                newBCObjectUIO.Preview = My.Resources.con_mnu_GroupNew
            Else
                newBCObjectUIO.Preview = My.Resources.con_mnu_TaxTypeNew
            End If
        End With
        OIDR = BCObjectUIO.OIDR

        ' Swapping the object makes InitForm treat the form as new, because the fresh object's ID
        ' is null.
        Me.BCObjectUIO = newBCObjectUIO
        Call InitForm()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
        Me.txtName.Focus()

    End Sub

    Private Sub txtSGood_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeAdd

        ' Nodes of type "C" and "GEXIST" are kept out of the goods tree.
        If e.Row("OType").ToString = "C" Then
            e.Cancel = True
        ElseIf e.Row("OType").ToString = "GEXIST" Then
            e.Cancel = True
        End If

    End Sub

    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick, txtSMeasure.BCTreeViewNodeClick, txtSMunicipality.BCTreeViewNodeClick
        ' Clicks on a missing row or on a group row are cancelled, so only leaf items can be
        ' picked in these three pickers.
        If e.Row Is Nothing OrElse e.Row("GroupFlag") Then e.Cancel = True
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Rejecting changes on the whole dataset also restores tariff rows added, edited or
        ' deleted since the last save.
        Me.BCObjectUIO.Ds.RejectChanges()
        Call InitForm()
        Call ShowButtons(False)
    End Sub

    Private Sub lvwTariff_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTariff.DoubleClick
        If lvwTariff.SelectedItems.Count > 0 Then
            Call EditTariff(lvwTariff.SelectedItems(0).Tag)
        End If
    End Sub

    Private Sub lvwTariff_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTariff.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' New tariffs are disabled for unsaved records, but the Else branch enables them again
            ' whenever a row is selected.
            mnuNewTariff.Enabled = Not (boolNew)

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

        Call EditTariff(lvwTariff.SelectedItems(0).Tag)
    End Sub
    Private Sub mnuDeleteTariff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteTariff.Click
        If lvwTariff.SelectedItems.Count = 0 Then Exit Sub

        Dim row As DataRow = lvwTariff.SelectedItems(0).Tag
        ' Only marks the row in the dataset; FillTariff skips deleted rows, and the deletion is
        ' written only when the record is saved.
        row.Delete()
        FillTariff()

        If Not mSec.IsUpdate Then Exit Sub
        Me.ShowButtons(True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' With no row the dialog adds a tariff; with a row it edits that one. Either way it works on
    ''' BCObjectUIO.Ds directly, so the changes wait for Save.
    ''' </summary>
    Private Sub EditTariff(Optional ByVal Row As DataRow = Nothing)
        Dim fNewTariff As New frmInputTAXTariff
        With fNewTariff
            .Row = Row
            .DS = BCObjectUIO.Ds
            .BCObjectUIO = BCObjectUIO
            .boolShowField12 = chkShowField12.Checked
            .ShowDialog()
            If .boolOK Then

                Call FillTariff()
                If Not mSec.IsUpdate Then Exit Sub
                Me.ShowButtons(True)
                Exit Sub
            End If
        End With
    End Sub
    Private Sub FillTariff()
        With lvwTariff
            .Items.Clear()
            Dim newitem As ListViewItem

            ' Each item's Tag holds its DataRow, which the edit and delete handlers use to reach
            ' the row.
            For Each row As DataRow In BCObjectUIO.ds.Tables("RenterTaxTariffs").Rows
                If row.RowState <> DataRowState.Deleted Then
                    newitem = .Items.Add(row.Item("ValidFrom"))
                    newitem.Tag = row
                    With newitem.SubItems
                        ' Null ValidTo is turned into text before it is added; other values are
                        ' added as they are.
                        If row.IsNull("ValidTo") Then
                            .Add(row.Item("ValidTo").ToString)
                        Else
                            .Add(row.Item("ValidTo"))
                        End If

                        .Add(row.Item("Tariff").ToString)
                        .Add(row.Item("TariffFullPeriod").ToString)
                    End With

                End If
            Next
        End With
    End Sub
    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        Call ValidateControls()
    End Sub
    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        If (e.Row.Table.Columns.Contains("GroupFlag")) Then
            ' When the rows carry GroupFlag, only group rows may appear in the group picker.
            e.Cancel = Not (e.Row.Item("GroupFlag") = 1)
        End If
    End Sub
    Private Sub chkShowField12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowField12.Click, chkConteiner.Click
        ValidateControls()
    End Sub
    Private Sub chkConteiner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConteiner.CheckedChanged
        Me.lblConValue.Visible = Me.chkConteiner.Checked
        Me.txtContValue.Visible = Me.chkConteiner.Checked
        Call ValidateControls()
    End Sub
    Private Sub txtContValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContValue.TextChanged
        If boolChanging Then Exit Sub
        boolChanging = True
        ' Non-numeric input is replaced by its Val value after commas become dots. For example,
        ' "1,5x" becomes "1.5x", and Val reads that as 1.5. boolChanging stops this assignment
        ' from re-entering the handler.
        If Not IsNumeric(Me.txtContValue.Text) Then
            Me.txtContValue.Text = Val(Me.txtContValue.Text.Replace(",", "."))
        End If
        boolChanging = False
        Call ValidateControls()
    End Sub
    Private Sub cmbInputType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInputType.SelectedIndexChanged
        ' Index 0 hides the container controls and unchecks the box, which also fires
        ' chkConteiner_CheckedChanged.
        If Me.cmbInputType.SelectedIndex = 0 Then
            Me.chkConteiner.Visible = False
            Me.txtContValue.Visible = False
            Me.lblConValue.Visible = False
            Me.chkConteiner.Checked = False
        Else
            Me.chkConteiner.Visible = True
        End If
    End Sub

    Private Sub bctxtAmountPrecizion_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bctxtAmountPrecizion.ValueChanged
        ValidateControls()
    End Sub
End Class
