''' <summary>
''' Edits a template's text. Load fills the box from Row when one is given. Save, enabled only for
''' non-empty text, writes the text into the row, sets boolOK and closes.
''' </summary>
Public Class frmTemplates
    Public Row As DataRow
    Public Ds As DataSet
    Private Sub txtTemplate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTemplate.TextChanged
        btnSave.Enabled = txtTemplate.Text.Length > 0
    End Sub

    Private Sub frmTemplates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Row Is Nothing Then Exit Sub
        txtTemplate.Text = Row.Item("Text").ToString
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Row Is Nothing Then
            ' With no Row supplied, Save adds a new row to the first table of Ds.
            Row = Ds.Tables(0).Rows.Add
        End If
        Row.Item("Text") = txtTemplate.Text
        Me.boolOK = True
        Me.Close()
    End Sub
End Class
