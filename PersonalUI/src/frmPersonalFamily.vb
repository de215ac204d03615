' Edits one family-member record held in PersonalFamilyUIO. On load, FillControls copies the
' record's fields into the controls, and btnSave writes them back through UpdateObject and saves.
' boolChanging is raised around loading so that ShowControls keeps Save disabled while the
' controls are being filled. boolOK is set only by a save that returns ErrCode 0, and the form
' closes only then.
Imports BCViews

Public Class frmPersonalFamily

    Public PersonalFamilyUIO As PersonalFamilyUIO
    Public UserID As Int32

    Private Sub frmPersonalFamily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Change events raised while filling see boolChanging as True, so they disable Save
        ' instead of judging the loaded values.
        boolChanging = True
        FillControls()
        boolChanging = False
    End Sub

    Private Sub FillControls()
        ' The item order defines RelationshipMode: UpdateObject stores SelectedIndex, and the
        ' value is restored here as an index, so a stored 3 selects "Žmona".
        With cmbRelationships
            .Items.Add("Sūnus")
            .Items.Add("Duktė")
            .Items.Add("Vyras")
            .Items.Add("Žmona")
        End With
        With PersonalFamilyUIO.Fields
            txtLastName.Text = .Item("LastName").ToString
            txtName.Text = .Item("Name").ToString
            txtComment.Text = .Item("Comment").ToString
            If Not .IsNull("RelationshipMode") Then
                cmbRelationships.SelectedIndex = CInt(.Item("RelationshipMode"))
            Else
                ' A null RelationshipMode falls back to the first item, which is then saved as 0.
                cmbRelationships.SelectedIndex = 0
            End If
            If Not .IsNull("BirthDay") Then
                dtpDate.Value = CDate(.Item("BirthDay"))
                ' The picker's Checked state stands for whether a birthday is known; UpdateObject
                ' writes DBNull when it is unchecked.
                dtpDate.Checked = True
            Else
                dtpDate.Checked = False
            End If
        End With
    End Sub

    Private Sub ShowControls()
        If boolChanging Then
            btnSave.Enabled = False
        Else
            ' Only the three text boxes decide this, so a date or relationship change alone cannot
            ' enable Save on empty text.
            btnSave.Enabled =((txtLastName.Text.Length > 0) OrElse (txtName.Text.Length > 0) OrElse (txtComment.Text.Length > 0))
        End If
    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged, txtName.TextChanged, txtComment.TextChanged
        ShowControls()
    End Sub

#Region "Save Close"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateObject()
        ' On a failed save the form stays open and keeps the edits.
        If boolOK Then Me.Close()
    End Sub

    Private Sub UpdateObject()
        With PersonalFamilyUIO
            ' UserID is written only when OIDR is shorter than nine characters; a longer OIDR
            ' keeps the stored UserID.
            If .OIDR.Length < 9 Then
                .Fields.Item("UserID") = UserID
            End If
            .Fields.Item("LastName") = txtLastName.Text
            .Fields.Item("Name") = txtName.Text
            .Fields.Item("Comment") = txtComment.Text
            If dtpDate.Checked Then
                .Fields.Item("BirthDay") = dtpDate.Value
            Else
                .Fields.Item("BirthDay") = System.DBNull.Value
            End If
            .Fields.Item("RelationshipMode") = cmbRelationships.SelectedIndex
            Dim Result As DalriVan.BOResult = .Save
            If Result.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(Result.ErrDescription)
            Else
                boolOK = True
            End If
        End With
    End Sub

#End Region

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ShowControls()
    End Sub
End Class
