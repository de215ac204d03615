' Shows the payments recorded against one invoice in a list, with a bold total row at the end. The
' caller sets BCObjectUIO, mDocumentPreview and mInvoiceID before showing the form, because Load
' reads all three. Load builds the list columns, shows the invoice text and then calls
' FillPayments. FillPayments fetches the payment rows and adds one list item per payment, followed
' by a sum row.
Imports TradeUI
Imports System.Windows.Forms
Imports BCSystem2007

Public Class frmShowPayments

    ' parodo mokejimus suvestus pagal pranesima

    ' Naudojimas:
    ' Load:
    '       bcobjectuio
    '
    ' kitur:
    '       mDocumentPreview = string
    '       mInvoiceID = long
    '       Me.ShowDialog()


    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    ''' <summary>
    ''' Copied into txtInvoice on load.
    ''' </summary>
    Public mDocumentPreview As String

    ' pranesimo ID
    Public mInvoiceID As Long

    ''' <summary>
    ''' Each column's Name is the key FillPayments uses to reach a subitem, so renaming a column
    ''' breaks the lookups there.
    ''' </summary>
    Private Sub frmShowPayments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With lvwPayments

            With .Columns
                .Clear()
                .Add("Nr.", 20, HorizontalAlignment.Left).Name = "RowNumber"
                .Add("Klientas", 150, HorizontalAlignment.Left).Name = "ClientName"
                .Add("Kliento kodas", 60, HorizontalAlignment.Center).Name = "ClientInternalCode"
                .Add("Mokėtojas", 150, HorizontalAlignment.Left).Name = "PayerName"
                .Add("Apmokėjimo data", 80, HorizontalAlignment.Center).Name = "DatePayment"
                .Add("Dokumento numeris", 80, HorizontalAlignment.Right).Name = "DocumentNumber"
                .Add("Apmokėta suma", 80, HorizontalAlignment.Right).Name = "SumCover"
                .Add("Papildoma informacija", 100, HorizontalAlignment.Left).Name = "Comment"
            End With

        End With

        txtInvoice.Text = mDocumentPreview

        ' Runs after the columns exist, since rows are filled through the column names.
        Me.FillPayments()
    End Sub

    Private Sub FillPayments()
        Dim vClientName As String = ""
        Dim vClientCode As String = ""
        Dim vPayerName As String = ""
        Dim vDatePayment As Date = Today
        Dim vNumberDoc As String = ""
        Dim vCommentDoc As String = ""
        Dim vSumCover As Decimal = 0
        Dim vSumCoverTotal As Decimal = 0

        Dim vCount As Integer = 0

        Dim res As DalriVan.BOResult

        ' The invoice ID is passed as a string, and the payments are read from the first table of
        ' the result.
        res = BCObjectUIO.BCMainUI.Properties("DO1200200_GetDocumentPaymentsByBROper", mInvoiceID.ToString)

        ' On a nonzero ErrCode the message is shown and the list stays empty.
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(res.ErrDescription)
            Exit Sub
        End If
        Dim dt As DataTable
        dt = res.Ds.Tables(0)
        res = Nothing


        ' With no rows the sub returns before the total row is added, so no "Viso:" line appears.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        For Each r As DataRow In dt.Rows
            With r
                ' Appending "" turns a DBNull into an empty string. DatePayment and SumCover are
                ' assigned directly, so those columns must hold values.
                vClientName = .Item("ClientName") & ""
                vClientCode = .Item("ClientInternalCode") & ""
                vPayerName = .Item("PayerName") & ""
                vDatePayment = .Item("DatePayment")
                vNumberDoc = .Item("Number") & ""
                vSumCover = .Item("SumCover")
                vCommentDoc = .Item("Comment") & ""
            End With

            ' Running total for the sum row; for example, payments of 10.50 and 4.25 give 14.75.
            vSumCoverTotal += vSumCover
            vCount += 1
            Dim lvi As ListViewItem
            lvi = Catalogue.GetNewLI(lvwPayments)

            lvi.Text = vCount.ToString
            With lvi.SubItems

                .Item("ClientName").Text = vClientName
                .Item("ClientInternalCode").Text = vClientCode
                .Item("PayerName").Text = vPayerName
                .Item("DatePayment").Text = vDatePayment.ToShortDateString
                .Item("DocumentNumber").Text = vNumberDoc
                ' A zero amount leaves the cell blank.
                If vSumCover <> 0 Then
                    ' Formats to two decimals without digit grouping, so 1234.5 becomes "1234.50".
                    .Item("SumCover").Text = FormatNumber(vSumCover, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                End If
                .Item("Comment").Text = vCommentDoc
            End With
        Next

        ' suminis elementas
        Dim lvi2 As ListViewItem
        ' The sum row is added after every payment row, in bold, with its label in the client
        ' column.
        lvi2 = Catalogue.GetNewLI(lvwPayments)
        lvi2.Font = New Drawing.Font(lvwPayments.Font.Name, lvwPayments.Font.Size, FontStyle.Bold)
        lvi2.SubItems("ClientName").Text = "Viso:"
        lvi2.SubItems("SumCover").Text = FormatNumber(vSumCoverTotal, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
    End Sub

End Class
