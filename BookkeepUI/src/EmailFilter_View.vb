' Links a group picker to a client-group picker that can switch between two object types. Choosing
' a group locks the client-group field and binds it to that group's own type. Clearing the group
' restores the default type and unlocks the field.
Imports BCViews
Imports DalriVan

Public Class EmailFilter_View

    Private Sub EmailFilter_View_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtSGroup.BCObjectUIO = RootBCSystem.BCMainUI.GetObjectUIO("O0202500", False)
        txtSClientGroup.BCObjectUIO = RootBCSystem.BCMainUI.GetObjectUIO("O0000100", True)
        txtSClientGroup.MultiObject = True
        ' These two entries are the types a user can switch between while the field is enabled.
        txtSClientGroup.Objects = getMultiObjects()
    End Sub
    Private Function getMultiObjects() As Collection
        Dim lRet As New Collection
        lRet.Add(New BCViews.BCMultiObject With {.Caption = "Įmonės", .OID = "O0000100"})
        lRet.Add(New BCViews.BCMultiObject With {.Caption = "Fiziniai asmenys", .OID = "O0001402"})
        Return lRet
    End Function

    Private Sub txtSGroup_AfterSelect(sender As Object, e As EventArgs) Handles txtSGroup.AfterSelect
        If txtSGroup.SelectedRow Is Nothing Then
            txtSClientGroup.BCObjectUIO = RootBCSystem.BCMainUI.GetObjectUIO("O0000100", True)
            txtSClientGroup.Enabled = True
        Else
            txtSClientGroup.Enabled = False
            Dim lOIDR As String = txtSGroup.SelectedObject.Row("ClientGroupOIDR").ToString
            ' An empty ClientGroupOIDR falls back to IsFirms: True gives O0000100 (captioned
            ' Įmonės), False gives O0001402.
            If lOIDR.Length = 0 Then
                lOIDR = iifBC(CBool(txtSGroup.SelectedObject.Row("IsFirms")), "O0000100", "O0001402")
            End If
            ' The UIO is rebound only when the type actually changes.
            If txtSClientGroup.BCObjectUIO.OIDR <> lOIDR Then _
                txtSClientGroup.BCObjectUIO = RootBCSystem.BCMainUI.GetObjectUIO(lOIDR, True)
        End If
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(sender As Object, e As ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Rows from a table with a Mode column never become group tree nodes.
        If e.Row IsNot Nothing AndAlso e.Row.Table.Columns.Contains("Mode") Then e.Cancel = True
    End Sub

    Private Sub txtSClientGroup_BCTreeViewNodeAdd(sender As Object, e As ViewEventNodeArgs) Handles txtSClientGroup.BCTreeViewNodeAdd
        ' Only rows with a nonzero GroupFlag become client-group tree nodes.
        If e.Row IsNot Nothing AndAlso e.Row("GroupFlag") = 0 Then e.Cancel = True
    End Sub
End Class
