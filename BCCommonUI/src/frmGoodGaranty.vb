' Collects a text value and a checkbox for the object in the public BCObjectUIO field, which the
' caller must set before Save. Both values go as one argument string to that object's
' UpdateGaranty method, and the form closes only when the returned error code is zero.
Option Explicit On
''' <summary>
''' Garantijos pridėjimas grupė /Preke
''' </summary>
Public Class frmGoodGaranty

    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Private Sub ShowButtons(ByVal bool As Boolean)
        ' Save stays disabled while the box is empty, and it always starts disabled on
        ' load. Cancel is always available.
        bool = bool And Len(txtGaranty.Text) > 0
        btnSave.Enabled = bool
        btnCancel.Enabled = True
    End Sub

    Private Sub txtGaranty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGaranty.TextChanged
        ShowButtons(True)
    End Sub
    Private Sub frmGoodGaranty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowButtons(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' OIDR must be at least eight characters long. For example, OIDR "ABCDEFGH42" with text
        ' O'Hara and the box checked gives 42,'O''Hara',1, and doubling the quote keeps the text a
        ' single quoted item.
        Dim SQL As String = String.Format("{0},'{1}',{2}", Me.BCObjectUIO.OIDR.Substring(8), Me.txtGaranty.Text.Replace("'", "''"), CheckBoxToInt(chkWithSubGroups))
        Dim br As DalriVan.BOResult = Me.BCObjectUIO.Methods("UpdateGaranty", SQL)
        If br.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(br.ErrDescription)
        Else
            br = Nothing
            Me.Close()
        End If
    End Sub

    Private Function CheckBoxToInt(ByVal chk As CheckBox) As Integer
        If chk.Checked Then
            Return 1
        End If
        Return 0
    End Function
End Class
