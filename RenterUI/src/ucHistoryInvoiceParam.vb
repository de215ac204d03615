' Parameter panel for invoice history with two checkbox pairs, checked/unchecked and firms/users.
' Clearing either box of a pair forces the other on, so a pair never ends up empty, and each
' change raises ValueChanged. The constructor binds the invoice client selector to the O1200100
' UIO object.
Imports BCSystem2007

Public Class ucHistoryInvoiceParam

    Public Event ValueChanged()

    Private Sub chkChecked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChecked.CheckedChanged
        If chkChecked.Checked = False Then
            ' Setting the partner fires its handler as well, so ValueChanged can be raised twice
            ' for one click. It does not loop, because that handler acts only when its own box is
            ' cleared.
            chkUnchecked.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkUnchecked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnchecked.CheckedChanged
        If chkUnchecked.Checked = False Then
            chkChecked.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkFirms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFirms.CheckedChanged
        If chkFirms.Checked = False Then
            chkUsers.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Private Sub chkUsers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUsers.CheckedChanged
        If chkUsers.Checked = False Then
            chkFirms.Checked = True
        End If
        RaiseEvent ValueChanged()
    End Sub

    Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        InitializeComponent()
        txtSInvoiceClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200100", False)
    End Sub

    Private Sub ucHistoryInvoiceParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
