' Adds a file attachment to a contact or edits the note of an existing one, in a dialog. On load
' the form either creates a new row in a freshly fetched image table, linked to ParentRow, or
' edits the given Row. Either way it snapshots the row's values and opens an edit on it. Saving
' writes through a transaction to whichever table holds the row. If the save fails, the snapshot
' is used to restore the row's original version while keeping the user's edits.
Imports BCSystem2007

Partial Public Class frmContactAttachment

    Public Property ParentRow As System.Data.DataRow
    Public Property Row As System.Data.DataRow
    Public Property TableSource As DataTable
    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Property FilePath As String

    Private TableCRMImages As DataTable = Nothing
    Private FullPathToImage As String
    Private OriginalValues As Object()

    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        PrepareRow()
    End Sub

    Private Sub PrepareRow()
        ' Fetching with "0" yields the image table schema, which gets the new row.
        If Row Is Nothing Then 'create a new Line
            Dim BOResult As DalriVan.BOResult = BCObjectUIO.Properties("GetCRMImage", "0")
            If BOResult.ErrCode <> 0 Then
                BCMainUI.MessageError(BOResult.ErrDescription)
                DialogResult = DialogResult.Cancel
                Exit Sub
            End If
            TableCRMImages = BOResult.Table
            TableCRMImages.TableName = "CRMImages"
            BOResult = Nothing
            Row = TableCRMImages.Rows.Add() 'Naujos eilutės pridėjimas susaistytoje lentelėje
            Row("CRMContactID") = ParentRow("ID")
            ' A FilePath that cannot be parsed simply leaves the name box empty.
            Try
                txtFileName.TextBox.Text = IO.Path.GetFileName(FilePath)
            Catch ex As Exception

            End Try
            FullPathToImage = FilePath
        Else
            txtFileName.TextBox.Text = Row("Name")
            btnSelectFile.Enabled = False
        End If

        ' Taken before BeginEdit so a failed save can rebuild the row's original version.
        OriginalValues = Row.ItemArray
        Row.BeginEdit()

        ' Moves the binding position to this row so the note box edits it rather than the first
        ' row.
        Me.BindingContext(Row.Table).Position = Row.Table.Rows.IndexOf(Row)

        BindControl(Row.Table, txtNote, "Description", AddressOf InputValidation, "", "")
        InputValidation(Nothing, Nothing)

    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As ConvertEventArgs)
        btnSave.Enabled = txtFileName.IsValid
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Row.EndEdit()
        Dim tbl As DataTable
        ' A null ID marks a row not yet stored. Only such a row gets its name and file content
        ' set, and it is saved through its own table. Existing rows are saved through TableSource.
        If Row.IsNull("ID") Then
            Row("Name") = txtFileName.TextBox.Text
            tbl = TableCRMImages
            Row("Content") = BCFunctions.GetFileImage(FullPathToImage)
        Else
            tbl = TableSource
        End If


        SetCursorWait()
        BCMainUI.BeginSqlTransaction(0)

        Dim BOResult As DalriVan.BOResult = BCSystem.MainUI.SaveProperties(tbl, "")

        If (BOResult.ErrCode <> 0) Then
            BCMainUI.RollbackTransaction(0)
            ' Writes the original values back, reopens the edit, then reapplies the user's values.
            ' The form stays editable, and Cancel would still revert to the original values.
            Dim EditedValues As Object() = Row.ItemArray
            Row.ItemArray = OriginalValues
            Row.BeginEdit()
            Row.ItemArray = EditedValues
            BCMainUI.MessageError(BOResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        BOResult = Nothing
        BCMainUI.CommitTransaction(0)
        SetCursorDefault()

        DialogResult = DialogResult.OK
        Close()
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSave.Enabled = False
        DialogResult = DialogResult.Cancel
        ' Restores the values held when BeginEdit was called.
        Row.CancelEdit()
        Close()
    End Sub

    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
        Using OD As New OpenFileDialog
            With OD
                .InitialDirectory = BCSystem.BCSettings.GetBCSettings("O3000100", "AttachmentDirectory", My.Application.Info.DirectoryPath, 0)
                .RestoreDirectory = False
                .Title = "Pasirinkite reikiamą failą"
                If .ShowDialog = DialogResult.OK Then
                    ' Keeps only the folder, with its trailing separator. For example,
                    ' C:\Docs\a.pdf minus a.pdf leaves C:\Docs\, which becomes the next initial
                    ' directory.
                    BCSystem.BCSettings.SaveBCSettings("O3000100", "AttachmentDirectory", .FileName.Substring(0, .FileName.Length - .SafeFileName.Length), 0)
                    txtFileName.TextBox.Text = .SafeFileName
                    FullPathToImage = .FileName
                End If
            End With
        End Using
        ' Runs even when the dialog was cancelled, so Save reflects the current name.
        InputValidation(Nothing, Nothing)
    End Sub

End Class
