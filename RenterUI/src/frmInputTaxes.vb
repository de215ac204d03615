' Runs a dialog that creates or edits one renter tax row held in a DataSet table, which is
' ParentTableName and defaults to RenterAreaTaxes. On load, InitForm runs while boolChange is
' True, so that the change handlers fired by filling the controls exit early. InitForm then splits
' into the existing-row and new-row paths, and finally locks controls for canceled or already
' calculated taxes. Picking a tax or a client goes through RefreshGroupBoxes, which shows either
' the container panel or the plain value panel. Edits to tariffs and dates recompute the result
' tariff and re-run ValidateInput to enable Save. btnSave_Click then adds the row if needed and
' lets UpdateRow copy the control values back into it.
Imports DalriVan
Imports System.Data
Imports BCSystem2007
Imports TradeUI
Imports BCBaseViews
Imports BCViews
Imports System.Windows.Forms

Public Class frmInputTaxes
    Inherits BCDialog
    ''' <summary>
    ''' The row being edited; Nothing means a new tax, and btnSave_Click then creates it.
    ''' </summary>
    Public Property Row As DataRow
    Public Property ClientRow As DataRow
    ''' <summary>
    ''' Template that fills a new tax's fields and client when Row is Nothing.
    ''' </summary>
    Public Property OldTaxRow As DataRow
    Public Property BCObjectUIO As BCObjectUIO
    ''' <summary>
    ''' Column of a newly added row that receives the ID of the first row in the DataSet's first
    ''' table.
    ''' </summary>
    Public Property ForingKeyName As String = "RenterAddressAreaID"
    Public Property ParentTableName As String = "RenterAreaTaxes"
    Private mvarDS As DataSet
    ''' <summary>
    ''' Re-entrancy guard: while True, the change handlers return at once and ValidateInput does
    ''' nothing, so values set in code do not cascade.
    ''' </summary>
    Private boolChange As Boolean
    ''' <summary>
    ''' Set by RefreshGroupBoxes from the tax type's IndicatorContainer; it decides which panel is
    ''' shown and which value fields UpdateRow writes.
    ''' </summary>
    Private boolContainer As Boolean
    ''' <summary>
    ''' True when the owning object has a ClientArea field; without it, area-based input is
    ''' disabled.
    ''' </summary>
    Private boolClientAreaExist As Boolean
    Dim dataviewTaxes As DataView
    Private RenterAddressAreaID As Integer = 0
    ''' <summary>
    ''' Checked state of dtpTo captured on mouse enter and compared on mouse up.
    ''' </summary>
    Private boolChechBoxValue As Boolean
    ''' <summary>
    ''' Must be set before Save is clicked, because btnSave_Click adds the new row through mvarDS.
    ''' </summary>
    Public WriteOnly Property DS() As DataSet
        Set(ByVal value As DataSet)
            mvarDS = value
            dataviewTaxes = New DataView(mvarDS.Tables("RenterTaxes"))
        End Set
    End Property
    ''' <summary>
    ''' A new tax is validated once after loading, because InitForm leaves Save disabled and no
    ''' handler ran during load.
    ''' </summary>
    Private Sub frmInputTaxes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub
        boolChange = True
        InitForm()
        boolChange = False
        If Row Is Nothing Then
            ValidateInput()
        End If
    End Sub
    Public Overridable Sub InitForm()

        ' Without a ClientArea field only individual values can be entered, so the area option is
        ' switched off.
        boolClientAreaExist = BCObjectUIO.Fields.Table.Columns.Contains("ClientArea")
        If Not boolClientAreaExist Then
            rbIndividual.Checked = True
            rbArea.Enabled = False
        End If
        txtSClient.SQLCommandText = "GetRenterAreaClients"
        ' The client lookup is filtered by the owner and the start date; dtpFrom_ValueChanged
        ' rebuilds the same string whenever the start date changes.
        txtSClient.SQLCommandParameters = String.Format("'{0}',0,'{1}'", BCObjectUIO.OIDR, dtpFrom.Value.ToShortDateString)
        txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCObjectUIO.OID)
        ' The edited row wins, and otherwise the template is used; both may be Nothing, in which
        ' case no client is preselected.
        Dim TaxRow As DataRow = IIf(Row Is Nothing, OldTaxRow, Row)
        If TaxRow IsNot Nothing AndAlso Not TaxRow.IsNull("RenterAreaClientID") Then
            txtSClient.SelectedRow = GetRenterAreaClient(BCObjectUIO.OIDR, TaxRow("RenterAreaClientID"))
        End If
        ' Both init paths set txtSTax.BCObjectUIO, which RefreshGroupBoxes and SetCurrentTariff
        ' read later.
        If Row IsNot Nothing Then
            InitExistingTax()
        Else
            InitNewTax()
        End If
        ' An open end date still gets a value, the last day of its month, and falls back to fifty
        ' years ahead if that fails. Checked is cleared again afterwards, because assigning Value
        ' to a DateTimePicker ticks its checkbox.
        If dtpTo.Checked = False Then
            Try
                dtpTo.Value = dtpTo.Value.ToLastDateOfMounth
            Catch ex As Exception
                dtpTo.Value = Date.Today.AddYears(50).ToLastDateOfMounth
            End Try
            dtpTo.Checked = False
        End If
        ' Save starts disabled, and only a later ValidateInput call can enable it.
        btnSave.Enabled = False
        DenyEditIfTaxIsCanceledOrCalculated()
    End Sub
    ''' <summary>
    ''' Looks up one area-client entry in mode 1 by its ID. On an error it shows the message,
    ''' disables the whole form and returns Nothing.
    ''' </summary>
    Protected Friend Function GetRenterAreaClient(ByVal OIDR As String, ByVal ID As Integer) As DataRow
        Dim res As BOResult = BCObjectUIO.Properties("GetRenterAreaClients", String.Format("'{0}',1,Null,{1}", OIDR, ID))
        If res.ErrCode <> 0 Then
            BCMainUI.MessageError(res.ErrCode)
            Me.Enabled = False
            Return Nothing
        End If
        Return res.Row
    End Function
    Private Sub InitExistingTax()
        With BCObjectUIO
            ' The tax selector is bound to the object for the row's tax type, and its browse
            ' button works only while the row has no ID.
            txtSTax.BCObjectUIO = .BCMainUI.GetObjectUIO("O1200200" & Row("RenterTaxTypeId").ToString)
            txtSTax.Button.Enabled = Row.IsNull("ID")
        End With
        ' Values are filled before the group boxes, because the boxes read the bound tax type.
        ' RefreshValues then recomputes the result tariff from the loaded individual tariff and
        ' factor.
        RefreshTaxValues(Row)
        RefreshGroupBoxes(Row)
        gbResult.Enabled = True
        gbResultC.Enabled = True
        RefreshValues()
    End Sub
    ''' <summary>
    ''' ValidFrom is assigned without a null check, so the row must carry a start date.
    ''' SetCurrentTariff runs after the date is set, so the looked-up tariff matches the row's
    ''' start; the lines that follow then replace the result tariff with the stored one.
    ''' </summary>
    Private Sub RefreshTaxValues(ByVal RefreshedRow As DataRow)
        With RefreshedRow
            dtpFrom.Value = .Item("ValidFrom")
            If Not .IsNull("ValidTo") Then dtpTo.Value = .Item("ValidTo")
            txtIndividualTariff.Text = .Item("IndividualTariff").ToString
            SetCurrentTariff()
            If Not .IsNull("IndividualTariff") Then
                txtResultTariff.Text = .Item("IndividualTariff").ToString
            Else
                txtResultTariff.Text = .Item("Tariff").ToString
            End If
            txtFactor.Text = .Item("Factor").ToString
            txtNote.Text = .Item("Note").ToString
        End With
    End Sub
    ''' <summary>
    ''' Copies the tax type and values from OldTaxRow when it is given; otherwise it binds a
    ''' temporary object with no tax chosen.
    ''' </summary>
    Private Sub InitNewTax()
        Dim bcm As BCMainUI = BCObjectUIO.BCMainUI
        If OldTaxRow IsNot Nothing Then
            txtSTax.BCObjectUIO = bcm.GetObjectUIO("O1200200" & OldTaxRow("RenterTaxTypeId").ToString)
            RefreshTaxValues(OldTaxRow)
            gbResult.Enabled = True
        Else
            txtSTax.BCObjectUIO = bcm.GetObjectUIOtemp("O1200200", True)
        End If
        If ClientRow IsNot Nothing Then
            If txtSClient.SelectedRow IsNot Nothing Then
                RefreshGroupBoxes(OldTaxRow)
            End If
            ' Looks up the given client in mode 0, and the result is used only when exactly one
            ' row comes back.
            Dim res As BOResult = BCObjectUIO.Properties("GetRenterAreaClients", String.Format("'{0}',0,Null,{1}", BCObjectUIO.OIDR, ClientRow("ID")))
            If res.ErrCode = 0 AndAlso res.Rows.Count = 1 Then
                txtSClient.SelectedRow = res.Row
                txtSClient.textBox.Text = res.Row("Preview")
                RefreshGroupBoxes(OldTaxRow)
            End If
        End If
        ' A new tax always starts on the first day of the current month, even when OldTaxRow
        ' carried another date. dtpFrom_ValueChanged does not react, because boolChange is still
        ' True.
        dtpFrom.Value = BCFunctions.DateFirstDay(Date.Today)
    End Sub
    ''' <summary>
    ''' Sets the area label and then picks a panel. Without a row, the label takes the selected
    ''' client's ClientArea when the client text is filled, and the owner's field otherwise. With a
    ''' row, it takes the stored ResultValue.
    ''' </summary>
    Protected Friend Sub RefreshGroupBoxes(ByVal RefreshedRow As DataRow)
        If boolClientAreaExist Then
            If RefreshedRow Is Nothing Then
                If txtSClient.textBox.TextLength = 0 Then
                    lblAreaValue.Text = BCObjectUIO.Fields("ClientArea").ToString
                Else
                    lblAreaValue.Text = txtSClient.SelectedRow("ClientArea").ToString
                End If
            Else
                lblAreaValue.Text = RefreshedRow("ResultValue").ToString
            End If
        End If
        ' Only an IndicatorContainer equal to 1 counts as a container; a null or any other value
        ' means the plain panel.
        boolContainer = If((Not txtSTax.BCObjectUIO.Fields.IsNull("IndicatorContainer") AndAlso _
                                txtSTax.BCObjectUIO.Fields("IndicatorContainer") = 1), True, False)

        If boolContainer = False Then
            gbResultC.Visible = False
            gbResult.Visible = True
            RefreshNoContainer()
            RefreshAfterClientSelect(RefreshedRow)
        Else
            gbResultC.Visible = True
            gbResult.Visible = False
            RefreshContainer()
        End If
    End Sub
    ''' <summary>
    ''' The container value comes from the tax type. For an existing row, the individual value comes
    ''' from the row, or is computed from the amount when the row has none. The amount is then
    ''' derived backwards: an individual value of 25 with a container value of 150 gives 25*12/150 =
    ''' 2, rounded to the tax's AmountPrecision.
    ''' </summary>
    Private Sub RefreshContainer()
        txtContainerValue.Text = txtSTax.BCObjectUIO.Fields("ContainerValue").ToString
        If Row IsNot Nothing Then
            With Row
                txtIndividualValueC.Text = .Item("IndividualValue").ToString
                If txtIndividualValueC.Text.Length = 0 Then
                    RefreshIndividualValue()
                End If
                If Not .IsNull("SumValueInInvoice") Then
                    chkSumC.Checked = Row.Item("SumValueInInvoice")
                Else
                    chkSumC.Checked = False
                End If
                ' An empty or zero container value, non-numeric text or no selected tax row makes
                ' the division fail, and the amount is then left unchanged.
                Try
                    txtContainerAmount.Text = (CDec(CDbl(txtIndividualValueC.Text) * 12 / CDbl(txtContainerValue.Text))). _
                                        RoundDecimal(CInt(txtSTax.SelectedRow("AmountPrecision")))
                Catch ex As Exception

                End Try
            End With
        End If
    End Sub
    ''' <summary>
    ''' An InputType of 1 lets the value follow the area and selects the area option by default. Any
    ''' other type forces individual input with a different caption.
    ''' </summary>
    Private Sub RefreshNoContainer()

        If txtSTax.SelectedRow Is Nothing Then Exit Sub
        If txtSTax.BCObjectUIO.Fields("InputType") = 1 Then
            rbArea.Checked = True
            rbArea.Enabled = True
            rbIndividual.Text = "Individuali"
        Else
            rbArea.Enabled = False
            rbArea.Checked = False
            rbIndividual.Checked = True
            rbIndividual.Text = "Pradinė"
            ' An existing row that already has a counter value gets a read-only value box; new
            ' rows and rows without one stay editable.
            txtIndividualValue.ReadOnly = If((Row Is Nothing OrElse Not IsCounterValueExist()), 0, 1)
        End If
        ' A new area-type tax copies the area label into the value, while other types start at 0
        ' with invoice summing ticked.
        If Row Is Nothing Then
            If txtSTax.BCObjectUIO.Fields("InputType") = 1 Then
                txtIndividualValue.Text = lblAreaValue.Text
            Else
                txtIndividualValue.Text = "0"
                chkSum.Checked = True
            End If
        Else

            With Row
                If txtSTax.BCObjectUIO.Fields("InputType") = 1 Then
                    ' For area types, a stored IndividualValue means the area was overridden, so
                    ' the individual option is selected.
                    If Not .IsNull("IndividualValue") Then
                        rbIndividual.Checked = True
                        txtIndividualValue.Text = .Item("IndividualValue").ToString
                    Else
                        txtIndividualValue.Text = lblAreaValue.Text
                    End If
                Else
                    txtIndividualValue.Text = .Item("IndividualValue").ToString
                End If
                ' This only ever ticks the box and never clears it, so a previous state stays when
                ' the column is null.
                If Not .IsNull("SumValueInInvoice") Then
                    chkSum.Checked = True
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the query succeeds and its first table has rows; a failed query
    ''' counts as False. It reads Row("ID"), so callers must have a row.
    ''' </summary>
    Private Function IsCounterValueExist() As Boolean
        Dim res As BOResult = BCObjectUIO.Properties("GetLastDateForValue", String.Format("{0}", Row("ID").ToString))
        If res.ErrCode = 0 Then
            If res.Ds.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            res = Nothing
            Return False
        End If

    End Function
    Protected Sub txtSTax_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTax.AfterSelect
        ' The sort has no effect, because only the row count decides whether to continue; a tax
        ' type with no tariff rows is ignored.
        Dim rows As DataRow() = txtSTax.BCObjectUIO.Ds.Tables("RenterTaxTariffs").Select(Nothing, "ValidTo asc")
        If rows.Length = 0 Then Exit Sub
        SetCurrentTariff()
        gbResult.Enabled = True
        gbResultC.Enabled = True
        RefreshGroupBoxes(Row)
        ValidateInput()
    End Sub
    Private Sub txtSTax_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTax.BCTreeViewNodeAdd

    End Sub
    Private Sub txtSTax_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTax.BCTreeViewNodeClick
        ' Group nodes, which have GroupFlag set to 1, cannot be picked as a tax.
        If e.Row.Table.Columns.Contains("GroupFlag") AndAlso e.Row.Item("GroupFlag") = 1 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Shared by the factor and the individual tariff. Non-numeric text is cleared, which raises
    ''' this handler again with empty text, so after clearing the tariff the method returns because
    ''' that nested call has already recomputed.
    ''' </summary>
    Private Sub txtIndividualTariff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactor.TextChanged, txtIndividualTariff.TextChanged
        If boolChange Then Exit Sub
        If txtFactor.TextLength > 0 AndAlso IsNumeric(txtFactor.Text) = False Then txtFactor.Text = ""
        If txtIndividualTariff.TextLength > 0 AndAlso IsNumeric(txtIndividualTariff.Text) = False Then txtIndividualTariff.Text = "" : Exit Sub
        RefreshValues()
        ValidateInput()
    End Sub
    ''' <summary>
    ''' Priority: a positive individual tariff, multiplied by a positive factor when one is given;
    ''' otherwise the valid tariff times a positive factor; otherwise the valid tariff alone.
    ''' Everything is rounded to 6 places. For example, a tariff of 0.5 with a factor of 1.2 gives
    ''' 0.6. Values of zero or less count as absent, and when nothing applies the result is left
    ''' unchanged.
    ''' </summary>
    Private Sub RefreshValues()
        If txtIndividualTariff.TextLength > 0 AndAlso CDbl(txtIndividualTariff.Text) > 0 Then
            If txtFactor.TextLength > 0 AndAlso CDbl(txtFactor.Text) > 0 Then
                txtResultTariff.Text = CDec(CDbl(txtIndividualTariff.Text) * CDbl(txtFactor.Text)).RoundDecimal(6)
            Else
                txtResultTariff.Text = CDec(txtIndividualTariff.Text).RoundDecimal(6)
            End If
        ElseIf txtFactor.TextLength > 0 AndAlso CDbl(txtFactor.Text) > 0 AndAlso txtValidTariff.TextLength > 0 Then
            txtResultTariff.Text = CDec(CDbl(txtValidTariff.Text) * CDbl(txtFactor.Text)).RoundDecimal(6)
        ElseIf txtValidTariff.TextLength > 0 Then
            txtResultTariff.Text = CDec(txtValidTariff.Text).RoundDecimal(6)
        End If
    End Sub
    Private Sub txtIndividualValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIndividualValue.TextChanged, txtIndividualValueC.TextChanged
        If boolChange Then Exit Sub
        ' Non-numeric input becomes "0", which raises this handler again with valid text.
        If Not IsNumeric(sender.text) Then sender.text = "0"
        ValidateInput()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Row Is Nothing Then
            With mvarDS.Tables(ParentTableName)
                ' The new row is added to the table first and then linked to the owner through the
                ' first row of the DataSet's first table.
                Row = .Rows.Add
                Row.Item(ForingKeyName) = mvarDS.Tables(0).Rows(0).Item("ID")
            End With
        End If
        UpdateRow()
        boolOK = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Client columns are filled from the selection, set to null when the client text is empty, and
    ''' left unchanged when text was typed without a selection.
    ''' </summary>
    Protected Overridable Sub UpdateRow()
        With Row
            .Item("RenterTaxTypeID") = txtSTax.BCObjectUIO.Fields("ID")
            .Item("TaxTypeName") = txtSTax.textBox.Text
            .Item("TaxOIDR") = txtSTax.SelectedOIDR
            If txtSClient.SelectedRow IsNot Nothing Then
                .Item("RenterClientID") = txtSClient.SelectedRow("ClientId")
                .Item("RenterAreaClientID") = txtSClient.SelectedRow("ID")
                .Item("ClientOIDR") = txtSClient.SelectedRow("ClientOIDR")
            ElseIf txtSClient.textBox.Text.Length = 0 Then
                .Item("RenterClientID") = DBNull.Value
                .Item("RenterAreaClientID") = DBNull.Value
                .Item("ClientOIDR") = DBNull.Value
            End If
            .Item("ClientName") = txtSClient.textBox.Text
            .Item("Preview") = txtSClient.textBox.Text
            .Item("ValidFrom") = dtpFrom.Value
            If dtpTo.Checked Then
                .Item("ValidTo") = dtpTo.Value
            Else
                .Item("ValidTo") = DBNull.Value
            End If

            ' A positive individual tariff is written as both the individual and the plain tariff.
            ' Otherwise the plain tariff takes the result tariff, which may already include the
            ' factor.
            If txtIndividualTariff.TextLength > 0 AndAlso CDbl(txtIndividualTariff.Text) > 0 Then
                .Item("IndividualTariff") = txtIndividualTariff.Text
                .Item("Tariff") = txtIndividualTariff.Text
            Else
                .Item("IndividualTariff") = DBNull.Value
                If txtResultTariff.TextLength > 0 Then .Item("Tariff") = txtResultTariff.Text
            End If
            If txtFactor.TextLength > 0 Then
                .Item("Factor") = txtFactor.Text
            Else
                .Item("Factor") = DBNull.Value
            End If

            .Item("Note") = txtNote.Text

            ' In plain mode, IndividualValue is kept only when the individual option is chosen,
            ' while ResultValue always takes the box's text. In container mode, both take the
            ' computed container value.
            If Not boolContainer Then
                If txtIndividualValue.TextLength > 0 AndAlso rbIndividual.Checked Then
                    .Item("IndividualValue") = txtIndividualValue.Text
                Else
                    .Item("IndividualValue") = DBNull.Value
                End If
                If txtIndividualValue.TextLength > 0 Then .Item("ResultValue") = txtIndividualValue.Text
                If txtResultTariff.Text.Length > 0 Then .Item("ResultTariff") = txtResultTariff.Text
                If chkSum.Checked Then
                    .Item("SumValueInInvoice") = 1
                Else
                    .Item("SumValueInInvoice") = DBNull.Value
                End If
            Else
                .Item("IndividualValue") = txtIndividualValueC.Text
                .Item("ResultValue") = txtIndividualValueC.Text
                .Item("ResultTariff") = txtResultTariff.Text
                If chkSumC.Checked Then
                    .Item("SumValueInInvoice") = 1
                Else
                    .Item("SumValueInInvoice") = DBNull.Value
                End If
            End If
            End With


    End Sub
    ''' <summary>
    ''' The start date snaps to the first of its month, so any day in a month becomes that month's
    ''' 1st. If it passes the end date, the end moves to the last day of the start month and keeps
    ''' its checked state. The client list is then refiltered by the new date.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        If boolChange Then Exit Sub
        dtpFrom.Value = BCFunctions.DateFirstDay(dtpFrom.Value)
        If dtpFrom.Value > dtpTo.Value Then
            Dim boolTmp As Boolean = dtpTo.Checked
            dtpTo.Value = BCFunctions.DateLastDay(dtpFrom.Value)
            dtpTo.Checked = boolTmp
        End If
        ValidateInput()
        SetCurrentTariff()
        txtSClient.SQLCommandParameters = String.Format("'{0}',0,'{1}'", BCObjectUIO.OIDR, dtpFrom.Value.ToShortDateString)
    End Sub
    Private Sub dtpTo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTo.MouseEnter
        boolChechBoxValue = dtpTo.Checked
    End Sub

    ''' <summary>
    ''' Revalidates when this click turned the end-date checkbox from ticked to unticked, and
    ''' re-enables the note even on a locked tax.
    ''' </summary>
    Private Sub dtpTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpTo.MouseUp
        If boolChechBoxValue And dtpTo.Checked = False Then
            ValidateInput()
        End If
        lblNote.Enabled = True
        txtNote.Enabled = True
    End Sub
    Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
        If boolChange Then Exit Sub
        ' The end date snaps to the last day of its month. If the start then lies after it, the
        ' start moves to the first day of the end month; if that fails, the end is pushed to the
        ' start month's end instead.
        dtpTo.Value = BCFunctions.DateLastDay(dtpTo.Value)
        If dtpFrom.Value > dtpTo.Value Then
            Try
                dtpFrom.Value = BCFunctions.DateFirstDay(dtpTo.Value)
            Catch ex As Exception
                dtpTo.Value = BCFunctions.DateLastDay(dtpFrom.Value)
            End Try
        End If
        ValidateInput()
        SetCurrentTariff()
        lblNote.Enabled = True
        txtNote.Enabled = True

    End Sub
    ''' <summary>
    ''' Save needs a chosen tax and a value of zero or more, where a comma counts as a decimal
    ''' point. Val yields 0 for empty or non-numeric text, so those cases pass; the plain value box
    ''' is checked even in container mode.
    ''' </summary>
    Protected Overridable Sub ValidateInput()
        If Not boolChange Then
            btnSave.Enabled = (txtSTax.SelectedOIDR.Length > 0) AndAlso Val(txtIndividualValue.Text.Replace(",", ".")) >= 0
        End If

    End Sub
    Private Sub txtSClient_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClient.AfterSelect

        ' A new client can change the area label and the input mode, so the panels are rebuilt.
        RefreshGroupBoxes(Row)
        ValidateInput()
    End Sub
    Private Sub txtSClient_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeAdd

    End Sub
    Private Sub txtSClient_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeClick

    End Sub
    Private Sub chkSum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Handles both options: the area option makes the value read-only and copies the area label
    ''' into it.
    ''' </summary>
    Private Sub rbArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbIndividual.CheckedChanged, rbArea.CheckedChanged
        txtIndividualValue.ReadOnly = rbArea.Checked
        If rbArea.Checked Then
            txtIndividualValue.Text = lblAreaValue.Text
        End If
    End Sub

    Private Sub txtContainerAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContainerAmount.TextChanged

        If boolChange Then Exit Sub
        ' The guard stops the individual-value handler from reacting to the value recomputed next;
        ' non-numeric amounts become 1.
        boolChange = True
        If Not IsNumeric(txtContainerAmount.Text) Then
            txtContainerAmount.Text = "1"
        End If
        RefreshIndividualValue()
        boolChange = False
        ValidateInput()
    End Sub

    Private Sub chkSum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSumC.Click, chkSum.Click
        ValidateInput()
    End Sub

    Private Sub txtContainerValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContainerValue.TextChanged
        If boolChange Then Exit Sub
        If Not IsNumeric(txtContainerValue.Text) Then
            txtContainerValue.Text = "1"
        End If
        boolChange = True
        RefreshIndividualValue()
        boolChange = False
        ValidateInput()
    End Sub
    ''' <summary>
    ''' Inverse of the amount formula: an amount of 3 with a container value of 100 gives 3*100/12 =
    ''' 25, rounded to 4 places. Any failure writes "0".
    ''' </summary>
    Private Sub RefreshIndividualValue()
        Try
            txtIndividualValueC.Text = BCFunctions.Round(CDec(CDbl(txtContainerAmount.Text) * CDbl(txtContainerValue.Text) / 12), 4)
        Catch ex As Exception
            txtIndividualValueC.Text = "0"
        End Try
    End Sub
    ''' <summary>
    ''' Finds the tariff row whose period covers the start date, where a null ValidTo means
    ''' open-ended, and uses the first match; no match blanks the valid tariff. The result tariff
    ''' follows it only while no individual tariff is typed.
    ''' </summary>
    Private Sub SetCurrentTariff()
        If txtSTax.SelectedObject Is Nothing Then Exit Sub
        If txtSTax.BCObjectUIO.Ds.Tables.Contains("RenterTaxTariffs") = False Then Exit Sub
        Dim res As DataRow() = txtSTax.BCObjectUIO.Ds.Tables("RenterTaxTariffs").Select(String.Format("ValidFrom <='{0}' and (ValidTo >='{0}' or ValidTo is Null )", dtpFrom.Value.ToShortDateString))
        If res.Length = 0 Then
            txtValidTariff.Text = String.Empty
        Else
            txtValidTariff.Text = res(0).Item("Tariff").ToString
        End If
        If txtIndividualTariff.TextLength = 0 Then txtResultTariff.Text = txtValidTariff.Text
    End Sub
    ''' <summary>
    ''' With no client selected, an existing row whose stored client entry has no area is locked
    ''' into a registered-person count, and the label shows the stored value and start date.
    ''' Otherwise both options are enabled.
    ''' </summary>
    Private Sub RefreshAfterClientSelect(ByVal RefreshedRow As DataRow)
        If txtSClient.SelectedRow Is Nothing Then
            With txtSClient
                If .BCObjectUIO Is Nothing Then Exit Sub
                If RefreshedRow IsNot Nothing AndAlso IsWithRegisteredPersons() Then
                    rbArea.Checked = True
                    rbArea.Enabled = False
                    rbIndividual.Enabled = False
                    txtIndividualValue.Text = String.Empty
                    txtIndividualValue.Enabled = False
                    rbArea.Text = "Reg. asm. skaičius: "
                    lblAreaValue.Text = String.Format("{0:#.#}  iki {1:d} (mokesčio galiojimo pradžios data)", RefreshedRow("ResultValue"), RefreshedRow("ValidFrom"))
                    txtIndividualValue.Text = Val(RefreshedRow("ResultValue"))
                Else
                    rbArea.Enabled = True
                    rbIndividual.Enabled = True
                    txtIndividualValue.Enabled = True
                End If
            End With
        Else
            ' A selected client without ClientArea also locks the count mode and blanks the area
            ' label; a client with an area gets the area caption and free choice.
            If txtSClient.SelectedRow.IsNull("ClientArea") Then
                rbArea.Text = "Reg. asm. skaičius: "
                rbArea.Checked = True
                rbArea.Enabled = False
                rbIndividual.Enabled = False
                txtIndividualValue.Text = String.Empty
                txtIndividualValue.Enabled = False
                lblAreaValue.Text = String.Empty
                lblAreaValue.Enabled = False
                If RefreshedRow IsNot Nothing Then
                    txtIndividualValue.Text = Val(RefreshedRow("ResultValue").ToString)
                End If
            Else
                rbArea.Text = "Plotas(kv.m.):"
                rbArea.Enabled = True
                rbIndividual.Enabled = True
                txtIndividualValue.Enabled = True

            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads Row, not the refreshed row. It returns False when either client ID is null, and True
    ''' when the owner's area-client table holds that entry with a null ClientArea.
    ''' </summary>
    Private Function IsWithRegisteredPersons() As Boolean
        If Row.IsNull("RenterClientID") OrElse Row.IsNull("RenterAreaClientID") Then Return False
        Dim rows As DataRow() = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("ID = {0} AND ClientArea IS NULL ", Row("RenterAreaClientID")))
        Return rows.Length > 0
    End Function
    ''' <summary>
    ''' A canceled tax gets every control disabled. An unsaved row only gets a default end date. A
    ''' saved row is checked for a calculated period: if one exists, everything except the end date
    ''' is locked and the default end becomes that period's last month.
    ''' </summary>
    Private Sub DenyEditIfTaxIsCanceledOrCalculated()
        If Row Is Nothing Then Exit Sub
        If Not Row.IsNull("CanceledDate") Then
            For Each c As Control In Controls
                c.Enabled = False
            Next
        ElseIf Row.IsNull("ID") Then
            If Not dtpTo.Checked Then
                dtpTo.Value = Today.ToLastDateOfMounth
                dtpTo.Checked = False
            End If
        Else
            Dim Res As BOResult = BCObjectUIO.Properties("GetCalculatedTaxDate", Row("ID").ToString)
            If Res.ErrCode <> 0 Then
                ' On a query error the method returns early, skipping the re-enabling steps below.
                BCMainUI.MessageError(Res.ErrDescription)
                Exit Sub
            End If
            If Res.Rows.Count > 0 AndAlso Not Res.Row.IsNull("ValueDateTo") Then
                For Each c As Control In Controls
                    c.Enabled = False
                Next
                dtpTo.Enabled = True
                If Not dtpTo.Checked Then
                    dtpTo.Value = CDate(Res.Row("ValueDateTo")).ToLastDateOfMounth
                    dtpTo.Checked = False
                End If
            ElseIf Not dtpTo.Checked Then
                dtpTo.Value = Today.ToLastDateOfMounth
                dtpTo.Checked = False
            End If
        End If
        ' A fully disabled form gets the tax group back, but with the client and start date locked
        ' and only the end date editable.
        If grbTax.Enabled = False Then
            grbTax.Enabled = True
            txtSClient.SelectEnable = False
            txtSClient.AllowNull = False
            dtpFrom.Enabled = False
            dtpTo.Enabled = True
        End If
        txtNote.Enabled = True
        lblNote.Enabled = True
        btnCancel.Enabled = True
        ' The client can be changed only with the admin permission, and only when the row has no
        ' area-client ID or the owner holds no entry matching both its area-client ID and client
        ' ID.
        Dim boolCanEditClient As Boolean = Row.IsNull("RenterAreaClientID") OrElse BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("ID = {0} AND RenterClientId={1}", _
                                                             Row("RenterAreaClientID"), Row("RenterClientID"))).Length = 0
        If boolCanEditClient AndAlso BCObjectUIO.BCSecurity.IsPermission("CRuatisAdmin") Then
            txtSClient.Enabled = True
        End If
    End Sub
    Private Sub txtNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        ValidateInput()
    End Sub
End Class
