' A dialog for changing a password through BCSecurity.SetPassword. The caller sets DialogMode,
' UserName and BCSecurity before showing it. On Load, DialogMode decides the layout: either the
' target user's name is shown and the old-password field is disabled, or the user labels are
' hidden. Each edit to either text box re-checks whether Save is enabled. Save passes both fields
' and UserName to SetPassword, shows any error, and then closes.
Imports DalriVan

Public Class Password

    Public Enum enumPasswordDialogMode
        enumModeOwnPassword
        enumModeOtherUserPassword
        ChangePasswordAdmin = enumModeOtherUserPassword
    End Enum

    ''' <summary>
    ''' Only Load reads this, so it must be set before the form is shown. Otherwise the own-password
    ''' layout is used.
    ''' </summary>
    Public DialogMode As enumPasswordDialogMode = enumPasswordDialogMode.enumModeOwnPassword
    Public UserName As String
    Public BCSecurity As BCSystem2007.BCSecurity

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lresult As BOResult = BCSecurity.SetPassword(txtOldPassword.Text, txtNewPassword.Text, UserName)
        ' The dialog closes whether or not the call succeeded. A nonzero ErrCode only adds an
        ' error message box before the close.
        If lresult.ErrCode <> 0 Then
            MessageBox.Show(lresult.ErrDescription, BCSecurity.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        lresult = Nothing
        Me.Close()
    End Sub

    Private Sub txtNewPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewPassword.TextChanged
        Me.ShowButtonSave()
    End Sub

    Private Sub ShowButtonSave()
        ' Save is enabled when the new password is non-empty and either the old password is filled
        ' or its box is disabled (other-user mode). A UserName of "SA", in any case, enables Save
        ' even with both boxes empty. UserName must be non-null here. Example: new "x", old "",
        ' old box enabled, user "bob" gives False.
        Me.btnSave.Enabled = ((Me.txtNewPassword.TextLength > 0) AndAlso ((Me.txtOldPassword.TextLength > 0) OrElse (Not Me.txtOldPassword.Enabled))) OrElse (Me.UserName.ToUpper() = "SA")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtOldPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOldPassword.TextChanged
        Me.ShowButtonSave()
    End Sub

    Private Sub Password_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DialogMode = enumPasswordDialogMode.enumModeOtherUserPassword Then
            Me.lblUser.Text = Me.UserName
            Me.lblOldPassword.Enabled = False
            Me.txtOldPassword.Enabled = False
        Else
            Me.lblUserCaption.Visible = False
            Me.lblUser.Visible = False
        End If
    End Sub

End Class
