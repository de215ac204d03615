''' <summary>
''' Edits one row of the RenterTaxTariffs table. The row is either the Row passed in, or a new row
''' created on save and linked to the ID in the first row of the DataSet's first table. Load copies
''' the row into the date pickers and text boxes. The change handlers snap dates to month boundaries
''' and keep the two tariff boxes consistent through the PeriodicityByMonth multiplier, using
''' boolChanged to ignore the events their own edits raise. Save writes the controls back, and an
''' unchecked end date closes other open-ended periods.
''' </summary>
Public Class frmInputTAXTariff
    Public DS As DataSet
    Public Row As DataRow
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public boolShowField12 As Boolean
    Private Const conRenterTaxTariffs As String = "RenterTaxTariffs"
    ''' <summary>
    ''' Starts True so control events raised before Load finishes are ignored; Load clears it as its
    ''' last step.
    ''' </summary>
    Private boolChanged As Boolean = True

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Row Is Nothing Then
            With DS.Tables(conRenterTaxTariffs)
                .Rows.Add()
                Row = .Rows(.Rows.Count - 1)
                Row("RenterTaxID") = DS.Tables(0).Rows(0)("ID")
            End With
        End If
        With Row
            .Item("ValidFrom") = dtpFrom.Value.ToShortDateString
            If dtpTo.Checked Then
                .Item("ValidTo") = dtpTo.Value.ToShortDateString
                ' An end date earlier than the start is raised to the start, so the period never
                ' ends before it begins.
                If .Item("ValidTo") < .Item("ValidFrom") Then
                    .Item("ValidTo") = .Item("ValidFrom")
                End If
            Else
                .Item("ValidTo") = System.DBNull.Value
                ' Only an open-ended row triggers this, giving the other stored open periods an
                ' end date.
                CloseOtherOpenPeriods()
            End If
            .Item("Tariff") = txtTariff.Text
            .Item("TariffFullPeriod") = txtTariff12.Text
        End With
        MyBase.boolOK = True
        Me.Close()
    End Sub
    Private Sub CloseOtherOpenPeriods()
        Dim Dt As DataTable = DS.Tables(conRenterTaxTariffs)
        Dim Row As DataRow
        ' With fewer than two rows there is no other period to close.
        If Dt.Rows.Count < 2 Then Exit Sub
        For Each Row In Dt.Rows
            ' Rows added since the last commit are skipped, as are deleted rows, whose current
            ' values cannot be read.
            If Row.RowState <> DataRowState.Deleted AndAlso Row.RowState <> DataRowState.Added Then
                If Row("ID").ToString <> Me.Row("ID").ToString Then
                    If Row.IsNull("ValidTo") Then
                        ' A period starting on or after this row's start is closed on its own
                        ' start day; an earlier one ends the day before, e.g. this row from 1
                        ' March ends it on the last day of February.
                        If Row("ValidFrom") >= Me.Row("ValidFrom") Then
                            Row("ValidTo") = Row("ValidFrom")
                        Else
                            Dim dtTo As Date = Me.Row("ValidFrom")
                            Row("ValidTo") = dtTo.AddDays(-1)
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub frmInputTAXTariff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanged = True
        txtTariff12.Visible = boolShowField12
        Label4.Visible = boolShowField12
        If Not Row Is Nothing Then
            With Row
                dtpFrom.Value = .Item("ValidFrom")
                If Not .IsNull("ValidTo") Then
                    dtpTo.Value = .Item("ValidTo")
                    dtpTo.Checked = True
                End If
                txtTariff.Text = .Item("Tariff")
                txtTariff12.Text = .Item("TariffFullPeriod")
            End With
        Else
            dtpFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(Date.Today)
        End If

        If Not dtpTo.Checked Then
            ' An unchecked picker still holds a value; a month end fifty years ahead keeps the
            ' from-handler's dtpFrom > dtpTo test false.
            dtpTo.Value = BCSystem2007.BCFunctions.DateLastDay(Date.Today.AddYears(50))
            dtpTo.Checked = False
        End If
        Label4.Text = String.Format("Tarifas (x{0})", BCObjectUIO.Fields("PeriodicityByMonth").ToString)
        boolChanged = False
    End Sub

    Private Sub txtTariff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTariff.TextChanged
        If boolChanged Then Exit Sub
        ' Non-numeric input resets to a tariff of 1 and its full-period multiple.
        If Not IsNumeric(txtTariff.Text) Then
            boolChanged = True
            txtTariff.Text = "1"
            txtTariff12.Text = BCObjectUIO.Fields("PeriodicityByMonth").ToString
            boolChanged = False
            Exit Sub
        End If
        boolChanged = True
        ' E.g. tariff 10 with PeriodicityByMonth 12 puts 120 in the full-period box; the flag
        ' stops that box's handler recomputing this one.
        txtTariff12.Text = txtTariff.Text * BCObjectUIO.Fields("PeriodicityByMonth")
        boolChanged = False
        MyBase.btnSave.Enabled = True
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        If boolChanged Then Exit Sub
        ' Snapping re-raises ValueChanged, but the nested call finds a first day already and
        ' changes nothing.
        dtpFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpFrom.Value)
        If dtpFrom.Value > dtpTo.Value Then
            ' Checked is saved and restored around the value change so an open end stays open.
            Dim boolTempChecked As Boolean = dtpTo.Checked
            dtpTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpFrom.Value)
            dtpTo.Checked = boolTempChecked
        End If
        MyBase.btnSave.Enabled = True
    End Sub

    Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
        If boolChanged Then Exit Sub
        dtpTo.Value = BCSystem2007.BCFunctions.DateLastDay(dtpTo.Value)
        If dtpFrom.Value > dtpTo.Value Then
            dtpFrom.Value = BCSystem2007.BCFunctions.DateFirstDay(dtpTo.Value)
        End If
        MyBase.btnSave.Enabled = True
    End Sub
    Private Sub txtTariff12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTariff12.TextChanged
        If boolChanged Then Exit Sub
        If Not IsNumeric(txtTariff12.Text) Then
            boolChanged = True
            txtTariff12.Text = BCObjectUIO.Fields("PeriodicityByMonth").ToString
            txtTariff.Text = "1"
            boolChanged = False
            Exit Sub
        End If
        boolChanged = True
        ' Reverse of the multiply, rounded to six places, e.g. 100 with periodicity 12 gives
        ' 8.333333.
        txtTariff.Text = BCSystem2007.BCFunctions.Round(CDec(txtTariff12.Text) / BCObjectUIO.Fields("PeriodicityByMonth"), 6)
        boolChanged = False
        MyBase.btnSave.Enabled = True
    End Sub
End Class
