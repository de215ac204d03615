' Parameter panel for the client history. Within each checkbox pair, exist/deleted and
' update/delete, unchecking one box forces its partner on, so a pair is never left empty. Every
' change raises ValueChanged. The constructor points the client selector at the UIO object fetched
' for O1200100.
Imports BCSystem2007
Imports Tools = BaseTools

Public Class ucHistoryClientParam
    Public BCObjectUIO As BCObjectUIO

    Public Event ValueChanged()

    Public Sub New(ByVal BCObjectUIO As BCObjectUIO)
        InitializeComponent()
        txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200100", False)
    End Sub

    Private Sub chkActionDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActionDelete.CheckedChanged
        If chkActionDelete.Checked = False Then
            ' Checking the partner runs its own handler too, so one click can raise ValueChanged
            ' twice. There is no loop, because that handler acts only when its own box is cleared.
            chkActionUpdate.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtSClient_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeClick
        If (chkIsExist.Checked = False) AndAlso (chkIsDeleted.Checked = True) Then
        Else
            ' Clicks on nodes whose GroupFlag is 0 are cancelled, except when only deleted items
            ' are chosen; then any node may be picked.
            e.Cancel = (e.Row("GroupFlag") = 0)
        End If


    End Sub

    Private Sub chkIsDeleted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsDeleted.CheckedChanged
        If chkIsDeleted.Checked = False Then
            chkIsExist.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkIsExist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsExist.CheckedChanged
        If chkIsExist.Checked = False Then
            chkIsDeleted.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkActionUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActionUpdate.CheckedChanged
        If chkActionUpdate.Checked = False Then
            chkActionDelete.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

End Class
