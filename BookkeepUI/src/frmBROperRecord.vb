''' <summary>
''' Card of one BR line of an operation: date, accounts, sum, comment, the currency and the
''' addressees of each side. A line opened without BRRow is a new one; cancelling removes it.
''' </summary>
Public Class frmBROperRecord
    Inherits BCBaseViews.BCDialog

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public BRRow As DataRow
    Public boolNewBRViaTemplate As Boolean
    Private boolNewRow As Boolean

    Private ReadOnly Property BROper() As BROperUIO
        Get
            Return CType(BCObjectUIO, BROperUIO)
        End Get
    End Property

    Private Sub frmBROperRecord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolNewRow = BRRow Is Nothing
        If boolNewRow Then BRRow = BROper.BROperBRRecord.Add()
        AddHandler BRDetails.lvwAddrD.DoubleClick, AddressOf lvwAddr_DoubleClick
        AddHandler BRDetails.lvwAddrC.DoubleClick, AddressOf lvwAddr_DoubleClick
        AddHandler BRDetails.lvwAddrD.KeyUp, AddressOf lvwAddr_KeyUp
        AddHandler BRDetails.lvwAddrC.KeyUp, AddressOf lvwAddr_KeyUp
        boolChanging = True
        txtSum.Text = String.Format("{0:0.00}", BRRow("SumA"))
        txtInfo.Text = BRRow("Info").ToString
        With BRDetails
            .BRDetailType = enumBRDetailType.enumBR
            .BCObjectUIO = BCObjectUIO
            .Row = BRRow
            .FillAccounts()
            FillAddresseeKinds(.lvwAddrD)
            FillAddresseeKinds(.lvwAddrC)
            .FillAccountAndClearAddresses()
            For Each prop As DataRow In BROper.Ds.Tables("BRProperties").Select(String.Format("BRGUID='{0}'", BRRow("GUID")))
                ShowAddressee(If(prop("Sign") = 1, .lvwAddrD, .lvwAddrC), prop("FOIDR").ToString, prop("ShowString").ToString)
            Next
            With BROper.Methods("GetCurrencyList", String.Format("'{0}'", Now()))
                If .ErrCode = 0 Then
                    For Each row As DataRow In .Table.Rows
                        BRDetails.cmbCurD.Items.Add(row("Code").ToString)
                        BRDetails.cmbCurC.Items.Add(row("Code").ToString)
                    Next
                End If
            End With
            ShowCurrency("D", .cmbCurD, .txtSumCurD, .txtRateCurD)
            ShowCurrency("C", .cmbCurC, .txtSumCurC, .txtRateCurC)
            .boolChanging = False
        End With
        boolChanging = False
        ValidateInput()
    End Sub

    ''' <summary>
    ''' One list item per addressee kind, keyed by its FOID.
    ''' </summary>
    Private Sub FillAddresseeKinds(ByVal lvw As ListView)
        lvw.Items.Clear()
        With BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201600", False).Properties("GetEnabledAddressee")
            If .ErrCode <> 0 Then Exit Sub
            For Each row As DataRow In .Ds.Tables(0).Rows
                lvw.Items.Add(row("FOID").ToString, row("Name").ToString, String.Empty).SubItems.Add(String.Empty)
            Next
        End With
    End Sub

    Private Sub ShowAddressee(ByVal lvw As ListView, ByVal FOIDR As String, ByVal ShowString As String)
        If FOIDR.Length < 8 OrElse Not lvw.Items.ContainsKey(FOIDR.Substring(0, 8)) Then Exit Sub
        With lvw.Items(FOIDR.Substring(0, 8))
            .SubItems(1).Text = ShowString
            .SubItems(1).Tag = FOIDR
            .Font = New Font(lvw.Font, FontStyle.Bold)
        End With
    End Sub

    Private Sub ShowCurrency(ByVal Side As String, ByVal cmb As ComboBox, ByVal txtSumCur As Control, ByVal txtRate As Control)
        If BRRow("CurrCode" & Side).ToString.Trim.Length = 0 Then Exit Sub
        cmb.SelectedItem = BRRow("CurrCode" & Side).ToString
        txtSumCur.Text = BRRow("CurrSum" & Side).ToString
        txtRate.Text = BRRow("CurrRate" & Side).ToString
    End Sub

    ''' <summary>
    ''' Double-click picks the addressee of that kind; the Delete key clears it.
    ''' </summary>
    Private Sub lvwAddr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lvw As ListView = CType(sender, ListView)
        If lvw.SelectedItems.Count = 0 Then Exit Sub
        Dim FOID As String = lvw.SelectedItems(0).Name
        Using dlg As New BCViews.BCSelect
            dlg.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(If(FOID = "O0201500", "O0201400", FOID), False)
            dlg.StartPosition = FormStartPosition.CenterParent
            If dlg.ShowDialog() <> DialogResult.OK OrElse dlg.SelectedItem Is Nothing Then Exit Sub
            If Not dlg.SelectedItem("OIDR").ToString.StartsWith(FOID) Then Exit Sub
            ShowAddressee(lvw, dlg.SelectedItem("OIDR").ToString, dlg.SelectedItem("Preview").ToString)
        End Using
        ValidateInput()
    End Sub

    Private Sub lvwAddr_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim lvw As ListView = CType(sender, ListView)
        If e.KeyCode <> Keys.Delete OrElse lvw.SelectedItems.Count = 0 Then Exit Sub
        With lvw.SelectedItems(0)
            .SubItems(1).Text = String.Empty
            .SubItems(1).Tag = Nothing
            .Font = lvw.Font
        End With
        ValidateInput()
    End Sub

    Private Sub Input_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum.TextChanged, txtInfo.TextChanged, dtpDate.ValueChanged, BRDetails.ValueChanged
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        btnSave.Enabled = Catalogue.StringToDecimal(txtSum.Text) > 0 AndAlso BRDetails.cmbAccountD.SelectedIndex >= 0 AndAlso BRDetails.cmbAccountC.SelectedIndex >= 0
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        BRRow("DateD") = dtpDate.Value.Date
        BRRow("SumA") = Catalogue.StringToDecimal(txtSum.Text)
        BRRow("Info") = txtInfo.Text
        For Each prop As DataRow In BROper.Ds.Tables("BRProperties").Select(String.Format("BRGUID='{0}'", BRRow("GUID")))
            prop.Delete()
        Next
        SaveAddressees(BRDetails.lvwAddrD, BROperRecord.enumSign.SignDebet)
        SaveAddressees(BRDetails.lvwAddrC, BROperRecord.enumSign.SignCredit)
        SaveCurrency(BROperRecord.enumSign.SignDebet, BRDetails.cmbCurD, BRDetails.txtSumCurD, BRDetails.txtRateCurD)
        SaveCurrency(BROperRecord.enumSign.SignCredit, BRDetails.cmbCurC, BRDetails.txtSumCurC, BRDetails.txtRateCurC)
        BRRow.EndEdit()
        boolOK = True
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub SaveAddressees(ByVal lvw As ListView, ByVal Sign As BROperRecord.enumSign)
        For Each item As ListViewItem In lvw.Items
            If item.SubItems(1).Tag IsNot Nothing Then BROper.BROperBRRecord.PropertyAdd(BRRow, item.SubItems(1).Tag.ToString, item.SubItems(1).Text, Sign)
        Next
    End Sub

    ''' <summary>
    ''' A side without a currency code keeps no currency.
    ''' </summary>
    Private Sub SaveCurrency(ByVal Sign As BROperRecord.enumSign, ByVal cmb As ComboBox, ByVal txtSumCur As Control, ByVal txtRate As Control)
        If cmb.SelectedItem Is Nothing Then
            Dim side As String = If(Sign = BROperRecord.enumSign.SignDebet, "D", "C")
            For Each cur As DataRow In BROper.Ds.Tables("BRCurrency").Select(String.Format("BRGUID='{0}' AND Sign={1}", BRRow("GUID"), CInt(Sign)))
                cur.Delete()
            Next
            BRRow("CurrCode" & side) = DBNull.Value
            BRRow("CurrSum" & side) = DBNull.Value
            BRRow("CurrRate" & side) = DBNull.Value
            Exit Sub
        End If
        BROper.BROperBRRecord.CurrencyAdd(BRRow, Sign, cmb.SelectedItem.ToString, Catalogue.StringToDecimal(txtSumCur.Text), Catalogue.StringToDecimal(txtRate.Text), 0)
    End Sub

    ''' <summary>
    ''' A new line that is not saved is taken away again.
    ''' </summary>
    Protected Overrides Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If boolNewRow AndAlso Not boolOK Then BRRow.Delete()
        MyBase.btnCancel_Click(sender, e)
    End Sub
End Class
