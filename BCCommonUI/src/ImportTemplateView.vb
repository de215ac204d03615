' A dialog lets the user pick a Word or Excel file and a name, then stores both in the row of the
' assigned BCObjectUIO. Choosing a file fills the path, may fill the name, and re-checks input.
' Save stays enabled only while both fields are valid. On save, the file bytes, name, preview text
' and a TYPE code go into the row and the dialog returns OK. Any failure re-enables Save and keeps
' the dialog open.
Imports BCBaseViews
Imports BCViews
Public Class ImportTemplateView
#Region "Properties"
    Private _ParentNode As BCTreeNode
    Public Property ParentNode() As BCTreeNode
        Get
            Return _ParentNode
        End Get
        Set(ByVal value As BCTreeNode)
            _ParentNode = value
        End Set
    End Property
    Private _BCObjectUIO As ExportUIO
    Public Property BCObjectUIO() As ExportUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As ExportUIO)
            _BCObjectUIO = value
        End Set
    End Property
#End Region
#Region "Events"
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Using ofd As OpenFileDialog = New OpenFileDialog()
            ofd.Filter = "Word,Excel(*.docx,*.xlsx)|*.docx;*.xlsx"
            ofd.RestoreDirectory = True
            If ofd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                Return
            End If
            txtPath.TextBox.Text = ofd.FileName
            ' Only a name shorter than two trimmed characters is replaced, so a typed name
            ' survives; for example, "Offer.xlsx" yields "Offer".
            If txtName.TextBox.Text.Trim.Length < 2 Then
                txtName.TextBox.Text = ofd.SafeFileName.Replace(".docx", "").Replace(".xlsx", "")
            End If
        End Using
        Me.ValidateInput()
    End Sub
    ''' <summary>
    ''' Only name edits trigger this; the path changes only through btnSelect, which validates
    ''' itself.
    ''' </summary>
    Private Sub txtTamplate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        Me.ValidateInput()
    End Sub
    Private Sub ValidateInput()
        btnSave.Enabled = (txtName.IsValid AndAlso txtPath.IsValid)
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        btnSave.Enabled = False
        Try
            Dim bpath() As Byte = BCSystem2007.BCFunctions.GetFileImage(Me.txtPath.TextBox.Text)
            ' A Nothing result writes nothing to the row and lets the user retry.
            If bpath Is Nothing Then
                Me.btnSave.Enabled = True
                Return
            End If
            Me.BCObjectUIO.Row.Item("Name") = Me.txtName.TextBox.Text
            Me.BCObjectUIO.Preview = Me.txtName.TextBox.Text
            Dim FileFormat As String = "TEMPLWORD"
            ' Any path containing ".xlsx" anywhere counts as Excel; every other path is stored as
            ' TEMPLWORD.
            If Me.txtPath.TextBox.Text.Contains(".xlsx") Then
                FileFormat = "TEMPLEXCEL"
            End If
            Me.BCObjectUIO.Row.Item("TYPE") = FileFormat
            Me.BCObjectUIO.Row.Item("ImageContent") = bpath
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(String.Format("Klaida!{0}{1}", vbCrLf, ex.Message))
            ' Values written before the exception remain in the row.
            Me.btnSave.Enabled = True
            Return
        End Try
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region
End Class
