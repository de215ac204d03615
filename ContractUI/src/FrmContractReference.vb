' Edits one contract reference record held in BCObjectUIO. The load handler copies the record's
' fields into the group and template pickers, the name and description boxes, and the auto-number
' control. It sets boolChanging during this so those assignments do not trigger validation. Each
' edit handler calls ValidateInput, which shows the buttons only while the name is non-empty.
' Saving writes the controls back into the fields, then calls Save, and the new handler swaps in a
' fresh object and reruns the load handler.
Public Partial Class frmContractReference
    Inherits BCViews.BCBaseUC

    Private Sub frmContractReference_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' An OIDR shorter than 9 characters marks the object as new. Picker OIDRs carry a numeric
        ' ID after their first 8 characters.
        boolNew = BCObjectUIO.OIDR.Length < 9
        boolChanging = True
        With BCObjectUIO.Fields
            ' A ParentID of 0 opens the group picker on the bare prefix rather than on
            ' "O30102010".
            If .Item("ParentID") = 0 Then
                Me.txtGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O3010201", False)
            Else
                Me.txtGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O3010201" + .Item("ParentID").ToString, False)
            End If
            Me.txtSTemplate.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0005000" + .Item("TemplateID").ToString, False)
            Me.txtName.TextBox.Text = .Item("Name").ToString
            Me.txtObject.Text = .Item("Description").ToString
        End With
        FillAutoNumber()
        boolChanging = False
    End Sub
    Private Sub FillAutoNumber()
        ucAutoNumber.BCObjectUIO = BCObjectUIO
        With BCObjectUIO.Fields
            ucAutoNumber.ANCycle = .Item("ANCycle")
            ucAutoNumber.ANMinimal = .Item("ANMinimal")
            ucAutoNumber.ANPrefix = .Item("ANPrefix")
            ucAutoNumber.ANTemplate = .Item("ANTemplate")
            ucAutoNumber.ANGroupBy = .Item("ANGroupBy")
            ucAutoNumber.ANMask = .Item("ANMask")
        End With
        Me.ucAutoNumber.RefreshControl()
    End Sub

#Region "txtSelect"
    Private Sub txtGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.AfterSelect
        ' Only OIDRs longer than 8 characters carry an ID. For example, "O301020142" stores
        ' ParentID 42, while the bare prefix leaves ParentID unchanged. CType throws if the suffix
        ' is not an integer.
        If Me.txtGroup.SelectedOIDR.Length > 8 Then
            BCObjectUIO.Fields.Item("ParentID") = CType(Me.txtGroup.SelectedOIDR.Substring(8), Integer)
        End If
        ValidateInput()
    End Sub


    Private Sub txtGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeClick
        ' Cancels the click on any node whose OType is not "GROUP" in any letter case, so only
        ' groups can become the parent.
        e.Cancel = e.Row.Item("OType").toupper <> "GROUP"
    End Sub

#End Region

#Region "Validate"
    Private Sub ValidateInput()
        ' Suppresses button changes while the load handler is filling the controls.
        If boolChanging Then Exit Sub
        ShowButtons(Me.txtName.TextBox.TextLength > 0)
    End Sub

    Private Sub ucAutoNumber_BCAutoNumberChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ucAutoNumber.BCAutoNumberChanged
        ValidateInput()
    End Sub


    Private Sub txtObject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtObject.TextChanged
        ValidateInput()
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With BCObjectUIO.Fields
            .Item("Name") = Me.txtName.TextBox.Text
            .Item("Description") = Me.txtObject.Text
        End With
        ' The auto-number settings are copied into the fields before Save, so they are stored
        ' together with the name and description.
        Me.SaveAutoNumber()
        Dim OIDR As String = BCObjectUIO.OIDR
        Dim Result As DalriVan.BOResult = BCObjectUIO.Save(Nothing)
        ' A nonzero ErrCode shows the message and leaves the buttons visible so the user can
        ' retry. Success hides the buttons.
        If Result.ErrCode Then
            BCSystem2007.BCMainUI.MessageError(Result.ErrDescription)
        Else
            ShowButtons(False)
        End If

    End Sub
#End Region


    Private Sub txtSTemplate_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplate.AfterSelect
        If Me.txtSTemplate.SelectedOIDR.Length > 8 Then
            BCObjectUIO.Fields.Item("TemplateID") = CInt(Me.txtSTemplate.SelectedOIDR.Substring(8))
        End If
        ValidateInput()
    End Sub

#Region "Saving"

    Private Sub SaveAutoNumber()
        With BCObjectUIO.Fields
            .Item("ANCycle") = ucAutoNumber.ANCycle
            .Item("ANMinimal") = ucAutoNumber.ANMinimal
            .Item("ANPrefix") = ucAutoNumber.ANPrefix
            .Item("ANTemplate") = ucAutoNumber.ANTemplate
            .Item("ANGroupBy") = ucAutoNumber.ANGroupBy
            .Item("ANMask") = ucAutoNumber.ANMask
        End With
    End Sub
#End Region

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The cast throws if GetBCObject returns anything other than a ContractReferenceUIO. The
        ' new object inherits GroupFlag, ParentID and OType, so it is created in the same group.
        Dim oUIo As ContractReferenceUIO = CType(BCObjectUIO.GetBCObject("", "", False), ContractReferenceUIO)
        With BCObjectUIO.Fields
            oUIo.Fields.Item("GroupFlag") = .Item("GroupFlag")
            oUIo.Fields.Item("ParentID") = .Item("ParentID")
            oUIo.Fields.Item("OType") = .Item("OType")
        End With
        ' The old OIDR is captured before BCObjectUIO is replaced, so the desktop refresh targets
        ' the previously shown object.
        Dim OIDR As String = BCObjectUIO.OIDR
        BCObjectUIO = oUIo
        Me.frmContractReference_Load(Nothing, Nothing)
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
    End Sub
End Class
