''' <summary>
''' Edits a report group's name and parent, saves them, and can start a sibling group. InitForm runs
''' on load, on cancel and after New; it fills the controls and sets boolNew from whether ID is
''' null. Save writes the fields back, saves the object and then runs Update_Component, rolling back
''' if that fails. boolNew decides whether the save also creates a permission entry. The tree
''' handlers limit parent choices to group rows with the same FOID and keep a saved group from
''' choosing itself.
''' </summary>
Public Class frmGroup

    Private Sub frmGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        ' The parent picker key is O0003000 followed by ParentID, and an empty or zero ParentID
        ' uses an empty key instead.
        If BCObjectUIO.Fields("ParentID").ToString.Length > 0 AndAlso BCObjectUIO.Fields("ParentID") > 0 Then
            txtSGroup.BCObjectUIO = Me.BCObjectUIO.GetBCObject("O0003000" & BCObjectUIO.Fields("ParentID").ToString(), True)
        Else
            txtSGroup.BCObjectUIO = Me.BCObjectUIO.GetBCObject(String.Empty, True)
        End If
        txtName.TextBox.Text = BCObjectUIO.Fields("Name").ToString
        ShowButtons(False)

        boolNew = BCObjectUIO.Fields.IsNull("ID")
        btnNew.Enabled = Not boolNew
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        InitForm()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        btnSave.Enabled = False

        SetCursorWait()
        ' This reverses the key built in InitForm: characters after the first eight are the
        ' ParentID, so O00030005 gives 5, and a shorter key stores 0.
        If txtSGroup.SelectedOIDR.Length > 8 Then
            BCObjectUIO.Fields("ParentID") = txtSGroup.SelectedOIDR.Substring(8)
        Else
            BCObjectUIO.Fields("ParentID") = 0
        End If
        BCObjectUIO.Fields("Name") = txtName.TextBox.Text

        ' The key from before the save is kept so the desktop refresh can pair the old entry with
        ' the new key.
        Dim OIDR As String = BCObjectUIO.OIDR
        With BCObjectUIO
            .Preview = BCObjectUIO.Fields("Name").ToString
            Dim result As DalriVan.BOResult = .Save(Nothing)
            If result.ErrCode <> 0 Then
                SetCursorDefault()
                btnSave.Enabled = True
                BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
                Return
            End If
            result = Nothing

            Dim result2 As DalriVan.BOResult = .Methods("Update_Component", String.Format("'{0}'", .OIDR))
            If result2.ErrCode <> 0 Then
                ' The object is already saved at this point, so a failed component update calls
                ' RollbackTransaction before Save is re-enabled.
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                SetCursorDefault()
                btnSave.Enabled = True
                BCSystem2007.BCMainUI.MessageError(result2.ErrDescription)
                Return
            End If
            result2 = Nothing
        End With
        If boolNew Then
            'Creo permessi
            Dim mypermission As New BCSystem2007.BCSecurity.BCPermission
            mypermission.UpdatePermission = True
            ' Only a newly created group gets a permission entry keyed by its ID, and clearing
            ' boolNew makes later saves skip it.
            BCObjectUIO.BCSecurity.SetPermission("CBCReport3Lock" & CStr(BCObjectUIO.Fields("ID")), mypermission, "")
            boolNew = False
        End If
        btnNew.Enabled = True

        Me.RaiseEventRefreshObjectOnDesktop(OIDR, BCObjectUIO.OIDR)

        ShowButtons(False)

        SetCursorDefault()
    End Sub

    Private Sub txtSGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSGroup.BCTreeViewBeforeRefresh
        Try
            ' The tree gets this object's FOID as its parameter when none of at least eight
            ' characters was given, and any error is ignored.
            If BCObjectUIO.Row IsNot Nothing AndAlso _
                (e.Params Is Nothing OrElse e.Params.Length < 8) Then
                e.Params = CStr(BCObjectUIO.Row("FOID"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' A node is kept only if its Settings matches this group's FOID and its GroupFlag is 1.
        e.Cancel = (Not e.Row("Settings").ToString = BCObjectUIO.Row("FOID").ToString)
        If e.Cancel Then
            Return
        End If
        e.Cancel = (e.Row("GroupFlag") <> 1)
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeClick
        If boolNew Then
            Return
        End If
        ' A saved group cannot select itself as parent, and a new group skips this check.
        e.Cancel = (BCObjectUIO.Fields("ID") = e.Row("ID"))
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Copying the flag, parent, type and FOID makes the new group a sibling in the same tree.
        Dim tmpObj As BCReport3UIO = CType(Me.BCObjectUIO.GetBCObject(String.Empty), BCReport3UIO)
        With Me.BCObjectUIO.Fields
            tmpObj.Fields("GroupFlag") = .Item("GroupFlag")
            tmpObj.Fields("ParentID") = .Item("ParentID")
            tmpObj.Fields("OType") = .Item("OType")
            tmpObj.Fields("FOID") = .Item("FOID")

            tmpObj.Preview = My.Resources.con_mnuGroupNew
        End With

        Dim OIDR As String = Me.BCObjectUIO.OIDR
        ' The object is swapped before InitForm so the form reloads from the new group's fields.
        Me.BCObjectUIO = tmpObj
        InitForm()

        Me.RaiseEventRefreshObjectOnDesktop(OIDR, tmpObj.OIDR)
    End Sub

    Private Sub ValidateInput()
        ' The buttons are shown only while the name has text.
        ShowButtons(txtName.TextBox.TextLength > 0)
    End Sub
End Class
