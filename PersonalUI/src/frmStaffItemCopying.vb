''' <summary>
''' Makes a chosen number of copies of the staff position held in BCObjectUIO, which the caller sets
''' before showing the form. Load shows the source's Preview, or disables the count box when no
''' source is set. The count box accepts only keys that CheckKeyPress allows and is tidied when it
''' loses focus. Save runs ItemCopying and then closes the form; ItemCopying loops once per copy,
''' loads a record, copies the source's fields into it and saves it.
''' </summary>
Public Class frmStaffItemCopying

    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Private Sub frmPersonalStaffItemCopying_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If BCObjectUIO Is Nothing Then
            txtCount.Enabled = False
        Else
            txtTitleName.Text = BCObjectUIO.Preview
        End If
    End Sub

    Private Sub txtCount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCount.KeyPress
        e.Handled = Not BCSystem2007.BCMainUI.CheckKeyPress(Asc(e.KeyChar), txtCount, False, False)
    End Sub

    Private Sub txtCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCount.LostFocus
        If txtCount.Text.Length = 0 Then
            txtCount.Text = "0"
        End If
        ' Any dot becomes a comma before CDbl, then the value is rounded to two decimals. Empty
        ' text was set to 0 first, so the conversion always has a number to work on.
        txtCount.Text = Math.Round(CDbl(txtCount.Text.Replace(".", ",")), 2).ToString
    End Sub

    Private Sub txtCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCount.TextChanged
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ItemCopying()
        Me.Close()
    End Sub

    Private Sub ItemCopying()
        Dim ioPersonalStaff As New PersonalStaffUIO
        If txtCount.Text.Length = 0 Then Exit Sub
        Dim Count As Integer
        ' CInt rounds a fractional entry to a whole count, and a count of zero or less copies
        ' nothing.
        Count = CInt(txtCount.Text)
        If Count <= 0 Then Exit Sub
        ProgressBar.Visible = True
        ProgressBar.Maximum = Count
        For i As Integer = 1 To Count

            With ioPersonalStaff
                .OID = "O0101900"
                .OIDR = "O0101900"
                ' Each pass reuses the same object and resets both identifiers before Read, so
                ' every copy starts from the same fixed identifier values.
                .Read(True)
                If .OIDR.Length > 8 AndAlso .Fields Is Nothing Then Exit Sub
                ProgressBar.PerformStep()
                With .Fields

                    .Item("ParentID") = BCObjectUIO.Fields.Item("ParentID")
                    ' ParentCode is cleared rather than copied, while every other listed field is
                    ' taken from the source.
                    .Item("ParentCode") = String.Empty
                    .Item("GroupFlag") = BCObjectUIO.Fields.Item("GroupFlag")
                    .Item("Name") = BCObjectUIO.Fields.Item("Name")
                    .Item("DateFrom") = BCObjectUIO.Fields.Item("DateFrom")
                    .Item("DateTo") = BCObjectUIO.Fields.Item("DateTo")
                    .Item("DepartmentID") = BCObjectUIO.Fields.Item("DepartmentID")
                    .Item("PersonalTitleID") = BCObjectUIO.Fields.Item("PersonalTitleID")
                    .Item("SalaryValue") = BCObjectUIO.Fields.Item("SalaryValue")

                End With

                Dim R1 As DalriVan.BOResult
                R1 = .Save(Nothing)
                ' A failed save shows the error and stops the loop, but copies saved in earlier
                ' passes stay saved.
                If R1.ErrCode <> 0 Then BCSystem2007.BCMainUI.MessageError(R1.ErrDescription) : Exit Sub
                R1 = Nothing
            End With
        Next
        ProgressBar.Visible = False
        boolOK = True

        BCSystem2007.BCMainUI.MessageInformation("Padaryta!")
    End Sub
End Class
