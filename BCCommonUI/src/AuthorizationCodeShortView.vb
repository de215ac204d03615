' A dialog that shows a system and component from a data row and sends an entered 20-character
' authorization code to a server method. The caller must set row and BCObjectUIO before showing
' it, because Load reads row and Save calls through BCObjectUIO.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews

Imports System.Windows.Forms
Public Class AuthorizationCodeShortView
    Inherits BCDialog

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public row As DataRow


    Private Sub frmAuthorizationCodeShort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With row
            Me.lblModuleName.Text = CStr(.Item("SystemName"))
            Me.lblComponentName.Text = CStr(.Item("SystemComponentName"))
            Me.txtCode1.Text = CStr(.Item("SystemID"))
        End With
        Me.txtCode.WaterMark = My.Resources.conRegistration_EnterCode
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        Dim strMethodName = "BC_A_SetAuthorizationCode"
        ' The local method is used only when the row has a "type" column whose value is 2.
        If row.Table.Columns.Contains("type") AndAlso row("Type") = 2 Then
            strMethodName = "BC_A_SetAuthorizationCodeLocal"
        End If
        ' Builds "'<SystemID><code>',''", where the code is the first 20 characters with spaces
        ' removed and single quotes are doubled in both parts; for example ID "AB" and code "1234
        ' 5678 9012 3456 7890" give "'AB12345678901234567890',''".
        Dim result As BOResult = Me.BCObjectUIO.BCMainUI.Methods(strMethodName, _
                                                            String.Format("'{0}{1}',''", Me.txtCode1.Text.Replace("'", "''"), Me.txtCode.Text.Replace(" ", "").Substring(0, 20).Replace("'", "''")), False)
        ' On error the dialog stays open with Save disabled until the user edits the code again.
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
            Me.btnSave.Enabled = False
            Return
        End If
        Me.Close()
    End Sub


    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        Dim intSelectionStart As Integer = Me.txtCode.SelectionStart
        ' Setting Text moves the caret, so the saved position is restored afterwards. Save is
        ' enabled only at exactly 20 non-space characters, the same length btnSave_Click takes.
        Me.txtCode.Text = Me.txtCode.Text.ToUpper
        Me.txtCode.SelectionStart = intSelectionStart
        Me.btnSave.Enabled = (Me.txtCode.Text.Replace(" ", "").Length = 20)
    End Sub

End Class
