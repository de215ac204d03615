''' <summary>
''' Keeps one operation's payment schedule in the BROperPaymentPlan table of the BROper dataset.
''' Rows with a positive SumA are dated instalments, and a row with a null sum marks the final
''' payment date. The BROper property must be set before any other member is called, since every
''' method reads mvarBROper. The Add overloads keep instalments dated before the null-sum row and
''' add such a row only when none exists; GetLastPayment returns that row, and Show edits the plan
''' in a dialog.
''' </summary>
Public Class BROperPaymentPlan
    Private mvarBROper As BROperUIO
    Friend WriteOnly Property BROper() As BROperUIO
        Set(ByVal Value As BROperUIO)
            mvarBROper = Value
        End Set
    End Property

    Public Function Add(ByVal DateTo As Date, ByVal SumA As Decimal) As Boolean
        If SumA <= 0 Then Return False

        Dim DRow As DataRow, DRows() As DataRow
        Dim dtPaymentPlan As DataTable = mvarBROper.Ds.Tables("BROperPaymentPlan")

        DRows = dtPaymentPlan.Select("Suma is Null", Nothing, DataViewRowState.CurrentRows)
        ' An instalment dated on or after the null-sum row's date is refused. With that row on the
        ' 20th, DateTo on the 20th returns False, while the 19th is added.
        If DRows.Length > 0 AndAlso DRows(0).Item("DateTo") <= DateTo Then Return False

        DRow = dtPaymentPlan.Rows.Add(New Object() {})
        DRow.Item("BROperGUID") = mvarBROper.Fields("GUID")
        DRow.Item("DateTo") = DateTo
        DRow.Item("SumA") = SumA
        DRow = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Sets the final payment date by updating the existing null-sum row or adding one, so it
    ''' always returns True.
    ''' </summary>
    Public Function Add(ByVal DateTo As Date) As Boolean
        Dim DRow As DataRow, DRows() As DataRow
        Dim dtPaymentPlan As DataTable = mvarBROper.Ds.Tables("BROperPaymentPlan")

        DRows = dtPaymentPlan.Select("Not Suma is Null", "DateTo desc", DataViewRowState.CurrentRows)
        ' The final date is raised to the latest instalment's date. If instalments end on the 20th
        ' and DateTo is the 15th, the 20th is stored.
        If DRows.Length > 0 AndAlso DRows(0).Item("DateTo") > DateTo Then
            DateTo = DRows(0).Item("DateTo")
        End If

        DRows = dtPaymentPlan.Select("Suma is Null", Nothing, DataViewRowState.CurrentRows)
        If DRows.Length > 0 Then
            DRows(0).Item("DateTo") = DateTo
            Return True
        End If

        DRow = dtPaymentPlan.Rows.Add(New Object() {})
        DRow.Item("BROperGUID") = mvarBROper.Fields("GUID")
        DRow.Item("DateTo") = DateTo
        DRow.Item("SumA") = DBNull.Value
        DRow = Nothing

        Return True
    End Function

    Public Sub DeleteAll()
        Dim DRow As DataRow, DRows() As DataRow
        Dim dtPaymentPlan As DataTable = mvarBROper.Ds.Tables("BROperPaymentPlan")

        ' Only current rows are taken. Delete removes Added rows outright and marks the others
        ' Deleted, so the deletions can still be saved.
        DRows = dtPaymentPlan.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
        For Each DRow In DRows
            DRow.Delete()
        Next
    End Sub

    Public Function IsExistsPaymentWithSum() As Boolean
        Dim dtPaymentPlan As DataTable = mvarBROper.Ds.Tables("BROperPaymentPlan")

        Return dtPaymentPlan.Select("Not Suma is Null", "DateTo desc", DataViewRowState.CurrentRows).Length > 0
    End Function

    ''' <summary>
    ''' Returns the first null-sum row, which is the final-payment row kept by Add(DateTo), or
    ''' Nothing when the plan has none.
    ''' </summary>
    Public Function GetLastPayment() As DataRow
        Dim dtPaymentPlan As DataTable = mvarBROper.Ds.Tables("BROperPaymentPlan")
        Dim DRows() As DataRow

        DRows = dtPaymentPlan.Select("Suma is Null", Nothing, DataViewRowState.CurrentRows)
        If DRows.Length > 0 Then
            Return dtPaymentPlan.Select("Suma is Null", Nothing, DataViewRowState.CurrentRows)(0)
        Else
            Return Nothing
        End If
    End Function

    Public Function Show() As Boolean
        Return Show(0)
    End Function

    ''' <summary>
    ''' Returns the dialog's boolOK after disposing it. The parameterless overload passes a
    ''' DocumentSum of 0.
    ''' </summary>
    Public Function Show(ByVal DocumentSum As Decimal) As Boolean
        Dim dlg As frmBROperPaymentPlan
        dlg = New frmBROperPaymentPlan
        dlg.BROperUIO = mvarBROper
        dlg.DocumentSum = DocumentSum

        dlg.ShowDialog()

        Dim boolOK As Boolean = dlg.boolOK
        dlg.Dispose()
        Return boolOK
    End Function
End Class
