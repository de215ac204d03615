' Edits one invalidity record held in PersonalInvalidityUIO: its type, chosen through the
' txtInvalidity selector, and a date range whose end is optional. It follows the same boolChanging
' and boolOK pattern as the family form. Save is enabled only once the selector's SelectedOIDR is
' longer than eight characters.
Imports BCViews

Public Class frmPersonalInvalidity

    Public PersonalInvalidityUIO As PersonalInvalidityUIO
    Public UserID As Int32

    Private Sub frmPersonalInvalidity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        FillControls()
        boolChanging = False
    End Sub

    Private Sub FillControls()
        With PersonalInvalidityUIO.Fields
            ' The selector's object is looked up by appending the record's InvalidityTypeID to a
            ' fixed prefix.
            txtInvalidity.BCObjectUIO = Me.PersonalInvalidityUIO.BCMainUI.GetObjectUIOtemp("O0001625" & .Item("InvalidityTypeID").ToString, False)
            ' DateFrom has no checked state, so a null value leaves the picker's current value,
            ' which UpdateObject then saves.
            If Not .IsNull("DateFrom") Then dtpDateFrom.Value = CDate(.Item("DateFrom"))
            If Not .IsNull("DateTo") Then
                dtpDateTo.Value = CDate(.Item("DateTo"))
                dtpDateTo.Checked = True
            Else
                dtpDateTo.Checked = False
            End If
        End With
    End Sub

    Private Sub ShowControls()
        If boolChanging Then
            btnSave.Enabled = False
        Else
            ' The dates never affect this; their handlers only re-run the selector check.
            btnSave.Enabled = (txtInvalidity.SelectedOIDR.Length > 8)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateObject()
        If boolOK Then Me.Close()
    End Sub

    Private Sub UpdateObject()
        With PersonalInvalidityUIO
            ' As in the family form, UserID is set only when OIDR is shorter than nine characters.
            If .OIDR.Length < 9 Then
                .Fields.Item("UserID") = UserID
            End If
            .Fields.Item("DateFrom") = dtpDateFrom.Value
            If dtpDateTo.Checked Then
                .Fields.Item("DateTo") = dtpDateTo.Value
            Else
                .Fields.Item("DateTo") = System.DBNull.Value
            End If


            ' This relies on a row being selected, which the enabling rule in ShowControls
            ' requires before Save can be clicked.
            .Fields.Item("InvalidityTypeID") = txtInvalidity.SelectedRow.Item("ID")

            Dim Result As DalriVan.BOResult = .Save
            If Result.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(Result.ErrDescription)
            Else
                boolOK = True
            End If
        End With
    End Sub

#Region "Changed"

    Private Sub txtInvalidity_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInvalidity.AfterSelect
        ShowControls()
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        ShowControls()
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        ShowControls()
    End Sub

#End Region

End Class
