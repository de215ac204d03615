' Lets the user attach a file to a contract, or edit an existing attachment passed in through Row.
' Picking a file fills the path and, if the description is empty, sets it to the file name. Text
' changes rerun ValidateInput to enable or disable Save. Save either adds a new ContractImages row
' linked to BCObjectUIO's GUID or updates Row, then closes with OK.
Imports BCBaseViews
Imports BCViews
Imports System.IO
Imports BCSystem2007
Public Class ExternalFileView
    Inherits BCDialog

    Public BCObjectUIO As BCObjectUIO
    Public Row As DataRow

    Private Sub frmExternalFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Row IsNot Nothing Then
            txtDescription.Text = CStr(Row("Description"))
            Label2.Text = "Kelias iki naujo failo"
        End If
        ' ValidateInput returns early while boolChanging is True, so clearing it after the fields
        ' are filled lets later edits update the Save button.
        boolChanging = False
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        With OpenFileDialog1
            .FileName = ""
            .Multiselect = False
            .Filter = "Visi failai (*.*)|*.*"
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            txtFileName.Text = .FileName

            Dim file As FileInfo = Nothing
            ' The FileInfo constructor throws on a malformed path; the handler then stops without
            ' validating.
            Try
                If txtFileName.TextLength > 0 Then
                    file = New FileInfo(txtFileName.Text)
                End If
            Catch ex As Exception
                Exit Sub
            End Try
            If file IsNot Nothing Then
                If file.Exists Then
                    If txtDescription.TextLength = 0 Then
                        txtDescription.Text = file.Name
                    End If
                End If
            End If
            ValidateInput()
        End With
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then
            Exit Sub
        End If
        ' Editing an existing row needs only a valid description, while a new attachment also
        ' needs a path; for example, an empty path with Row Nothing keeps Save disabled.
        btnSave.Enabled = (txtDescription.IsValid AndAlso (Me.Row IsNot Nothing OrElse txtFileName.TextLength > 0))

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim file As FileInfo = Nothing
        ' A malformed path makes Save do nothing at all.
        Try
            If txtFileName.Text.Length > 0 Then
                file = New FileInfo(txtFileName.Text)
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        If Row Is Nothing Then
            If file Is Nothing OrElse file.Exists = False Then
                BCMainUI.MessageInformation("Failas nerastas! Pasirinkite failą")
                txtFileName.Select()
                Exit Sub
            End If
            Row = BCObjectUIO.Ds.Tables("ContractImages").Rows.Add()
            Row("ContractGUID") = BCObjectUIO.Fields("GUID")
            Row("Name") = file.Name
        End If
        ' When editing with no valid file chosen, the row keeps its existing Content and Name.
        If file IsNot Nothing AndAlso file.Exists Then
            Row("Content") = BCFunctions.GetFileImage(txtFileName.Text)
            Row("Name") = file.Name
        End If

        Row("Description") = txtDescription.Text

        boolOK = True
        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged, txtDescription.TextChanged
        ValidateInput()

    End Sub

End Class
