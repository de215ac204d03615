' Dialog that stores one tax value for a renter address tax row, for the period that starts at
' dtpFrom. On load it sets the dates and gets a divisor from "GetRenterAddressCommonValues". For
' InputType 0 it switches to counter mode, where the value is the closing reading minus the
' opening reading. The change handlers keep txtValue, txtValueTo and txtPieceValue in step, with
' boolChange guarding against re-entry. Save enables only for positive values and sends
' "InsertAddressTaxValue".
Imports BCSystem2007.BCFunctions

Public Class frmInputAddresTaxValue
    Inherits BCBaseViews.BCDialog
    ''' <summary>
    ''' Holds the date found for the row and whether one was actually returned; only a returned date
    ''' sets dtpFrom.MinDate.
    ''' </summary>
    Private Structure LastDate
        Dim LastDateFrom As Date
        Dim boolDateExist As Boolean
    End Structure

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Row As DataRow
    ''' <summary>
    ''' Integer read as a Boolean by the If tests, so any nonzero value means a new entry.
    ''' </summary>
    Public boolNew As Integer ' "0" pakeitimas,"1" - naujas
    Public RenterAddresTypeId As Integer
    ''' <summary>
    ''' Re-entry guard: set to True around code that changes controls, so that the TextChanged and
    ''' ValueChanged handlers and ValidateInput exit early; every path out of Load resets it to
    ''' False.
    ''' </summary>
    Private boolChange As Boolean
    ''' <summary>
    ''' Divisor for the piece value; it stays 0 if the common values query fails, so later edits
    ''' show a piece value of "0" and Save stays disabled.
    ''' </summary>
    Private AmountForDevide As Decimal

    Private Sub frmInputAddresTaxValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim LastDate As LastDate
        Dim ds As DataSet
        Dim RowAddress As DataRow

        boolChange = True
        txtSTaxBuilding.Button.Enabled = False
        txtSTaxBuilding.textBox.Text = CStr(Row.Item("Name"))
        ' A new entry starts one month after the last stored date and cannot go earlier; an
        ' existing entry keeps its own date locked.
        If boolNew Then
            LastDate = Me.GetLastDateForValue(True)
            Me.dtpFrom.Value = LastDate.LastDateFrom
            If LastDate.boolDateExist Then
                Me.dtpFrom.MinDate = LastDate.LastDateFrom
            End If
        Else
            Me.dtpFrom.Value = CDate(Row.Item("ValidFrom"))
            Me.dtpFrom.Enabled = False
        End If

        ' Arguments are OIDR and the date in quotes, with TaxId unquoted; only the first row of
        ' the first table is read.
        With BCObjectUIO.Properties("GetRenterAddressCommonValues", String.Format("'{0}',{1},'{2}'", BCObjectUIO.OIDR, Row.Item("TaxId"), dtpFrom.Value.ToShortDateString))
            If (.ErrCode) <> 0 Then
                dtpTo.Value = DateLastDay(dtpFrom.Value)
                boolChange = False
                Exit Sub
            End If
            ds = .Ds
        End With
        RowAddress = ds.Tables(0).Rows(0)

        ' Type 0 divides by ClientArea, or by 1 when it is null; type 1 divides by
        ' MarkedClientArea; any other type divides by AreasCount.
        Select Case Row.Item("DistributionType")
            Case 0
                If RowAddress.IsNull("ClientArea") Then
                    AmountForDevide = 1
                Else
                    AmountForDevide = CType(RowAddress.Item("ClientArea"), Decimal)
                End If
            Case 1
                AmountForDevide = CType(RowAddress.Item("MarkedClientArea"), Decimal)
            Case Else
                AmountForDevide = CType(RowAddress.Item("AreasCount"), Decimal)
        End Select

        ' When editing, Save starts enabled only if the stored piece value differs from the one
        ' recalculated. Example: stored 3.33 against 100/30 rounded to 7 places, which gives
        ' 3.3333333.
        If Not boolNew Then
            With Row
                txtValue.Text = .Item("CommonValue").ToString
                txtPieceValueInDB.Text = .Item("Value").ToString
                If AmountForDevide > 0 Then
                    txtPieceValue.Text = Round(CDec(txtValue.Text) / AmountForDevide, 7).ToString
                    lblCalculate.Text = String.Format("({0}/{1})", txtValue.Text, AmountForDevide.ToString)
                End If
                If AmountForDevide > 0 AndAlso .Item("Value") <> Round(CDec(txtValue.Text) / AmountForDevide, 7) Then
                    btnSave.Enabled = True
                End If
            End With
            ' Counter values are editable only when this value's date is not earlier than the
            ' latest stored date, so older readings are read-only.
            If Row.Item("InputType") = 0 Then
                If Me.GetLastDateForValue.LastDateFrom > Me.dtpFrom.Value Then
                    txtValueTo.ReadOnly = True
                Else
                    txtValueTo.ReadOnly = False
                End If
                txtValue.ReadOnly = txtValueTo.ReadOnly
            End If
        End If

        ' The commas are replaced because Val reads only a dot as the decimal separator. Example:
        ' opening reading 120.5 and value 30 give a closing reading of 150.5, then the value is
        ' worked out again as 30. A new entry has empty txtValue, so Val gives 0 and the closing
        ' reading equals the opening one.
        If Row.Item("InputType") = 0 Then
            lblValue.Text = "Skirtumas"
            lblFrom.Visible = True : lblTo.Visible = True
            txtValueFrom.Visible = True : txtValueTo.Visible = True
            txtValueFrom.Text = GetCounterValue(Me.dtpTo.Value)
            txtValueTo.Text = Val(txtValueFrom.Text.Replace(",", ".")) + Val(txtValue.Text.Replace(",", "."))
            txtValue.Text = Val(txtValueTo.Text.Replace(",", ".")) - Val(txtValueFrom.Text.Replace(",", "."))
        End If

        dtpTo.Value = DateLastDay(dtpFrom.Value)
        boolChange = False
    End Sub

    ''' <summary>
    ''' Falls back to DateFirstDay(today) when Row is missing, when the call fails or when no rows
    ''' come back; boolDateExist is True only when a row was returned.
    ''' </summary>
    Private Function GetLastDateForValue(Optional ByVal boolAddMounth As Boolean = False) As LastDate
        Dim ret As LastDate

        ret.boolDateExist = False
        If Row Is Nothing Then
            ret.LastDateFrom = DateFirstDay(Date.Today)
            Return ret
        End If

        With BCObjectUIO.Properties("GetLastDateForValue", String.Format("{0}", Row.Item("RenterAddressTaxID").ToString))
            If .ErrCode = 0 Then
                If .Ds.Tables(0).Rows.Count > 0 Then
                    ret.boolDateExist = True
                    If boolAddMounth Then
                        ret.LastDateFrom = CDate(.Ds.Tables(0).Rows(0).Item(0)).AddMonths(1)
                    Else
                        ret.LastDateFrom = CDate(.Ds.Tables(0).Rows(0).Item(0))
                    End If
                Else
                    ret.LastDateFrom = DateFirstDay(Date.Today)
                End If
            Else
                ret.LastDateFrom = DateFirstDay(Date.Today)
            End If
        End With
        Return ret

    End Function

    ''' <summary>
    ''' Returns the reading formatted with at most six decimals and no trailing zeros, or "0" on
    ''' error.
    ''' </summary>
    Private Function GetCounterValue(ByVal DateTo As Date) As String
        With BCObjectUIO.Properties("GetAddressCounterValue", String.Format("'{0}',{1}", Me.dtpFrom.Value.ToShortDateString, Row.Item("RenterAddressTaxId").ToString))
            If .ErrCode = 0 Then
                Return String.Format("{0:0.######}", .Ds.Tables(0).Rows(0).Item(0))
            Else
                Return "0"
            End If
        End With
    End Function

    ''' <summary>
    ''' Non-numeric input is replaced by "1". In counter mode the closing reading is rebuilt as the
    ''' opening reading plus the value, and the zero divisor test stops a division by zero.
    ''' </summary>
    Private Sub txtValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        If boolChange Then Exit Sub
        boolChange = True
        If Not IsNumeric(txtValue.Text) Then
            txtValue.Text = "1"
        End If
        If txtValueTo.Visible Then
            txtValueTo.Text = CStr(Val(txtValueFrom.Text.Replace(",", ".")) + Val(txtValue.Text.Replace(",", ".")))
        End If
        If AmountForDevide = 0 Then
            txtPieceValue.Text = "0"
        Else
            txtPieceValue.Text = Round(CDec(txtValue.Text) / AmountForDevide, 7).ToString
            lblCalculate.Text = String.Format("({0}/{1})", txtValue.Text, AmountForDevide.ToString)
        End If
        boolChange = False
        Call ValidateInput()
    End Sub

    ''' <summary>
    ''' Setting dtpFrom.Value raises this event again; boolChange stops the recursion while the
    ''' dates snap to DateFirstDay and DateLastDay.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        If boolChange Then Exit Sub
        boolChange = True
        dtpFrom.Value = DateFirstDay(dtpFrom.Value)
        dtpTo.Value = DateLastDay(dtpFrom.Value)
        boolChange = False
        Call ValidateInput()
    End Sub

    ''' <summary>
    ''' AndAlso keeps CDec(txtValue.Text) from running on text that is not numeric.
    ''' </summary>
    Private Sub ValidateInput()
        If boolChange Then Exit Sub
        btnSave.Enabled = ( _
            IsNumeric(txtValue.Text) AndAlso _
            CDec(txtValue.Text) > 0 AndAlso _
            CDec(txtPieceValue.Text) > 0)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If boolNew Then
            ' The duplicate check covers only new entries, and only when the row already has a
            ' ValidFrom. It matches TaxId and the short date string in the rows that are loaded.
            If Not Row.IsNull("ValidFrom") Then  'jei dar nera reiksmiu - tai tuscia eilute
                If Row.Table.Select(String.Format("TaxId={0} and ValidFrom ='{1}'", Row.Item("TaxId").ToString, dtpFrom.Value.ToShortDateString)).Length > 0 Then
                    BCSystem2007.BCMainUI.MessageExclamation(String.Format("Reikšme už {0} jau yra!", dtpFrom.Value.ToShortDateString))
                    Exit Sub
                End If
            End If
        End If
        ' An empty closing reading is sent as the literal Null. Decimal commas become dots for the
        ' argument list: id, quoted date, value, piece value, reading.
        Dim ValueTo As String = txtValueTo.Text.Replace(",", ".")
        If ValueTo.Length = 0 Then ValueTo = "Null"
        With BCObjectUIO.Methods("InsertAddressTaxValue", String.Format("{0},'{1}',{2},{3},{4}", _
            Row.Item("RenterAddressTaxId").ToString, dtpFrom.Value.ToShortDateString, _
            txtValue.Text.Replace(",", "."), txtPieceValue.Text.Replace(",", "."), ValueTo))
            If .ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageExclamation(.ErrDescription)
                Exit Sub
            End If
        End With
        ' boolOK is set only after a successful insert; on error the dialog stays open.
        boolOK = True
        Me.Close()
    End Sub

    Private Sub txtValueTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValueTo.TextChanged
        If boolChange Then Exit Sub
        boolChange = True
        ' A non-numeric closing reading becomes "0". Example: 150.5 minus 120.5 gives a value of
        ' 30.
        If Not IsNumeric(txtValueTo.Text) Then
            txtValueTo.Text = "0"
        End If
        txtValue.Text = Val(txtValueTo.Text.Replace(",", ".")) - Val(txtValueFrom.Text.Replace(",", "."))
        If AmountForDevide = 0 Then
            txtPieceValue.Text = "0"
        Else
            txtPieceValue.Text = Round(CDec(txtValue.Text) / AmountForDevide, 7).ToString
            lblCalculate.Text = String.Format("({0}/{1})", txtValue.Text, AmountForDevide.ToString)
        End If
        boolChange = False
        Call ValidateInput()
    End Sub

    ''' <summary>
    ''' Acts only in counter mode and outside guarded updates, so the label change made in Load does
    ''' not trigger it.
    ''' </summary>
    Private Sub lblValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblValue.TextChanged
        If boolChange Then Exit Sub
        If Row Is Nothing Then Exit Sub
        If Row.Item("InputType") <> 0 Then Exit Sub
        boolChange = True
        If Not IsNumeric(txtValue.Text) Then
            txtValue.Text = "0"
        End If
        txtValueTo.Text = CStr(Val(txtValue.Text.Replace(",", ".")) + Val(txtValueFrom.Text.Replace(",", ".")))
        boolChange = False
        Call ValidateInput()
    End Sub
End Class
