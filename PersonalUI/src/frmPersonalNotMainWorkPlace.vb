''' <summary>
''' Not-main workplace period of an employee (O0101700), written from its caller
''' frmPersonal.UpdateNotMainWorkPlace: a new period without a clicked row, else the row's object.
''' </summary>
Public Class frmPersonalNotMainWorkPlace
    Public BCObjectUIO As BCObjectUIO
    Public ClickedRow As DataRow
    Private NotMainWorkPlaceUIO As BCObjectUIO

    Private Sub frmPersonalNotMainWorkPlace_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        If ClickedRow Is Nothing Then
            NotMainWorkPlaceUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0101700")
        Else
            NotMainWorkPlaceUIO = BCObjectUIO.BCMainUI.GetObjectUIO(ClickedRow("OIDR").ToString)
        End If
        With NotMainWorkPlaceUIO.Fields
            If Not .IsNull("DateFrom") Then dtpDateFrom.Value = .Item("DateFrom")
            dtpDateTo.Checked = Not .IsNull("DateTo")
            If dtpDateTo.Checked Then dtpDateTo.Value = .Item("DateTo")
        End With
        boolChanging = False
        btnSave.Enabled = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If dtpDateTo.Checked AndAlso dtpDateFrom.Value > dtpDateTo.Value Then
            BCMainUI.MessageExclamation("Blogas laikotarpis")
            Exit Sub
        End If
        With NotMainWorkPlaceUIO
            If .OIDR.Length < 9 Then .Fields.Item("UserID") = BCObjectUIO.Fields.Item("ID")
            .Fields.Item("DateFrom") = dtpDateFrom.Value.Date
            If dtpDateTo.Checked Then
                .Fields.Item("DateTo") = dtpDateTo.Value.Date
            Else
                .Fields.Item("DateTo") = DBNull.Value
            End If
            Dim BOResult As BOResult = .Save()
            If BOResult.ErrCode <> 0 Then
                BCMainUI.MessageError(BOResult.ErrDescription)
                Exit Sub
            End If
        End With
        boolOK = True
        Me.Close()
    End Sub
End Class
