''' <summary>
''' Lets the user enter one monthly counter reading for the service in `row` and save it through
''' `BCObjectUIO`. The caller must set `row`, `BCObjectUIO` and `DateFrom` before the form loads.
''' Load fills in the tariff, the period and the start reading. Editing the end reading, the
''' consumption or the tariff recalculates the other values and the sum. Save sends everything to
''' "InsertTaxValue" and copies it back into `row`. The `boolChange` flag is set during every
''' programmatic update, so the change handlers ignore the edits they trigger themselves.
''' </summary>
Public Class frmCounterInput
    Public row As DataRow
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public DateFrom As Date

    Private boolChange As Boolean = True
    Private Structure LastDate
        Dim LastDateFrom As Date
        Dim boolDateExist As Boolean
    End Structure

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strValueTo As String = txtValueTo.Text.Replace(",", ".")

        ' Setting the flag first stops `dtpTo_ValueChanged` from querying the counter value again.
        boolChange = True
        dtpTo.DateTimePicker.Value = BCSystem2007.BCFunctions.DateLastDay(dtpFrom.DateTimePicker.Value)

        boolChange = False
        ' An empty end reading is passed as the unquoted literal Null. Any other text is
        ' normalised to a dot-decimal number.
        If strValueTo.Length = 0 Then
            strValueTo = "Null"
        Else
            strValueTo = NumericArgument(strValueTo)
        End If
        ' Dates and user fields are quoted and numeric arguments are not. The client identifier
        ' drops its first eight characters.
        Dim result As DalriVan.BOResult = BCObjectUIO.Methods("InsertTaxValue", String.Format("'{0}','{1}',{2},{3},{4},{5},{6},'{7}','{8}'", _
                    dtpFrom.DateTimePicker.Value.ToShortDateString, dtpTo.DateTimePicker.Value.ToShortDateString, row.Item("RenterAreaTaxID"), NumericArgument(txtTariff.Text), NumericArgument(txtValue.Text), row("ClientOIDR").ToString.Substring(8), strValueTo, BCObjectUIO.BCSettings.UserSettings.Name, BCObjectUIO.BCSettings.UserSettings.Row.Item("OIDR")))
        ' Only on success is `row` updated, and it gets the raw textbox text. The form closes
        ' whatever the result.
        If result.ErrCode = 0 Then
            boolOK = True
            With row
                .Item("TaxTariff") = txtTariff.Text
                .Item("TaxValue") = txtValue.Text
                .Item("DateFrom") = dtpFrom.DateTimePicker.Value
                .Item("DateTo") = dtpTo.DateTimePicker.Value
                .Item("Suma") = txtSum.Text
                .Item("CreateDate") = Date.Today
            End With
        Else
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
        End If
        result = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' `Val` reads only the leading numeric part and yields 0 for text that is not a number. For
    ''' example, "12,5" becomes "12.5" and "abc" becomes "0". The invariant culture keeps a dot as
    ''' the separator.
    ''' </summary>
    Private Shared Function NumericArgument(ByVal text As String) As String
        Return CDec(Val(text.Replace(",", "."))).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub frmCounterInput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Return
    End Sub

    Private Sub frmCounterInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Stays set until the end of Load, so filling the controls fires no recalculation.
        boolChange = True
        btnSave.Enabled = False
        With row
            Me.Text = .Item("ClientName").ToString & "(" & .Item("AddressName").ToString & ")"

            txtTax.Text = .Item("TaxType")
            txtTariff.Text = .Item("TaxTariff")
            ' A missing value or sum means a new entry. The consumption starts at 0, and the
            ' earliest selectable period is the month after the last recorded one.
            If .IsNull("TaxValue") OrElse row.IsNull("SumA") Then
                txtValue.Text = "0"
                Dim counterLastDate As LastDate = GetCounterLastDateFrom(True)
                If counterLastDate.boolDateExist Then
                    dtpFrom.DateTimePicker.MinDate = counterLastDate.LastDateFrom
                    dtpTo.DateTimePicker.MinDate = BCSystem2007.BCFunctions.DateLastDay(counterLastDate.LastDateFrom)
                Else
                    ' With no recorded period, the pickers fall back to a fixed floor.
                    dtpFrom.DateTimePicker.MinDate = #1/1/2000#
                    dtpTo.DateTimePicker.MinDate = #1/31/2000#
                End If

                ' When nothing is recorded, this is the caller's `DateFrom`.
                dtpFrom.DateTimePicker.Value = counterLastDate.LastDateFrom

            Else
                ' For an existing entry the period is locked. The values are editable only while
                ' no later period has been recorded.
                txtValue.Text = .Item("TaxValue")
                dtpFrom.DateTimePicker.Value = .Item("DateFrom")
                dtpFrom.Enabled = False
                dtpTo.Enabled = False
                txtValueTo.ReadOnly = GetCounterLastDateFrom.LastDateFrom > dtpFrom.DateTimePicker.Value
                txtValue.ReadOnly = txtValueTo.ReadOnly
            End If

            dtpTo.DateTimePicker.Value = BCSystem2007.BCFunctions.DateLastDay(dtpFrom.DateTimePicker.Value)

            ' The start reading is the counter value at the end of the period. The end reading is
            ' the start plus the consumption, for example 120.5 + 30 = 150.5.
            txtValueFrom.Text = GetCounterValue(dtpTo.DateTimePicker.Value)
            txtValueTo.Text = Val(txtValueFrom.Text.Replace(",", ".")) + Val(txtValue.Text.Replace(",", "."))


            txtSum.Text = .Item("Suma").ToString

        End With
        boolChange = False
    End Sub

    ''' <summary>
    ''' `boolDateExist` is true only when the query returns a row. On an error or an empty result,
    ''' `LastDateFrom` falls back to the `DateFrom` field.
    ''' </summary>
    Private Function GetCounterLastDateFrom(Optional ByVal boolAddMounth As Boolean = False) As LastDate
        Dim result As DalriVan.BOResult = BCObjectUIO.Properties("GetCounterLastDateFrom", String.Format("{0}", row.Item("RenterAreaTaxID").ToString))
        GetCounterLastDateFrom.boolDateExist = False
        If result.ErrCode = 0 Then
            If result.Ds.Tables(0).Rows.Count > 0 Then
                GetCounterLastDateFrom.boolDateExist = True
                If boolAddMounth Then
                    ' Adding one month gives the first period after the last recorded one.
                    GetCounterLastDateFrom.LastDateFrom = CDate(result.Ds.Tables(0).Rows(0).Item(0)).AddMonths(1)
                Else
                    GetCounterLastDateFrom.LastDateFrom = CDate(result.Ds.Tables(0).Rows(0).Item(0))
                End If

            Else
                GetCounterLastDateFrom.LastDateFrom = DateFrom

            End If
        Else
            GetCounterLastDateFrom.LastDateFrom = DateFrom
        End If
        result = Nothing
    End Function

    ''' <summary>
    ''' Reads the first cell of the first row. The format keeps up to six decimals without trailing
    ''' zeros, so 120.500000 becomes "120.5". An error code yields "0".
    ''' </summary>
    Private Function GetCounterValue(ByVal DateTo As Date) As String
        Dim result As DalriVan.BOResult = BCObjectUIO.Properties("GetCounterValue", String.Format("'{0}',{1}", DateTo.ToShortDateString, row.Item("RenterAreaTaxID").ToString))

        If result.ErrCode = 0 Then
            Return String.Format("{0:0.######}", result.Ds.Tables(0).Rows(0).Item(0))
        End If
        Return "0"
    End Function

    ''' <summary>
    ''' The period always ends on the last day of the chosen month, so the start reading is fetched
    ''' again for that date.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        If boolChange Then Return
        boolChange = True
        dtpTo.DateTimePicker.Value = BCSystem2007.BCFunctions.DateLastDay(dtpFrom.DateTimePicker.Value)
        txtValueFrom.Text = GetCounterValue(dtpTo.DateTimePicker.Value)
        ValidateInput()
        boolChange = False
    End Sub

    Private Sub dtpTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
        If boolChange Then Return
        boolChange = True
        txtValueFrom.Text = GetCounterValue(dtpTo.DateTimePicker.Value)
        ValidateInput()
        boolChange = False
    End Sub

    Private Sub txtValueTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValueTo.TextChanged
        If boolChange Then Return
        boolChange = True

        ' Consumption equals the end reading minus the start reading, for example 150.5 − 120.5 =
        ' 30. Text that is not numeric leaves the consumption unchanged but still revalidates.
        If IsNumeric(txtValueTo.Text) Then txtValue.Text = Val(txtValueTo.Text.Replace(",", ".")) - Val(txtValueFrom.Text.Replace(",", "."))
        ValidateInput()
        boolChange = False
    End Sub

    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        If boolChange Then Return
        boolChange = True

        ' The inverse of the end-reading handler, so the two fields stay consistent.
        If IsNumeric(txtValue.Text) Then txtValueTo.Text = Val(txtValue.Text.Replace(",", ".")) + Val(txtValueFrom.Text.Replace(",", "."))
        ValidateInput()
        boolChange = False

    End Sub

    Private Sub ValidateInput()
        ' The sum is consumption times tariff, rounded to two decimals, for example 30 × 1.237 =
        ' 37.11.
        txtSum.Text = BCSystem2007.BCFunctions.Round(Val(txtValue.Text.Replace(",", ".")) * Val(txtTariff.Text.Replace(",", ".")), 2)
        ' Save is allowed only when both the consumption and the sum are positive. The sum text is
        ' converted implicitly for the comparison.
        btnSave.Enabled = (Val(txtValue.Text.Replace(",", ".")) > 0 AndAlso txtSum.Text > 0)
    End Sub

    Private Sub txtTariff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTariff.TextChanged
        If boolChange Then Return
        boolChange = True
        ' A tariff that is not numeric reverts to the value stored in `row`.
        If Not IsNumeric(txtTariff.Text) Then txtTariff.Text = row("TaxTariff").ToString
        ValidateInput()
        boolChange = False
    End Sub

    Private Sub frmCounterInput_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The end reading is the field normally typed first.
        txtValueTo.Focus()
    End Sub
End Class
