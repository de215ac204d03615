' Edits one contact. On load, InitForm fills the controls from Row, or from defaults when Row is
' Nothing, and sets up the title picker from the PersonalTitleID column. Edit events and title
' selection call ValidateInput, which enables Save. btnSave_Click copies the controls into
' BCObjectUIO.Fields, saves, and closes only on success. BCObjectUIO must be set before Load,
' because InitForm reads BCObjectUIO.BCMainUI.
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007
Imports BCViews

Public Class frmContacts
    Public BCObjectUIO As BCObjectUIO
    Public Row As DataRow
    Const conErrorProviderMESSAGE As String = "Pasirinkite iš žyniną"

    Private Sub frmContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default width is 425. It drops to 405 when the error icon shows and goes back to 425
        ' after a title is picked.
        txtSTitleName.Size = New Size(425, 20)
        InitForm()
        btnSave.Enabled = False
    End Sub

    Private Sub InitForm()
        ' Setting control text raises the ValueChanged handlers, so boolChanging keeps
        ' ValidateInput idle until filling is done.
        boolChanging = True
        dtpBirthDate.DateTimePicker.Value = Date.Today
        ' The picker starts unchecked, so a row without a BirthDate saves DBNull.
        dtpBirthDate.DateTimePicker.Checked = False
        If Not Row Is Nothing Then
            With Row
                txtName.TextBox.Text = .Item("Name").ToString
                txtLastName.TextBox.Text = .Item("LastName").ToString
                txtPhone.TextBox.Text = .Item("Phone").ToString
                txtFax.TextBox.Text = .Item("Fax").ToString
                txtNote.TextBox.Text = .Item("Note").ToString
                chkMain.Checked = CType(.Item("FlagMain"), Boolean)
                txtEmail.TextBox.Text = .Item("Email").ToString
                If Not .IsNull("BirthDate") Then
                    dtpBirthDate.DateTimePicker.Value = CType(.Item("BirthDate"), Date)
                    dtpBirthDate.DateTimePicker.Checked = True
                End If
                ' With no title ID, the picker gets the bare 8-character key. A non-null free-text
                ' Role is shown and flagged, and the box is narrowed to leave room for the icon.
                If .IsNull("PersonalTitleID") Then
                    txtSTitleName.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623", False)
                    txtSTitleName.textBox.Text = .Item("Role").ToString
                    If Not .IsNull("Role") Then
                        txtSTitleName.Size = New Size(405, 20)
                        epTitleName.SetError(txtSTitleName, conErrorProviderMESSAGE)
                    End If
                Else
                    ' The title ID is appended to the 8-character key, so the picker starts on
                    ' that title.
                    txtSTitleName.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623" & .Item("PersonalTitleID").ToString, False)
                End If
            End With
        Else
            txtSTitleName.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623", False)
        End If
        boolChanging = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' PersonalTitleID is not written here; AfterSelect sets it. Role is always cleared, so the
        ' picked title replaces the free text.
        With Me.BCObjectUIO.Fields
            .Item("Name") = txtName.TextBox.Text
            .Item("LastName") = txtLastName.TextBox.Text
            If dtpBirthDate.DateTimePicker.Checked Then
                .Item("BirthDate") = dtpBirthDate.DateTimePicker.Value
            Else
                .Item("BirthDate") = System.DBNull.Value
            End If
            .Item("Role") = DBNull.Value
            .Item("Phone") = txtPhone.TextBox.Text
            .Item("Fax") = txtFax.TextBox.Text
            .Item("Note") = txtNote.TextBox.Text
            .Item("Email") = txtEmail.TextBox.Text
            .Item("FlagMain") = chkMain.Checked
        End With
        ' On failure the form stays open with its edits.
        Dim res As BOResult = BCObjectUIO.Save(Nothing)
        If res.ErrCode <> BOResult.enumBOErrorCode.OK Then
            BCMainUI.MessageError(res.ErrDescription)
        Else
            boolOK = True
            Me.Close()
        End If
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' An OIDR of exactly 8 characters means no title is picked. For example, "O0001623" with
        ' Role text shown keeps Save disabled until a title is chosen.
        If txtSTitleName.BCObjectUIO.OIDR.Length = 8 AndAlso txtSTitleName.textBox.TextLength > 0 Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = (txtName.TextBox.TextLength > 0 AndAlso txtLastName.TextBox.TextLength > 0)
        End If
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged, txtEmail.ValueChanged, txtPhone.ValueChanged, txtFax.ValueChanged, txtLastName.ValueChanged, txtNote.ValueChanged, chkMain.CheckedChanged
        ValidateInput()
    End Sub

    Private Sub txtSTitleName_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTitleName.AfterSelect
        Try
            ' Substring(8) drops the 8-character key and keeps the ID. A shorter or Nothing OIDR
            ' throws, and the Catch then stores DBNull.
            BCObjectUIO.Fields.Item("PersonalTitleID") = txtSTitleName.SelectedOIDR.Substring(8) ' Since O0001623 is longer 
        Catch ex As Exception
            BCObjectUIO.Fields.Item("PersonalTitleID") = DBNull.Value
        Finally
            epTitleName.SetError(txtSTitleName, "")
            txtSTitleName.Size = New Size(425, 20)
            ValidateInput()
        End Try
    End Sub

    ''' <summary>
    ''' The rule ignores the date, but a date change still needs Save re-evaluated.
    ''' </summary>
    Private Sub dtpBirthDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBirthDate.ValueChanged
        ValidateInput()
    End Sub
End Class
