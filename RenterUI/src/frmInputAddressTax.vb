' A dialog that edits one renter address tax row, or builds a new one, in a shared DataSet. On
' load, an existing Row fills the controls and locks the tax type. Without a Row, the dialog
' starts at the current month. Picking a tax reads its tariffs and sets the general tariff. The
' individual tariff, when positive, overrides it in the result tariff. ValidateInput enables Save
' only once a result tariff and a tax are present. boolChange mutes the handlers while Load fills
' controls. Save copies every control into Row, first adding a row to ParentTableName if Row is
' Nothing.
Imports BCSystem2007
Imports DalriVan
Imports BCViews

Public Class frmInputAddressTax
    Inherits BCBaseViews.BCDialog


    ''' <summary>
    ''' The row being edited. Nothing means a new entry, and btnSave_Click then points it at the row
    ''' it adds.
    ''' </summary>
    Public Row As DataRow
    Public BCObjectUIO As BCObjectUIO
    ''' <summary>
    ''' Column of the new row that receives the ID of the first row of the DataSet's first table.
    ''' </summary>
    Public ForingKeyName As String = "RenterAddressID"
    Public ParentTableName As String = "RenterAddressTaxes"

    Private mvarDS As DataSet
    ''' <summary>
    ''' True during Load. It makes the TextChanged handlers and ValidateInput return early, so
    ''' filling controls neither rewrites values nor enables Save.
    ''' </summary>
    Private boolChange As Boolean
    Private dataviewTaxes As DataView
    Private RenterAddressAreaID As Integer = 0

    ''' <summary>
    ''' Must be set before saving a new row. It also builds a view over "RenterTaxes", so that table
    ''' must exist.
    ''' </summary>
    Public WriteOnly Property DS() As DataSet
        Set(ByVal Value As DataSet)
            mvarDS = Value
            dataviewTaxes = New DataView(mvarDS.Tables("RenterTaxes"))
        End Set
    End Property

    Private Sub frmInputTaxes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        boolChange = True

        If Not (Me.Row Is Nothing) Then
            With BCObjectUIO
                ' The key appends the row's RenterTaxTypeId to the prefix used for a new entry.
                ' Disabling the button keeps the tax type fixed for an existing row.
                txtSTax.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O1200200" & Me.Row("RenterTaxTypeId").ToString, False)
                txtSTax.Button.Enabled = False
            End With

            With Me.Row
                dtpFrom.Value = .Item("ValidFrom")
                If Not (.IsNull("ValidTo")) Then
                    dtpTo.Value = .Item("ValidTo")
                    ' dtpFrom_ValueChanged may already have moved dtpTo to this date, unticked.
                    dtpTo.Checked = True
                End If
                Me.txtIndividualTariff.Text = .Item("IndividualTariff").ToString

                Me.txtValidTariff.Text = .Item("Tariff").ToString

                ' For example, IndividualTariff 5 with Tariff 3 shows 5; a null individual tariff
                ' shows 3.
                If Not (.IsNull("IndividualTariff")) Then
                    Me.txtResultTariff.Text = .Item("IndividualTariff").ToString
                Else
                    Me.txtResultTariff.Text = .Item("Tariff").ToString
                End If
            End With
            gbResult.Enabled = True
            RefreshValues()
        Else
            With BCObjectUIO
                txtSTax.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O1200200", False)
                ' A new entry starts on the first day of the current month.
                dtpFrom.Value = BCFunctions.DateFirstDay(Date.Today)
            End With
        End If

        ' An unchecked end date gets a far-future month end so the From/To clamping in the
        ' ValueChanged handlers never pulls the start date back. Assigning Value ticks the box (as
        ' .NET's picker does, BCDateTimePicker does so under Mono too), so it is cleared again.
        If Not (dtpTo.Checked) Then
            dtpTo.Value = BCFunctions.DateLastDay(Date.Today.AddYears(50))
            dtpTo.Checked = False
        End If


        ' Save stays off until a user edit passes ValidateInput.
        btnSave.Enabled = False

        boolChange = False

    End Sub

    ''' <summary>
    ''' True only when the "GetLastDateForValue" call for this row's ID succeeds (ErrCode 0) and
    ''' returns rows. A new row or a failed call gives False.
    ''' </summary>
    Private Function IsCounterValueExist() As Boolean

        If Row Is Nothing Then Return False

        Dim boRes As BOResult = BCObjectUIO.Properties("GetLastDateForValue", _
                                                       String.Format("{0}", Row("ID").ToString))

        If boRes.ErrCode = 0 Then
            If boRes.Ds.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Shows the individual value box only for InputType 0, read-only once values exist for the
    ''' row. The distribution type resets to index 0, then takes the row's stored value.
    ''' </summary>
    Private Sub RefreshValues()

        If txtSTax.BCObjectUIO.Fields("InputType") = 0 Then
            lblValue.Visible = True
            txtIndividualValue.Visible = True
            txtIndividualValue.ReadOnly = IsCounterValueExist()
        Else
            lblValue.Visible = False
            txtIndividualValue.Visible = False
        End If

        Me.cmbCalculateType.SelectedIndex = 0

        If Row Is Nothing Then Exit Sub

        With Row

            If txtSTax.BCObjectUIO.Fields("InputType") = 0 Then
                txtIndividualValue.Text = .Item("IndividualValue").ToString
            End If

            If Not .IsNull("DistributionType") Then
                cmbCalculateType.SelectedIndex = .Item("DistributionType")
            End If

        End With

    End Sub

    Private Sub txtSTax_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTax.AfterSelect

        Dim rFound() As DataRow

        txtSTax.BCObjectUIO.Read(False)
        ' Keeps tariffs with no end date or not yet ended, and the first match in table order
        ' becomes the general tariff.
        rFound = txtSTax.BCObjectUIO.Ds.Tables("RenterTaxTariffs").Select("ValidTo is Null or ValidTo >='" & Date.Today.ToShortDateString & _
                                  "'", "", DataViewRowState.CurrentRows)

        If rFound.Length > 0 Then
            Me.txtValidTariff.Text = rFound(0).Item("Tariff").ToString

            ' A typed individual tariff keeps priority, so the result follows the general tariff
            ' only while that box is empty.
            If Me.txtIndividualTariff.TextLength = 0 Then
                Me.txtResultTariff.Text = Me.txtValidTariff.Text
            End If

        End If

        gbResult.Enabled = True
        RefreshValues()


        ValidateInput()
    End Sub

    Private Sub txtSTax_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTax.BCTreeViewNodeAdd

    End Sub

    Private Sub txtSTax_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTax.BCTreeViewNodeClick
        ' Group nodes (GroupFlag = 1) cannot be chosen as a tax.
        If e.Row.Table.Columns.Contains("GroupFlag") AndAlso e.Row.Item("GroupFlag") = 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtIndividualTariff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndividualTariff.TextChanged
        If boolChange Then Exit Sub


        ' Clearing the text re-raises this handler with "", which takes this same branch. That
        ' path skips ValidateInput.
        If Not IsNumeric(Me.txtIndividualTariff.Text) Then
            Me.txtIndividualTariff.Text = ""
            Me.txtResultTariff.Text = Me.txtValidTariff.Text
            Exit Sub
        End If

        ' Zero or a negative value leaves the result tariff as it was; "0" does not replace 3.
        If CDbl(Me.txtIndividualTariff.Text) > 0 Then
            Me.txtResultTariff.Text = Me.txtIndividualTariff.Text
        End If

        ValidateInput()

    End Sub

    Private Sub txtIndividualValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndividualValue.TextChanged
        If boolChange Then Exit Sub

        If Not IsNumeric(sender.text) Then
            sender.text = String.Empty
        End If

        ValidateInput()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' A new row joins ParentTableName and is linked through ForingKeyName before any field is
        ' written.
        If Row Is Nothing Then
            With mvarDS.Tables(ParentTableName)
                .Rows.Add()
                Me.Row = .Rows(.Rows.Count - 1)
                Row(ForingKeyName) = mvarDS.Tables(0).Rows(0).Item("ID")
            End With
        End If

        With Me.Row
            .Item("RenterTaxTypeID") = Me.txtSTax.BCObjectUIO.Fields("ID")
            .Item("TaxTypeName") = Me.txtSTax.textBox.Text
            .Item("TaxOIDR") = Me.txtSTax.SelectedOIDR

            .Item("ValidFrom") = Me.dtpFrom.Value

            If (Me.dtpTo.Checked) Then
                .Item("ValidTo") = Me.dtpTo.Value
            Else
                .Item("ValidTo") = DBNull.Value
            End If

            ' A positive individual tariff is stored separately; Tariff keeps the general tariff.
            If Me.txtIndividualTariff.TextLength > 0 AndAlso CDbl(Me.txtIndividualTariff.Text) > 0 Then
                Me.Row.Item("IndividualTariff") = Me.txtIndividualTariff.Text
                ' For example, individual 5 and general 3 store IndividualTariff 5 and Tariff 3,
                ' and ResultTariff 5 below.
                If Me.txtValidTariff.TextLength > 0 Then Me.Row.Item("Tariff") = Me.txtValidTariff.Text
            Else
                Me.Row.Item("IndividualTariff") = DBNull.Value
                ' Without a positive individual tariff, Tariff takes the result tariff text.
                If Me.txtResultTariff.TextLength > 0 Then .Item("Tariff") = Me.txtResultTariff.Text
            End If

            ' The combo index is stored directly, and RefreshValues reads it back as an index.
            .Item("DistributionType") = Me.cmbCalculateType.SelectedIndex

            ' A hidden or empty box leaves the stored values untouched.
            If Me.txtIndividualValue.Visible AndAlso Me.txtIndividualValue.TextLength > 0 Then
                .Item("ResultValue") = Me.txtIndividualValue.Text
                .Item("IndividualValue") = Me.txtIndividualValue.Text
            End If

            If Me.txtResultTariff.TextLength > 0 Then
                .Item("ResultTariff") = Me.txtResultTariff.Text
            End If

        End With

        boolOK = True


        Me.Close()
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged

        ' Snaps to the month start, so 17 March becomes 1 March; the reassignment re-raises this
        ' handler, which then finds nothing to change. If From passes To, To moves to the last day
        ' of From's month and keeps its Checked state.
        dtpFrom.Value = BCFunctions.DateFirstDay(dtpFrom.Value)
        If dtpFrom.Value.CompareTo(dtpTo.Value) > 0 Then
            Dim ch As Boolean = dtpTo.Checked
            dtpTo.Value = BCFunctions.DateLastDay(dtpFrom.Value)
            dtpTo.Checked = ch
        End If

        ValidateInput()

    End Sub

    Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
        ' Snaps to the month end. If From is later, From moves to the first day of To's month.
        dtpTo.Value = BCFunctions.DateLastDay(dtpTo.Value)
        If dtpFrom.Value.CompareTo(dtpTo.Value) > 0 Then dtpFrom.Value = BCFunctions.DateFirstDay(dtpTo.Value)

        ValidateInput()

    End Sub

    Private Sub ValidateInput()
        If boolChange Then Exit Sub
        ' Both a result tariff and a selected tax are required.
        btnSave.Enabled = Me.txtResultTariff.TextLength > 0 AndAlso Me.txtSTax.SelectedOIDR.Length > 0
    End Sub

    Private Sub txtSAreas_BCTreeViewNodeClick(ByVal Row As System.Data.DataRow, ByRef Cancel As Boolean)
        ' Cancels the click when the row's table lacks the ForingKeyName column.
        Cancel = Not Row.Table.Columns.Contains(Me.ForingKeyName)
    End Sub

    Private Sub cmbCalculateType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCalculateType.TextChanged
        ' Changing the distribution type rechecks whether Save may be enabled.
        ValidateInput()
    End Sub
End Class
