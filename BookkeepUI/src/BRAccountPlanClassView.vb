' A user control that edits one account-plan class record held in BCObjectUIO. Fields are loaded
' into text boxes and saved back into the row, and Save is enabled only when the user holds the
' insert or update right and all three fields are valid. Cancel rereads the object, New swaps in a
' fresh object copied from the current row, and the RequestForDelete handler blocks deletion
' without the delete right.
Imports BCSystem2007
Imports BCSystem2007.BCBaseLogic

Public Class BRAccountPlanClassView
    Inherits BCViews.BCBaseUC
    Private mSec As BCSystem2007.BCSecurity.BCPermission
    Private boolIsPermission As Boolean

    Private Sub frmBRAccountPlanClass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mSec = BCObjectUIO.BCSecurity.GetPermission("CAccountPlanRights", "")
        InitForm()
        txtAccountClass.TextAlign = HorizontalAlignment.Left
        AddHandler RequestForDelete, AddressOf IsCanDelete
    End Sub
    Private Sub InitForm()
        ' A null ID means an unsaved record, so the insert right governs editing; otherwise the
        ' update right does.
        boolNew = BCObjectUIO.Fields.IsNull("ID")
        If boolNew Then
            boolIsPermission = mSec.InsertPermission
        Else
            boolIsPermission = mSec.UpdatePermission
        End If
        ' boolChanging stays True while the boxes are filled, so the TextChanged handlers neither
        ' validate nor rewrite Type during loading.
        boolChanging = True
        With BCObjectUIO
            txtAccountClass.Text = .Row("Account").ToString
            txtName.Text = .Row("Name").ToString
            txtTypeClass.Text = .Row("Type").ToString
        End With
        ' New is offered only for an already saved record, and only with the insert right.
        btnNew.Enabled = (mSec.InsertPermission) AndAlso (Not boolNew)
        boolChanging = False
    End Sub
    Private Sub txtTypeClass_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTypeClass.TextChanged
        If boolChanging Then Exit Sub
        ' Any Type text without a "K" is replaced by "D"; for example, typing "X" leaves "D",
        ' while "K" is kept.
        If txtTypeClass.Text.IndexOf("K") < 0 Then txtTypeClass.Text = "D"
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ShowButtons(boolIsPermission AndAlso txtName.IsValid AndAlso txtAccountClass.IsValid AndAlso txtTypeClass.IsValid)
    End Sub


    Private Sub txtAccountClass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountClass.KeyPress
        ' Only digits and control keys such as Backspace reach the account box.
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAccountClass_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtAccountClass.TextChanged
        ValidateInput()
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim BC_OIDR As String = BCObjectUIO.OIDR
        With BCObjectUIO
            .Row("Account") = txtAccountClass.Text
            .Row("Name") = txtName.Text
            .Row("Type") = txtTypeClass.Text
        End With
        ' The caption joins account and name, e.g. "101" and "Cash" give "101 Cash".
        Save(String.Format("{0} {1}", txtAccountClass.Text, txtName.Text), Nothing)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        With BCObjectUIO.Read(False)
            ' On a failed reread the form keeps the user's unsaved input and only shows the error.
            If .ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(.ErrDescription)
            Else
                InitForm()
                ShowButtons(False)
            End If
        End With
    End Sub
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' This local shadows the inherited property, so MyBase.BCObjectUIO below still means the
        ' current object.
        Dim BCObjectUIO As BRAccountPlanUIO = CType(MyBase.BCObjectUIO.GetBCObject(String.Empty), BRAccountPlanUIO)
        With BCObjectUIO
            With MyBase.BCObjectUIO.Row
                BCObjectUIO.Row.Item("GroupFlag") = .Item("GroupFlag")
                BCObjectUIO.Row.Item("ParentID") = .Item("ParentID")
                BCObjectUIO.Row.Item("OType") = .Item("OType")
                BCObjectUIO.Row.Item("Name") = .Item("Name")
                BCObjectUIO.Row.Item("Type") = .Item("Type")
                BCObjectUIO.Row.Item("Account") = .Item("Account")
            End With
            ' The old identifier is captured before the swap so the desktop refresh can replace
            ' the old entry with the new one.
            Dim oldOIDR As String = MyBase.BCObjectUIO.OIDR
            MyBase.BCObjectUIO = BCObjectUIO
            InitForm()
            RaiseEventRefreshObjectOnDesktop(oldOIDR, BCObjectUIO.OIDR)
        End With
    End Sub
    Private Sub IsCanDelete(ByVal Sender As Object, ByVal e As BCViews.BCBaseUC.BCDeleteEventArgs)
        e.Cancel = Not mSec.DeletePermission
    End Sub
End Class
