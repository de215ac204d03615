''' <summary>
''' Loads an existing charge from OldTaxRow into a replacement form and writes the edits back to it.
''' InitForm fills the old and new tax and client selectors, the value, the validity dates and the
''' cancellation fields from that row. A ValidTo or CanceledDate that the row already holds is shown
''' disabled, so UpdateRow, which runs after the base update, leaves it unchanged. ValidateInput
''' also runs on each reason edit, and it blocks Save while a cancellation date is checked with an
''' empty reason.
''' </summary>
Public Class frmInputTaxes_OtherTaxBase

    Public Overrides Sub InitForm()
        ' The old tax selector's key is the base key "O1200200" with the row's RenterTaxTypeId
        ' appended.
        txtSTaxOld.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1200200" & OldTaxRow("RenterTaxTypeId").ToString)
        txtSClientOld.SelectedRow = GetRenterAreaClient(BCObjectUIO.OIDR, CInt(OldTaxRow("RenterAreaClientID")))
        MyBase.InitForm()
        ' Falls back to the plain base key when the base initialisation set no tax object.
        If txtSTax.BCObjectUIO Is Nothing Then
            txtSTax.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1200200")
        End If
        txtSClientOld.SelectedRow = txtSClientOld.SelectedRow

        Dim trRes As DalriVan.BOResult = BCObjectUIO.Properties("GetRenterAreaClients", String.Format("'{0}',1", BCObjectUIO.OIDR))
        ' A nonzero error code shows the message and closes the form before the value and date
        ' fields are filled.
        If trRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(trRes.ErrDescription)
            Me.Close()
            Exit Sub
        End If
        Dim r As DataRow() = trRes.Table.Select(String.Format("ID={0}", OldTaxRow("RenterAreaClientId")), "", DataViewRowState.CurrentRows)
        ' Left unset if no returned client has the old charge's RenterAreaClientId.
        If r.Length > 0 Then txtSClient.SelectedRow = r(0)
        trRes = Nothing

        ' Val turns non-numeric text into 0, so the box shows "0" instead of throwing.
        txtIndividualValue.Text = CStr(Val(OldTaxRow("ResultValue")))

        BCDateValidFom.DateTimePicker.Value = CDate(OldTaxRow("ValidFrom"))
        Dim dToFrom As Date
        ' A stored end date is shown read-only.
        If Not OldTaxRow.IsNull("ValidTo") Then
            BCDateValidTo.Enabled = False
            BCDateValidTo.DateTimePicker.Value = CDate(OldTaxRow("ValidTo"))
        Else
            ' With no calculated date, MinDate comes from ValidFrom while the displayed value
            ' comes from Today.
            dToFrom = CDate(OldTaxRow("ValidFrom")).ToLastDateOfMounth
            Dim trCalcTaxDateToResult As DalriVan.BOResult = BCObjectUIO.Properties("GetCalculatedTaxDate", OldTaxRow("ID").ToString)
            If trCalcTaxDateToResult.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(trCalcTaxDateToResult.ErrDescription)
                ' Like the failure above, this closes the form.
                Me.Close()
                Exit Sub
            End If

            If trCalcTaxDateToResult.Rows.Count > 0 AndAlso Not trCalcTaxDateToResult.Row.IsNull("ValueDateTo") Then
                dToFrom = CDate(trCalcTaxDateToResult.Row.Item("ValueDateTo")).ToLastDateOfMounth
                BCDateValidTo.DateTimePicker.Value = dToFrom
            Else
                BCDateValidTo.DateTimePicker.Value = Today.ToLastDateOfMounth
            End If
            trCalcTaxDateToResult = Nothing
            BCDateValidTo.DateTimePicker.MinDate = dToFrom

        End If
        ' A cancelled charge keeps its stored date and reason read-only. Otherwise the fields
        ' default to today and a fixed reason text.
        If Not OldTaxRow.IsNull("CanceledDate") Then
            BCDateTaxCanceled.Enabled = False

            txtReason.Enabled = False
            BCDateTaxCanceled.DateTimePicker.Value = CDate(OldTaxRow("CanceledDate"))
            txtReason.Text = CStr(OldTaxRow("CanceledReason"))
        Else
            BCDateTaxCanceled.DateTimePicker.Value = Today
            txtReason.Text = "Mokesčio pakeitimas"
        End If

        dtpFrom.Value = CDate(OldTaxRow("ValidFrom"))
    End Sub

    Protected Overrides Sub UpdateRow()
        MyBase.UpdateRow()
        ' Only an enabled and checked picker writes back, so dates loaded from the row are never
        ' rewritten.
        If BCDateValidTo.Enabled AndAlso BCDateValidTo.DateTimePicker.Checked Then
            OldTaxRow.Item("ValidTo") = BCDateValidTo.DateTimePicker.Value
        End If

        ' The cancellation date, reason, user full name and user OIDR are written together.
        If BCDateTaxCanceled.Enabled AndAlso BCDateTaxCanceled.DateTimePicker.Checked Then
            OldTaxRow.Item("CanceledDate") = BCDateTaxCanceled.DateTimePicker.Value
            OldTaxRow.Item("CanceledReason") = txtReason.Text
            OldTaxRow.Item("CanceledbyUser") = BCObjectUIO.BCSettings.UserSettings.FullName
            OldTaxRow.Item("CanceledByOIDR") = BCObjectUIO.BCSettings.UserSettings.Row("OIDR")
        End If
    End Sub

    Private Sub txtReason_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReason.TextChanged
        ValidateInput()
    End Sub

    Protected Overrides Sub ValidateInput()
        MyBase.ValidateInput()
        ' Save is only ever disabled here, and re-enabling is left to the base check.
        If btnSave.Enabled AndAlso BCDateTaxCanceled.DateTimePicker.Checked AndAlso txtReason.TextLength = 0 Then btnSave.Enabled = False
    End Sub
End Class
