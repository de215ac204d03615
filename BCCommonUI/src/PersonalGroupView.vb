' Edits a group record held in the form's BCObjectUIO row and lists the objects that belong to it.
' Load, Cancel and New all go through InitForm, which opens an edit on the row, binds the parent
' picker and the name box, then refills the list. While boolChanging is set, InputValidation
' ignores binding events. Dropping an object onto the list moves it under this group and saves it
' at once, apart from the Save button.
Imports BCSystem2007
Imports DalriVan

Public Class PersonalGroupView

    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        boolChanging = True
        ' A row with no ID has not been stored yet, so the list is left empty, drops are ignored
        ' and the picker does not hide this group.
        boolNew = BCObjectUIO.Row.IsNull("ID")
        BCObjectUIO.Row.BeginEdit()
        Dim TableChild As DataTable = BCObjectUIO.Row.Table


        '-------- NEW --------------------------------------------------------------------
        If boolNew Then
            ' A new row with no parent gets 0, the same default that btnSave_Click applies.
            If BCObjectUIO.Row.IsNull("ParentID") Then BCObjectUIO.Row("ParentID") = 0
        End If

        txtSGroup.BindingObjectOID = "O0001402"

        BindControl(TableChild, txtSGroup, "ParentID", AddressOf InputValidation, "", "")
        BindControl(TableChild, txtName.TextBox, "Name", AddressOf InputValidation, "", "")

        FillUsers()

        ' Cleared only after binding and filling, so that only later user edits reach
        ' InputValidation; the buttons stay hidden until then.
        boolChanging = False
        ShowButtons(False)
        Me.ToolTipText = BCMainUI.FillAuditInfo(BCObjectUIO)

    End Sub

    Private Sub FillUsers()
        Dim dt As DataTable

        ' Columns, the refresh item and the event handlers are set up only on the first call.
        ' Later calls from InitForm or the refresh delegate just reload rows, so handlers are not
        ' attached twice.
        If lvwUsers.Columns.Count = 0 Then
            lvwUsers.AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, 600)
            lvwUsers.Items.Add(My.Resources.con_Caption_Refresh, "More")
            AddHandler lvwUsers.ItemAdd, AddressOf lvwUsers_ItemAdd
            AddHandler lvwUsers.DragDrop, AddressOf lvwUsers_DragDrop
            lvwUsers.RefreshDelegate = AddressOf FillUsers
        End If

        lvwUsers.Items.Clear()

        If boolNew Then Exit Sub

        SetCursorWait()
        dt = Nothing

        Dim oBOResult As BOResult
        oBOResult = BCObjectUIO.GetBCObjectList(BCObjectUIO.OIDR)

        ' On failure the error is shown and the cursor restored, and the list stays empty.
        If oBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(oBOResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        dt = oBOResult.Table
        lvwUsers.FillRows(dt)
        oBOResult = Nothing

        SetCursorDefault()
    End Sub

    Private Sub lvwUsers_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        e.Item.ImageKey = BCObjectUIO.GetIconKey(e.Row).Icon
    End Sub

    Private Sub lvwUsers_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim newOIDR As String
        Dim oBOResult As BOResult
        Dim oParentUIO As BCObjectUIO
        Dim lvw As ListView
        Dim ParentItem As BCViews.BCTreeNode
        Dim lvwItem As ListViewItem

        'Source  
        newOIDR = CStr(e.Data.GetData(GetType(String)))
        ' Only a string of at least 9 characters that matches the prefix pattern is accepted; any
        ' other drag data is ignored.
        If newOIDR Is Nothing OrElse newOIDR.Length < 9 Then Exit Sub
        If Not newOIDR Like "O00014*" Then Exit Sub

        If boolNew Then Exit Sub

        oParentUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(newOIDR, False)
        ' Nothing is saved if the dropped object already has this group as its parent.
        If BCObjectUIO.Row("ID") <> oParentUIO.Row("ParentID") Then
            oParentUIO.Row("ParentID") = BCObjectUIO.Row("ID")
            oBOResult = oParentUIO.Save(Nothing)
            If oBOResult.ErrCode <> 0 Then
                BCMainUI.MessageError(oBOResult.ErrDescription)
                Exit Sub
            End If
            oBOResult = Nothing

            lvw = sender
            lvwItem = lvw.Items.Add(oParentUIO.Row("Preview").ToString)

            'Remove from TreeView
            ParentItem = CType(e.Data.GetData(GetType(BCViews.BCTreeNode)), BCViews.BCTreeNode)
            ' If the drag also carried a tree node, that node is taken out of its tree because the
            ' object now appears in this list.
            If Not ParentItem Is Nothing Then ParentItem.Remove()

            lvwItem.ImageKey = BCObjectUIO.GetIconKey(oParentUIO.Row).Icon
            lvwItem.Tag = oParentUIO.Row
        End If
        oParentUIO = Nothing
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If boolChanging Then Exit Sub
        ShowButtons(txtName.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        BCObjectUIO.Row.EndEdit()
        ' A cleared parent is stored as 0, not null.
        If BCObjectUIO.Row.IsNull("ParentID") Then BCObjectUIO.Row("ParentID") = 0
        Save(txtName.TextBox.Text, Nothing)
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Discards pending edits; InitForm then opens a fresh edit and rebinds.
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub


    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim NewUIO As BCObjectUIO = MyBase.BCObjectUIO.GetBCObject(String.Empty)

        If NewUIO Is Nothing Then Exit Sub

        Dim GroupRow As DataRow = MyBase.BCObjectUIO.Fields
        ' Parent, group flag and active state are copied, so the new record is created beside the
        ' current one.
        NewUIO.Fields("ParentID") = GroupRow("ParentID")
        NewUIO.Fields("GroupFlag") = GroupRow("GroupFlag")

        NewUIO.Fields("ParentCode") = String.Empty
        NewUIO.Fields("Active") = GroupRow("Active")
        GroupRow = Nothing

        boolNew = True

        Dim OldOIDR As String = MyBase.BCObjectUIO.OIDR
        ' The base object is swapped before InitForm so the form binds to the new row without an
        ' ID. The desktop is then given the old and new OIDR.
        MyBase.BCObjectUIO = NewUIO

        InitForm()
        Me.ToolTipText = String.Empty

        RaiseEventRefreshObjectOnDesktop(OldOIDR, NewUIO.OIDR)
    End Sub

    Private Sub TxtParentSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Nodes whose GroupFlag is 0 are hidden. For a saved group the group itself is also
        ' hidden, so it cannot be its own parent: while ID 5 is edited, the node with ID 5 is
        ' cancelled.
        e.Cancel = e.Row("GroupFlag") = 0 OrElse (Not boolNew AndAlso e.Row("ID") = BCObjectUIO.Row("ID"))
    End Sub
End Class
