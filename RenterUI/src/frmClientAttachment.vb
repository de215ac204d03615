' A dialog that adds or edits one attachment row for a renter client. Callers set TableSource and
' BCObjectUIO, plus ParentRow for a new row or Row for an existing one, before the form loads.
' Load binds Name and Note to the row, and Save is enabled only while the name and file name boxes
' are valid. Save merges any new row into TableSource and saves it in transaction 0. For a new row
' it then saves the selected file's image in the same transaction, and any failure rolls back and
' removes the merged row.
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007

Public Class frmClientAttachment
    Private _ParentRow As DataRow
    Private _Row As DataRow
    Private _TableSource As DataTable
    Private _BCObjectUIO As BCObjectUIO
    ''' <summary>
    ''' Set only when adding, so the new row stays outside TableSource until Save merges it.
    ''' </summary>
    Private TableClone As DataTable = Nothing
    ''' <summary>
    ''' The full path from the file dialog, while the file name box shows only the short name; it is
    ''' read at save time for new rows.
    ''' </summary>
    Private FullPathToImage As String

    Public Property ParentRow() As DataRow
        Get
            Return _ParentRow
        End Get
        Set(ByVal value As DataRow)
            _ParentRow = value
        End Set
    End Property
    Public Property Row() As DataRow
        Get
            Return _Row
        End Get
        Set(ByVal value As DataRow)
            _Row = value
        End Set
    End Property
    Public Property TableSource() As DataTable
        Get
            Return _TableSource
        End Get
        Set(ByVal value As DataTable)
            _TableSource = value
        End Set
    End Property
    Public Property BCObjectUIO() As BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCObjectUIO)
            _BCObjectUIO = value
        End Set
    End Property
    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub
    Private Sub InitForm()
        PrepareRow()
    End Sub
    Private Sub PrepareRow()
        ' A new row is added to a schema-only clone and linked to the parent through
        ' RenterClientID. An existing row shows its stored file name, and file selection is
        ' disabled.
        If Row Is Nothing Then
            TableClone = TableSource.Clone
            Row = TableClone.Rows.Add()
            Row("RenterClientID") = ParentRow("ID")
        Else
            Me.txtFileName.TextBox.Text = CStr(Row("FileName"))
            btnSelectFile.Enabled = False
        End If
        ' BeginEdit lets Cancel revert bound edits, and the position makes the bound controls show
        ' this row rather than the table's first.
        Row.BeginEdit()
        BindingContext(Row.Table).Position = Row.Table.Rows.IndexOf(Row)
        BindControl(Row.Table, txtName.TextBox, "Name", AddressOf InputValidation, "", "")
        BindControl(Row.Table, txtNote, "Note", AddressOf InputValidation, "", "")
    End Sub

    ''' <summary>
    ''' This serves as the binding handler and is also called directly with Nothing arguments, which
    ''' it ignores.
    ''' </summary>
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        btnSave.Enabled = (txtName.IsValid AndAlso txtFileName.IsValid)
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' EndEdit pushes bound values into the row; FileName is written only while the row has no
        ' ID.
        Row.EndEdit()
        If Row.IsNull("ID") Then
            Row("FileName") = Me.txtFileName.TextBox.Text
        End If

        Dim MergedRow As DataRow = Nothing
        If TableClone IsNot Nothing Then
            TableSource.Merge(TableClone)
            ' The merged row is taken as TableSource's last row; with 3 rows it is at index 3. It
            ' is kept so every failure path can remove it.
            MergedRow = TableSource.Rows(TableSource.Rows.Count - 1)
        End If

        SetCursorWait()
        BCMainUI.BeginSqlTransaction(0)
        Dim BOResult As BOResult
        BOResult = BCSystem.MainUI.SaveProperties(TableSource, "")
        If BOResult.ErrCode <> 0 Then
            BCMainUI.RollbackTransaction(0)
            If MergedRow IsNot Nothing Then TableSource.Rows.Remove(MergedRow)
            BCMainUI.MessageError(BOResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        BOResult = Nothing

        ' Row's own ID decides this: a row that already had one needs no image, so the transaction
        ' commits here.
        If Not Row.IsNull("ID") Then
            BCMainUI.CommitTransaction(0)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        BOResult = BCObjectUIO.Properties("GetRenterClientAttachment", "0")
        If BOResult.ErrCode <> 0 Then
            BCMainUI.RollbackTransaction(0)
            If MergedRow IsNot Nothing Then TableSource.Rows.Remove(MergedRow)
            BCMainUI.MessageError(BOResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        Dim RowImage As Data.DataRow = BOResult.Row
        BOResult = Nothing
        ' The fetched row is renamed to the images table before it receives the file's bytes.
        RowImage.Table.TableName = "RenterClientAttachmentImages"
        RowImage("DocumentImage") = BCFunctions.GetFileImage(FullPathToImage)
        ' A null image means the file could not be read, and this is handled like the other
        ' failures.
        If RowImage.IsNull("DocumentImage") Then
            BCMainUI.RollbackTransaction(0)
            If MergedRow IsNot Nothing Then TableSource.Rows.Remove(MergedRow)
            BCMainUI.MessageError("Nepavyko nuskaityti pasirinkto failo.")
            SetCursorDefault()
            Exit Sub
        End If
        ' SetAdded works only on Unchanged rows, so AcceptChanges runs first, and the save then
        ' treats the image as a new record.
        RowImage.Table.AcceptChanges()
        RowImage.SetAdded()
        BOResult = BCSystem.MainUI.SaveProperties(RowImage.Table, "")
        If BOResult.ErrCode <> 0 Then
            BCMainUI.RollbackTransaction(0)
            If MergedRow IsNot Nothing Then TableSource.Rows.Remove(MergedRow)
            BCMainUI.MessageError(BOResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        BOResult = Nothing

        BCMainUI.CommitTransaction(0)
        SetCursorDefault()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' CancelEdit reverts everything bound since BeginEdit in PrepareRow.
        btnSave.Enabled = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Row.CancelEdit()
        Me.Close()
    End Sub

    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
        Using OpenFileDialog As New OpenFileDialog
            ' The start folder is a per-user setting that defaults to the application folder. On
            ' OK, the folder is saved back by stripping the short name from the full path.
            OpenFileDialog.InitialDirectory = BCSystem.BCSettings.GetBCSettings("RenterClient", "AttachmentDirectory", My.Application.Info.DirectoryPath, IBCSettings.conSaveSettings.User)
            OpenFileDialog.RestoreDirectory = False
            OpenFileDialog.Title = "Pasirinkite reikiamą failą"
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                BCSystem.BCSettings.SaveBCSettings("RenterClient", "AttachmentDirectory", OpenFileDialog.FileName.Replace(OpenFileDialog.SafeFileName, ""), IBCSettings.conSaveSettings.User)
                Me.txtFileName.TextBox.Text = OpenFileDialog.SafeFileName
                FullPathToImage = OpenFileDialog.FileName
            End If
        End Using
        ' Revalidation keeps Save in step with the file name box, even when the dialog was
        ' dismissed.
        InputValidation(Nothing, Nothing)
    End Sub
End Class
