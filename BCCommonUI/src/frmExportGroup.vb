' Edits one group record held in BCObjectUIO.Fields: its name, and a parent group picked from the
' txtSGroup tree. InitForm copies the fields into the controls while boolChanging is set, and
' later edits go through ValidateControls, which shows the Save and Cancel buttons only when a
' name is typed. Save writes the controls back and closes the dialog. Cancel re-reads the record
' and runs InitForm again. New swaps the bound object for a fresh group in the same place. The
' tree handlers keep only nodes with a nonzero GroupFlag, and an existing group can never pick
' itself as its parent.
Imports BCSystem2007
Imports BCViews
Public Class frmExportGroup
    Inherits BCViews.BCBaseUC

    Private Sub frmGoup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        ' The flag stays set while the text box is filled, so ValueChanged reaches
        ' ValidateControls and returns early instead of showing the buttons on load.
        boolChanging = True
        Dim row As DataRow = Me.BCObjectUIO.Fields

        ' A row with no ID counts as new, and then the tree handlers stop hiding the group's own
        ' node.
        boolNew = row.IsNull("ID")

        Dim strParentOIDR As String
        ' The parent's OIDR is built by putting the fixed prefix before ParentID, so ParentID 12
        ' gives "O000500012", and the picker is bound to the object fetched for it.
        strParentOIDR = "O0005000" & row.Item("ParentID").ToString
        Me.txtSGroup.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(strParentOIDR, False)

        txtlName.TextBox.Text = row.Item("Name").ToString
        boolChanging = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The button is disabled and pending messages are processed so that the disabled state is
        ' shown before the save runs.
        btnSave.Enabled = False
        Application.DoEvents()

        With Me.BCObjectUIO.Fields
            .Item("Name") = txtlName.TextBox.Text.Trim

            ' With no node selected, ParentID keeps its loaded value.
            If Not (Me.txtSGroup.SelectedRow Is Nothing) Then
                ' The ninth character of the selected OIDR (index 8) decides the parent: "T" or
                ' "D" stores 0, and anything else stores that row's ID.
                If Me.txtSGroup.SelectedRow.Item("OIDR").ToString.Substring(8, 1) = "T" OrElse Me.txtSGroup.SelectedRow.Item("OIDR").ToString.Substring(8, 1) = "D" Then
                    .Item("ParentID") = 0
                Else
                    .Item("ParentID") = Me.txtSGroup.SelectedRow.Item("ID")
                End If
            End If
            'if parent yra spec group tai neikeliam
        End With
        Me.Save(BCObjectUIO.Fields("Name").ToString, Nothing)
        Me.CloseModalDialog(True)
    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        Me.ValidateControls()
    End Sub

    Private Sub txtlName_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlName.ValueChanged
        Me.ValidateControls()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The new group copies ParentID, FOID and TYPE from the current one, so it sits in the
        ' same place. GroupFlag 1 lets it pass the tree filters.
        Dim group As BCSystem2007.BCObjectUIO = Me.BCObjectUIO.GetBCObject(String.Empty)

        With Me.BCObjectUIO.Fields
            group.Fields("ParentID") = .Item("ParentID")
            group.Fields("GroupFlag") = 1
            group.Fields("ParentCode") = String.Empty
            group.Fields("FOID") = .Item("FOID")
            group.Fields("TYPE") = .Item("TYPE")
        End With

        txtlName.TextBox.Text = String.Empty
        ShowButtons(False)
        boolNew = True

        ' The old OIDR is kept before the swap so the desktop refresh can replace the old object
        ' with the new one.
        Dim oldOIDR As String = Me.BCObjectUIO.OIDR
        Me.BCObjectUIO = group
        ToolTipText = String.Empty

        RaiseEventRefreshObjectOnDesktop(oldOIDR, group.OIDR)
    End Sub

    Private Sub ValidateControls()
        If boolChanging Then
            Return
        End If

        Dim boolData As Boolean

        With txtlName
            ' Only the name decides whether the buttons show. The length is not trimmed, so a
            ' single space counts.
            boolData = .TextBox.TextLength > 0
        End With

        Me.ShowButtons(boolData)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Read(False) reloads the record and drops the edits, then InitForm refills the controls
        ' from it.
        Me.BCObjectUIO.Read(False)
        InitForm()
        Me.ShowButtons(False)
    End Sub

    Private Sub txtSGroup_BCTreeViewBeforeRefresh(ByVal sender As System.Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSGroup.BCTreeViewBeforeRefresh
        If e.IsMainNodeRefresh Then
            ' Only a main-node refresh gets parameters: FOID and Type joined as text, so FOID 3
            ' with Type 2 gives "32".
            e.Params = Me.BCObjectUIO.Row.Item("FOID") & Me.BCObjectUIO.Row.Item("Type")
        End If
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        With e
            ' A node is added only when it has a row with a nonzero GroupFlag. When an existing
            ' group is edited, its own node is dropped so it cannot become its own parent.
            If e.Row IsNot Nothing AndAlso Not e.Row.Item("GroupFlag") = 0 Then
                If Not boolNew AndAlso BCObjectUIO.Row.Item("ID") = e.Row.Item("ID") Then
                    .Cancel = True
                Else
                    .Cancel = False
                End If
            Else
                .Cancel = True
            End If
        End With
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeClick
        With e
            ' Clicks follow the same rules as node adds.
            If Not e.Row.Item("GroupFlag") = 0 Then
                If Not boolNew AndAlso BCObjectUIO.Row.Item("ID") = e.Row.Item("ID") Then
                    .Cancel = True
                Else
                    .Cancel = False
                End If
            Else
                .Cancel = True
            End If
        End With
    End Sub

End Class
