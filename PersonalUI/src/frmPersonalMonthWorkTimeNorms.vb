' Dialog that edits the Days and Hours of one month's row in Row, which the caller must set, with
' a MonthNumber, before showing it. Values are written straight into that DataRow, and boolOK
' tells the caller a save happened.
Option Strict On
Option Explicit On

Public Class frmPersonalMonthWorkTimeNorms

    Public Row As DataRow

    Private Sub frmPersonalMonthWorkTimeNorms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        boolChanging = True
        boolOK = False

        Me.Text &= String.Format(" ({0})", Catalogue.GetMonthName(CInt(Row("MonthNumber"))))

        ' Null columns leave the boxes empty, so Save stays disabled until both are filled.
        If Not Row.IsNull("Days") Then txtDays.Text = Row("Days").ToString
        If Not Row.IsNull("Hours") Then txtHours.Text = Row("Hours").ToString

        boolChanging = False

        ValidateInput()
    End Sub


    Private Sub ValidateInput()
        ' The button is kept disabled while loading; Load calls ValidateInput again after the flag
        ' clears, so the starting state reflects the loaded values.
        If boolChanging Then
            btnSave.Enabled = False
            Return
        End If

        btnSave.Enabled = (txtHours.Text.Length > 0) AndAlso (txtDays.Text.Length > 0)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        With Row
            .Item("Days") = CInt(txtDays.Text)
            .Item("Hours") = CInt(txtHours.Text)
        End With

        boolOK = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves both boxes, so editing either re-checks that both are non-empty.
    ''' </summary>
    Private Sub txtHours_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged, txtHours.TextChanged

        ValidateInput()

    End Sub

End Class
