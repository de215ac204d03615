' Dialog that accepts a registration code for SPNumber, either typed by the user or fetched from a
' web service. On load it cancels if SPNumber has fewer than four characters. Typing upper-cases
' the code, enables Save only at 20 non-space characters, and enables online registration only
' while the box is empty. Online registration queries the service with SPNumber as a prefix
' pattern, checks the first returned Acode through a stored procedure, and closes with OK on
' success.
Imports DalriVan.lt.prinotia.www

Public Class frmAuthorizationCodeShort
    Property SPNumber() As String
    Private Sub frmAuthorizationCodeShort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblModuleName.Text = String.Empty
        lblComponentName.Text = String.Empty

        ' SPNumber must be assigned before the form loads, because Length is read on it directly;
        ' Close does not exit the handler, so the lines below still run.
        If SPNumber.Length < 4 Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If

        txtCode.WaterMark = My.Resources.Resources.conRegistration_EnterCode
        txtCode1.Text = SPNumber
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        ' Assigning Text resets the caret to the start, so the position is saved and restored
        ' around the upper-casing.
        Dim i As Integer = txtCode.SelectionStart
        txtCode.Text = txtCode.Text.ToUpper
        txtCode.SelectionStart = i

        ' Spaces are not counted, so "ABCDE FGHIJ KLMNO PQRST" (23 characters) still enables Save.
        btnSave.Enabled = txtCode.Text.Replace(" ", String.Empty).Length = 20
        btnOnlineRegistration.Enabled = txtCode.TextLength = 0
    End Sub

#Region " Registration on-line "
    Private Sub btnOnlineRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnlineRegistration.Click
        btnSave.Enabled = False
        btnCancel.Enabled = False

        Dim myWebService As New DalriVan.lt.prinotia.www.Service
        ' Process-wide setting that stops later HTTP requests from sending the Expect:
        ' 100-continue header.
        System.Net.ServicePointManager.Expect100Continue = False

        Dim Ds As DataSet
        Dim strBCCode As String = BCSystem.BCSettings.ApplicationSettings.BCCode

        Try
            ' Sends SPNumber with "%" appended, e.g. "1234" becomes "1234%".
            Ds = myWebService.SyroLixCodes(strBCCode, String.Concat(SPNumber, "%"))
        Catch ex As Exception
            BCMainUI.MessageError(String.Format("{0}{1}{2}", My.Resources.Resources.conRegistration_ErrorConnectingToServer, vbNewLine, ex.Message))
            btnSave.Enabled = True
            btnCancel.Enabled = True
            Exit Sub
        End Try

        If Ds.Tables(0).Rows.Count = 0 Then
            BCMainUI.MessageError(My.Resources.Resources.conRegistration_CodeNotExist)
            btnSave.Enabled = True
            btnCancel.Enabled = True
            Exit Sub
        Else
            ' Only the first row's Acode is checked, and its single quotes are doubled so it stays
            ' one T-SQL string literal; each failure path re-enables both buttons that were
            ' disabled above.
            Dim r As DalriVan.BOResult = BCSystem.MainUI.Methods(BCSystem2007.BCMainUI.enumMethods.Method_TSQL, String.Format("BC_A_CheckSPCode '{0}'", Convert.ToString(Ds.Tables(0).Rows(0)("Acode")).Replace("'", "''")), True)
            If r.ErrCode <> 0 Then
                BCMainUI.MessageError(r.ErrDescription)
                btnSave.Enabled = True
                btnCancel.Enabled = True
                Exit Sub
            End If
            r = Nothing

            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub
#End Region

End Class
