''' <summary>
''' Edits one employee illness certificate and works out how many of its opening days the employer
''' pays. On load the form fetches the record object, either new or keyed by the clicked row's ID,
''' and copies its Fields row into the controls. After that, each control event recalculates the
''' payable days where needed and calls ShowControls to set which controls and the Save button are
''' enabled. The boolChanging flag must be on while code fills controls, so that change handlers
''' skip recalculation. Save first asks the back end whether the employee's records are locked at
''' the start date, then writes the controls back into Fields, saves, and closes only on success.
''' </summary>
Public Class frmPersonalIllness
    ''' <summary>
    ''' Employee object supplied by the caller; its Fields("ID") is the employee key used for the
    ''' lock check and for new records.
    ''' </summary>
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Nothing means a new certificate is being entered.
    ''' </summary>
    Public ClickedRow As DataRow
    Private PersonalIllnessUIO As PersonalIllnessUIO
    ''' <summary>
    ''' Holiday rows for a single year, reused while later dates fall in the same year.
    ''' </summary>
    Private dtYearHolidays As DataTable
    ''' <summary>
    ''' Taken from the selected illness type; 0 makes CalculateDaysForPayment return zero days.
    ''' </summary>
    Private mEmployerPayIndication As Integer

    Private Sub frmPersonalIllness_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the change handlers from recalculating while FillControls sets values;
        ' ShowControls also disables Save during this, and Save stays disabled until a later event
        ' calls ShowControls.
        boolChanging = True
        If ClickedRow Is Nothing Then
            PersonalIllnessUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0101500")
        Else
            ' Appending the ID makes OIDR longer than the 8-character prefix, which is how later
            ' OIDR length checks tell an existing record from a new one.
            PersonalIllnessUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0101500" & ClickedRow("ID").ToString)
        End If
        FillControls()
        ' Loads the holidays for the illness start year in advance, so the first recalculation can
        ' reuse the cached table.
        GetYearHolidays(dtpIllnessDateFrom.Value)
        boolChanging = False
    End Sub
    Private Sub FillControls()
        ' Defaults used when the record has no stored dates.
        dtpDateFrom.Value = Today.ToShortDateString
        dtpDateTo.Value = Today.ToShortDateString

        Dim rw As DataRow = PersonalIllnessUIO.Fields
        txtSerija.Text = rw.Item("Serija").ToString
        txtNumber.Text = rw.Item("Number").ToString
        If Not rw.IsNull("DateFrom") Then
            dtpDateFrom.Value = rw.Item("DateFrom").ToShortDateString
        End If
        If Not rw.IsNull("DateTo") Then
            dtpDateTo.Value = rw.Item("DateTo").ToShortDateString
        End If
        txtDiagnosis.Text = rw.Item("Diagnosis").ToString
        txtComment.Text = rw.Item("Comment").ToString
        If Not rw.IsNull("IllnessDateFrom") Then
            dtpIllnessDateFrom.Value = rw.Item("IllnessDateFrom").ToShortDateString
        Else
            ' With no stored illness start, the illness start follows the certificate start date.
            dtpIllnessDateFrom.Value = dtpDateFrom.Value
        End If
        ' For a new record the type ID is empty, so only the prefix is passed.
        txtIllnessTypes.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0001626" & rw.Item("IllnessTypeID").ToString)
        If Not rw.IsNull("DocType") Then
            ' DocType is stored as the combo index, so the order of the combo items must match the
            ' stored values.
            cmbDocumentType.SelectedIndex = CInt(rw.Item("DocType"))
        Else
            cmbDocumentType.SelectedIndex = 0
        End If
        ' Must run after the type picker is bound above, because it reads the selected type.
        GetEmployerPayIndication()
        If Not ClickedRow Is Nothing AndAlso Not ClickedRow.IsNull("DateCard") Then
            txtDateCard.Text = CDate(ClickedRow("DateCard")).ToShortDateString.Substring(0, 7)
        End If
        If Not rw.IsNull("DaysForPayment") Then
            txtDaysForPayment.Text = rw.Item("DaysForPayment").ToString
        ElseIf PersonalIllnessUIO.OIDR.Length > 8 Then
            CalculateDaysForPayment()
        End If
        chkStopCalculation.Checked = (Not rw.IsNull("StopCalculation") AndAlso _
            rw("StopCalculation") = 1)
        rw = Nothing

        ' Index 0 is a first certificate, where the illness start is tied to the certificate start
        ' and the day count is editable.
        dtpIllnessDateFrom.Enabled = cmbDocumentType.SelectedIndex > 0
        txtDaysForPayment.Enabled = cmbDocumentType.SelectedIndex = 0
        chkStopCalculation.Enabled = cmbDocumentType.SelectedIndex = 0
        ShowControls()
    End Sub

    Private Sub CalculateDaysForPayment()
        Dim strHolidays As String
        Dim CalcDate As Date
        Dim strDayForMoveToWorkDay, strDayForMoveToRestDay, sDay As String
        Dim intDaysForPayment, intYearEnd, i As Integer

        txtDaysForPayment.Text = "0"
        ' Continuations, and types the employer does not pay, leave the count at zero.
        If mEmployerPayIndication = 0 OrElse cmbDocumentType.SelectedIndex > 0 Then
            Exit Sub
        End If
        CalcDate = dtpIllnessDateFrom.Value
        ' If the holiday table cannot be loaded the method exits below, and the box keeps this
        ' value.
        txtDaysForPayment.Text = "2"
        GetYearHolidays(CalcDate)
        If dtYearHolidays Is Nothing Then
            Exit Sub
        End If
        strHolidays = Catalogue.GetAllHolidayList(dtYearHolidays, CalcDate)
        strDayForMoveToWorkDay = Catalogue.GetWorkDaysMovedToList(dtYearHolidays, CalcDate)
        strDayForMoveToRestDay = Catalogue.GetRestDaysMovedToList(dtYearHolidays, CalcDate)

        intDaysForPayment = 0   ' nedarbingumo dienų skaičius
        intYearEnd = 0
        ' The loop checks the illness start day and, only when the certificate end is after its
        ' start, the following day, so the result is 0, 1 or 2.
        If Me.dtpDateTo.Value > Me.dtpDateFrom.Value Then
            intYearEnd = 1
        End If
        For i = 0 To intYearEnd
            If i = 1 Then
                CalcDate = DateAdd(DateInterval.Day, 1, CalcDate)
            End If
            ' When the second day starts a new month, the lists are rebuilt for that month;
            ' GetYearHolidays fetches again only if the year also changed.
            If i = 1 And DateAndTime.Day(CalcDate) = 1 Then
                GetYearHolidays(CalcDate)
                strHolidays = Catalogue.GetAllHolidayList(dtYearHolidays, CalcDate)
                strDayForMoveToWorkDay = Catalogue.GetWorkDaysMovedToList(dtYearHolidays, CalcDate)
                strDayForMoveToRestDay = Catalogue.GetRestDaysMovedToList(dtYearHolidays, CalcDate)
            End If
            ' Wrapping the day in commas keeps day 1 from matching 11 or 21 inside the
            ' comma-delimited lists.
            sDay = "," & DateAndTime.Day(CalcDate).ToString & ","
            If InStr(1, strHolidays, sDay) = 0 Then
                ' With Sunday as the first day, Weekday returns 1 for Sunday and 7 for Saturday,
                ' which equal the FirstDayOfWeek.Sunday and Saturday values.
                If Weekday(CalcDate, FirstDayOfWeek.Sunday) = FirstDayOfWeek.Saturday OrElse _
                   Weekday(CalcDate, FirstDayOfWeek.Sunday) = FirstDayOfWeek.Sunday Then
                    ' A weekend day counts only when it has been moved to a working day.
                    If InStr(1, strDayForMoveToWorkDay, sDay) > 0 Then
                        intDaysForPayment = intDaysForPayment + 1
                    End If
                Else
                    ' A weekday counts unless it has been moved to a rest day. For example, with
                    ' no holidays, a Friday start and an end after the start give Friday 1 plus
                    ' Saturday 0, so 1.
                    If InStr(1, strDayForMoveToRestDay, sDay) = 0 Then
                        intDaysForPayment = intDaysForPayment + 1
                    End If
                End If
            End If
        Next

        txtDaysForPayment.Text = intDaysForPayment.ToString
    End Sub
    Private Sub GetEmployerPayIndication()
        ' Defaults to paying when no concrete type is selected.
        mEmployerPayIndication = 1
        If txtIllnessTypes.SelectedOIDR.Length < 9 Then
            Exit Sub
        End If
        mEmployerPayIndication = CInt(txtIllnessTypes.SelectedRow("EmployerPayIndication"))
    End Sub
    Private Sub GetYearHolidays(ByVal DateD As Date)
        Dim args As DalriVan.BOResult

        ' The cache is keyed by the year of the first row, so an empty table is fetched again on
        ' every call.
        If Not dtYearHolidays Is Nothing AndAlso dtYearHolidays.Rows.Count > 0 AndAlso _
           Year(CDate(dtYearHolidays.Rows(0)("DateD"))) = Year(DateD) Then
            Exit Sub
        End If
        dtYearHolidays = Nothing
        args = BCObjectUIO.BCMainUI.Properties("DO0100300_GetYearHolidays", _
                                   String.Format("'{0}'", Year(DateD).ToString))
        If args.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(args.ErrDescription)
            ' On error the table stays Nothing, and CalculateDaysForPayment stops early.
            Exit Sub
        Else
            dtYearHolidays = args.Table
        End If
        args = Nothing
        ' A missing holiday list gives a count that ignores holidays, so the user is warned to
        ' check it.
        If dtYearHolidays.Rows.Count = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation("Neužduotas " & Year(DateD).ToString & _
                                        " m. švenčių dienų sąrašas" & vbNewLine & _
                                        "Patikrinkite apmokamų dienų skaičių!")
        End If
    End Sub

    Private Sub ShowControls()
        Dim blEnable As Boolean
        Dim intDays As Integer

        If boolChanging Then
            btnSave.Enabled = False
            Exit Sub
        End If
        ' Save needs a selected type, a start date not after the end date, a number, and a whole
        ' day count on a first certificate.
        blEnable = txtIllnessTypes.SelectedOIDR.Length > 8 AndAlso _
           Me.dtpDateFrom.Value <= dtpDateTo.Value AndAlso _
           txtNumber.Text.Length > 0 AndAlso _
           (cmbDocumentType.SelectedIndex > 0 OrElse Integer.TryParse(txtDaysForPayment.Text, intDays))
        btnSave.Enabled = blEnable

        ' Same enabling rules as at the end of FillControls, applied again after each change.
        dtpIllnessDateFrom.Enabled = cmbDocumentType.SelectedIndex > 0
        txtDaysForPayment.Enabled = cmbDocumentType.SelectedIndex = 0
        chkStopCalculation.Enabled = cmbDocumentType.SelectedIndex = 0
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim args As DalriVan.BOResult
        Dim strNotSaved As String

        ' Arguments are the employee ID and the quoted certificate start date.
        args = BCObjectUIO.BCMainUI.Properties("DO0100200_CheckFixDatesByUserID", _
                                   BCObjectUIO.Fields("ID").ToString & _
                                   ", '" & dtpDateFrom.Value.ToShortDateString & "'")
        If args.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(args.ErrDescription)
        ElseIf args.Table.Rows.Count > 0 Then
            strNotSaved = "Pakeitimai užblokuoti iki " & args.Row("DateFix") & vbNewLine & _
                          "Įrašymas neatliktas!"
            BCSystem2007.BCMainUI.MessageExclamation(strNotSaved)
        Else
            UpdateObject()
        End If
        args = Nothing
        ' The dialog closes only after a successful Save, which sets boolOK.
        If boolOK Then
            Me.Close()
        End If
    End Sub
    Private Sub UpdateObject()
        Dim args As DalriVan.BOResult
        Dim rw As DataRow

        With PersonalIllnessUIO
            ' Only a new record takes the employee as its owner.
            If .OIDR.Length < 9 Then
                .Fields("UserID") = BCObjectUIO.Fields("ID")
            End If
            rw = .Fields
            rw("DateFrom") = dtpDateFrom.Value
            rw("DateTo") = dtpDateTo.Value
            rw("Serija") = txtSerija.Text
            rw("Number") = txtNumber.Text
            rw("Diagnosis") = txtDiagnosis.Text
            rw("Comment") = txtComment.Text
            rw("IllnessDateFrom") = dtpIllnessDateFrom.Value
            rw("IllnessTypeID") = txtIllnessTypes.SelectedRow("ID")
            rw("DocType") = cmbDocumentType.SelectedIndex
            ' ShowControls requires an integer here only for first certificates; for continuations
            ' the box is disabled and holds a number set in code or loaded from the record.
            rw("DaysForPayment") = CInt(txtDaysForPayment.Text)
            If chkStopCalculation.Checked Then
                rw("StopCalculation") = 1
            Else
                rw("StopCalculation") = 0
            End If
            rw = Nothing
            args = .Save
            If args.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(args.ErrDescription)
            Else
                ' btnSave_Click reads this flag to decide whether to close.
                boolOK = True
            End If
            args = Nothing
        End With
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        If boolChanging Then
            Exit Sub
        End If
        ' Setting the illness date raises its own ValueChanged, which only refreshes the controls.
        If cmbDocumentType.SelectedIndex = 0 Then
            dtpIllnessDateFrom.Value = dtpDateFrom.Value
            CalculateDaysForPayment()
        End If
        ShowControls()
    End Sub
    Private Sub dtpDateTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        If boolChanging Then
            Exit Sub
        End If
        If cmbDocumentType.SelectedIndex = 0 Then
            CalculateDaysForPayment()
        End If
        ShowControls()
    End Sub
    ''' <summary>
    ''' A changed illness date is only possible for continuations, where the count is always zero,
    ''' so no recalculation happens.
    ''' </summary>
    Private Sub dtpIllnessDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpIllnessDateFrom.ValueChanged
        ShowControls()
    End Sub
    ''' <summary>
    ''' One handler for every text box, since each one affects whether Save is enabled.
    ''' </summary>
    Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, _
                                   txtSerija.TextChanged, txtDiagnosis.TextChanged, _
                                   txtComment.TextChanged, txtDaysForPayment.TextChanged
        ShowControls()
    End Sub
    Private Sub txtIllnessTypes_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIllnessTypes.AfterSelect
        ' Recalculates only when a concrete type is selected.
        If txtIllnessTypes.SelectedOIDR.Length > 8 Then
            GetEmployerPayIndication()
            CalculateDaysForPayment()
        End If
        ShowControls()
    End Sub
    Private Sub txtIllnessTypes_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtIllnessTypes.BCTreeViewNodeClick
        ' Cancels clicks on group nodes, so only leaf illness types can be picked.
        e.Cancel = e.Row("GroupFlag") <> 0
    End Sub
    Private Sub cmbDocumentType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDocumentType.SelectedIndexChanged
        If boolChanging Then
            Exit Sub
        End If
        ' Returning to a first certificate ties the illness start back to the certificate start;
        ' for a continuation the recalculation sets the count to zero.
        If cmbDocumentType.SelectedIndex = 0 Then
            dtpIllnessDateFrom.Value = dtpDateFrom.Value
        End If
        CalculateDaysForPayment()
        ShowControls()
    End Sub
    ''' <summary>
    ''' The checkbox does not affect the Save rules, but controls are refreshed the same way as for
    ''' other changes.
    ''' </summary>
    Private Sub chkStopCalculation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStopCalculation.CheckedChanged
        ShowControls()
    End Sub
End Class
