''' <summary>
''' Purchase document form that sets a storage location from the user's document-group record and
''' shows the addressee's debt, which is computed on the bwAsync background worker. InitForm sets
''' the location first, then runs the base initialisation, then starts a debt run with an empty
''' OIDR. Choosing an addressee starts another run, or queues it if the worker is busy. The
''' completion handler either restarts the worker with the queued parameters or writes the result to
''' lblDebt. Saving validates the document first and checks the contract sum afterwards. Editing a
''' good hands the shared rows and strLocationOIDR to GoodPurchaseView.
''' </summary>
Friend Class DocumentPurchaseView

    ''' <summary>
    ''' Result that GetFirmDebt hands back through e.Result; the completion handler copies it into
    ''' lblDebt.
    ''' </summary>
    Private Structure DocumentDebtProperty
        Dim strDescription As String
        Dim Color As System.Drawing.Color
    End Structure

    ''' <summary>
    ''' Worker argument: an empty mOIDR with a saved document asks for the document's own debt,
    ''' otherwise it is the addressee OIDR.
    ''' </summary>
    Private Structure debtParameters
        Dim mOIDR As String
        Dim dTotal As Decimal 'documento suma
    End Structure

    ''' <summary>
    ''' Built by RefreshLocation and replaced by txtSLocation selection; EditGood passes it to each
    ''' good dialog.
    ''' </summary>
    Private strLocationOIDR As String

    ''' <summary>
    ''' Set when an addressee is chosen while the worker is busy; each new selection overwrites
    ''' pendingDebtParams, so only the latest one is kept.
    ''' </summary>
    Private blnDebtPending As Boolean
    Private pendingDebtParams As debtParameters

    Protected Overrides Sub InitForm()
        Me.RefreshLocation()

        MyBase.InitForm()

        ' Runs with an empty OIDR, so for an unsaved document GetFirmDebt returns without text.
        Me.RefreshDebtAsinch()
    End Sub

    Private Sub RefreshLocation()
        'užkraunam ir nusistatom sandėlį pagal naudotoją
        Dim objectUIOUser As BCSystem2007.BCObjectUIO = Me.BCMainUI.GetObjectUIOtemp("O1000200" & _
                                                                                 Me.BCObjectUIO.Fields("DocumentGroupID").ToString, _
                                                                                 False)

        Try
            With Me.txtSLocation
                ' With no user record or no LocationID, the bare prefix is used as the location
                ' OIDR.
                If objectUIOUser Is Nothing OrElse objectUIOUser.Fields.IsNull("LocationID") Then
                    Me.strLocationOIDR = "O0001605"
                Else
                    Me.strLocationOIDR = "O0001605" & objectUIOUser.Fields("LocationID").ToString
                End If

                .BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(Me.strLocationOIDR, _
                                                            False)
            End With

        Catch ex As Exception
            ' strLocationOIDR keeps whatever was assigned before the failure.
            BCMainUI.MessageError(ex.Message)
        End Try
    End Sub

    Private Sub RefreshDebtAsinch()
        Dim params As New debtParameters
        params.mOIDR = String.Empty
        ' lblTotal must hold text that CDec can convert, or this throws before the worker starts.
        params.dTotal = CDec(Me.lblTotal.Text)
        ' Started without an IsBusy check, unlike txtAddressee_AfterSelect; RunWorkerAsync throws
        ' if the worker is already running.
        Me.bwAsync.RunWorkerAsync(params)
    End Sub

    'Registruoja dokumentą
    Public Overrides Sub btnSave_Click(ByVal sender As Object, _
                                       ByVal e As System.EventArgs)
        Dim boResult As DalriVan.BOResultCommon

        boResult = Me.BCObjectUIO.Validate

        ' A failed validation stops before anything is saved.
        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boResult.ErrDescription)
            Exit Sub
        End If

        MyBase.btnSave_Click(Nothing, Nothing)

        ' Runs after the base save, so a contract-sum problem is reported but does not prevent or
        ' undo the save.
        boResult = CType(Me.BCObjectUIO, DocumentsUIO).CheckContractSum

        ' A Warning code is shown as an exclamation; any other non-zero code is shown as an error.
        If boResult.ErrCode = DalriVan.BOResultErrCode.Warning Then
            BCMainUI.MessageExclamation(boResult.ErrDescription)
        ElseIf boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
        End If
    End Sub

    Protected Overrides Sub RefreshGoods()
        MyBase.RefreshGoods()
    End Sub

    Protected Overrides Sub EditGood(Optional ByVal Row As System.Data.DataRow = Nothing)
        Dim fGood As GoodPurchaseView

        fGood = New GoodPurchaseView
        ' The dialog gets the document's main table rows and the same object, so its edits act on
        ' this document's data.
        fGood.Row = Row
        fGood.Rows = Me._DocumentUIO.GetDocumentMainTable.Rows
        fGood.BCObjectUIO = Me.BCObjectUIO
        fGood.strLocationOIDR = Me.strLocationOIDR

        Dim Result As Windows.Forms.DialogResult = fGood.ShowDialog
        ' Result is already captured, so disposing the dialog here is safe for the check that
        ' follows.
        fGood.Dispose()
        If Result <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Only after OK: totals are recalculated first so that the grid, footer and validation see
        ' the new values.
        Me._DocumentUIO.ReCalculateAdditionalValues()

        Me.RefreshGoods()

        Me.RefreshFooter()

        Me.ValidateInput()
    End Sub

    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        Me.strLocationOIDR = Me.txtSLocation.SelectedOIDR
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Every early Exit Function returns a default structure with a
    ''' Nothing description, which clears lblDebt.
    ''' </summary>
    Private Function GetFirmDebt(ByVal params As debtParameters) As DocumentDebtProperty
        Dim strDebt As String = String.Empty
        Dim strOurDebt As String = String.Empty
        Dim strSum As String = String.Empty

        Dim currDebt As Decimal

        'kontrolinis skolos taškas
        Dim debtCtrlPoint As Decimal

        Dim boResult As DalriVan.BOResult

        Dim rowCurr As DataRow
        'debitas, kreditas, debitasPaGrazinimo, kreditasPaGrazinimo
        Dim sum220 As Decimal
        Dim sum240 As Decimal
        Dim sum450 As Decimal
        Dim sum460 As Decimal

        Dim mOIDR As String
        Dim dTotal As Decimal
        Dim rowsDebt As DataRowCollection

        Dim objectBCDiapazonDebt As BCSystem2007.BCObjectUIO
        Dim predeterminedFirm As String

        Dim decDebtStartValue As Decimal

        Dim dblTimeEnd As Double

        Dim result As DocumentDebtProperty

        'Staging variables
        Dim ourCompanyOIDR As String
        Dim ourCompanyRow As DataRow

        result = New DocumentDebtProperty
        decDebtStartValue = New Decimal
        currDebt = New Decimal
        debtCtrlPoint = New Decimal

        mOIDR = params.mOIDR
        dTotal = params.dTotal

        ' A saved document with no addressee gets the per-document debt from GetDocDebt, called
        ' with the quoted OIDR and "PURCHASE".
        If Me.boolNew = False AndAlso mOIDR.Length = 0 Then
            Dim documentObjectUIO As BCSystem2007.BCObjectUIO

            documentObjectUIO = Me.BCObjectUIO
            boResult = documentObjectUIO.Properties("GetDocDebt", _
                                            String.Format("'{0}','{1}'", _
                                                          documentObjectUIO.OIDR, _
                                                          "PURCHASE"))

            If boResult.ErrCode = 0 Then
                rowsDebt = boResult.Ds.Tables(0).Rows
            Else
                Exit Function
            End If

            boResult = Nothing

            ' Text is produced only when exactly one row comes back; otherwise the description
            ' stays Nothing.
            If rowsDebt.Count = 1 Then
                result.strDescription = My.Resources.labelCaption_DebtByDocument & String.Format(": {0:0.00}", _
                                                                                                   rowsDebt(0).Item("DocDebt"))
            End If
            result.Color = Drawing.Color.Blue
            Return result
        End If


        If mOIDR.Length < 9 Then Exit Function

        objectBCDiapazonDebt = Me.BCMainUI.GetObjectUIOtemp(mOIDR, False)

        If objectBCDiapazonDebt Is Nothing Then Exit Function

        'our company
        ourCompanyRow = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo
        Try
            ourCompanyOIDR = CType(ourCompanyRow("OIDR"), String)
        Catch ex As Exception
            Exit Function
        End Try

        ' Three cases: our company uses GetOurDebt with mOIDR; an OIDR starting with "O0000100"
        ' uses GetFirmDebt on that object; any other OIDR queries the "O0000100" object with an
        ' empty argument.
        If ourCompanyOIDR = objectBCDiapazonDebt.OIDR Then
            predeterminedFirm = "GetOurDebt"
            decDebtStartValue = 100000000
        Else
            If mOIDR.StartsWith("O0000100") Then
                predeterminedFirm = "GetFirmDebt"
            Else
                predeterminedFirm = "GetFirmDebt"
                decDebtStartValue = 100000000
                objectBCDiapazonDebt = Me.BCMainUI.GetObjectUIOtemp("O0000100", False)
                mOIDR = String.Empty
            End If

        End If

        boResult = objectBCDiapazonDebt.Properties(predeterminedFirm, _
                                                    mOIDR)

        If boResult.ErrCode = 0 Then
            rowsDebt = boResult.Ds.Tables(0).Rows
        Else
            Exit Function
        End If

        boResult = Nothing

        If Not rowsDebt Is Nothing Then
            ' Each row overwrites the four sums, so only the last row's values are used.
            For Each rowCurr In rowsDebt
                With rowCurr
                    sum220 = CDec(.Item("Sum220"))
                    sum240 = CDec(.Item("Sum240"))
                    sum450 = CDec(.Item("Sum450"))
                    sum460 = CDec(.Item("Sum460"))
                End With
            Next
        End If

        ' Example: sum240 = 150.5 and sum460 = -20 give "Skola: 150.50 Lt (avansas 20.00 Lt)".
        If sum240 <> 0 OrElse sum460 <> 0 Then
            strDebt = "Skola: " & String.Format("{0:0.00}", sum240) & " Lt "
            If sum460 <> 0 Then
                strDebt = strDebt & "(avansas " & String.Format("{0:0.00}", -sum460) & " Lt)"
            End If
        End If

        If sum450 <> 0 OrElse sum220 <> 0 Then
            ' The sign of sum450 is flipped, so sum450 = -80 shows "Mūsų skola: 80.00 Lt ".
            strOurDebt = "Mūsų skola: " & String.Format("{0:0.00}", -sum450) & " Lt "
            If sum220 <> 0 Then
                strOurDebt = strOurDebt & "(avansas " & String.Format("{0:0.00}", sum220) & " Lt)"
            End If
        End If

        ' Both parts empty gives a zero debt line; if both are present they are joined with "; ".
        If strDebt.Length = 0 AndAlso strOurDebt.Length = 0 Then
            strSum = "Skola: " & String.Format("{0:0.00}", 0) & " Lt "
        Else
            strSum = strDebt
            If strOurDebt.Length <> 0 Then
                If strSum.Length <> 0 Then
                    strSum = strSum & "; "
                End If
                strSum = strSum & strOurDebt
            End If
        End If

        If Len(Me.BCObjectUIO.OIDR) < 9 Then
            dblTimeEnd = dTotal
        End If

        result.Color = Drawing.Color.Blue
        result.strDescription = strSum
        Return result
    End Function

    Private Sub bwAsync_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwAsync.DoWork
        ' An exception thrown here reaches the completion handler as e.Error.
        e.Result = GetFirmDebt(CType(e.Argument, debtParameters))
    End Sub

    Private Sub bwAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwAsync.RunWorkerCompleted
        ' When a request is queued, this result is thrown away and the worker restarts, so the
        ' label ends up showing the latest addressee.
        If Me.blnDebtPending Then
            Me.blnDebtPending = False
            Me.bwAsync.RunWorkerAsync(Me.pendingDebtParams)
            Exit Sub
        End If

        ' On error the label is cleared and its colour is left unchanged.
        If e.Error IsNot Nothing OrElse e.Result Is Nothing Then
            Me.lblDebt.Text = String.Empty
        Else
            Me.lblDebt.Text = e.Result.strDescription
            Me.lblDebt.ForeColor = e.Result.Color
        End If

    End Sub

    Private Sub txtAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressee.AfterSelect
        Dim parameters As debtParameters

        parameters = New debtParameters

        ' Clearing the label at once stops the previous addressee's debt from showing while the
        ' new one is computed.
        lblDebt.Text = String.Empty
        parameters.mOIDR = Me.txtAddressee.SelectedOIDR
        parameters.dTotal = CDec(Me.lblTotal.Text)
        If bwAsync.IsBusy Then
            Me.pendingDebtParams = parameters
            Me.blnDebtPending = True
        Else
            bwAsync.RunWorkerAsync(parameters)
        End If
    End Sub

End Class
