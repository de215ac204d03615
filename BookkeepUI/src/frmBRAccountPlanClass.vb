' Edits one account plan class record held in BCObjectUIO. Load reads the permissions and fills
' three text boxes, and each edit revalidates and turns the save buttons on or off. Save writes
' the boxes back and persists the record, Cancel rereads it, and New copies its fields into a
' fresh object. boolChanging stops validation from running while InitForm fills the boxes.
Imports BCSystem2007
Imports BCViews
Imports DalriVan
Public Class frmBRAccountPlanClass
    Inherits BCBaseUC

    Dim mSec As BCSystem2007.BCSecurity.BCPermission
    Dim boolIsPermission As Boolean

    Private Sub frmBRAccountPlanClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This has to run before InitForm, because InitForm reads mSec.
        mSec = BCObjectUIO.BCSecurity.GetPermission("CAccountPlanRights", "")
        InitForm()

    End Sub

    Private Sub InitForm()

        ' A null ID means the record has not been saved yet, so insert permission applies rather
        ' than update permission.
        boolNew = BCObjectUIO.Fields.IsNull("ID")

        If boolNew = True Then
            boolIsPermission = mSec.InsertPermission
        Else
            boolIsPermission = mSec.UpdatePermission
        End If


        ' Filling the boxes raises TextChanged; this flag makes those handlers return at once.
        boolChanging = True
        
        With BCObjectUIO
            txtAccountClass.Text = .Fields("Account").ToString
            txtName.Text = .Fields("Name").ToString
            txtTypeClass.Text = .Fields("Type").ToString
        End With

        ' New is offered only for a record that already exists and only when the user may insert.
        btnNew.Enabled = mSec.InsertPermission _
                         AndAlso Not boolNew

        boolChanging = False
    End Sub

    Private Sub txtTypeClass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTypeClass.TextChanged
        If boolChanging Then Exit Sub

        ' Any text without a "K" is replaced by "D". For example, "X" becomes "D" while "KD" is
        ' kept.
        If txtTypeClass.Text.IndexOf("K") < 0 Then
            txtTypeClass.Text = "D"
        End If

        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        If boolChanging = True Then Exit Sub

        Dim Enable As Boolean

        
        ' Example: an account of "012" fails the StartsWith check, so the buttons stay off.
        Enable = (txtName.TextLength > 0 _
                  AndAlso txtAccountClass.TextLength > 0 _
                  AndAlso Not txtAccountClass.Text.StartsWith("0") _
                  AndAlso txtTypeClass.TextLength > 0 _
                  AndAlso IsNumeric(txtAccountClass.Text) _
                 ) _
                 AndAlso boolIsPermission

        ShowButtons(Enable)

    End Sub

    Private Sub txtAccountClass_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountClass.KeyPress
        ' Only digits and control keys such as backspace get through. Pasted text bypasses this,
        ' which IsNumeric in ValidateInput still catches.
        If (Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False) Then
            e.Handled = True
        End If
    End Sub


    Private Sub txtAccountClass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccountClass.TextChanged, txtName.TextChanged

        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim boresult As BOResult
        ' Taken before the save so the desktop entry can be refreshed afterwards.
        Dim OIDR As String = BCObjectUIO.OIDR
        Dim BCO As BCObjectUIO

        BCO = BCObjectUIO

        With BCO
          .Fields.Item("Account") = txtAccountClass.Text
          .Fields.Item("Name") = txtName.Text
          .Fields.Item("Type") = txtTypeClass.Text
        End With

        boresult = BCObjectUIO.Save(Nothing)

        If boresult.ErrCode = 0 Then
            BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
            ShowButtons(False)
        Else
            BCMainUI.MessageError(boresult.ErrDescription)
            ' The buttons stay enabled so the user can correct the input and save again.
            ShowButtons(True)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim boresult As BOResult

        ' Rereading discards the unsaved edits, and InitForm then refills the boxes.
        boresult = BCObjectUIO.Read(False)

        If boresult.ErrCode <> 0 Then
            BCMainUI.MessageError(boresult.ErrDescription)
            Exit Sub
        End If

        InitForm()
        ShowButtons(False)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim BCO As BRAccountPlanUIO
        Dim FieldTemp As DataRow
        Dim OIDR As String

        ' The parent, type and values are copied so the new record starts beside the current one,
        ' prefilled.
        BCO = CType(BCObjectUIO.GetBCObject("", "", False), BRAccountPlanUIO)

        With BCO
            FieldTemp = BCObjectUIO.Fields
            .Fields.Item("GroupFlag") = FieldTemp.Item("GroupFlag")
            .Fields.Item("ParentID") = FieldTemp.Item("ParentID")
            .Fields.Item("OType") = FieldTemp.Item("OType")
            .Fields.Item("Name") = FieldTemp.Item("Name")
            .Fields.Item("Type") = FieldTemp.Item("Type")
            .Fields.Item("Account") = FieldTemp.Item("Account")
        End With

        ' The old object's OIDR is kept so its desktop entry refreshes after the swap.
        OIDR = BCObjectUIO.OIDR

        BCObjectUIO = BCO

        InitForm()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)

    End Sub
End Class
