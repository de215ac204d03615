' A document form built on the order view, with a goods list, a storage location picker and a debt
' label. It sets up the goods list columns and shows prices and sums either in the document's
' currency or in base currency, depending on the show-in-currency menu. A goods editor dialog adds
' or changes rows, then the list, the footer and the validation are refreshed. A background worker
' builds the debt text for the saved document or the chosen addressee. InitForm starts the worker
' once; later addressee changes either start it or queue one pending request, which runs before
' any result is shown.
Imports BCBaseViews
Imports BookkeepUI
Imports DalriVan
Imports BCViews
Friend Class DocumentReturnSaleView

    Inherits TradeUI.DocumentOrderView

    ''' <summary>
    ''' Result of a debt lookup: the text and colour for lblDebt. It is passed back from the worker
    ''' through e.Result.
    ''' </summary>
    Private Structure DocumentDebtProperty

        Dim strDescription As String

        Dim Color As Color

    End Structure

    ''' <summary>
    ''' Arguments for the worker. An empty mOIDR makes GetFirmDebt report the debt of the saved
    ''' document instead of an addressee.
    ''' </summary>
    Private Structure debtParameters

        Dim mOIDR As String

        Dim dTotal As Decimal

    End Structure

    ''' <summary>
    ''' Location OIDR handed to the goods editor. It is set from the document group in
    ''' RefreshLocation, or by the user in txtSLocation.
    ''' </summary>
    Private strLocationOIDR As String

    ''' <summary>
    ''' Set when an addressee changed while the worker was busy. It tells the completion handler to
    ''' rerun the worker with paramDebtPending.
    ''' </summary>
    Private boolDebtPending As Boolean

    Private paramDebtPending As debtParameters

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The location is resolved first and the debt lookup started last. The lookup uses an empty
    ''' OIDR, so the first debt shown belongs to the document itself.
    ''' </summary>
    Protected Overrides Sub InitForm()
        RefreshLocation()
        MyBase.InitForm()
        RefreshDebtAsinch()
    End Sub

    Protected Overrides Sub prepareLvwGoods()
        lvwGoods.Items.Clear()
        lvwGoods.Columns.Clear()
        lvwGoods.AddColumn("GoodCode", "Kodas", HorizontalAlignment.Left, 89, False, "")
        ' Column values come from the converter methods below, which read other fields of the same
        ' row.
        lvwGoods.AddColumn("GoodName", "Pavadinimas", HorizontalAlignment.Left, 181, True, AddressOf Me.ColumnCoverter_GoodName)
        lvwGoods.AddColumn("MeasureCode", "Mat.vnt.", HorizontalAlignment.Left, 55, False, "")
        lvwGoods.AddColumn("AmountMeasure", "Kiekis", HorizontalAlignment.Right, 82, False, "0.######")
        lvwGoods.AddColumn("PriceSale", "Kaina", HorizontalAlignment.Right, 88, False, AddressOf Me.ColumnCoverter_Price)
        lvwGoods.AddColumn("DiscountFactor", "Nuol.%", HorizontalAlignment.Right, 60, False, "#.##")
        lvwGoods.AddColumn("SumAReturn", "Suma", HorizontalAlignment.Right, 88, False, AddressOf Me.ColumnCoverter_SumA)
        lvwGoods.AddColumn("VATFactor", "PVM.%", HorizontalAlignment.Right, 60, False, AddressOf Me.ColumnCoverter_VatFactor)
        lvwGoods.ForceColumnResize()
    End Sub

    Private Function ColumnCoverter_GoodName(ByVal Item As Object, ByVal Row As DataRow) As String
        ' Example: GoodName "Bolt" with an empty Comment gives "Bolt " and trims to "Bolt".
        Return String.Concat(Row("GoodName"), " ", Row("Comment").ToString).Trim
    End Function

    Private Function IsShowDocumentInCurrency() As Boolean
        ' Returns False only for a currency document with the menu unchecked, so documents without
        ' currency always show their own prices.
        If _DocumentUIO.IsDocumentWithCurrency AndAlso Not mnuShowInCurrency.Checked Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Function ColumnCoverter_Price(ByVal Item As Object, ByVal Row As DataRow) As String
        If IsShowDocumentInCurrency() Then
            Return String.Format("{0:0.00####}", Row("PriceSale"))
        Else
            Return String.Format("{0:0.00####}", Row("PriceReturnBaseCurrency"))
        End If
    End Function

    Private Function ColumnCoverter_SumA(ByVal Item As Object, ByVal Row As DataRow) As String
        ' The same condition as IsShowDocumentInCurrency, written inline: PriceSale-style columns
        ' unless base-currency amounts are requested.
        If Not _DocumentUIO.IsDocumentWithCurrency OrElse mnuShowInCurrency.Checked Then
            Return String.Format("{0:0.00##}", Row("SumAReturn"))
        Else
            Return String.Format("{0:0.00##}", Row("SumAReturnBaseCurrency"))
        End If
    End Function

    Private Function ColumnCoverter_VatFactor(ByVal Item As Object, ByVal Row As DataRow) As String
        ' Rows without VATFlag show an empty cell. The format rounds to a whole number, so 21
        ' gives "21" and 9.5 gives "10".
        If CBool(Row("VATFlag")) Then
            Return String.Format("{0:#0}", Row("VATFactor"))
        Else
            Return String.Empty
        End If
    End Function

    Private Sub lvwGoods_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwGoods.DragDrop
        Dim strOIDR As String = e.Data.GetData(GetType(String))
        ' Only dragged string data whose OIDR starts with this prefix opens the editor, and with
        ' no row it adds a new line.
        If Not strOIDR.StartsWith("O0000200") Then
            Exit Sub
        End If
        EditGood()
    End Sub

    Private Sub lvwGoods_ItemAdding(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwGoods.ItemAdding
        If e.Row Is Nothing Then Exit Sub
        ' AmountFlag 1 gets the Good icon; any other value gets the Service icon.
        If e.Row("AmountFlag") = 1 Then
            e.Item.ImageKey = "Good"
        Else
            e.Item.ImageKey = "Service"
        End If
    End Sub

    Private Sub lvwGoods_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwGoods.MouseDoubleClick
        If lvwGoods.SelectedItems.Count > 0 Then
            ' The item's Tag is passed to EditGood, so the dialog edits that existing row rather
            ' than adding one.
            EditGood(lvwGoods.SelectedItems(0).Tag)
        End If
    End Sub

    Private Sub RefreshLocation()
        Dim ObjectOtherGroupUIO As BCSystem2007.BCObjectUIO
        ' The group object is looked up by the prefix followed by the document's DocumentGroupID.
        ObjectOtherGroupUIO = Me.BCMainUI.GetObjectUIOtemp("O1000200" & _
                                Me.BCObjectUIO.Fields("DocumentGroupID").ToString, False)
        Try
            With txtSLocation
                ' With no group object or no LocationID, the bare prefix is used as the location
                ' OIDR.
                If ObjectOtherGroupUIO Is Nothing OrElse ObjectOtherGroupUIO.Fields.IsNull("LocationID") Then
                    strLocationOIDR = "O0001605"
                Else
                    strLocationOIDR = "O0001605" & ObjectOtherGroupUIO.Fields("LocationID").ToString
                End If
                ' Lookup errors are shown as a message and not rethrown, so form setup continues.
                .BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)
            End With
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)
        End Try
    End Sub

    Private Sub RefreshDebtAsinch()
        ' The worker is started directly here, without the IsBusy check that the addressee handler
        ' uses.
        Dim paramDebt As debtParameters
        With paramDebt
            .mOIDR = String.Empty
            .dTotal = CDec(lblTotal.Text)
        End With
        bwAsync.RunWorkerAsync(paramDebt)
    End Sub

    Public Overrides Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' As the sale and purchase cards: a paid document is not changed (the UIO's Validate), else the card's save.
        Dim RS As DalriVan.BOResultCommon = BCObjectUIO.Validate
        If RS.ErrCode = DalriVan.BOResultErrCode.OK Then MyBase.btnSave_Click(sender, e) Else BCMainUI.MessageExclamation(RS.ErrDescription)
    End Sub

    Protected Overrides Sub RefreshGoods()
        MyBase.RefreshGoods()
    End Sub

    ''' <summary>
    ''' The dialog gets the edited row (Nothing for a new one), all document rows, the object and
    ''' the location. Refreshes run only when it reports boolOK.
    ''' </summary>
    Protected Overrides Sub EditGood(Optional ByVal Row As DataRow = Nothing)
        Dim frmGood As GoodPurchaseView
        frmGood = New GoodPurchaseView
        frmGood.Row = Row
        frmGood.Rows = _DocumentUIO.GetDocumentMainTable.Rows
        frmGood.BCObjectUIO = Me.BCObjectUIO
        frmGood.strLocationOIDR = strLocationOIDR
        frmGood.ShowDialog()
        ' boolOK is read before Dispose, since the dialog's state is not used after disposal.
        Dim boolOK As Boolean = frmGood.boolOK
        frmGood.Dispose()
        If Not boolOK Then Exit Sub
        RefreshGoods()
        RefreshFooter()
        ValidateInput()
        frmGood = Nothing
    End Sub

    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        strLocationOIDR = txtSLocation.SelectedOIDR
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and builds the debt text. Any failed lookup returns the default
    ''' structure, which has no description text.
    ''' </summary>
    Private Function GetFirmDebt(ByVal params As debtParameters) As DocumentDebtProperty
        Dim strOIDR As String = String.Empty
        Dim result As DocumentDebtProperty
        Dim strDebt As String = String.Empty
        Dim strOurDebt As String = String.Empty
        Dim strDescription As String = String.Empty
        Dim boolInsertNewDocument As Integer = 0
        Dim Debt As New DocumentDebtProperty
        Dim Prepayment As Decimal = 0
        Dim Debet As Decimal = 0
        Dim Credit As Decimal = 0
        Dim credit220 As Decimal
        Dim credit240 As Decimal
        Dim debet450 As Decimal
        Dim debet460 As Decimal
        Dim Rez As Double
        Dim dTotal As Decimal
        strOIDR = params.mOIDR
        dTotal = params.dTotal
        Dim BORes As DalriVan.BOResult

        ' For an existing document with no addressee, the stored procedure-style call "GetDocDebt"
        ' gets the document OIDR and "PURCHASE". The text is set only when exactly one row comes
        ' back.
        If Not boolNew AndAlso strOIDR.Length = 0 Then
            BORes = BCObjectUIO.Properties("GetDocDebt", String.Format("'{0}','{1}'", BCObjectUIO.OIDR, "PURCHASE"))
            Dim dRows As DataRowCollection
            If BORes.ErrCode = 0 Then dRows = BORes.Ds.Tables(0).Rows Else Return result
            BORes = Nothing

            If dRows.Count = 1 Then
                Debt.strDescription = My.Resources.labelCaption_DebtByDocument & String.Format(": {0:0.00}", dRows(0)("DocDebt"))
            End If
            Debt.Color = Color.Blue
            Return Debt
        End If
        ' Addressee OIDRs shorter than 9 characters or not found give the default result.
        If strOIDR.Length < 9 Then Return result
        Dim ObjectUIO As BCSystem2007.BCObjectUIO
        ObjectUIO = BCMainUI.GetObjectUIOtemp(strOIDR, False)
        If ObjectUIO Is Nothing Then Return result
        Dim dtCompanyInfo As DataRow
        dtCompanyInfo = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo
        Dim CompanyInfoOidr As String
        ' Without an OIDR field in the company info, no lookup is attempted.
        Try
            CompanyInfoOidr = dtCompanyInfo("OIDR")
        Catch ex As Exception
            Return result
        End Try
        dtCompanyInfo = Nothing
        Dim stringFunctionName As String
        ' Choosing the query. Our own company uses GetOurDebt with its OIDR. An OIDR with this
        ' prefix uses GetFirmDebt with that OIDR. Anything else runs GetFirmDebt on the object
        ' loaded from the bare prefix with an empty argument.
        If CompanyInfoOidr = ObjectUIO.OIDR Then
            stringFunctionName = "GetOurDebt"
            Credit = 100000000
        ElseIf strOIDR.StartsWith("O0000100") Then
            stringFunctionName = "GetFirmDebt"
        Else
            stringFunctionName = "GetFirmDebt"
            Credit = 100000000
            ObjectUIO = BCMainUI.GetObjectUIOtemp("O0000100", False)
            strOIDR = String.Empty
        End If

        BORes = ObjectUIO.Properties(stringFunctionName, strOIDR)
        Dim dr0 As DataRowCollection
        If BORes.ErrCode = 0 Then dr0 = BORes.Ds.Tables(0).Rows Else Return result
        BORes = Nothing
        If dr0 IsNot Nothing Then
            ' Each row overwrites the four sums, so with several rows only the last counts.
            For Each dr As DataRow In dr0
                With dr
                    debet450 = .Item("Sum220")
                    credit240 = .Item("Sum240")
                    credit220 = .Item("Sum450")
                    debet460 = .Item("Sum460")
                End With
            Next
        End If

        ' Example: Sum240 = 120 and Sum460 = -30 give "Skola: 120.00 Lt (avansas 30.00 Lt)",
        ' because the advance is shown negated.
        If credit240 <> 0 OrElse debet460 <> 0 Then
            strDebt = "Skola: " & String.Format("{0:0.00}", credit240) & " Lt "
            If debet460 <> 0 Then
                strDebt = strDebt & "(avansas " & String.Format("{0:0.00}", -debet460) & " Lt)"
            End If
        End If
        ' Example: Sum450 = -50 shows 50.00, because credit220 is negated. The Sum220 value, when
        ' non-zero, is shown unchanged in parentheses.
        If credit220 <> 0 OrElse debet450 <> 0 Then
            strOurDebt = "Mūsų skola: " & String.Format("{0:0.00}", -credit220) & " Lt "
            If debet450 <> 0 Then
                strOurDebt = strOurDebt & "(avansas " & String.Format("{0:0.00}", debet450) & " Lt)"
            End If
        End If

        ' With neither part present, a zero debt is shown. When both are present they are joined
        ' with "; ".
        If strDebt.Length = 0 AndAlso strOurDebt.Length = 0 Then
            strDescription = "Skola: " & String.Format("{0:0.00}", 0) & " Lt "
        Else
            strDescription = strDebt
            If strOurDebt.Length <> 0 Then
                If strDescription.Length <> 0 Then strDescription = strDescription & "; "
                strDescription = strDescription & strOurDebt
            End If
        End If
        If Len(Me.BCObjectUIO.OIDR) < 9 Then Rez = CDbl(dTotal)
        Debt.Color = Color.Blue
        Debt.strDescription = strDescription
        Return Debt
    End Function

    Private Sub bwAsync_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwAsync.DoWork
        e.Result = GetFirmDebt(e.Argument)
    End Sub

    Private Sub bwAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwAsync.RunWorkerCompleted
        ' A queued request wins. The finished result belongs to an earlier selection, so it is
        ' dropped and the worker reruns with the latest parameters.
        If boolDebtPending Then
            boolDebtPending = False
            bwAsync.RunWorkerAsync(paramDebtPending)
            Exit Sub
        End If
        ' On a worker error the label is cleared rather than keeping old text.
        If e.Error IsNot Nothing OrElse e.Result Is Nothing Then
            lblDebt.Text = String.Empty
        Else
            lblDebt.Text = e.Result.strDescription
            lblDebt.ForeColor = e.Result.Color
        End If
    End Sub

    Private Sub txtAddressee_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressee.AfterSelect
        Dim paramDebt As debtParameters
        paramDebt = New debtParameters
        ' The label is cleared at once so a previous addressee's debt is not shown while the new
        ' lookup runs.
        lblDebt.Text = String.Empty
        paramDebt.mOIDR = Me.txtAddressee.SelectedOIDR
        paramDebt.dTotal = CDec(Me.lblTotal.Text)
        ' While busy, only the newest request is kept; each one overwrites any earlier pending
        ' parameters.
        If bwAsync.IsBusy Then
            paramDebtPending = paramDebt
            boolDebtPending = True
        Else
            bwAsync.RunWorkerAsync(paramDebt)
        End If
    End Sub

End Class
