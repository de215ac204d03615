' Purchase-document form built on the order form. It lists purchase lines, keeps a stock location
' identifier for the line editor, and shows debt text that a BackgroundWorker computes. InitForm
' resolves the location first, runs the base initialisation, and then starts a debt query for the
' document itself. Picking an addressee starts a query for that partner. If the worker is busy,
' the request is stored and started when the running query completes, so only the newest request
' updates lblDebt. GetFirmDebt runs on the worker thread, and the completion handler applies its
' text and colour on the UI thread.
Imports BCSystem2007

Friend Class frmDocumentPurchase
    Inherits TradeUI.frmDocumentOrder
    ''' <summary>
    ''' Result of one debt query: the text and colour that the completion handler copies into
    ''' lblDebt.
    ''' </summary>
    Private Structure DocumentDebtProperty
        Public strDescription As String
        Public Color As System.Drawing.Color
    End Structure
    ''' <summary>
    ''' Stock location identifier handed to the line editor. It is set from the document group at
    ''' init, or later by a pick in txtSLocation.
    ''' </summary>
    Private strLocationOIDR As String

    ''' <summary>
    ''' The debt query runs last and reads lblTotal.Text, so it sees whatever the base
    ''' initialisation has put there.
    ''' </summary>
    Protected Overrides Sub InitForm()
        RefreshLocation()
        MyBase.InitForm()
        RefreshDebtAsinch()
    End Sub
    Private Sub RefreshLocation()
        ' The group object is found by appending the document group ID to a fixed prefix. If that
        ' object is missing or its LocationID is null, the bare location prefix is used.
        Dim oNVIs As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O1000200" & BCObjectUIO.Fields("DocumentGroupID").ToString, False)
        Try
            With txtSLocation
                If oNVIs Is Nothing OrElse oNVIs.Fields.IsNull("LocationID") Then
                    strLocationOIDR = "O0001605"
                Else
                    strLocationOIDR = "O0001605" & oNVIs.Fields("LocationID").ToString
                End If
                ' The location control gets the object for the resolved identifier. Any exception
                ' is shown as an error message instead of stopping form initialisation.
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)
            End With
        Catch ex As System.Exception
            BCMainUI.MessageError(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Arguments for a debt query. An empty mOIDR asks for the current document's debt, and a
    ''' partner identifier asks for that partner's balance.
    ''' </summary>
    Private Structure debtParameters
        Public mOIDR As String
        Public dTotal As Decimal
    End Structure
    ''' <summary>
    ''' Set when an addressee is picked while the worker is busy. ofPendingDebt keeps only the
    ''' latest such request, and earlier ones are overwritten.
    ''' </summary>
    Private boolDebtPending As Boolean
    Private ofPendingDebt As debtParameters

    Private Sub RefreshDebtAsinch()
        Dim ofParams As New debtParameters
        ofParams.mOIDR = String.Empty
        ' CDec throws if the label text cannot be read as a decimal.
        ofParams.dTotal = CDec(lblTotal.Text)
        bwAsync.RunWorkerAsync(ofParams)
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the Purchases table, skipping deleted rows, and tags each item with
    ''' its DataRow. Totals are summed unrounded and rounded to two places only at the end, so 1.004
    ''' + 1.004 gives 2.01 rather than 2.00.
    ''' </summary>
    Protected Overrides Sub RefreshGoods()
        ClearTotalSums()
        Dim mDT As DataTable = BCObjectUIO.Ds.Tables("Purchases")
        Dim mLI As ListViewItem
        Dim mDR As DataRow
        lvwGoods.BeginUpdate()
        lvwGoods.Items.Clear()
        For Each mDR In mDT.Rows
            If mDR.RowState <> DataRowState.Deleted Then
                mLI = lvwGoods.Items.Add(mDR("GoodCode").ToString)
                mLI.Tag = mDR
                With mLI.SubItems
                    .Add(mDR("GoodName").ToString & " " & mDR("Comment").ToString)
                    .Add(mDR("MeasureCode").ToString)
                    ' Amount shows up to six decimals without trailing zeros and price at least
                    ' two. Discount and VAT use "##", so a zero factor shows as an empty cell.
                    .Add(String.Format("{0:0.######}", mDR("AmountMeasure")))
                    .Add(String.Format("{0:0.00####}", mDR("Price")))
                    .Add(String.Format("{0:##}", mDR("DiscountFactor")))
                    .Add(String.Format("{0:0.00}", mDR("SumA")))
                    .Add(String.Format("{0:##}", mDR("VatFactor")))
                    With mDR
                        SumTotal += .Item("SumA")
                        ' The column name is spelled SumWitoutDiscount, matching the table.
                        SumWithoutDiscount += .Item("SumWitoutDiscount")
                        VATTotal += .Item("Vat")
                    End With
                End With
            End If
        Next
        lvwGoods.EndUpdate()
        SumTotal = BCFunctions.Round(SumTotal, 2)
        SumWithoutDiscount = BCFunctions.Round(SumWithoutDiscount, 2)
        VATTotal = BCFunctions.Round(VATTotal, 2)
    End Sub
    ''' <summary>
    ''' Opens the line editor modally with the same document object and location; a Nothing Row
    ''' means a new line. The list, footer and validation are refreshed only when the editor sets
    ''' boolOK.
    ''' </summary>
    Protected Overrides Sub EditGood(Optional ByVal Row As DataRow = Nothing)
        Dim frmEditGood As New frmEditGoodPurchase
        frmEditGood.Row = Row
        frmEditGood.Rows = mvarDocumentUIO.GetDocumentMainTable.Rows
        frmEditGood.BCObjectUIO = BCObjectUIO
        frmEditGood.strLocationOIDR = Me.strLocationOIDR
        frmEditGood.ShowDialog()
        If frmEditGood.boolOK Then
            RefreshGoods()
            RefreshFooter()
            ValidateInput()
        End If
        frmEditGood.Dispose()
        frmEditGood = Nothing
    End Sub

    ''' <summary>
    ''' A manual pick overrides the location taken from the document group and is passed to later
    ''' EditGood calls.
    ''' </summary>
    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        strLocationOIDR = txtSLocation.SelectedOIDR
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Each early Exit Function returns the default structure, with no
    ''' description and an empty colour, which the completion handler shows as an empty label.
    ''' </summary>
    Private Function GetFirmDebt(ByVal params As debtParameters) As DocumentDebtProperty
        Dim strDesc As String = String.Empty
        Dim iCodeDNVS As Integer = 0
        Dim strPrm1 As String = String.Empty
        Dim strPrm2 As String = String.Empty

        Dim mOIDR As String
        Dim mdTotal As Decimal
        Dim aDebt As Double
        Dim dDebtLimit As Decimal
        Dim ofDebt As DocumentDebtProperty
        Dim dSum220 As Decimal, _
            dSum240 As Decimal, _
            dSum450 As Decimal, _
            dSum460 As Decimal
        mOIDR = params.mOIDR
        mdTotal = params.dTotal
        Dim sFunctionName As String
        ' Reached from InitForm for a saved document. The query uses this document's OIDR and
        ' "PURCHASE", and a row count other than one leaves the description empty while still
        ' returning blue.
        If Not boolNew AndAlso mOIDR.Length = 0 Then
            Dim result As DalriVan.BOResult = _
                BCObjectUIO.Properties("GetDocDebt", String.Format("'{0}','{1}'", BCObjectUIO.OIDR, "PURCHASE"))
            Dim drc As DataRowCollection
            If result.ErrCode = 0 Then _
                drc = result.Ds.Tables(0).Rows Else Exit Function
            If drc.Count = 1 Then
                ofDebt.strDescription = My.Resources.labelCaptionDebtByDocument & String.Format(": {0:0.00}", drc(0)("DocDebt"))
            End If
            ofDebt.Color = System.Drawing.Color.Blue
            Return ofDebt
        End If
        ' Identifiers shorter than nine characters, including the empty one used for new
        ' documents, produce no debt text.
        If mOIDR.Length < 9 Then Exit Function
        Dim oPartnerUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(mOIDR, False)
        If oPartnerUIO Is Nothing Then Exit Function
        Dim oInfoRow As DataRow = BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo
        Dim strCodeForm As String
        Try
            strCodeForm = oInfoRow("OIDR")
        Catch ex As System.Exception
            Exit Function
        End Try
        ' Our own company queries GetOurDebt. Identifiers with the shown prefix query GetFirmDebt
        ' on the partner itself. Any other partner queries GetFirmDebt on the prefix object with
        ' an empty argument.
        If strCodeForm = oPartnerUIO.OIDR Then
            sFunctionName = "GetOurDebt"
            dDebtLimit = 100000000D
        ElseIf mOIDR.StartsWith("O0000100") Then
            sFunctionName = "GetFirmDebt"
        Else
            sFunctionName = "GetFirmDebt"
            dDebtLimit = 100000000D
            oPartnerUIO = BCMainUI.GetObjectUIOtemp("O0000100", False)
            mOIDR = String.Empty
        End If
        Dim result1 As DalriVan.BOResult = _
            oPartnerUIO.Properties(sFunctionName, mOIDR)
        Dim drc1 As DataRowCollection
        If result1.ErrCode = 0 Then _
            drc1 = result1.Ds.Tables(0).Rows Else Exit Function
        If Not drc1 Is Nothing Then
            ' With several rows the last row's sums win, and with no rows all four sums stay zero.
            For Each row1 As DataRow In drc1
                With row1
                    dSum220 = .Item("Sum220")
                    dSum240 = .Item("Sum240")
                    dSum450 = .Item("Sum450")
                    dSum460 = .Item("Sum460")
                End With
            Next
        End If
        ' Sum240 is the partner's debt, with Sum460 sign-flipped as its advance. Sum240 = 150 and
        ' Sum460 = -20 give "Skola: 150.00 Lt (avansas 20.00 Lt)", with the decimal separator
        ' following the current culture.
        If dSum240 <> 0 OrElse dSum460 <> 0 Then
            strPrm1 = "Skola: " & String.Format("{0:0.00}", dSum240) & " Lt "
            If dSum460 <> 0 Then
                strPrm1 = strPrm1 & "(avansas " & String.Format("{0:0.00}", -dSum460) & " Lt)"
            End If
        End If
        ' Our side is shown the same way: Sum450 sign-flipped as the debt and Sum220 as the
        ' advance.
        If dSum450 <> 0 OrElse dSum220 <> 0 Then
            strPrm2 = "Mūsų skola: " & String.Format("{0:0.00}", -dSum450) & " Lt "
            If dSum220 <> 0 Then
                strPrm2 = strPrm2 & "(avansas " & String.Format("{0:0.00}", dSum220) & " Lt)"
            End If
        End If
        ' When all four sums are zero, a zero balance is shown. Otherwise the two parts are joined
        ' with "; " whenever both exist.
        If strPrm1.Length = 0 AndAlso strPrm2.Length = 0 Then
            strDesc = "Skola: " & String.Format("{0:0.00}", 0) & " Lt "
        Else
            strDesc = strPrm1
            If strPrm2.Length <> 0 Then
                If strDesc.Length <> 0 Then strDesc &= "; "
                strDesc &= strPrm2
            End If
        End If

        If Len(BCObjectUIO.OIDR) < 9 Then
            aDebt = mdTotal
        End If
        ofDebt.Color = System.Drawing.Color.Blue
        ofDebt.strDescription = strDesc
        Return ofDebt
    End Function

    Private Sub bwAsync_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwAsync.DoWork
        e.Result = Me.GetFirmDebt(CType(e.Argument, debtParameters))
    End Sub

    ''' <summary>
    ''' A pending request discards this result and restarts the worker with the newest parameters.
    ''' The restart is allowed here because the worker is no longer busy once this handler runs.
    ''' </summary>
    Private Sub bwAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwAsync.RunWorkerCompleted
        If boolDebtPending Then
            boolDebtPending = False
            bwAsync.RunWorkerAsync(ofPendingDebt)
            Exit Sub
        End If
        If e.Error IsNot Nothing OrElse e.Result Is Nothing Then
            lblDebt.Text = String.Empty
        Else
            lblDebt.Text = e.Result.strDescription
            lblDebt.ForeColor = e.Result.Color
        End If
    End Sub

    ''' <summary>
    ''' The label is cleared at once, so the previous partner's debt is not shown while the new
    ''' query runs.
    ''' </summary>
    Private Sub txtAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressee.AfterSelect
        Dim ofParams As New debtParameters
        lblDebt.Text = String.Empty
        ofParams.mOIDR = txtAddressee.SelectedOIDR
        ofParams.dTotal = CDec(lblTotal.Text)
        If bwAsync.IsBusy Then
            ofPendingDebt = ofParams
            boolDebtPending = True
        Else
            bwAsync.RunWorkerAsync(ofParams)
        End If
    End Sub

    Private Sub mnuBROperation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBROperation.Click
        CType(BCObjectUIO, DocumentsUIO)(False).ShowBROperModal(True)
    End Sub

    Private Sub mnuDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        ' The operation menu item is enabled only for documents that are not new.
        mnuBROperation.Enabled = Not boolNew
    End Sub
End Class
