' Edits one education record held in the Fields row of PersonalEducationUIO and saves it for
' UserID. On load the controls are filled from the row while boolChanging is set, so ShowControls
' keeps Save disabled. Each text or date change then re-checks ShowControls. Clicking Save copies
' the controls back into the row, calls Save, and closes the form only if boolOK was set.
Imports DalriVan
Imports BCSystem2007
Imports BCBaseViews

Partial Public Class frmPersonalEducation

    Public PersonalEducationUIO As PersonalEducationUIO
    Public UserID As Integer


    Private Sub frmPersonalFamily_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Filling the controls raises change events; with this flag set they leave Save disabled
        ' until the user edits something.
        boolChanging = True
        FillControls()
        boolChanging = False

    End Sub

    Private Sub FillControls()
        Dim rowF As DataRow = PersonalEducationUIO.Fields

        txtInstitution.Text = rowF.Item("Institution").ToString
        txtSpeciality.Text = rowF.Item("Speciality").ToString
        txtDocument.Text = rowF.Item("Document").ToString

        ' An unchecked picker stands for a null date, and UpdateObject turns it back into DBNull.
        If Not rowF.IsNull("DateFrom") Then
            dtpDateFrom.Value = CDate(rowF.Item("DateFrom"))
            dtpDateFrom.Checked = True
        Else
            dtpDateFrom.Checked = False
        End If
        If Not rowF.IsNull("DateTo") Then
            dtpDateTo.Value = CDate(rowF.Item("DateTo"))
            dtpDateTo.Checked = True
        Else
            dtpDateTo.Checked = False
        End If
        rowF = Nothing
    End Sub

    Private Sub ShowControls()
        If boolChanging Then
            btnSave.Enabled = False
            Exit Sub
        End If
        ' Only the three text boxes count, so a form with dates set but all text empty keeps Save
        ' disabled.
        btnSave.Enabled = txtInstitution.Text.Length > 0 OrElse txtSpeciality.Text.Length > 0 OrElse txtDocument.Text.Length > 0
    End Sub

    Private Sub txtInstitution_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstitution.TextChanged, txtSpeciality.TextChanged, txtDocument.TextChanged
        ShowControls()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateObject()
        If boolOK Then Me.Close()
    End Sub

    Private Sub UpdateObject()
        With PersonalEducationUIO
            ' UserID is written only when OIDR has fewer than 9 characters; otherwise the row
            ' keeps its existing value.
            If .OIDR.Length < 9 Then .Fields("UserID") = UserID
            .Fields("Institution") = txtInstitution.Text
            .Fields("Speciality") = txtSpeciality.Text
            .Fields("Document") = txtDocument.Text

            If dtpDateFrom.Checked Then
                .Fields("DateFrom") = dtpDateFrom.Value
            Else
                .Fields("DateFrom") = DBNull.Value
            End If
            If dtpDateTo.Checked Then
                .Fields("DateTo") = dtpDateTo.Value
            Else
                .Fields("DateTo") = DBNull.Value
            End If

            Dim boRes As BOResult = .Save(Nothing)
            ' On a nonzero ErrCode the error is shown and boolOK is left as it was, so the form
            ' stays open.
            If boRes.ErrCode <> 0 Then
                BCMainUI.MessageError(boRes.ErrDescription)
            Else
                boolOK = True
            End If
            boRes = Nothing
        End With
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        ShowControls()
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        ShowControls()
    End Sub

End Class
