''' <summary>
''' Dialog for entering an authorization code for the component in row, which must be set before the
''' dialog is shown, because Load fills the labels and txtCode1 from it. Save sends SystemID
''' followed by the first 20 non-space characters of txtCode to a server method and closes on
''' success.
''' </summary>
Public Class frmAuthorizationCodeShort
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public row As System.Data.DataRow

    Private Sub frmAuthorizationCodeShort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With row
            lblModuleName.Text = .Item("SystemName")
            lblComponentName.Text = .Item("SystemComponentName")
            txtCode1.Text = .Item("SystemID")
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True

        Dim procedureName As String = "BC_A_SetAuthorizationCode"
        ' Columns.Contains ignores case, so "type" matches the Type column. Rows without that
        ' column always use BC_A_SetAuthorizationCode.
        If row.Table.Columns.Contains("type") AndAlso row.Item("Type") = 2 Then
            procedureName = "BC_A_SetAuthorizationCodeLocal"
        End If

        ' Single quotes are doubled in both parts, giving for example 'S1ABCD…','' where the
        ' second literal is empty.
        Dim BOResult As DalriVan.BOResult = BCObjectUIO.BCMainUI.Methods(procedureName, String.Format("'{0}{1}',''", txtCode1.Text.Replace("'", "''"), txtCode.Text.Replace(" ", "").Substring(0, 20).Replace("'", "''")), False)
        If BOResult.ErrCode <> 0 Then
            MessageBox.Show(BOResult.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Save stays disabled until txtCode is edited back to 20 characters.
            btnSave.Enabled = False
        Else
            Me.Close()
        End If
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        ' The caret position is restored because replacing Text moves it.
        Dim selectionStart = txtCode.SelectionStart
        txtCode.Text = txtCode.Text.ToUpper
        txtCode.SelectionStart = selectionStart

        ' Spaces are not counted, so the code may be typed in groups.
        btnSave.Enabled = txtCode.Text.Replace(" ", "").Length = 20
    End Sub

End Class
