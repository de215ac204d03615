' Edits one operation-group record held in the inherited BCObjectUIO: its name, parent, form type,
' series, default and group templates, autonumbering settings and document-export selectors.
' InitForm copies the record into the controls with boolChanging set, so change handlers skip
' ValidateInput while loading. It runs again whenever BCObjectUIO is replaced or reread. Template
' choices are kept in mFormOID, mTemplateID, mDefaultTemplateID and mParameters, and
' FillTemplateList and FillRecursiveNodes draw them into trwTemplates through the shared dt table.
' User edits update those fields or the record and then call ValidateInput, which sets visibility
' by form type and offers the buttons; btnSave writes everything back and saves.
Imports DalriVan
Imports BCBaseViews
Imports BCViews
Imports BCSystem2007
Imports BCSystem2007.BCMainUI

Public Class frmBRGroup
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' ID of the template group whose templates the tree shows; 0 means none, and the tree then
    ''' lists from the top level (empty ParentCode).
    ''' </summary>
    Private mTemplateID As Integer
    ''' <summary>
    ''' ID of the default template; tree nodes with this ID are drawn blue. 0 means none.
    ''' </summary>
    Private mDefaultTemplateID As Integer
    ''' <summary>
    ''' OID of the selected form type; it decides which controls are visible and how
    ''' FillTemplateList builds the tree.
    ''' </summary>
    Private mFormOID As String
    ''' <summary>
    ''' For form O1000100, the "#"-separated item pairs read by FillTemplateList; emptied whenever
    ''' the form type changes.
    ''' </summary>
    Private mParameters As String
    Private arrAccOIDR() As String

    ''' <summary>
    ''' Result of the CBROperGroupRights check; without it ValidateInput always passes False to
    ''' ShowButtons.
    ''' </summary>
    Private boolIsPermission As Boolean
    ''' <summary>
    ''' Template rows from the last GetTemplateList call, filled by FillTemplateList and filtered by
    ''' FillRecursiveNodes on every recursion level.
    ''' </summary>
    Private dt As DataTable

    ''' <summary>
    ''' Combo-box entry pairing a display name with a form OID; ToString supplies the shown text,
    ''' which FillControls also uses with FindString to select the entry.
    ''' </summary>
    Private Class FormTypeItem
        Private mvarName As String
        Private mvarOID As String

        Public Sub New(ByVal Name As Object, ByVal OID As Object)
            mvarName = CStr(Name)
            mvarOID = CStr(OID)
        End Sub

        Public Overrides Function ToString() As String
            Return mvarName
        End Function

        Public ReadOnly Property OID() As String
            Get
                Return mvarOID
            End Get
        End Property

    End Class

    Private Sub frmBRGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    ''' <summary>
    ''' Loads the current BCObjectUIO into every control. The order matters: FillControls sets
    ''' mTemplateID, mParameters and mFormOID, which FillTemplates then uses to build the tree, and
    ''' boolChanging stays True until all fill steps finish.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True
        With BCObjectUIO
            ' A record with a null ID has not been saved yet; boolNew picks the defaults in
            ' FillControls and decides whether the form type may be changed.
            boolNew = .Fields.IsNull("ID")
        End With
        boolIsPermission = BCMainUI.BCSecurity.IsPermission("CBROperGroupRights")

        With BCObjectUIO
            ' The parent selector is bound to an object whose OID is this record's OID followed by
            ' its ParentID.
            txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            txtParent.Fields = .Fields
            txtParent.Refresh()
            txtParent.ColumnName = "ParentID"
            txtName.TextBox.Text = .Fields("Name").ToString
        End With

        FillFormTypes()
        FillControls()
        FillTemplates()
        FillAutonumber()
        InitPrintingTemplates()
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Fills the form-type combo from the GetFormTypes property. On an error the combo stays empty;
    ''' when the query returns no rows, one fallback entry with OID O0201500 is added, the same OID
    ''' FillControls gives a new record.
    ''' </summary>
    Private Sub FillFormTypes()
        Dim rw As DataRow
        Dim rws As DataRowCollection
        cmbFormTypes.Items.Clear()
        With BCObjectUIO.Properties("GetFormTypes")
            If .ErrCode <> 0 Then Exit Sub
            rws = .Ds.Tables(0).Rows
        End With
        If rws.Count > 0 Then
            For Each rw In rws
                cmbFormTypes.Items.Add(New FormTypeItem(rw("Name"), rw("OID")))
            Next
        Else
            cmbFormTypes.Items.Add(New FormTypeItem("Finansinė operacija", "O0201500"))
        End If
    End Sub

    ''' <summary>
    ''' Copies the record's form, template and series values into the fields and controls; a new
    ''' record starts with form O0201500, no templates and no parameters, and its series controls
    ''' keep their current state.
    ''' </summary>
    Private Sub FillControls()
        Dim i As Integer
        With BCObjectUIO.Fields
            If boolNew Then
                mFormOID = "O0201500"
                mDefaultTemplateID = 0
                mTemplateID = 0
                mParameters = String.Empty
            Else
                mFormOID = .Item("FormOID").ToString
                mParameters = .Item("Parameters").ToString
                mDefaultTemplateID = CInt(.Item("DefaultTemplateID"))
                mTemplateID = CInt(.Item("BRTemplateID"))
                ' Any nonzero SerijaIndication counts as checked; btnSave stores
                ' chkSerija.CheckState, so Checked is written as 1 and Unchecked as 0.
                If .Item("SerijaIndication") = 0 Then
                    chkSerija.Checked = False
                Else
                    chkSerija.Checked = True
                End If
                txtSerija.Text = .Item("Serija").ToString
            End If
        End With
        ' Selects the entry whose OID matches mFormOID by looking up its display text; with no
        ' match the selection is left as it was. The SelectedIndexChanged handler returns at once
        ' here because boolChanging is True.
        cmbFormTypes.BeginUpdate()
        For Each title As Object In cmbFormTypes.Items
            If mFormOID = CType(title, FormTypeItem).OID Then
                i = cmbFormTypes.FindString(title.ToString)
                cmbFormTypes.SelectedIndex = i
                Exit For
            End If
        Next
        cmbFormTypes.EndUpdate()
        ' Once the record exists, its form type can no longer be changed.
        cmbFormTypes.Enabled = boolNew

        ' Series controls are hidden for forms O1000100 and O0202000; an unchecked box also clears
        ' the text, so an unchecked series is saved empty.
        chkSerija.Visible = Not (mFormOID = "O1000100" OrElse mFormOID = "O0202000")
        With txtSerija
            .Visible = Not (mFormOID = "O1000100" OrElse mFormOID = "O0202000")
            .Enabled = chkSerija.Checked
            If chkSerija.Checked = False Then .Text = ""
        End With
    End Sub

    ''' <summary>
    ''' Hands the record's eight autonumbering columns to the BCAutoNumber control and redraws it;
    ''' SaveAutoNumber copies the same columns back, so a new column must be added to both.
    ''' </summary>
    Private Sub FillAutonumber()
        BCAutoNumber.BCObjectUIO = BCObjectUIO
        With BCObjectUIO.Row
            BCAutoNumber.ANCycle = .Item("ANCycle")
            BCAutoNumber.ANMinimal = .Item("ANMinimal")
            BCAutoNumber.ANPrefix = .Item("ANPrefix")
            BCAutoNumber.ANTemplate = .Item("ANTemplate")
            BCAutoNumber.ANGroupBy = .Item("ANGroupBy")
            BCAutoNumber.ANMask = .Item("ANMask")
            BCAutoNumber.ANDateFrom = .Item("ANDateFrom")
            BCAutoNumber.ANDateFormat = .Item("ANDateFormat").ToString
        End With
        BCAutoNumber.RefreshControl()
    End Sub

    ''' <summary>
    ''' Called by btnSave before BCObjectUIO.Save, so the control's edits reach the row that is
    ''' saved.
    ''' </summary>
    Private Sub SaveAutoNumber()
        With BCObjectUIO.Row
            .Item("ANCycle") = BCAutoNumber.ANCycle
            .Item("ANMinimal") = BCAutoNumber.ANMinimal
            .Item("ANPrefix") = BCAutoNumber.ANPrefix
            .Item("ANTemplate") = BCAutoNumber.ANTemplate
            .Item("ANGroupBy") = BCAutoNumber.ANGroupBy
            .Item("ANMask") = BCAutoNumber.ANMask
            .Item("ANDateFrom") = BCAutoNumber.ANDateFrom
            .Item("ANDateFormat") = BCAutoNumber.ANDateFormat
        End With
    End Sub

    Private Sub BCAutoNumber_BCAutoNumberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCAutoNumber.BCAutoNumberChanged
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Binds both template selectors to O0201600 objects: a stored ID of 0 binds the bare OID,
    ''' otherwise the ID is appended, so ID 12 gives O020160012. The AfterSelect handlers reverse
    ''' this by reading the text after the first eight characters.
    ''' </summary>
    Private Sub FillTemplates()
        With BCObjectUIO

            If .Fields("DefaultTemplateID") = 0 Then
                txtMainTemplate.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201600", False)
            Else
                txtMainTemplate.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201600" & .Fields("DefaultTemplateID").ToString, False)
            End If

            If .Fields("BRTemplateID") = 0 Then
                txtTemplateGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201600", False)
            Else
                txtTemplateGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201600" & .Fields("BRTemplateID").ToString, False)
            End If

        End With

        ' The image keys used on tree nodes (stdOpen, stdClose, O0201600) refer to this shared
        ' list.
        trwTemplates.ImageList = BCMainUI.ImageList16

        FillTemplateList(mTemplateID, mParameters)
    End Sub

    ''' <summary>
    ''' Rebuilds trwTemplates. Each strQuestions entry is a template ID passed to GetTemplateList,
    ''' and each non-empty result adds a heading node with the subtree below it. Ordinary forms have
    ''' one entry, the TemplateID argument; form O1000100 has one entry per parameter pair. An error
    ''' or an empty result ends the loop, so later sections are not drawn.
    ''' </summary>
    Private Sub FillTemplateList(Optional ByVal TemplateID As Integer = 0, Optional ByVal sParameters As String = "")
        Dim i As Integer, j As Integer

        Dim rw As DataRow
        Dim rws As DataRowCollection
        Dim intArrLen As Integer
        Dim strQuestions() As String
        Dim strSelectedVariant() As String
        Dim strQuestionsDetailed() As String
        Dim boolLoading As Boolean

        Dim intArrQuestionLen As Integer = 0
        ' The form type is read from the record here, while the heading style below tests mFormOID
        ' instead.
        Dim OID As String = CStr(BCObjectUIO.Fields("FormOID"))

        trwTemplates.Nodes.Clear()
        If OID = "O1000100" Then
            ' An empty argument falls back to the Parameters stored in the record.
            If sParameters = "" Then sParameters = CStr(BCObjectUIO.Fields("Parameters"))
            If Len(sParameters) > 0 Then
                ' The heading list is fetched only when there are parameters to match against it.
                With BCMainUI.GetObjectUIOtemp("O0001612").GetBCObjectList("")
                    If .ErrCode <> 0 Then Exit Sub
                    rws = .Ds.Tables(0).Rows
                End With
            End If
            strSelectedVariant = Split(sParameters, "#")
            intArrLen = strSelectedVariant.Length
            If intArrLen > 0 Then
                ' The parameters string holds "#"-separated items. Items at even positions are IDs
                ' matched against the "O0001612" list for a heading, and items at odd positions
                ' are template IDs, one section per pair. For example, "3#12#5#7" has 4 items,
                ' giving 2 sections: templates 12 and 7 under the headings of rows 3 and 5.
                intArrQuestionLen = intArrLen \ 2
                ReDim strQuestions(intArrQuestionLen - 1)
                ReDim strQuestionsDetailed(intArrQuestionLen - 1)
                For j = 1 To intArrQuestionLen
                    ' Val keeps only the leading number of the item, so "12x" becomes "12", and an
                    ' item with no leading number becomes "0", which lists that section from the
                    ' top level.
                    strQuestions(j - 1) = CStr(Val(strSelectedVariant(j * 2 - 1)))
                    strQuestionsDetailed(j - 1) = ""
                    For Each rw In rws
                        With rw
                            ' If several rows match, the last one supplies the heading; with no
                            ' match the heading stays empty.
                            If CStr(.Item("ID")) = strSelectedVariant(j * 2 - 2) Then
                                strQuestionsDetailed(j - 1) = CStr(.Item("Preview"))
                            End If
                        End With
                    Next
                Next
            End If
        Else
            ReDim strQuestions(0)
            strQuestions(0) = CStr(TemplateID)
            intArrQuestionLen = 1
        End If

        For i = 1 To intArrQuestionLen

            boolLoading = True

            With BCObjectUIO.Properties("GetTemplateList", strQuestions(i - 1))
                If .ErrCode <> 0 Then Exit Sub
                dt = .Ds.Tables(0)
            End With

            If dt.Rows.Count = 0 Then Exit Sub
            With trwTemplates
                .BeginUpdate()
                ' Ordinary forms get one plain fixed heading; form O1000100 gets a bold folder
                ' heading per section. Headings carry Tag -1, so the context menu never offers
                ' them as a default.
                If mFormOID <> "O1000100" Then
                    With .Nodes.Add("", "Operacijų šablonai :")
                        .Tag = -1
                    End With
                Else
                    With .Nodes.Add("", strQuestionsDetailed(i - 1))
                        .Tag = -1
                        .NodeFont = New Font(trwTemplates.Font, FontStyle.Bold)
                        .ImageKey = "stdOpen"
                        .SelectedImageKey = "stdOpen"
                    End With
                End If
                ' ID 0 lists from the top level (empty ParentCode); any other ID starts at the
                ' ParentCode of the first returned row.
                If strQuestions(i - 1) = "0" Then
                    FillRecursiveNodes("", trwTemplates)
                Else
                    FillRecursiveNodes(CStr(dt.Rows(0).Item("ParentCode")), trwTemplates)
                End If

                .ExpandAll()
                .EndUpdate()
            End With
        Next

    End Sub

    ''' <summary>
    ''' Adds to parentNode the rows of dt under ParentCode, then recurses. Group rows (GroupFlag 1)
    ''' become bold folders and recurse with their OwnCode; other rows become template nodes tagged
    ''' with their ID and recurse with OwnCode plus "K". A code ending in K switches the filter to
    ''' OwnCode, so a template with OwnCode 0105 gets as children all rows whose OwnCode is 0105,
    ''' shown by AccPreview.
    ''' </summary>
    Private Sub FillRecursiveNodes(Optional ByVal ParentCode As String = "", Optional ByVal parentNode As Object = Nothing)
        Dim boolIsOwnNode As Boolean = False
        Dim dr As DataRow
        Dim drs() As DataRow

        Dim CurNode As TreeNode
        Try
            If ParentCode.EndsWith("K") Then
                ParentCode = ParentCode.Replace("K", "")
                boolIsOwnNode = True
                drs = dt.Select("OwnCode = '" & ParentCode & "'")
            Else
                drs = dt.Select("ParentCode = '" & ParentCode & "'")
            End If
            For Each dr In drs
                If dr("GroupFlag") = 1 Then
                    CurNode = parentNode.Nodes.Add(ParentCode, dr("Preview"))
                    CurNode.NodeFont = New Font(trwTemplates.Font, FontStyle.Bold)
                    CurNode.ImageKey = "stdOpen"
                    CurNode.SelectedImageKey = "stdOpen"
                    CurNode.Tag = -1
                    FillRecursiveNodes(dr("OwnCode").ToString, CurNode)
                Else
                    ' Rows reached through a template node are leaves tagged -1, so they cannot be
                    ' made the default.
                    If boolIsOwnNode Then
                        CurNode = parentNode.Nodes.Add(dr("OwnCode") & "K", dr("AccPreview"))
                        CurNode.Tag = -1
                    Else
                        CurNode = parentNode.Nodes.Add(dr("OwnCode") & "K", dr("Preview"))
                        CurNode.Tag = dr("ID")

                        CurNode.ImageKey = "O0201600"
                        CurNode.SelectedImageKey = "O0201600"
                        ' Blue marks the current default template; mnuMakeMainTemplate_Click and
                        ' the selector handlers rebuild the tree so the mark moves.
                        If dr("ID") = mDefaultTemplateID Then
                            CurNode.ForeColor = Color.Blue
                        Else
                            CurNode.ForeColor = Color.Black
                        End If
                        FillRecursiveNodes(dr("OwnCode").ToString & "K", CurNode)
                    End If
                End If
            Next dr
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The selector's OIDR is O0201600 followed by the ID, so eight characters or fewer means
    ''' cleared and gives 0. The tree is rebuilt so the blue mark follows the new default.
    ''' </summary>
    Private Sub txtMainTemplate_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMainTemplate.AfterSelect
        Cursor.Current = Cursors.WaitCursor
        If txtMainTemplate.SelectedOIDR.Length < 9 Then
            mDefaultTemplateID = 0
        Else
            mDefaultTemplateID = CInt(txtMainTemplate.SelectedOIDR.Substring(8))
        End If

        FillTemplateList(mTemplateID, mParameters)

        ValidateInput()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same parsing for the template group; the new ID decides which subtree FillTemplateList
    ''' draws.
    ''' </summary>
    Private Sub txtTemplateGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemplateGroup.AfterSelect
        Cursor.Current = Cursors.WaitCursor
        If txtTemplateGroup.SelectedOIDR.Length < 9 Then
            mTemplateID = 0
        Else
            mTemplateID = CInt(txtTemplateGroup.SelectedOIDR.Substring(8))
        End If
        FillTemplateList(mTemplateID, mParameters)
        ValidateInput()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub trwTemplates_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trwTemplates.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            ' For any non-left button, the context item is enabled only for a selected template
            ' node (Tag above 0) and never for form O1000100.
            mnuMakeMainTemplate.Enabled = DirectCast(sender, TreeView).SelectedNode IsNot Nothing AndAlso CInt(DirectCast(sender, TreeView).SelectedNode.Tag) > 0 AndAlso mFormOID <> "O1000100"
        End If
    End Sub

    ''' <summary>
    ''' Selecting the clicked node makes it the node mnuMakeMainTemplate_Click acts on.
    ''' </summary>
    Private Sub trwTemplates_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trwTemplates.NodeMouseClick
        sender.selectednode = e.Node
    End Sub

    ''' <summary>
    ''' Makes the selected template the default, rebinds txtMainTemplate the same way FillTemplates
    ''' does and rebuilds the tree; choosing the current default changes nothing.
    ''' </summary>
    Private Sub mnuMakeMainTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMakeMainTemplate.Click
        Dim tn As TreeNode = trwTemplates.SelectedNode
        If mDefaultTemplateID <> tn.Tag Then
            mDefaultTemplateID = CInt(tn.Tag)
            Cursor.Current = Cursors.WaitCursor
            With BCObjectUIO
                If mDefaultTemplateID = 0 Then
                    txtMainTemplate.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201600", False)
                Else
                    txtMainTemplate.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201600" & mDefaultTemplateID.ToString, False)
                End If
            End With
            FillTemplateList(mTemplateID, mParameters)

            ValidateInput()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Acts on the selected node rather than e.Node; template nodes (Tag above 0) keep their own
    ''' icon.
    ''' </summary>
    Private Sub trvTemplates_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trwTemplates.AfterCollapse
        If sender.selectednode IsNot Nothing Then
            If sender.selectednode.tag > 0 Then Exit Sub
            Dim tn As Object = sender.selectednode
            tn.imagekey = "stdClose"
            tn.selectedimagekey = "stdClose"
        End If
    End Sub

    Private Sub trvTemplates_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trwTemplates.AfterExpand
        If sender.selectednode IsNot Nothing Then
            If sender.selectednode.tag > 0 Then Exit Sub
            Dim tn As Object = sender.selectednode
            tn.imagekey = "stdOpen"
            tn.selectedimagekey = "stdOpen"
        End If
    End Sub

    ''' <summary>
    ''' Selecting on mouse-down makes a right-click target the node under the pointer before the
    ''' MouseUp handler checks SelectedNode.
    ''' </summary>
    Private Sub trvTemplates_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trwTemplates.MouseDown
        Dim tn As TreeNode
        Dim tvTemp As TreeView = DirectCast(sender, TreeView)
        tn = tvTemp.GetNodeAt(e.X, e.Y)
        If Not tn Is Nothing Then tvTemp.SelectedNode = tn
    End Sub

    Private Sub trvTemplates_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trwTemplates.NodeMouseClick
        sender.selectednode = e.Node
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Sets visibility for the current form type and offers the buttons only when a name is entered
    ''' and the user holds CBROperGroupRights. Returns at once while boolChanging is True, so it has
    ''' no effect during InitForm.
    ''' </summary>
    Protected Sub ValidateInput()
        If boolChanging Then Exit Sub
        Dim boolIsGroupSelected As Boolean = txtName.TextBox.TextLength > 0 AndAlso boolIsPermission
        Dim isToolkit As Boolean = mFormOID = "O1000100"
        ' Form O0202000 hides the whole tab control; it and O1000100 also hide both template
        ' selectors and their buttons.
        TabControl1.Visible = Not mFormOID = "O0202000"

        txtMainTemplate.ShowButtonSelect = Not isToolkit And Not (mFormOID = "O0202000")
        txtMainTemplate.ShowButtonClear = Not isToolkit And Not (mFormOID = "O0202000")
        txtTemplateGroup.ShowButtonSelect = Not isToolkit And Not (mFormOID = "O0202000")
        txtTemplateGroup.ShowButtonClear = Not isToolkit And Not (mFormOID = "O0202000")
        txtMainTemplate.Visible = Not isToolkit And Not (mFormOID = "O0202000")
        txtTemplateGroup.Visible = Not isToolkit And Not (mFormOID = "O0202000")

        ShowButtons(boolIsGroupSelected)
    End Sub

    Private Sub txtParent_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSerija_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSerija.Click
        ValidateInput()
    End Sub

    ''' <summary>
    ''' A new form type drops the template and parameter choices and writes the OID into the record
    ''' at once, because FillTemplateList reads FormOID from the record. Reselecting the same type
    ''' changes nothing.
    ''' </summary>
    Private Sub cmbFormTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFormTypes.SelectedIndexChanged
        If boolChanging Then Exit Sub
        Dim str As String = mFormOID
        mFormOID = CStr(cmbFormTypes.SelectedItem.OID)
        If str = mFormOID Then Exit Sub

        mParameters = String.Empty
        mDefaultTemplateID = 0
        mTemplateID = 0
        BCObjectUIO.Fields.Item("FormOID") = mFormOID
        ' The selectors and the tree are reloaded, so they show the reset choices.
        FillTemplates()

        ValidateInput()
    End Sub

    ''' <summary>
    ''' Unchecking clears the series text and revalidates; checking only enables the text box.
    ''' </summary>
    Private Sub chkSerija_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSerija.CheckedChanged
        If chkSerija.Checked = False Then
            txtSerija.Text = String.Empty
            ValidateInput()
        End If
        txtSerija.Enabled = chkSerija.Checked
    End Sub

    ''' <summary>
    ''' Rereads the record and reloads every control, discarding unsaved edits; on a read error the
    ''' message is shown and the form keeps its current state.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Cursor.Current = Cursors.WaitCursor
        With BCObjectUIO.Read()
            If .ErrCode <> 0 Then
                Cursor.Current = Cursors.Default
                MessageBox.Show(.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End With
        InitForm()
        Me.ShowButtons(False)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts a new record that copies GroupFlag, ParentID and OType from the current one, reloads
    ''' the form for it, and tells the desktop to replace the old OIDR with the new object's.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim objNew As OperGroupUIO = CType(BCObjectUIO.GetBCObject(""), OperGroupUIO)
        Dim strOIDR As String
        With BCObjectUIO.Fields
            objNew.Fields.Item("GroupFlag") = .Item("GroupFlag")
            objNew.Fields.Item("ParentID") = .Item("ParentID")
            objNew.Fields.Item("OType") = .Item("OType")
        End With

        strOIDR = BCObjectUIO.OIDR
        BCObjectUIO = objNew
        InitForm()
        RaiseEventRefreshObjectOnDesktop(strOIDR, objNew.OIDR)
    End Sub

    ''' <summary>
    ''' Writes the kept choices, series and name into the record, then the autonumber settings,
    ''' before Save. The OIDR is read before saving so the desktop refresh receives the values from
    ''' before and after the save.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strOIDR As String
        With BCObjectUIO.Fields
            .Item("FormOID") = mFormOID
            .Item("Parameters") = mParameters
            .Item("DefaultTemplateID") = mDefaultTemplateID
            .Item("BRTemplateID") = mTemplateID
            .Item("SerijaIndication") = chkSerija.CheckState
            .Item("Serija") = txtSerija.Text
            .Item("Name") = txtName.TextBox.Text
        End With

        SaveAutoNumber()
        strOIDR = BCObjectUIO.OIDR
        With BCObjectUIO.Save()
            If .ErrCode = 0 Then
                RaiseEventRefreshObjectOnDesktop(strOIDR, BCObjectUIO.OIDR)
                ShowButtons(False)
            Else
                BCMainUI.MessageError(.ErrDescription)
                ' On failure the buttons stay shown so the user can try again.
                ShowButtons(True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Binds the three export selectors. A stored OIDR longer than eight characters is loaded;
    ''' otherwise, or when loading gives Nothing, the selector falls back to O0005000.
    ''' ClearForRebinding runs first so each selector can be bound again on reload, and the template
    ''' selector's hierarchy starts at the stored template group.
    ''' </summary>
    Private Sub InitPrintingTemplates()
        With Me.BCObjectUIO
            Me.txtSTemplatesGroup.ClearForRebinding()
            If .Fields("DocumentExportTemplatesGroupOIDR").ToString.Length > 8 Then
                Me.txtSTemplatesGroup.BCObjectUIO = BCMainUI.GetObjectUIO(.Fields("DocumentExportTemplatesGroupOIDR").ToString, True)
            End If
            If Me.txtSTemplatesGroup.BCObjectUIO Is Nothing Then Me.txtSTemplatesGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
            Me.txtSTemplate.ClearForRebinding()
            If .Fields("DocumentExportTemplateOIDR").ToString.Length > 8 Then
                Me.txtSTemplate.BCObjectUIO = BCMainUI.GetObjectUIO(.Fields("DocumentExportTemplateOIDR").ToString, True)
            End If
            If Me.txtSTemplate.BCObjectUIO Is Nothing Then Me.txtSTemplate.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
            Me.txtSTemplate.HierarchyStartOIDR = .Fields("DocumentExportTemplatesGroupOIDR").ToString
            Me.txtSDocumentsGroup.ClearForRebinding()
            If .Fields("DocumentExportGroupOIDR").ToString.Length > 8 Then
                Me.txtSDocumentsGroup.BCObjectUIO = BCMainUI.GetObjectUIO(.Fields("DocumentExportGroupOIDR").ToString, True)
            End If
            If Me.txtSDocumentsGroup.BCObjectUIO Is Nothing Then Me.txtSDocumentsGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
        End With
    End Sub

    Private Sub txtSTemplate_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplate.AfterSelect
        ' The choice goes straight into the record, where btnSave saves it with the other fields.
        Me.BCObjectUIO.Fields("DocumentExportTemplateOIDR") = Me.txtSTemplate.SelectedOIDR
        Me.ValidateInput()
    End Sub

    ''' <summary>
    ''' A refresh with no parameters and no row queries with O0201500TEMPL.
    ''' </summary>
    Private Sub txtSTemplate_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplate.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then e.Params = "O0201500TEMPL"
    End Sub

    Private Sub txtSTemplatesGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplatesGroup.AfterSelect
        Me.BCObjectUIO.Fields("DocumentExportTemplatesGroupOIDR") = Me.txtSTemplatesGroup.SelectedOIDR
        Me.ValidateInput()
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplatesGroup.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then e.Params = "O0201500TEMPL"
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTemplatesGroup.BCTreeViewNodeAdd
        ' Rows with GroupFlag 0 are not added, so only groups can be picked here.
        e.Cancel = e.Row("GroupFlag") = 0
    End Sub

    Private Sub txtSDocumentsGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDocumentsGroup.AfterSelect
        Me.BCObjectUIO.Fields("DocumentExportGroupOIDR") = Me.txtSDocumentsGroup.SelectedOIDR
        Me.ValidateInput()
    End Sub

    ''' <summary>
    ''' A refresh with no parameters and no row queries with O0201500 followed by DOC.
    ''' </summary>
    Private Sub txtSDocumentsGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSDocumentsGroup.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then e.Params = "O0201500" & "DOC"
    End Sub

    Private Sub txtSDocumentsGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSDocumentsGroup.BCTreeViewNodeAdd
        ' Rows with GroupFlag 0 are not added, so only document groups can be picked.
        e.Cancel = e.Row("GroupFlag") = 0
    End Sub

End Class
