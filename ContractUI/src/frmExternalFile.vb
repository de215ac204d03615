''' <summary>
''' Dialog that stores a chosen file's contents in a ContractImages row of BCObjectUIO.Ds, either
''' the row passed in through Row or a new one. Load shows the existing row's description, the
''' select button fills the file name box from a file picker, and any text change enables Save only
''' while a file name is present. Save checks that the file exists, fills the row, sets boolOK and
''' closes.
''' </summary>
Public Class frmExternalFile
    Inherits BCBaseViews.BCDialog
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Row As DataRow

#Region " Form Events "

    Private Sub frmExternalFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = False
        If Not Row Is Nothing Then
            Me.txtDescription.Text = Row("Description")
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        With OpenFileDialog1
            .FileName = ""
            .Multiselect = False
            .Filter = "Visi failai (*.*)|*.*"
            .ShowDialog()
            ' FileName was reset to empty first, so cancelling the picker clears the box and so
            ' disables Save.
            Me.txtFileName.Text = .FileName
        End With
    End Sub

#End Region

#Region " Private methods "

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        btnSave.Enabled = (Me.txtFileName.TextLength > 0)
    End Sub

#End Region

    Private Sub btnSave_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim fi As IO.FileInfo = New IO.FileInfo(Me.txtFileName.Text)
        If fi.Exists Then
            If Row Is Nothing Then
                ' With no row given, a new row is added to ContractImages before its fields are
                ' filled.
                Row = BCObjectUIO.Ds.Tables("ContractImages").Rows.Add()
            End If
            Try
                Row("ContractGUID") = BCObjectUIO.Fields("GUID")
                Row("Content") = BCSystem2007.BCFunctions.GetFileImage(Me.txtFileName.Text)
                Row("Name") = fi.Name
                ' An empty description falls back to the file name, for example "plan.pdf".
                If Me.txtDescription.TextLength = 0 Then
                    Row("Description") = fi.Name
                Else
                    Row("Description") = Me.txtDescription.Text
                End If
                boolOK = True
                Me.Close()
            Catch ex As Exception
                BCSystem2007.BCMainUI.MessageError(ex.Message)
            End Try
        Else
            ' A missing file leaves the dialog open with focus back on the file name.
            BCSystem2007.BCMainUI.MessageInformation("Failas nerastas! Pasirinkite failą")
            Me.txtFileName.Select()
        End If
    End Sub

    Private Sub txtDescription_TextChanged( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtFileName.TextChanged, txtDescription.TextChanged
        ValidateInput()
    End Sub
End Class
