''' <summary>
''' Collects penalty input and tells its host about edits by raising ValueChanged when the SF start
''' date picker or the SF months box changes. Unchecking the date picker disables the months box and
''' resets it to "0". Both handlers do nothing while the host has boolChanging set.
''' </summary>
Public Class ucPENALTY
    Inherits System.Windows.Forms.UserControl
    Implements DalriVan.IUserControlExtention

    Public boolChanging As Boolean = False
    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub dtpSFDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpSFDateFrom.ValueChanged
        If boolChanging = True Then Exit Sub
        If dtpSFDateFrom.Checked Then
            txtSFMonths.Enabled = True
        Else
            txtSFMonths.Enabled = False
            txtSFMonths.Text = "0"
        End If

        RaiseEvent ValueChanged()
    End Sub

    Private Sub txtSFMonths_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSFMonths.TextChanged
        If boolChanging = True Then Exit Sub
        RaiseEvent ValueChanged()
    End Sub
End Class
