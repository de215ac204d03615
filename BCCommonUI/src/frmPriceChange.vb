''' <summary>
''' Dialog that moves the prices of the goods behind BCObjectUIO up or down by the typed amount,
''' with subgroups included when chkWithSubgroup is checked. Save and Cancel stay disabled until an
''' input changes while the price box holds text. Saving sends one comma-separated parameter string
''' to the "UpdateGoodsPrice" method. The dialog closes only when that call reports no error.
''' </summary>
Public Class frmPriceChange

    Public BCObjectUIO As BCSystem2007.BCObjectUIO

#Region "Form and Object Events"
    '-----------------------------------------------
    Private Sub ShowButtons(ByVal bool As Boolean)
        ' The caller's flag counts only when the price box is non-empty, so clearing the text
        ' disables both buttons again.
        bool = bool And (txtPrice.Text.Length > 0)
        btnSave.Enabled = bool
        btnCancel.Enabled = bool
    End Sub

    Private Sub frmPriceChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbtUp.Checked = True
        ShowButtons(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim BOResult As DalriVan.BOResult, ParamStr As String, Str As String

        If rbtUp.Checked Then
            ' Commas become dots so the typed value adds no extra separator to ParamStr.
            Str = Replace(txtPrice.Text, ",", ".")
        Else
            Str = "-" & Replace(txtPrice.Text, ",", ".")
        End If
        ' For example, the text "2,5" with rbtDown and chkWithSubgroup checked gives the OIDR from
        ' index 8 on, followed by ",-2.5,1".
        ParamStr = String.Format( _
            "{0},{1},{2}", BCObjectUIO.OIDR.Substring(8), Str, CheckBoxToInt(chkWithSubgroup))
        BOResult = BCObjectUIO.Methods("UpdateGoodsPrice", ParamStr)

        ' On error the message is shown and the dialog stays open for another try.
        If BOResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(BOResult.ErrDescription)
            Exit Sub
        End If
        BOResult = Nothing
        Me.Close()
    End Sub

    Private Function CheckBoxToInt(ByVal chk As CheckBox) As Integer
        If chk.Checked Then Return 1
        Return 0
    End Function

    Private Sub chkWithSubgroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWithSubgroup.CheckedChanged
        ShowButtons(True)
    End Sub

    Private Sub rbtDown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtDown.CheckedChanged
        ShowButtons(True)
    End Sub

    Private Sub txtPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        ShowButtons(True)
    End Sub

#End Region '-----------------------------------------------

End Class
