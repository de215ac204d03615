' Edits one client group record and the list of clients that belong to it. InitForm binds the name
' and parent-group controls to the row of BCObjectUIO, opens an edit on that row and prepares the
' member list. The list first shows only a refresh placeholder, and double-clicking it loads the
' members. Dropping an object identifier on the list moves that object under this group and saves
' it. The shared flags boolChanging and boolNew control this: boolChanging mutes validation while
' controls are bound, and boolNew blocks loading and dropping for a group that has not been saved.
Imports BCBaseViews.BCTextBox.enumInputType
Imports BCBaseViews.BCTextBox.enumStringInputValidation
Public Class RenterClientGroupView

    Private Sub View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        ' Binding can raise InputValidation, so this flag keeps the buttons hidden during setup.
        boolChanging = True
        ' A null ID means the row has not been saved yet.
        boolNew = BCObjectUIO.Row.IsNull("ID")
        ' Opening the edit here lets btnCancel_Click roll the row back with CancelEdit.
        BCObjectUIO.Row.BeginEdit()
        Dim myTable As DataTable

        With BCObjectUIO
            myTable = .Row.Table

            BindControl(myTable, txtName.TextBox, "Name", AddressOf InputValidation, "", "")

            txtSGroup.BindingObjectOID = "O1200100"
            BindControl(myTable, txtSGroup, "ParentID", AddressOf InputValidation, "", "")


            lvwGroupClients_Fill()

            boolChanging = False

            ShowButtons(False)
        End With
    End Sub

#Region "txtSGroup"
    Private Sub txtGroup_BCTreeViewNodeAdd(sender As System.Object, e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Rows with GroupFlag 0 are plain clients, so they never appear in the parent picker.
        e.Cancel = (e.Row("GroupFlag") = 0)
    End Sub
    Private Sub txtGroup_BCTreeViewNodeClick(sender As System.Object, e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeClick
        e.Cancel = (e.Row("GroupFlag") = 0)
    End Sub
#End Region


#Region "lvwContracts"

    Private Sub lvwGroupClients_Fill()
        With lvwGroupClients
            .Items.Clear()
            ' Columns are built only on the first call, and only then is the placeholder added.
            If .Columns.Count = 0 Then
                .EnableColumnAutoResize = True
                .AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, 400, True, "")
                .SmallImageList = BCMainUI.ImageList16
                .RefreshDelegate = AddressOf RefreshGroupClients
                RefreshClients(False)
            End If
        End With
    End Sub

    Private Sub RefreshGroupClients()
        RefreshClients(True)
    End Sub

    Private Sub RefreshClients(Optional ByVal booRefresh As Boolean = True)
        ' An unsaved group has no ID to query, so neither the placeholder nor the members are
        ' shown.
        If boolNew = True Then Exit Sub
        If booRefresh = False Then
            ' The "More" image key is what lvwGroupClients_DoubleClick looks for to trigger the
            ' real load.
            lvwGroupClients.Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
        Else
            Dim boeAll As DalriVan.BOResult
            Call SetCursorWait()
            boeAll = BCObjectUIO.Properties("GetGroupClients", BCObjectUIO.OIDR)
            Call SetCursorDefault()
            ' On error the message is shown and the list is left unchanged.
            If boeAll.ErrCode <> 0 Then BCMainUI.MessageError(boeAll.ErrDescription) : Exit Sub
            lvwGroupClients.FillRows(boeAll.Table)
        End If
    End Sub

    Private Sub lvwGroupClients_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwGroupClients.ItemAdd
        e.Item.ImageKey = BCObjectUIO.GetIconKey(e.Row).Icon
    End Sub

    Private Sub lvwGroupClients_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGroupClients.DoubleClick
        If lvwGroupClients.SelectedItems.Count = 0 Then Exit Sub
        With lvwGroupClients.SelectedItems(0)
            Select Case .ImageKey
                Case "More"
                    RefreshClients()
            End Select
        End With
    End Sub


    Private Sub lvwGroupClients_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwGroupClients.DragDrop
        Dim oBCTreeNode As BCViews.BCTreeNode
        Dim oItem As ListViewItem
        Dim sOIDR As String
        Dim oBCO As BCSystem2007.BCObjectUIO

        sOIDR = e.Data.GetData(GetType(System.String))

        ' The 8-character prefix check below needs at least one more character, so shorter strings
        ' are rejected here.
        If sOIDR Is Nothing OrElse sOIDR.Length < 9 Then Exit Sub
        If Not sOIDR Like "O1200100*" Then Exit Sub

        If boolNew = True Then Exit Sub

        With lvwGroupClients
            ' Fetches the dropped object by its identifier so that its parent can be changed.
            oBCO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(sOIDR, False)

            ' OrElse skips the comparison when ParentID is DBNull, and an object already in this
            ' group is left alone.
            If IsDBNull(oBCO.Fields("ParentID")) OrElse BCObjectUIO.Fields("ID") <> oBCO.Fields("ParentID") Then

                oBCO.Fields("ParentID") = BCObjectUIO.Fields("ID")

                With oBCO.Save(Nothing)
                    If .ErrCode <> 0 Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
                End With

                oItem = .Items.Add(oBCO.Fields("Preview").ToString())
                ' When the drag also carries a tree node, that node is removed because the object
                ' now lives under this group.
                oBCTreeNode = e.Data.GetData(GetType(BCViews.BCTreeNode))
                If oBCTreeNode IsNot Nothing Then
                    oBCTreeNode.Remove()
                End If
                oItem.ImageKey = BCObjectUIO.GetIconKey(oBCO.Fields).Icon
                oItem.Tag = oBCO.Fields
            End If
        End With
        oBCO = Nothing
    End Sub

#End Region

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging = True Then Exit Sub
        ' Buttons appear only for users who have insert rights (new group) or update rights
        ' (existing group), and only while the name is valid.
        If boolNew = True Then
            If BCSystem2007.BCSystem.BCSecurity.IsInsert("CRenterClients", "") = False Then Exit Sub
        Else
            If BCSystem2007.BCSystem.BCSecurity.IsUpdate("CRenterClients", "") = False Then Exit Sub
        End If

        ShowButtons(txtName.IsValid)
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save(txtName.TextBox.Text, Nothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Restores the values from BeginEdit, and InitForm then rebinds the controls and opens a
        ' new edit.
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim oObjTMP As BCSystem2007.BCObjectUIO
        Dim sParentOIDR As String
        oObjTMP = Me.BCObjectUIO.GetBCObject("O1200100")
        If oObjTMP Is Nothing Then Exit Sub

        boolNew = True
        ' GroupFlag 1 marks the new object as a group, so it passes the parent-picker filter.
        oObjTMP.Row("GroupFlag") = 1
        ' The current group's parent is copied, which makes the new group a sibling of the current
        ' one.
        If Not Me.BCObjectUIO.Row.IsNull("ParentID") Then
            oObjTMP.Fields("ParentID") = Me.BCObjectUIO.Row("ParentID")
        End If

        sParentOIDR = Me.BCObjectUIO.OIDR

        ' The form now edits the new object; the old identifier was kept so the desktop can be
        ' refreshed for it.
        Me.BCObjectUIO = oObjTMP
        InitForm()
        Me.ToolTipText = String.Empty

        Me.BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(sParentOIDR)
    End Sub

End Class
