' Sale document form built on the offer form: it binds the location field, lets the user edit sale
' lines and shows the buyer's debt in lblDebt. InitForm picks a location object from the document
' group's LocationID, runs the base initialisation, then starts bwAsync for the document's own
' debt. Choosing an addressee starts another lookup. If the worker is busy, the request is parked
' in pendingDebtParams and started from the completion handler. GetFirmDebt runs on the worker
' thread and returns text plus a colour, which only the completion handler writes to the label.
Imports BCSystem2007

Friend Class frmDocumentSale
    Inherits frmDocumentOffer

    ''' <summary>
    ''' Location OIDR chosen in InitForm and passed to the line editor, so the line dialogs use the
    ''' same location as txtSLocation.
    ''' </summary>
    Private strLocationOIDR As String

    Protected Overrides Sub InitForm()
        'finan. atskaitomybes vieta susietas su padaliniu
        'determinavus padalinio sandelio susietus su padaliniu vietom
        Dim objectuio As BCObjectUIO = BCMainUI.GetObjectUIOtemp("O1000200" & Me.BCObjectUIO.Fields("DocumentGroupID").ToString, False)
        Try
            With txtSLocation
                ' With no group object or no LocationID, the bare prefix is used; LocationID 7
                ' would give "O00016057".
                If objectuio Is Nothing OrElse objectuio.Fields.IsNull("LocationID") Then
                    strLocationOIDR = "O0001605"
                Else
                    strLocationOIDR = "O0001605" & objectuio.Fields("LocationID").ToString
                End If
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)
            End With
        Catch ex As Exception
            ' A failure here is only reported, so the base InitForm and the debt lookup still run.
            BCMainUI.MessageError(ex.Message)
        End Try
        MyBase.InitForm()

        'apskaiciuojama Skola
        Dim Params As debtParameters
        ' An empty mOIDR sends an existing document to the per-document "GetDocDebt" branch; for a
        ' new document it gives an empty result.
        Params.mOIDR = String.Empty
        ' The total is read here on the UI thread because the worker must not touch controls, so
        ' lblTotal must already hold numeric text.
        Params.dTotal = CDec(lblTotal.Text)
        ' RunWorkerAsync throws if the worker is still busy; an addressee picked meanwhile waits
        ' for it to complete.
        bwAsync.RunWorkerAsync(Params)
    End Sub

    Protected Overrides Sub EditGood(Optional ByVal Row As System.Data.DataRow = Nothing)
        ' The line editor works directly on the "Sales" table rows of the shared object; Row is
        ' Nothing when a new line is added.
        Dim f As New frmEditGoodSale
        f.Row = Row
        f.Rows = BCObjectUIO.Ds.Tables("Sales").Rows
        f.BCObjectUIO = BCObjectUIO
        f.strLocationOIDR = strLocationOIDR
        f.tblCurrency = tblCurrency
        f.ShowDialog()
        ' boolOK is read before Dispose, and the grid, footer and validation refresh only after a
        ' confirmed edit.
        Dim bOK As Boolean = f.boolOK
        f.Dispose()
        If Not bOK Then Exit Sub
        RefreshGoods()
        RefreshFooter()
        ValidateInput()
        f = Nothing
    End Sub

    ''' <summary>
    ''' Result of a debt lookup: the label text and the colour to show it in.
    ''' </summary>
    Private Structure DocumentDebtProperty
        Dim strDescription As String
        Dim Color As System.Drawing.Color
    End Structure

    Private Sub mnuShowPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowPayments.Click
        Dim fFormsPayments As New TradeUI.frmPayments
        ' The wait cursor is set before the payments dialog opens and reset after it closes.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        With fFormsPayments
            .BCObjectUIO = Me.BCObjectUIO
            .ShowDialog()
        End With
        fFormsPayments.Dispose()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Structure debtParameters
        Dim mOIDR As String
        Dim dTotal As Decimal
    End Structure

    ''' <summary>
    ''' One-slot queue: a later addressee selection overwrites an earlier one still waiting, so only
    ''' the latest is computed.
    ''' </summary>
    Private pendingDebtParams As debtParameters
    Private boolDebtPending As Boolean

    ''' <summary>
    ''' Runs on the worker thread. An early Exit Function returns the default structure: no text and
    ''' an empty colour.
    ''' </summary>
    Private Function GetFirmDebt(ByVal params As debtParameters) As DocumentDebtProperty
        Dim strFirmMessage As String = String.Empty
        Dim strErrorMessage As String = String.Empty
        Dim strDesc As String = String.Empty
        Dim FirmDebt As DocumentDebtProperty
        Dim Limit As Decimal = 0
        Dim Debt As Decimal = 0
        Dim LimitTerm As Decimal = 0
        Dim LimitDays As Integer = 0
        Dim dblParentDebt As Double
        Dim OurDebt As Decimal = 0
        Dim FirmDebit, FirmCredit, FirmCredit1 As Decimal
        Dim mOIDR As String = params.mOIDR
        Dim dTotal As Decimal = params.dTotal
        Dim tblCount As DataRowCollection
        Dim row As DataRow
        If Not boolNew AndAlso mOIDR.Length = 0 Then
            With BCObjectUIO.Properties("GetDocDebt", String.Format("'{0}','{1}'", Me.BCObjectUIO.OIDR, "SALE"))
                If .ErrCode = 0 Then
                    tblCount = .Ds.Tables(0).Rows
                Else
                    Exit Function
                End If
            End With
            ' Text is set only when exactly one row comes back, but the colour is blue in every
            ' case.
            If tblCount.Count = 1 Then
                FirmDebt.strDescription = My.Resources.labelCaptionDebtByDocument & String.Format(": {0:0.00}", tblCount(0)("DocDebt"))
            End If
            FirmDebt.Color = Color.Blue
            Return FirmDebt
        End If
        ' OIDRs shorter than 9 characters, including the empty string for new documents, are not
        ' looked up.
        If mOIDR.Length < 9 Then Exit Function
        Dim objectUIOFirm As BCObjectUIO = BCMainUI.GetObjectUIOtemp(mOIDR, False)

        If objectUIOFirm Is Nothing Then Exit Function

        Dim strFirmOIDR As String
        Dim strFirmMethod As String

        Dim CompanyInfo As DataRow = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo
        Try
            strFirmOIDR = CompanyInfo("OIDR")
        Catch ex As Exception
            Exit Function
        End Try
        CompanyInfo = Nothing

        ' Own company uses "GetOurDebt" with a very large limit. Other addressees query the
        ' "O0000100" object with an empty argument, and the limit is replaced by the row's Limit.
        If strFirmOIDR = objectUIOFirm.OIDR Then
            strFirmMethod = "GetOurDebt"
            Limit = 100000000
        ElseIf (mOIDR.StartsWith("O0000100")) Then
            strFirmMethod = "GetFirmDebt"
        Else
            strFirmMethod = "GetFirmDebt"
            Limit = 100000000
            objectUIOFirm = BCMainUI.GetObjectUIOtemp("O0000100", False)
            mOIDR = String.Empty
        End If
        With objectUIOFirm.Properties(strFirmMethod, mOIDR)
            If .ErrCode = 0 Then
                tblCount = .Ds.Tables(0).Rows
            Else
                Exit Function
            End If
        End With

        If Not tblCount Is Nothing Then
            ' Each row overwrites the totals, so only the last row counts.
            For Each row In tblCount
                With row
                    FirmDebit = CDec(.Item("Sum220"))
                    FirmCredit = CDec(.Item("Sum240"))
                    OurDebt = CDec(.Item("Sum450"))
                    FirmCredit1 = CDec(.Item("Sum460"))

                    ' Debt owed to us is Sum240 plus Sum460, the part used in the limit checks.
                    Debt = FirmCredit + FirmCredit1

                    If strFirmMethod <> "GetOurDebt" Then
                        Limit = .Item("Limit")
                        LimitTerm = .Item("LimitTerm")
                        LimitDays = .Item("LimitDays")
                    End If
                End With
            Next
        End If
        If (FirmCredit <> 0) OrElse (FirmCredit1 <> 0) Then
            strErrorMessage = "Skola: " & String.Format("{0:0.00}", FirmCredit) & " Lt "
            If FirmCredit1 <> 0 Then
                ' Sum460 is shown negated as the advance amount.
                strErrorMessage = strErrorMessage & "(avansas " & String.Format("{0:0.00}", -FirmCredit1) & " Lt)"
            End If
        End If

        If (OurDebt <> 0) OrElse (FirmDebit <> 0) Then
            strFirmMessage = "Mūsų skola: " & String.Format("{0:0.00}", -OurDebt) & " Lt "
            If FirmDebit <> 0 Then
                strFirmMessage = strFirmMessage & "(avansas " & String.Format("{0:0.00}", FirmDebit) & " Lt)"
            End If
        End If

        ' With all four sums zero, the text is "Skola: 0.00 Lt ". Otherwise the firm part and our
        ' part are joined with "; ".
        If strFirmMessage.Length = 0 AndAlso strErrorMessage.Length = 0 Then
            strDesc = "Skola: " & String.Format("{0:0.00}", 0) & " Lt "
        Else
            strDesc = strErrorMessage
            If strFirmMessage.Length <> 0 Then
                If strDesc.Length <> 0 Then strDesc = strDesc & "; "
                strDesc = strDesc & strFirmMessage
            End If
        End If
        ' The document total adds to the checked debt only while this document's OIDR is shorter
        ' than 9 characters.
        If Len(Me.BCObjectUIO.OIDR) < 9 Then dblParentDebt = CDbl(dTotal)

        ' And binds tighter than Or, so SALE checks limit or overdue term, and OFFER checks the
        ' limit alone. Example: Limit 1000, Debt 800, total 300 on SALE gives 1000 < 1100, so red
        ' with the limit note.
        If (Limit < Debt + dblParentDebt Or LimitTerm > 0 And Debt > 0) And BCObjectUIO.OType = "SALE" Or _
        Limit < Debt And BCObjectUIO.OType = "OFFER" Then
            If Limit < Debt + dblParentDebt Then
                strDesc = strDesc & "(Viršytas kredito apribojimas !," & CStr(Limit) & ")"
            End If
            If LimitTerm > 0 And Debt > 0 Then
                strDesc = strDesc & "(" _
                    & FormatNumber(LimitTerm, 2, TriState.False, TriState.False, TriState.False) & "Lt.  Viršytas kredito terminas ! )"
            End If
            FirmDebt.Color = Color.Red
            FirmDebt.strDescription = strDesc
            Return FirmDebt
        Else
            FirmDebt.Color = Color.Blue
            FirmDebt.strDescription = strDesc
            Return FirmDebt
        End If
    End Function

    Private Sub bwAsync_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwAsync.DoWork
        ' e.Result receives a boxed structure, so it is not Nothing unless an exception occurred.
        e.Result = GetFirmDebt(e.Argument)
    End Sub

    Private Sub bwAsync_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwAsync.RunWorkerCompleted
        ' A parked request discards this result and restarts with the newest parameters; the
        ' worker is no longer busy here.
        If boolDebtPending Then
            boolDebtPending = False
            bwAsync.RunWorkerAsync(pendingDebtParams)
            Exit Sub
        End If
        If e.Error IsNot Nothing OrElse e.Result Is Nothing Then
            lblDebt.Text = String.Empty
        Else
            lblDebt.Text = e.Result.strDescription
            lblDebt.ForeColor = e.Result.Color
        End If
    End Sub

    Private Sub txtAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressee.AfterSelect
        Dim params As New debtParameters
        ' The old figure is cleared at once so it is not shown against the new addressee.
        lblDebt.Text = String.Empty
        params.mOIDR = txtAddressee.SelectedOIDR
        params.dTotal = CDec(lblTotal.Text)
        If bwAsync.IsBusy Then
            pendingDebtParams = params
            boolDebtPending = True
        Else
            bwAsync.RunWorkerAsync(params)
        End If
    End Sub

    Private Sub mnuBROperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBROperation.Click
        ' The wait cursor covers the modal operation window.
        SetCursorWait()
        CType(BCObjectUIO, DocumentsUIO)(False).ShowBROperModal(True)
        SetCursorDefault()

    End Sub

    Private Sub mnuDocument_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocument.Opening
        ' The operation menu is enabled only when boolNew is false.
        mnuBROperation.Enabled = Not boolNew

    End Sub

End Class
