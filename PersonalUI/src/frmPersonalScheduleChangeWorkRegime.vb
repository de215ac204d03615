' Dialog for choosing a work regime type and a start date within the caller's range. The caller
' sets BCObjectUIO, DateFrom and DateTo before showing it. Afterwards it reads boolOK, DateFrom
' and SelectedRow. Save stays disabled until a row is picked, and boolOK becomes True only through
' Save.
Imports BCViews
Public Class frmPersonalScheduleChangeWorkRegime
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public DateFrom As Date
    Public DateTo As Date
    Public SelectedRow As DataRow = Nothing
    Private Sub frmPersonalScheduleChangeWorkRegime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolOK = False

        With dtpDateFrom
            .Value = DateFrom
            ' MinDate and MaxDate keep the chosen start inside DateFrom..DateTo.
            .MinDate = DateFrom
            .MaxDate = DateTo
        End With

        btnSave.Enabled = False

        'Ruošiam teisingà BCSelect kontrolæ
        txtWorkRegimeType.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0110200", False)
    End Sub
    Private Sub txtWorkRegimeType_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorkRegimeType.AfterSelect
        ' An empty selection leaves the previous SelectedRow and the Save state unchanged.
        If (txtWorkRegimeType.SelectedRow Is Nothing) Then
            Exit Sub
        Else
            SelectedRow = txtWorkRegimeType.SelectedRow
            btnSave.Enabled = True
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        ' DateFrom is overwritten, so the caller reads the chosen start from the field it passed
        ' in.
        DateFrom = dtpDateFrom.Value
        Me.Close()
    End Sub
End Class
