' Adds or edits one personal title document row in a dialog. With no Row supplied, Load fetches a
' table through "GetTitleDocument" with @ID=0, appends a new row linked to the owning object's ID
' and shows the file-path controls. Otherwise it edits the given row. Controls are bound to the
' row's table with ValidateInput as their converter, and boolChanging keeps ValidateInput from
' touching Save during setup. Save stores the whole table for a new row, or calls
' "UpdateTitleDocument" for an existing one.
Imports DalriVan
Imports BCSystem2007
Public Class frmPersonalTitleDocument
    Public Property BCObjectUIO As BCObjectUIO
    Public Property Row As DataRow

    Private Sub frmPersonalTitleDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.boolChanging = True
        ' No Row means add mode, and only then are the path controls shown, so txtPath.Visible
        ' later tells the two modes apart.
        If Me.Row Is Nothing Then
            Me.lblPath.Visible = True
            Me.txtPath.Visible = True
            Me.btnPath.Visible = True
            Me.txtPath.Validate()
            Dim boResult As BOResult = Me.BCObjectUIO.Properties("GetTitleDocument", "@ID=0", "PersonalTitleDocuments")
            If boResult.ErrCode <> 0 Then
                BCMainUI.MessageError(boResult.ErrDescription)
                ' Exit Sub after Close keeps the binding code below from running with no Row.
                Me.Close()
                Exit Sub
            End If

            Me.Row = boResult.Table.Rows.Add()
            Me.Row("PersonalTitleID") = Me.BCObjectUIO.Row("ID")
            Me.Row("PersonalDocumentTypeID") = 0
            Me.dtpValidTo.Checked = False
            boResult = Nothing
        End If

        Me.txtSDocumentType.BindingObjectOID = "O0001638"
        ' The bindings follow the table's current row, the first one unless put on the row to edit.
        Me.BindingContext(Me.Row.Table).Position = Me.Row.Table.Rows.IndexOf(Me.Row)

        Me.BindControl(Me.Row.Table, Me.txtSDocumentType, "PersonalDocumentTypeID", AddressOf Me.ValidateInput, "", "")
        Me.BindControl(Me.Row.Table, Me.txtNote, "Note", AddressOf Me.ValidateInput, "", "")
        Me.BindControl(Me.Row.Table, Me.dtpValidTo.DateTimePicker, "ValidTo", AddressOf Me.ValidateInput, "", "")
        Me.boolChanging = False
    End Sub

    Private Sub ValidateInput(ByVal sender As Object, ByVal e As ConvertEventArgs)
        Me.txtPath.Validate()

        If Me.boolChanging Then Exit Sub
        ' Save is disabled only in add mode when the type or the path is invalid; for example,
        ' with the path visible and invalid this gives Not (True AndAlso True), which is False.
        Me.btnSave.Enabled = Not (Me.txtPath.Visible AndAlso (Not Me.txtSDocumentType.IsValid OrElse Not Me.txtPath.IsValid))
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.Row.EndEdit()

        Dim boResult As BOResult
        ' A null ID marks a row added in Load and not yet stored.
        If Me.Row.IsNull("ID") Then
            boResult = BCSystem.MainUI.SaveProperties(Me.Row.Table, "")
        Else
            Dim strValidTo As String = "Null"
            ' An unchecked picker sends an unquoted SQL Null, and a checked one sends a quoted
            ' date.
            If Me.dtpValidTo.Checked Then strValidTo = String.Format("'{0}'", CType(Me.Row("ValidTo"), Date).ToUniversalSQLDateString(""))
            ' Single quotes are doubled so the note and user name stay inside their quoted values,
            ' e.g. O'Neil becomes O''Neil.
            boResult = Me.BCObjectUIO.Methods("UpdateTitleDocument", String.Format("@ID={0},@PersonalDocumentTypeID={1},@note='{2}',@ValidTo={3},@UserName='{4}',@UserOIDR='{5}'",
                Me.Row("ID"), Me.Row("PersonalDocumentTypeID"), Replace(Me.Row("Note").ToString, "'", "''"), strValidTo, Replace(BCSystem.BCSettings.UserSettings.Name, "'", "''"), BCSystem.BCSettings.UserSettings.Row("OIDR")))
        End If

        ' On error the dialog stays open so the user can retry.
        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        Using frm As New OpenFileDialog

        Dim binaryData() As Byte

        If frm.ShowDialog <> DialogResult.OK Then Return

        binaryData = BCFunctions.GetFileImage(frm.FileName)

        ' With no bytes read, the row and path are left unchanged.
        If binaryData Is Nothing Then Exit Sub

        Me.Row("DocumentName") = frm.SafeFileName
        Me.txtPath.Text = frm.FileName
        Me.Row("Content") = binaryData

        Me.ValidateInput(Nothing, Nothing)
        End Using
    End Sub

    Private Sub dtpValidTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidTo.ValueChanged
        Me.ValidateInput(Nothing, Nothing)
    End Sub
End Class
