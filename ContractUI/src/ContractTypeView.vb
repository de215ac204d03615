' Edits one contract-type record held in the inherited BCObjectUIO row. On load it fills a
' parent-group picker, a default-template picker, two export-group pickers, the name and
' description boxes and an autonumber control from that row, and each picker's AfterSelect handler
' writes the choice back and calls ValidateInput. While loading, boolChanging is held True so
' change events fired during filling do not show the buttons. Save copies the text and autonumber
' settings back, saves and raises a desktop refresh, while New swaps in a fresh object and reruns
' the load handler.
Imports BCSystem2007

Public Class ContractTypeView

#Region "Members"

#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Form Functions"

    ''' <summary>
    ''' btnNew_Click also calls this handler with Nothing for both arguments, so it must not use
    ''' sender or e.
    ''' </summary>
    Private Sub frmContractReference_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolNew = BCObjectUIO.Row.IsNull("ID")
        boolChanging = True
        With BCObjectUIO.Row
            'Groups
            If .Item("ParentID") = 0 Then
                txtGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O3010201", False)
            Else
                txtGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O3010201" & .Item("ParentID").ToString, False)
            End If
            'Default templates
            txtSTemplate.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0005000" & .Item("TemplateID").ToString, False)
            'Documents print templates group
            txtSTemplatesGroup.ClearForRebinding()
            ' Only a stored value longer than eight characters is looked up; a shorter value, or a
            ' lookup returning Nothing, falls back to the fixed root below.
            If .Item("DocumentExportTemplatesGroupOIDR").ToString.Length > 8 Then
                txtSTemplatesGroup.BCObjectUIO = BCMainUI.GetObjectUIO(.Item("DocumentExportTemplatesGroupOIDR").ToString, True)
            End If
            If txtSTemplatesGroup.BCObjectUIO Is Nothing Then
                txtSTemplatesGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
            End If
            ' This takes the raw column text even when the group picker fell back to the root.
            txtSTemplate.HierarchyStartOIDR = .Item("DocumentExportTemplatesGroupOIDR").ToString

            'Documents print group
            txtSDocumentsGroup.ClearForRebinding()
            If .Item("DocumentExportGroupOIDR").ToString.Length > 8 Then
                txtSDocumentsGroup.BCObjectUIO = BCMainUI.GetObjectUIO(.Item("DocumentExportGroupOIDR").ToString, True)
            End If
            If txtSDocumentsGroup.BCObjectUIO Is Nothing Then
                txtSDocumentsGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
            End If

            'names
            txtName.TextBox.Text = .Item("Name").ToString
            txtObject.Text = .Item("Description").ToString
        End With
        FillAutoNumber()

        ' From here on, edits reach ValidateInput and can show the buttons.
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Copies the seven autonumber columns into the control and then refreshes it, and
    ''' SaveAutoNumber writes the same seven back. Only ANDateFormat goes through ToString, so a
    ''' DBNull there becomes an empty string.
    ''' </summary>
    Private Sub FillAutoNumber()
        ucAutoNumber.BCObjectUIO = Me.BCObjectUIO
        With BCObjectUIO.Row
            ucAutoNumber.ANCycle = .Item("ANCycle")
            ucAutoNumber.ANMinimal = .Item("ANMinimal")
            ucAutoNumber.ANPrefix = .Item("ANPrefix")
            ucAutoNumber.ANTemplate = .Item("ANTemplate")
            ucAutoNumber.ANGroupBy = .Item("ANGroupBy")
            ucAutoNumber.ANMask = .Item("ANMask")
            ucAutoNumber.ANDateFormat = .Item("ANDateFormat").ToString
        End With
        ucAutoNumber.RefreshControl()
    End Sub

    Private Sub txtGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.AfterSelect
        If txtGroup.SelectedRow Is Nothing Then
            ' Clearing the selection stores 0, the same value the load handler reads as top level.
            BCObjectUIO.Row.Item("ParentID") = 0
        Else
            BCObjectUIO.Row.Item("ParentID") = txtGroup.SelectedRow.Item("ID")
        End If
        ValidateInput()
    End Sub

    Private Sub txtGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeAdd
        ' Rows whose GroupFlag is 0 are not added, so only groups can be picked as the parent.
        e.Cancel = e.Row.Item("GroupFlag") = 0
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Return
        ' The buttons show only while the name has text, so clearing the name hides them even if
        ' other fields changed.
        ShowButtons(txtName.TextBox.TextLength > 0)
    End Sub


    Private Sub ucAutoNumber_BCAutoNumberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucAutoNumber.BCAutoNumberChanged
        ValidateInput()
    End Sub

    Private Sub txtObject_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObject.TextChanged
        ValidateInput()
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim OIDR As String
        With BCObjectUIO.Fields
            .Item("Name") = txtName.TextBox.Text
            .Item("Description") = txtObject.Text
        End With
        SaveAutoNumber()

        ' This is read before Save so the refresh event receives the identifier from before saving
        ' along with the one read afterwards.
        OIDR = MyBase.BCObjectUIO.OIDR
        With BCObjectUIO.Save(Nothing)
            ' On a nonzero ErrCode the buttons stay visible, so the user can correct the data and
            ' save again.
            If .ErrCode <> 0 Then
                BCMainUI.MessageError(.ErrDescription)
            Else
                ShowButtons(False)
                RaiseEventRefreshObjectOnDesktop(OIDR, BCObjectUIO.OIDR)
            End If
        End With
    End Sub

    Private Sub txtSTemplate_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplate.AfterSelect
        If txtSTemplate.SelectedRow IsNot Nothing Then
            BCObjectUIO.Row("TemplateID") = txtSTemplate.SelectedRow.Item("ID")
        Else
            ' A cleared selection stores DBNull, which the load handler later turns into the bare
            ' template prefix.
            BCObjectUIO.Row("TemplateID") = DBNull.Value
        End If
        ValidateInput()
    End Sub

    Private Sub txtSTemplate_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplate.BCTreeViewBeforeRefresh
        ' This fills in default parameters only when the refresh has neither parameters nor a row.
        ' The documents picker uses a different default.
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O3010100TEMPL"
        End If
    End Sub

    Private Sub txtSTemplate_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTemplate.BCTreeViewNodeClick
        ' Clicks on group nodes are cancelled, so a group cannot be chosen as the default
        ' template.
        e.Cancel = e.Row.Item("GroupFlag") = 1
    End Sub

    Private Sub txtSTemplatesGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplatesGroup.AfterSelect
        ' This picker writes through Fields, not Row as the parent and template pickers do.
        BCObjectUIO.Fields.Item("DocumentExportTemplatesGroupOIDR") = txtSTemplatesGroup.SelectedOIDR
        ValidateInput()
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplatesGroup.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O3010100TEMPL"
        End If
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTemplatesGroup.BCTreeViewNodeAdd
        ' Only group rows are added to this tree.
        e.Cancel = e.Row.Item("GroupFlag") = 0
    End Sub

    Private Sub txtSDocumentsGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDocumentsGroup.AfterSelect
        BCObjectUIO.Fields.Item("DocumentExportGroupOIDR") = txtSDocumentsGroup.SelectedOIDR
        ValidateInput()
    End Sub

    Private Sub txtSDocumentsGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSDocumentsGroup.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O3010100DOC"
        End If
    End Sub

    Private Sub txtSDocumentsGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSDocumentsGroup.BCTreeViewNodeAdd
        ' As with the templates group, non-group rows are skipped.
        e.Cancel = e.Row.Item("GroupFlag") = 0
    End Sub

    ''' <summary>
    ''' Runs before Save in btnSave_Click so the saved row carries the control's current autonumber
    ''' settings.
    ''' </summary>
    Private Sub SaveAutoNumber()
        With BCObjectUIO.Row
            .Item("ANCycle") = ucAutoNumber.ANCycle
            .Item("ANMinimal") = ucAutoNumber.ANMinimal
            .Item("ANPrefix") = ucAutoNumber.ANPrefix
            .Item("ANTemplate") = ucAutoNumber.ANTemplate
            .Item("ANGroupBy") = ucAutoNumber.ANGroupBy
            .Item("ANMask") = ucAutoNumber.ANMask
            .Item("ANDateFormat") = ucAutoNumber.ANDateFormat
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim oldOIDR As String
        Dim objNew As ContractReferenceUIO
        ' Only GroupFlag, ParentID and OType are copied, so the new record starts in the same
        ' group and type with everything else blank.
        objNew = MyBase.BCObjectUIO.GetBCObject(String.Empty)
        With MyBase.BCObjectUIO.Fields
            objNew.Fields.Item("GroupFlag") = .Item("GroupFlag")
            objNew.Fields.Item("ParentID") = .Item("ParentID")
            objNew.Fields.Item("OType") = .Item("OType")
        End With
        oldOIDR = MyBase.BCObjectUIO.OIDR
        MyBase.BCObjectUIO = objNew
        ' Rerunning the load handler rebinds every control to the new object and resets
        ' boolChanging.
        frmContractReference_Load(Nothing, Nothing)
        ' The desktop is told to move from the old object's identifier to the new one's.
        RaiseEventRefreshObjectOnDesktop(oldOIDR, objNew.OIDR)
    End Sub
#End Region


End Class
