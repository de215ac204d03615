''' <summary>
''' Lets the user pick an operation template from a tree and fills the calling object's records from
''' it. On load it fetches the group object named by the caller's BROperGroupID, reads its template
''' list into dtList and preselects the group's default template, then builds the tree recursively
''' from that table. Each selection updates intSelectedTemplateID, recolours the tree and enables
''' Save. Save queries the template's accounts, raises BeforeInsertingRecords and hands the rows and
''' the entered sum to the caller as a BROperUIO.
''' </summary>
Public Class frmTemplateSelect

    Public BCObjectUIO As BCSystem2007.BCObjectUIO ' Katalogas iš kurio kviečiamas (zymimas)
    Public BRRow As DataRow             ' Dokumento eilutė, kai žymima
    ''' <summary>
    ''' Passed unchanged to BeforeInsertingRecords handlers when Save is pressed; the form deletes
    ''' nothing itself.
    ''' </summary>
    Public boolDeleteAllRecords As Boolean

    Private GroupUIO As BCSystem2007.BCObjectUIO
    Private dtList As DataTable

    ''' <summary>
    ''' ID of the template shown in txtSelectedTemplate. Node Tags are compared with it to colour
    ''' the tree, and Save builds its query key from it.
    ''' </summary>
    Private intSelectedTemplateID As Integer

#Region " Events "
    Public Delegate Sub BeforeInsertingRecordsEventHandler(ByVal boolDeleteAll As Boolean)
    Public Event BeforeInsertingRecords As BeforeInsertingRecordsEventHandler
#End Region

    Private Sub frmTemplateSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' BCObjectUIO must be assigned before the form loads. If the group object cannot be
        ' obtained, the tree stays empty and the controls keep their designed state.
        GroupUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201400" & BCObjectUIO.Fields("BROperGroupID").ToString, False)
        If GroupUIO Is Nothing Then Exit Sub

        Dim tmpResult As DalriVan.BOResult = GroupUIO.Properties("GetTemplateList", GroupUIO.Fields("BRTemplateID").ToString)
        If tmpResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(tmpResult.ErrDescription)
            Exit Sub
        End If
        dtList = tmpResult.Ds.Tables(0)
        tmpResult = Nothing

        ' Set before FillList, so the default template's node is coloured and Save is enabled
        ' while the tree is built.
        intSelectedTemplateID = Catalogue.StringToInteger(GroupUIO.Fields("DefaultTemplateID").ToString)

        SetControls(False)
        FillList(dtList)
    End Sub

    Private Sub FillList(ByVal dt As DataTable)
        With Me.trvTemplatesList
            .ImageList = GroupUIO.BCMainUI.ImageList16
            .Nodes.Clear()
            .BeginUpdate()
            Dim stdNode As TreeNode
            stdNode = .Nodes.Add("", "Grupės operacijų šablonai :")
            stdNode.Tag = -1
            stdNode = Nothing
            ' The tree starts from the first row's ParentCode. The tree view itself is passed as
            ' the parent, so top-level entries become siblings of the caption node rather than its
            ' children.
            If dtList.Rows.Count > 0 Then
                FillRecursiveNodes(dtList.Rows(0).Item("ParentCode"), Me.trvTemplatesList)
            End If
            .ExpandAll()
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' A code ending in K asks for the account lines of a template, and any other code asks for the
    ''' child rows of a folder. Folder nodes recurse on their OwnCode, while template nodes recurse
    ''' on OwnCode plus K to list their accounts underneath.
    ''' </summary>
    Private Sub FillRecursiveNodes(Optional ByVal ParentCode As String = "", Optional ByVal parentNode As Object = Nothing)
        Dim DRows() As DataRow
        Dim DRow As DataRow
        Dim newNode As TreeNode
        Dim intID As Integer

        Dim boolAccounts As Boolean = False

        ' Replace removes every K in the code. The rows whose OwnCode equals what remains are then
        ' shown as account nodes.
        If ParentCode.EndsWith("K") Then
            ParentCode = ParentCode.Replace("K", "")
            boolAccounts = True
            DRows = dtList.Select("OwnCode = '" & ParentCode & "'")
        Else
            DRows = dtList.Select("ParentCode = '" & ParentCode & "'")
        End If

        For Each DRow In DRows
            '------------Kataloga------------------
            If DRow("GroupFlag") = 1 Then
                newNode = parentNode.Nodes.Add(ParentCode, DRow("Preview"))
                newNode.ImageKey = "stdOpen"
                newNode.SelectedImageKey = "stdOpen"
                newNode.NodeFont = New System.Drawing.Font(Me.trvTemplatesList.Font, FontStyle.Bold)
                newNode.Tag = -1

                FillRecursiveNodes(DRow("OwnCode"), newNode)
                '------------Sąskaita------------------
            ElseIf boolAccounts Then
                newNode = parentNode.Nodes.Add(DRow("OwnCode").ToString & "K", DRow("AccPreview").ToString)
                newNode.Tag = -1
                '------------Dokumentas------------------
            ElseIf intID <> DRow("ID") Then
                newNode = parentNode.Nodes.Add(DRow("OwnCode") + "K", DRow("Preview"))
                newNode.Tag = DRow("ID")

                newNode.ImageKey = "O0201600"
                newNode.SelectedImageKey = "O0201600"

                If DRow("ID") = intSelectedTemplateID Then
                    newNode.ForeColor = System.Drawing.Color.Blue
                    txtSelectedTemplate.Text = newNode.Text
                    SetControls(True)
                Else
                    newNode.ForeColor = System.Drawing.Color.Black
                End If

                FillRecursiveNodes(DRow("OwnCode") + "K", newNode)
            End If

            intID = DRow("ID")
        Next
    End Sub

    Private Sub trvTemplatesList_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvTemplatesList.AfterCollapse
        If e.Node Is Nothing Then Exit Sub
        ' Nodes with a positive Tag are templates and keep their template icon. Folders, accounts
        ' and the caption node, all tagged -1, switch between stdClose and stdOpen.
        If e.Node.Tag > 0 Then Exit Sub
        With e.Node
            .ImageKey = "stdClose"
            .selectedimagekey = "stdClose"
        End With
    End Sub

    Private Sub trvTemplatesList_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvTemplatesList.AfterExpand
        If e.Node Is Nothing Then Exit Sub
        If e.Node.Tag > 0 Then Exit Sub
        With e.Node
            .ImageKey = "stdOpen"
            .selectedimagekey = "stdOpen"
        End With
    End Sub

    Private Sub trvTemplatesList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvTemplatesList.AfterSelect
        If trvTemplatesList.SelectedNode Is Nothing Then Exit Sub
        ' Resolves the template from the clicked node: a template node gives its own Tag and an
        ' account node gives its parent's Tag. Folders and nodes without a parent, which includes
        ' every top-level node, change nothing. Reselecting the current template or one of its
        ' accounts exits before the tree is recoloured.
        If intSelectedTemplateID = trvTemplatesList.SelectedNode.Tag Then Exit Sub
        If trvTemplatesList.SelectedNode.Parent Is Nothing Then Exit Sub
        If intSelectedTemplateID = Catalogue.StringToInteger(trvTemplatesList.SelectedNode.Parent.Tag.ToString) Then Exit Sub

        If CInt(trvTemplatesList.SelectedNode.Tag) > 0 Then
            txtSelectedTemplate.Text = trvTemplatesList.SelectedNode.Text
            intSelectedTemplateID = trvTemplatesList.SelectedNode.Tag

        ElseIf Not trvTemplatesList.SelectedNode.Parent Is Nothing AndAlso trvTemplatesList.SelectedNode.Parent.Tag > 0 Then
            txtSelectedTemplate.Text = trvTemplatesList.SelectedNode.Parent.Text
            intSelectedTemplateID = trvTemplatesList.SelectedNode.Parent.Tag
        Else
            Exit Sub
        End If

        HighLightSelectedNode(trvTemplatesList.Nodes)
        SetControls(True)
    End Sub

    ''' <summary>
    ''' Walks the whole tree, painting blue every node whose Tag equals the selected ID and black
    ''' every other node, so only the new choice stays highlighted.
    ''' </summary>
    Private Sub HighLightSelectedNode(ByVal nodes)
        For Each itm As TreeNode In nodes
            If itm.Tag = intSelectedTemplateID Then
                itm.ForeColor = System.Drawing.Color.Blue
            Else
                itm.ForeColor = System.Drawing.Color.Black
            End If
            HighLightSelectedNode(itm.Nodes)
        Next
    End Sub

    ''' <summary>
    ''' Selecting on mouse down makes any button, including the right one, select the node under the
    ''' pointer, which then runs AfterSelect.
    ''' </summary>
    Private Sub trvTemplatesList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvTemplatesList.MouseDown
        ' Note that the sender object represents the TreeView that fired the event.
        Dim tv As TreeView = CType(sender, TreeView)

        ' Find the node underneath the mouse.
        Dim cNode As TreeNode = tv.GetNodeAt(e.X, e.Y)

        ' Select it if it exists
        If Not (cNode Is Nothing) Then
            tv.SelectedNode = cNode
        End If
    End Sub

    Private Sub trvTemplatesList_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvTemplatesList.NodeMouseClick
        sender.selectednode = e.Node
    End Sub

    ''' <summary>
    ''' Save and the sum box become usable only once a template has been chosen.
    ''' </summary>
    Private Sub SetControls(ByVal Bool As Boolean)
        btnSave.Enabled = Bool
        txtSum.ReadOnlyTextBox = Not Bool
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' boolOK is set before the fill, so it stays True even when the template query reports an
        ' error and nothing is inserted.
        boolOK = True
        FillBRFromTemplate()
        Me.Close()
    End Sub

    Private Sub FillBRFromTemplate()
        ' The query key is the O0201600 prefix plus the selected ID, the same prefix used as the
        ' template nodes' image key.
        Dim tmpResult As DalriVan.BOResult = BCObjectUIO.Properties("GetTemplateAccAndAddr", "O0201600" & intSelectedTemplateID.ToString)
        Dim dt As DataTable
        Dim BROper As BROperUIO
        If tmpResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(tmpResult.ErrDescription)
            Exit Sub
        End If
        dt = tmpResult.Ds.Tables(0)
        tmpResult = Nothing

        ' This is an implicit conversion, so the caller's object must be a BROperUIO at run time.
        BROper = BCObjectUIO

        ' Raised only after the query succeeds, so handlers can clear existing records before the
        ' template rows are added.
        RaiseEvent BeforeInsertingRecords(boolDeleteAllRecords)

        ' The entered sum is passed as the text box's text, exactly as typed.
        BROper.AddBRRecordsViaTemplate(dt, txtSum.TextBox.Text)
    End Sub

End Class
