' Edits one firm contact in a dialog. InitForm copies the values of Row into the input controls.
' The change handlers run ValidateInput to enable Save, and btnSave_Click writes the controls into
' BCObjectUIO.Row and saves through BCObjectUIO. The title picker gets its object from
' BCObjectUIO.BCMainUI, and a selection there goes into the PersonalTitleID field. BCObjectUIO
' must be set before the form loads, while Row may be Nothing, which gives a blank form.
Imports BCMainUI = BCSystem2007.BCMainUI
Public Class FirmContactView
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Row As DataRow
    Const conErrorProviderMESSAGE = "Pasirinkite iš žyniną"

    ''' <summary>
    ''' Save starts disabled after InitForm, so it turns on only once a change handler has run
    ''' ValidateInput.
    ''' </summary>
    Private Sub frmContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSTitleName.Size = New Size(425, 20)
        InitForm()
        btnSave.Enabled = False
    End Sub

    Private Sub InitForm()
        ' While BoolChanging is True, ValidateInput returns at once, so filling the controls here
        ' does not enable Save.
        BoolChanging = True
        ' By default the date is today with the checkbox cleared, meaning no birth date; only a
        ' non-null BirthDate checks it.
        With dtpBirthDate
            .DateTimePicker.Value = System.DateTime.Today
            .DateTimePicker.Checked = False
        End With
        If Not (Row Is Nothing) Then
            With Row
                txtName.TextBox.Text = .Item("Name").ToString
                txtLastName.TextBox.Text = .Item("LastName").ToString
                txtPhone.TextBox.Text = .Item("Phone").ToString
                txtFax.TextBox.Text = .Item("Fax").ToString
                txtNote.TextBox.Text = .Item("Note").ToString
                chkMain.Checked = .Item("FlagMain")
                txtEmail.TextBox.Text = .Item("Email").ToString
                If Not .IsNull("BirthDate") Then
                    dtpBirthDate.DateTimePicker.Value = CDate(.Item("BirthDate"))
                    dtpBirthDate.DateTimePicker.Checked = True
                End If
                ' With no PersonalTitleID, the picker gets the plain object code and shows the
                ' free-text Role. If Role is non-null, the box also shrinks from 425 to 405 pixels
                ' and the error provider flags it, asking for a choice from the list.
                If .IsNull("PersonalTitleID") Then
                    txtSTitleName.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623", False)
                    txtSTitleName.textBox.Text = .Item("Role").ToString
                    If Not .IsNull("Role") Then
                        txtSTitleName.Size = New Size(405, 20)
                        epTitleName.SetError(txtSTitleName, conErrorProviderMESSAGE)
                    End If
                Else
                    ' When a title exists, its ID is appended to the same object code.
                    txtSTitleName.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623" + .Item("PersonalTitleID").ToString, False)
                End If
            End With
        Else
            txtSTitleName.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623", False)
        End If

        BoolChanging = False
    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Values are written to BCObjectUIO.Row, not Row. PersonalTitleID is not set here because
        ' txtSTitleName_AfterSelect already set it.
        With BCObjectUIO.Row
            .Item("Name") = txtName.TextBox.Text
            .Item("LastName") = txtLastName.TextBox.Text
            If dtpBirthDate.DateTimePicker.Checked Then
                .Item("BirthDate") = dtpBirthDate.DateTimePicker.Value
            Else
                .Item("BirthDate") = DBNull.Value
            End If
            ' Role is cleared on every save, so the free-text value loaded in InitForm is dropped.
            .Item("Role") = DBNull.Value
            .Item("Phone") = txtPhone.TextBox.Text
            .Item("Fax") = txtFax.TextBox.Text
            .Item("Note") = txtNote.TextBox.Text
            .Item("Email") = txtEmail.TextBox.Text
            .Item("FlagMain") = chkMain.Checked
        End With
        Dim BOResult = BCObjectUIO.Save(Nothing)
        ' A nonzero ErrCode shows the message and keeps the form open with the entered values.
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub ValidateInput()
        If BoolChanging Then Exit Sub
        ' Only the title, name and last name decide this, and And evaluates all three of them.
        btnSave.Enabled = txtSTitleName.IsValid And txtName.IsValid And txtLastName.IsValid
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged, txtEmail.ValueChanged, txtPhone.ValueChanged, txtLastName.ValueChanged, txtFax.ValueChanged, txtNote.ValueChanged, chkMain.CheckedChanged
        ValidateInput()
    End Sub

    Private Sub txtSTitleName_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTitleName.AfterSelect
        Try
            ' Substring(8) drops the first eight characters of the selected OIDR, which is the
            ' length of "O0001623", and keeps the rest as the ID. A missing or shorter value
            ' throws, so the ID becomes null.
            BCObjectUIO.Fields("PersonalTitleID") = txtSTitleName.SelectedOIDR.Substring(8)
        Catch ex As Exception
            BCObjectUIO.Fields("PersonalTitleID") = DBNull.Value
        Finally
            ' Whether parsing worked or not, Finally clears the warning and restores the 425
            ' width.
            epTitleName.SetError(txtSTitleName, String.Empty)
            txtSTitleName.Size = New Size(425, 20)
            ValidateInput()
        End Try
    End Sub

    Private Sub dtpBirthDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBirthDate.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnTelephons_Click(sender As Object, e As EventArgs) Handles btnTelephons.Click
        EditDetails(FirmContactDetailsView.enumDetailsType.Phones)
    End Sub

    Private Sub btnEmails_Click(sender As Object, e As EventArgs) Handles btnEmails.Click
        EditDetails(FirmContactDetailsView.enumDetailsType.Emails)
    End Sub

    ''' <summary>
    ''' The details dialog edits the same BCObjectUIO. After OK, the phone or email box is refreshed
    ''' from its row. Using disposes the dialog even on the early Exit Sub.
    ''' </summary>
    Private Sub EditDetails(ByVal DetailsType As FirmContactDetailsView.enumDetailsType)
        Using dlg As New FirmContactDetailsView
            dlg.BCObjectUIO = BCObjectUIO
            dlg.ParentRow = BCObjectUIO.Row
            dlg.DetailsType = DetailsType
            If Not dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Exit Sub
            If DetailsType = FirmContactDetailsView.enumDetailsType.Phones Then
                txtPhone.TextBox.Text = BCObjectUIO.Row("Phone").ToString
            Else
                txtEmail.TextBox.Text = BCObjectUIO.Row("Email").ToString
            End If
            ValidateInput()
        End Using
    End Sub
End Class
