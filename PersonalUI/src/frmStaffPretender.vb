''' <summary>
''' An edit dialog for one staff candidate record: loading binds the name, birth date, contact,
''' education, last work place and CV controls to columns of BCObjectUIO.Table, and every edit
''' re-checks whether Save may be enabled. Saving commits pending edits, calls Save, shows any error
''' and stays open, otherwise closes with OK.
''' </summary>
Public Class frmStaffPretender
    Public BCObjectUIO As PersonalStaffPretenderUIO

    ''' <summary>
    ''' Any exception during setup is swallowed, so the form still opens.
    ''' </summary>
    Private Sub frmStaffPredendent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitForm()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitForm()
        ' boolChanging makes ShowButtons ignore change events raised while the bindings are
        ' created.
        boolChanging = True
        BindControl(BCObjectUIO.Table, txtFirstName.TextBox, "FirstName", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtLastName.TextBox, "LastName", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, dtpBirthDate.DateTimePicker, "BirthDate", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtAddress.TextBox, "Address", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtEmail.TextBox, "Email", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtTelephone.TextBox, "Telephone", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtEducation.TextBox, "Education", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtLastWorkPlace.TextBox, "LastWorkPlace", AddressOf Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, rtbCV, "CVText", AddressOf Control_ValueChanged, "", "")

        btnSave.Enabled = False
        boolChanging = False
    End Sub

    Private Sub Control_ValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ShowButtons()
    End Sub

    Private Sub ShowButtons()
        If boolChanging Then Exit Sub

        ' Both names are required, e.g. first name "Ann" with an empty last name gives Length 0,
        ' keeping Save disabled.
        btnSave.Enabled = (txtLastName.TextBox.Text.Length > 0 AndAlso txtFirstName.TextBox.Text.Length > 0)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' EndEdit pushes the value still being edited into the table so Save sees it.
        BCObjectUIO.Fields.EndEdit()

        Dim BOResult As DalriVan.BOResult
        BOResult = BCObjectUIO.Save(Nothing)

        ' On failure the dialog stays open with the user's edits intact.
        If BOResult.ErrCode <> DalriVan.ErrorCodes.OK Then
            BCSystem2007.BCMainUI.MessageError(BOResult.ErrDescription)

            Exit Sub
        End If

        BOResult = Nothing

        ' OK lets the caller know the record was saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
