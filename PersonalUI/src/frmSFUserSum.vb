' Dialog that adds a new monthly social fund sum period or edits the clicked one, working directly
' on the SocialFundUserSums rows already loaded in SocialFundsUIO. The caller sets SocialFundsUIO,
' ClickedRow (Nothing for a new period) and SF_DateFrom before showing it. Load snapshots the
' periods newest first, sets up the date pickers and locks the sum when salary bookkeeping exists
' for the period, while the change handlers snap dates to whole months and gate Save. Saving only
' changes the DataSet rows and sets boolOK.
Imports DalriVan
Imports BCSystem2007

Public Class frmSFUserSum
    Inherits BCBaseViews.BCDialog

    Public SocialFundsUIO As SocialFundsUIO
    Public ClickedRow As DataRow
    Public SF_DateFrom As DateTime
    ''' <summary>
    ''' Current rows sorted by DateFrom descending, so arr(0) is the latest period and arr(1) the
    ''' one before it.
    ''' </summary>
    Dim arr() As DataRow

    Private Sub frmSFUserSum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' While boolChanging is set, the date handlers do not snap dates to month bounds and
        ' WriteValidating enables Save whenever a sum is present.
        boolChanging = True
        Me.arr = Me.SocialFundsUIO.Ds.Tables("SocialFundUserSums").Select("", "DateFrom desc", DataViewRowState.CurrentRows)
        GetDateInterval()

        If Not ClickedRow Is Nothing Then
            txtSum.Text = FormatNumber(ClickedRow("SumPerMonth"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
            txtSum.Enabled = Not (IsExistsSalaryRelatedBookKeepingRecord())
        End If
        boolChanging = False
    End Sub

    Private Function IsExistsSalaryRelatedBookKeepingRecord() As Boolean
        ' With no end date checked, the check runs from DateFrom up to today.
        Dim dateTo As DateTime = DateAndTime.Today
        If dtpDateTo.Checked Then
            dateTo = dtpDateTo.Value
        End If
        Dim res As BOResult = Me.SocialFundsUIO.Properties _
            ("GetSalaryBROper", _
             "'" & dtpDateFrom.Value.ToShortDateString & "','" & dateTo.ToShortDateString & "'," & Me.SocialFundsUIO.Fields("UserID").ToString)
        If res.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(res.ErrDescription)
            ' A failed query counts as existing, so the sum stays locked.
            Return True
        End If
        Return (res.Table.Rows.Count > 0)
    End Function

    Private Sub GetDateInterval()
        Dim date_from As DateTime = DateAndTime.Today
        If ClickedRow Is Nothing Then
            If arr.Length > 0 Then
                If Not arr(0).IsNull("DateTo") Then
                    ' A new period starts the month after the latest one ends: a DateTo on the
                    ' last day of a month plus one day gives the first of the next month. If the
                    ' latest period is open-ended, the new one starts the month after its
                    ' DateFrom, and UpdateObject then closes it.
                    date_from = DateAndTime.DateAdd(DateInterval.Day, 1, CDate(arr(0)("DateTo"))).ToFirstDateOfMounth()
                Else
                    date_from = DateAndTime.DateAdd(DateInterval.Month, 1, CDate(arr(0)("DateFrom"))).ToFirstDateOfMounth()
                End If
            Else
                date_from = Me.SF_DateFrom.ToFirstDateOfMounth()
            End If
            ' MinDate is set before Value so the assignment stays within the allowed range.
            dtpDateFrom.MinDate = date_from
            dtpDateFrom.Value = date_from
            dtpDateFrom.Enabled = True
        Else
            dtpDateFrom.Value = CDate(Me.ClickedRow("DateFrom"))
            If Not Me.ClickedRow.IsNull("DateTo") Then
                dtpDateTo.Value = CDate(Me.ClickedRow("DateTo"))
                dtpDateTo.Checked = True
            End If

            ' Only the latest period may have its dates changed, and its start may not go earlier
            ' than the month after the previous period's end, or SF_DateFrom's month when it is
            ' the only period.
            If Me.arr.Length > 0 AndAlso Me.arr(0)("GUID") = Me.ClickedRow("GUID") Then
                dtpDateFrom.Enabled = True
                dtpDateTo.Enabled = True
                If Me.arr.Length > 1 Then
                    dtpDateFrom.MinDate = DateAndTime.DateAdd(DateInterval.Day, 1, CDate(Me.arr(1)("DateTo"))).ToFirstDateOfMounth()
                Else
                    dtpDateFrom.MinDate = Me.SF_DateFrom.ToFirstDateOfMounth()
                End If
            Else
                dtpDateFrom.Enabled = False
                dtpDateTo.Enabled = False
            End If
        End If
    End Sub

    Private Sub WriteValidating()
        If boolChanging Then
            btnSave.Enabled = txtSum.Text.Length > 0
            Return
        End If
        If dtpDateTo.Checked Then
            ' Save needs a positive sum and, when an end date is set, an end not before the start.
            btnSave.Enabled = dtpDateTo.Value >= dtpDateFrom.Value AndAlso txtSum.Text.Length > 0 AndAlso CDec(txtSum.Text) > 0
        Else
            btnSave.Enabled = txtSum.Text.Length > 0 AndAlso CDec(txtSum.Text) > 0
        End If
    End Sub

    Private Sub txtSum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum.TextChanged
        Me.WriteValidating()
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        If Not boolChanging Then
            ' Reassigning Value raises ValueChanged again, but the value is already the first of
            ' the month, so it settles after one extra call.
            dtpDateFrom.Value = dtpDateFrom.Value.ToFirstDateOfMounth()
        End If
        Me.WriteValidating()
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged
        If dtpDateTo.Checked AndAlso Not boolChanging Then
            dtpDateTo.Value = dtpDateTo.Value.ToLastDateOfMounth()
        End If
        Me.WriteValidating()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.UpdateObject()
        boolOK = True
        Me.Close()
    End Sub

    Private Sub UpdateObject()
        If ClickedRow Is Nothing Then
            Dim dRow As DataRow = SocialFundsUIO.Ds.Tables("SocialFundUserSums").Rows.Add()
            dRow("GUID") = Guid.NewGuid
            dRow("SocialFundUserGUID") = SocialFundsUIO.Fields("GUID")
            ' Round-tripping through ToShortDateString drops the time part before snapping to the
            ' month's first day.
            dRow("DateFrom") = CDate(dtpDateFrom.Value.ToShortDateString).ToFirstDateOfMounth()
            If dtpDateTo.Checked Then
                dRow("DateTo") = CDate(dtpDateTo.Value.ToShortDateString).ToLastDateOfMounth
            Else
                dRow("DateTo") = DBNull.Value
            End If
            dRow("SumPerMonth") = CDec(txtSum.Text)
            ' An open-ended latest period is closed on the day before the new one starts, so the
            ' two periods do not overlap.
            If Me.arr.Length > 0 AndAlso Me.arr(0).IsNull("DateTo") Then
                Me.arr(0)("DateTo") = DateAndTime.DateAdd(DateInterval.Day, -1, CDate(dRow("DateFrom")))
            End If
            dRow = Nothing
        Else
            With ClickedRow
                .Item("DateFrom") = CDate(dtpDateFrom.Value.ToShortDateString).ToFirstDateOfMounth()
                If dtpDateTo.Checked Then
                    .Item("DateTo") = CDate(dtpDateTo.Value.ToShortDateString).ToLastDateOfMounth()
                Else
                    .Item("DateTo") = DBNull.Value
                End If
                .Item("SumPerMonth") = CDec(txtSum.Text)
            End With
        End If
    End Sub

End Class
