' Lets the user edit an operation's payment plan on a private copy of the dataset's
' BROperPaymentPlan table, and writes it back only on Save. Load takes the copy and
' FillPaymentPlan redraws the list from it in date order. Each add or edit goes through
' EditPaymentItem, and each change is followed by a redraw and CheckTotalSum. A row whose Suma is
' null marks the final payment: Save requires one, and the menu offers to add it only while none
' exists.
Imports BCSystem2007


Public Class frmBROperPaymentPlan
    ''' <summary>
    ''' Working copy shared with the item dialog; the dataset's own table stays unchanged until Save
    ''' swaps this one in.
    ''' </summary>
    Private tblPaymentsCopy As DataTable
    Public BROperUIO As BCObjectUIO
    ''' <summary>
    ''' Upper limit for the sum of planned amounts; zero or less means no limit is checked.
    ''' </summary>
    Public DocumentSum As Decimal = 0

    Private Sub frmBROperPaymentPlan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' BROperUIO must be set before the form loads, because the copy is taken from its dataset.
        tblPaymentsCopy = BROperUIO.Ds.Tables("BROperPaymentPlan").Copy()

        FillPaymentPlan()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' CurrentRows leaves out deleted rows, so a deleted final payment no longer counts.
        If tblPaymentsCopy.Select("Suma is null", Nothing, DataViewRowState.CurrentRows).Length = 0 Then
            BCMainUI.MessageError("Nenustatytas galutinis apmokėjimas")
            Exit Sub
        End If

        ' The copy keeps the same table name, so the old table must be removed first, or adding
        ' the copy would clash with that name.
        BROperUIO.Ds.Tables.Remove("BROperPaymentPlan")

        BROperUIO.Ds.Tables.Add(tblPaymentsCopy)
        boolOK = True
        Me.Close()
    End Sub

    Private Sub lvwPaymentsPlan_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwPaymentsPlan.MouseUp

        ' Only one final payment is allowed, so adding one is offered only while no current row
        ' has a null amount.
        mnuAddEndPayment.Enabled = tblPaymentsCopy.Select("Suma is null", Nothing, DataViewRowState.CurrentRows).Length = 0
        mnuDelete.Enabled = lvwPaymentsPlan.SelectedItems.Count > 0
        mnuEdit.Enabled = mnuDelete.Enabled
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        EditPaymentItem(Nothing, False)
    End Sub

    Private Sub mnuAddEndPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddEndPayment.Click
        EditPaymentItem(Nothing, True)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        ' A null amount on the selected row opens the dialog in final-payment mode.
        EditPaymentItem(lvwPaymentsPlan.SelectedItems(0).Tag, lvwPaymentsPlan.SelectedItems(0).Tag.Isnull("SumA"))
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click

        ' The row is only marked deleted in the copy, and the CurrentRows filter in
        ' FillPaymentPlan then hides it.
        lvwPaymentsPlan.SelectedItems(0).Tag.Delete()
        FillPaymentPlan()

        ' Deleting lowers the planned total, so the total is checked again before Save is enabled.
        btnSave.Enabled = CheckTotalSum()
    End Sub

    Private Sub lvwPaymentsPlan_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwPaymentsPlan.MouseDoubleClick
        EditPaymentItem(lvwPaymentsPlan.SelectedItems(0).Tag, lvwPaymentsPlan.SelectedItems(0).Tag.Isnull("SumA"))
    End Sub

    Private Sub FillPaymentPlan()
        Dim objPaymentPlan As DataRow

        lvwPaymentsPlan.Items.Clear()

        ' Each item's Tag holds its DataRow, which the edit and delete handlers read back.
        For Each objPaymentPlan In tblPaymentsCopy.Select(String.Empty, "dateTo", DataViewRowState.CurrentRows)
            With lvwPaymentsPlan.Items.Add(objPaymentPlan("DateTo").ToShortDateString)
                If objPaymentPlan.IsNull("SumA") Then
                    .SubItems.Add(String.Empty)
                    .SubItems.Add("Galutins apmokėjimas")
                Else
                    .SubItems.Add(FormatNumber(objPaymentPlan("SumA"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False))
                End If
                .Tag = objPaymentPlan
            End With
        Next

    End Sub

    Private Sub EditPaymentItem(ByVal PaymentRow As DataRow, ByVal boolLastPayment As Boolean)
        Dim frmPaymentItem As frmBROperPaymentPlanItem
        frmPaymentItem = New frmBROperPaymentPlanItem
        ' Nothing tells the dialog to create a new row; it edits the shared copy table directly.
        frmPaymentItem.Row = PaymentRow
        frmPaymentItem.TblPayments = tblPaymentsCopy

        frmPaymentItem.boolLastPayment = boolLastPayment

        frmPaymentItem.ShowDialog()

        If frmPaymentItem.boolOK Then
            If PaymentRow Is Nothing Then
                ' A new row is stamped with the operation's GUID so that it belongs to this
                ' operation.
                PaymentRow = frmPaymentItem.Row
                PaymentRow("BROperGUID") = BROperUIO.Fields("GUID")
            End If

            FillPaymentPlan()
            btnSave.Enabled = CheckTotalSum()
        End If

        frmPaymentItem = Nothing
    End Sub

    Private Function CheckTotalSum() As Boolean
        'tikrinam tik ar dokumente isvis nurodyta Suma
        If DocumentSum <= 0 Then
            Return True
        End If

        ' Example: with DocumentSum 1000, amounts of 400 and 500 total 900 and pass. Amounts of
        ' 400 and 700 total 1100, which shows a warning and returns False, and that disables Save.
        ' If there are no amount rows at all, the result is True.
        If tblPaymentsCopy.Select("not Suma is Null", "DateTo Desc", DataViewRowState.CurrentRows).Length > 0 Then
            If tblPaymentsCopy.Compute("Sum(Suma)", "not Suma is Null") <= DocumentSum Then
                Return True
            Else
                BCMainUI.MessageExclamation("Apmokėjimo plano suma didesne už dokumento sumą!")
                Return False
            End If
        End If

        Return True
    End Function
End Class
