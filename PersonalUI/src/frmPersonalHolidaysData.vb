' Dialog that edits one holiday-calendar record held in PersonalHolidaysUIO for the year in
' HolidaysYear; the caller sets both fields and FormMode before showing it. FormMode picks the
' kind of day and which extra controls appear: a name box for mode 0, a moved-to date for any mode
' other than 0 to 2. Load fills the controls, each edit re-checks whether saving is allowed, and
' the save button writes the fields back through Save and closes on success.
Option Explicit On
Option Strict On

Imports BCSystem2007
Imports DalriVan.Extensions

Public Class frmPersonalHolidaysData

    Public PersonalHolidaysUIO As PersonalHolidaysUIO
    Public HolidaysYear As String
    Public FormMode As Integer


    Private Sub frmPersonalHolidaysData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' boolChanging is raised while InitForm sets control values, so the ValueChanged and
        ' TextChanged handlers skip ValidateInput until loading ends.
        boolChanging = True
        InitForm()
        boolChanging = False
    End Sub

    Private Sub InitForm()

        ' Mode 0 is a named holiday, 1 a shortened workday, 2 an extra rest day, and any other
        ' value a moved rest day; the controls made visible here later decide which indicator
        ' btnSave_Click sets.
        Select Case FormMode
            Case 0
                Me.Text = "Šventinė diena"
                lblName.Visible = True
                txtName.Visible = True
                txtName.Text = PersonalHolidaysUIO.Fields("Name").ToString
            Case 1
                Me.Text = "Sutrumpinta darbo diena"
            Case 2
                Me.Text = "Papildoma poilsio diena"
            Case Else
                Me.Text = "Perkelta poilsio diena"
                lblMovedTo.Visible = True
                dtpMovedTo.Visible = True
                ' An OIDR shorter than 9 characters is treated as a new record, so the date starts
                ' at 1 January of HolidaysYear instead of the stored DateMoveTo.
                If PersonalHolidaysUIO.OIDR.Length < 9 Then
                    dtpMovedTo.Value = New DateTime(CInt(HolidaysYear), 1, 1)
                Else
                    dtpMovedTo.Value = CDate(PersonalHolidaysUIO.Fields("DateMoveTo"))
                End If
                With dtpMovedTo
                    ' The moved-to date may go back at most one year from its starting value; a
                    ' start on 1 January allows dates from 1 January of the previous year.
                    .MinDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, dtpMovedTo.Value)
                    .MaxDate = dtpDate.MaxDate
                End With
        End Select

        If PersonalHolidaysUIO.OIDR.Length < 9 Then
            dtpDate.Value = New DateTime(CInt(HolidaysYear), 1, 1)
            Me.Text &= "(Naujas įrašas)"
        Else
            dtpDate.Value = CDate(PersonalHolidaysUIO.Fields("DateD"))
            Me.Text &= "(Įrašo redagavimas)"
        End If

        ' The holiday date itself is limited to HolidaysYear, from 1 January through 31 December.
        With dtpDate
            .MinDate = New DateTime(CInt(HolidaysYear), 1, 1)
            .MaxDate = New DateTime(CInt(HolidaysYear), 12, 31)
        End With
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged

        ValidateInput()
    End Sub


    Private Sub dtpMovedTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpMovedTo.ValueChanged

        ValidateInput()

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

        ValidateInput()
    End Sub

    Private Sub ValidateInput()

        If boolChanging Then
            Return
        End If

        ' A non-blank name is required only when the name box is shown (mode 0); a name of only
        ' spaces trims to length 0 and keeps the button disabled.
        btnSave.Enabled = (Not txtName.Visible OrElse (txtName.Visible AndAlso txtName.Text.Trim.Length > 0))

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' All three indicators and Name are cleared first, so at most one indicator ends up as 1
        ' and changing a record's kind leaves no stale flag.
        With Me.PersonalHolidaysUIO
            .Fields("HolidayIndication") = 0
            .Fields("ShortDayIndication") = 0
            .Fields("ExternalHolidayIndication") = 0
            .Fields("Name") = String.Empty

            .Fields("DateD") = Me.dtpDate.Value.ToShortDate

            ' For a moved rest day only the dates are written and every indicator stays 0;
            ' otherwise mode 0 sets HolidayIndication with the name, mode 1 ShortDayIndication,
            ' and mode 2 ExternalHolidayIndication.
            If Me.dtpMovedTo.Visible Then
                .Fields("DateMoveTo") = Me.dtpMovedTo.Value.ToShortDate
            Else
                If txtName.Visible Then
                    .Fields("Name") = txtName.Text
                    .Fields("HolidayIndication") = 1
                ElseIf Me.FormMode = 1 Then
                    .Fields("ShortDayIndication") = 1
                Else
                    .Fields("ExternalHolidayIndication") = 1
                End If
            End If

            ' A nonzero ErrCode shows ErrDescription to the user and leaves boolOK unchanged.
            Dim r As DalriVan.BOResult = .Save(Nothing)

            If r.ErrCode = 0 Then
                boolOK = True
            Else
                BCMainUI.MessageExclamation(r.ErrDescription)
            End If

        End With

        ' Closes only after a successful save (boolOK); after a failed one the entered data stays
        ' for another try.
        If boolOK Then Me.Close()

    End Sub

End Class
