' Dialog for choosing a period within DateFrom..DateTo and a non-work time code. The results go
' back through SelectedDateFrom, SelectedDateTo, SelectedTimeCodeID and the boolOK flag. Load
' bounds both pickers. The node-click handler restricts which codes can be picked. Save is enabled
' only while the selection's identifier is longer than eight characters.
Imports BCViews
Public Class frmPersonalScheduleNotJobTime
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public DateFrom As Date
    Public DateTo As Date

    Public SelectedDateFrom As Date
    Public SelectedDateTo As Date
    Public SelectedTimeCodeID As Integer

    Private Sub frmPersonalScheduleNotJobTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolOK = False

        With dtpDateFrom
            .Value = DateFrom
            .MinDate = DateFrom
            .MaxDate = DateTo
        End With

        With dtpDateTo
            .Value = DateTo
            .MinDate = DateFrom
            .MaxDate = DateTo
        End With

        txtSTimeCode.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100800", False)
        btnSave.Enabled = False
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The two pickers are bounded separately, so an inverted range is possible; it is rejected
        ' here and boolOK stays False.
        If dtpDateFrom.Value > dtpDateTo.Value Then
            BCSystem2007.BCMainUI.MessageExclamation("Blogas laikotarpis")
            Exit Sub
        End If

        boolOK = True

        SelectedDateFrom = dtpDateFrom.Value
        SelectedDateTo = dtpDateTo.Value

        SelectedTimeCodeID = 0
        ' The ID is whatever follows the first eight characters of SelectedOIDR; a nine-character
        ' OIDR ending in "5" gives 5.
        If txtSTimeCode.SelectedOIDR.Length > 8 Then
            SelectedTimeCodeID = CInt(txtSTimeCode.SelectedOIDR.Substring(8))
        End If

        Me.Close()
    End Sub
    Private Sub txtSTimeCode_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTimeCode.AfterSelect
        btnSave.Enabled = txtSTimeCode.SelectedOIDR.Length > 8
    End Sub
    Private Sub txtSTimeCode_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTimeCode.BCTreeViewNodeClick
        ' Group nodes, rows with IsWorkTime = 1 and rows with CodeByDefinition "K" cannot be
        ' picked; null flags do not block.
        e.Cancel = (e.Row("GroupFlag") <> 0) OrElse (Not e.Row.IsNull("IsWorkTime") AndAlso e.Row("IsWorkTime") = 1) OrElse (Not e.Row.IsNull("CodeByDefinition") AndAlso e.Row("CodeByDefinition") = "K")
    End Sub
End Class
