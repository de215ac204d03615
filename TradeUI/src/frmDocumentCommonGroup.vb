' Edits a document group's name and parent, saves it, and can start a new group. On load,
' permissions are read and InitForm fills the controls from BCObjectUIO while boolChanging is set,
' so the name handler skips validation. Typing a name re-enables the buttons through
' ValidateInput. Saving writes the name back, updates the object's OIDR and preview, and grants
' lock permission on a newly created group. btnNew swaps BCObjectUIO for a new object that copies
' selected fields from the current one, then reruns InitForm.
Imports System
Imports System.Runtime.Remoting
Imports System.Windows.Forms
Imports BCViews
Imports BCSystem2007
Imports DalriVan

Public Class frmDocumentCommonGroup
    Inherits BCViews.BCBaseUC

    Private boolIsPermission As Boolean = True

    Private Sub frmDocumentCommonGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        boolChanging = True
        boolIsPermission = BCMainUI.BCSecurity.IsPermission("CDocumentGroupConfiguration")
        Me.txtParent.Enabled = BCMainUI.BCSecurity.IsUpdate("CAllowGroupChangeInDocuments")

        InitForm()
        boolChanging = False
        ' New is offered only with configuration permission and only when the shown group already
        ' has an ID.
        Me.btnNew.Enabled = boolIsPermission And Not (boolNew)
    End Sub

#Region "Member Methods"
    Private Sub InitForm()

        boolChanging = True

        ' Objektas- grupė
        boolNew = BCObjectUIO.Fields.IsNull("ID")

        With Me.BCObjectUIO
            ' The parent picker's object key is this object's OID with ParentID appended.
            txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            txtParent.Fields = .Fields
            txtParent.Refresh()

            txtName.Text = .Row("Name").ToString

        End With


        boolChanging = False
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' The buttons show only for a non-empty name with permission, so clearing the name hides
        ' them.
        Dim b As Boolean = txtName.TextLength > 0 AndAlso boolIsPermission
        ShowButtons(b)
    End Sub
#End Region

#Region "Button Save"
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        BCObjectUIO.Fields("Name") = Me.txtName.Text

        ' OIDR is captured before Save because it is rebuilt from the saved ID, and the desktop
        ' refresh needs the old key.
        Dim sOIDR As String = BCObjectUIO.OIDR

        Dim result As BOResult = BCObjectUIO.Save(Nothing)
        If result.ErrCode <> 0 Then
            MessageBox.Show(result.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        With BCObjectUIO
            ' 1. Surastas saugotos grupės OIDR
            .OIDR = .OID & .Fields("ID").ToString
            BCObjectUIO.Preview = .Fields("Name").ToString
            RaiseEventRefreshObjectOnDesktop(sOIDR, BCObjectUIO.OIDR)
            .Methods("Update_Component", String.Format("'{0}'", .OIDR))

        End With

        ShowButtons(False)
        ' boolNew was set by InitForm, so lock permission is granted only for a group this save
        ' created. Clearing it afterwards makes a repeat save skip this step.
        If boolNew Then
            Dim clsPermission As New BCSystem2007.BCSecurity.BCPermission
            clsPermission.UpdatePermission = True
            BCObjectUIO.BCSecurity.SetPermission("CDocumentGroupLock" & BCObjectUIO.Fields("ID"), clsPermission, "")
        End If

        boolNew = False

    End Sub
#End Region

#Region "Button New"

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim NewObj As DocumentGroupsUIO = DirectCast(BCObjectUIO.GetBCObject(""), DocumentGroupsUIO)
        With Me.BCObjectUIO.Fields
            ' Grouping, type and VAT fields are inherited from the current group. Numbering and
            ' series fields are reset.
            NewObj.Fields("GroupFlag") = .Item("GroupFlag")
            NewObj.Fields("ParentID") = .Item("ParentID")
            NewObj.Fields("ParentCode") = String.Empty
            NewObj.Fields("OType") = .Item("OType")
            NewObj.Fields("VATIndication") = .Item("VATIndication")
            NewObj.Fields("VATFactor") = .Item("VATFactor")
            NewObj.Fields("ANMask") = String.Empty
            NewObj.Fields("ANPrefix") = String.Empty
            NewObj.Fields("ANGroupBy") = 0
            NewObj.Fields("ANCycle") = 0
            NewObj.Fields("ANMinimal") = 0
            NewObj.Fields("SerijaIndication") = 0
            NewObj.Fields("Serija") = String.Empty
            NewObj.Fields("ANGroupBy") = 0
            NewObj.Fields("ANGroupBy") = 0
            NewObj.Fields("ANTemplate") = 0
            NewObj.Fields("VATRegisterIndication") = 0
            NewObj.Fields("RestoringSign") = 0
            NewObj.Fields("ANUserPrefInSN") = 0
        End With
        ' The current key is kept before the swap, so the desktop can place the new object
        ' relative to the old one.
        Dim DesktopParent As String = BCObjectUIO.OIDR
        Me.BCObjectUIO = NewObj
        InitForm()

        RaiseEventRefreshObjectOnDesktop(DesktopParent, NewObj.OIDR)
    End Sub

#End Region


    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
