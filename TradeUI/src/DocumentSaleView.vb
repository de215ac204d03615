''' <summary>
''' Extends a sale document form. On init it binds the location field to an object looked up by a
''' key built from the document group's location, then adds two items to the goods context menu.
''' Opening that menu enables these items according to the selected goods row, and their handlers
''' open modal dialogs that edit the row's personal assignment or its buyer contact persons. Editing
''' a good opens a modal editor and, on OK, recalculates, refreshes and revalidates the document.
''' Saving validates first, calls the base save, then checks the contract sum.
''' </summary>
Public Class DocumentSaleView
    Private DocumentSale As DocumentSaleUIO
    Protected Overrides Sub InitForm()
        ' Caches the base UI object as the sale-specific type; EditGood reads DocumentGroup
        ' through this field, so InitForm must run before it.
        DocumentSale = BCObjectUIO
        Dim DocumentGroupUIO As BCSystem2007.BCObjectUIO = DocumentSale.DocumentGroup()
        Try
            With txtSLocation
                ' Without a group or a LocationID the bare prefix is the lookup key; otherwise the
                ' LocationID is appended to the same prefix, e.g. LocationID 12 gives the prefix
                ' followed by "12".
                If DocumentGroupUIO Is Nothing OrElse DocumentGroupUIO.Row.IsNull("LocationID") Then
                    strLocationOIDR = "O0001605"
                Else
                    strLocationOIDR = "O0001605" & DocumentGroupUIO.Row.Item("LocationID").ToString()
                End If

                .BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)
            End With
        Catch ex As Exception
            ' A lookup failure is only reported, and initialisation goes on so the base form still
            ' loads.
            BCMainUI.MessageError(ex.Message)
        End Try
        MyBase.InitForm()
        InitForm_AddMenuItems()
    End Sub
    Private Sub InitForm_AddMenuItems()
        ' This guard stops repeated InitForm calls from adding the separator and items twice. The
        ' items are created once here and reused by mnuGoods_Opening.
        If Not _mnuGoodPersonal Is Nothing Then Exit Sub
        mnuGoods.Items.Add(New ToolStripSeparator)
        'mnuGoodPersonal
        _mnuGoodPersonal = New ToolStripMenuItem(My.Resources.con_mnu_DocumentSale_GoodPersonal)
        AddHandler _mnuGoodPersonal.Click, AddressOf mnuGoodPersonal_Click
        mnuGoods.Items.Add(_mnuGoodPersonal)
        'mnuGoodBuyerContactPersons
        _mnuGoodBuyerContactPersons = New ToolStripMenuItem(My.Resources.con_mnu_DocumentSale_GoodBuyerContactPersons)
        AddHandler _mnuGoodBuyerContactPersons.Click, AddressOf mnuGoodBuyerContactPersons_Click
        mnuGoods.Items.Add(_mnuGoodBuyerContactPersons)
    End Sub
    Private _mnuGoodPersonal As ToolStripMenuItem
    Private _mnuGoodBuyerContactPersons As ToolStripMenuItem
    Private strLocationOIDR As String
    Protected Friend Overrides Sub mnuGoods_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Both items are reset to disabled with the plain caption each time the menu opens, so
        ' state from an earlier selection doesn't carry over. They stay that way if nothing is
        ' selected.
        _mnuGoodPersonal.Enabled = False
        _mnuGoodPersonal.Text = My.Resources.con_mnu_DocumentSale_GoodPersonal
        _mnuGoodBuyerContactPersons.Enabled = False

        MyBase.mnuGoods_Opening(sender, e)

        If lvwGoods.SelectedItems.Count = 0 Then Exit Sub
        ' Each list item keeps its DataRow in Tag, and only the first selected item is used.
        Dim GoodRowU As DataRow = CType(lvwGoods.SelectedItems(0).Tag, DataRow)
        _mnuGoodPersonal.Enabled = True
        ' Contact persons need a saved row ID and update rights, so a row with a null ID keeps
        ' this item disabled.
        _mnuGoodBuyerContactPersons.Enabled = GoodRowU.IsNull("ID") = False AndAlso mDocumentSecurity.IsUpdate
        If Not GoodRowU.IsNull("personalID") Then
            ' The "(...)" suffix shows that a personal assignment already exists.
            _mnuGoodPersonal.Text = My.Resources.con_mnu_DocumentSale_GoodPersonal + "(...)"
        End If
    End Sub
    Private Sub mnuGoodPersonal_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim GoodRowU As DataRow = CType(lvwGoods.SelectedItems(0).Tag, DataRow)
        Dim PersonalID As Integer = 0
        If GoodRowU.IsNull("PersonalID") = False Then
            PersonalID = CType(GoodRowU.Item("PersonalID"), Integer)
        End If
        ' A negative result means the dialog was cancelled and the row is left unchanged. Zero
        ' clears the assignment to DBNull, and a positive value stores that ID.
        PersonalID = ShowGoodPersonalView(PersonalID)
        If PersonalID < 0 Then
            Exit Sub
        ElseIf PersonalID = 0 Then
            GoodRowU.Item("PersonalID") = System.DBNull.Value
        Else
            GoodRowU.Item("PersonalID") = PersonalID
            ValidateInput()
        End If
    End Sub
    Public Shared Function ShowGoodPersonalView(ByVal PersonalId As Integer) As Integer
        Using GoodPersonalView As GoodPersonalView = New GoodPersonalView
            GoodPersonalView.PersonalID = PersonalId
            ' Cancel maps to -1 so callers can tell it apart from a cleared selection of 0.
            If GoodPersonalView.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ShowGoodPersonalView = GoodPersonalView.PersonalID
            Else : ShowGoodPersonalView = -1
            End If
        End Using
    End Function
    Private Sub mnuGoodBuyerContactPersons_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim GoodRowU As DataRow = CType(lvwGoods.SelectedItems(0).Tag, DataRow)
        ShowGoodBuyerContactPersons(CType(GoodRowU.Item("ID"), Integer), CType(BCObjectUIO.Row.Item("AddresseeOIDR"), String))
    End Sub
    Public Shared Function ShowGoodBuyerContactPersons(ByVal SaleID As Integer, ByVal AddresseeOIDR As String) As Integer
        Using frm As GoodBuyerContactPersonsView = New GoodBuyerContactPersonsView
            frm.SaleID = SaleID
            frm.AddresseeOIDR = AddresseeOIDR
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            Else : ShowGoodBuyerContactPersons = -1
            End If
        End Using
    End Function
    Protected Overrides Sub EditGood(Optional ByVal Row As System.Data.DataRow = Nothing, Optional ByVal GoodUIO As BCSystem2007.BCObjectUIO = Nothing)
        Using frm As New goodSaleView2
        frm.Row = Row
        frm.GoodUIO = GoodUIO
        frm.BCObjectUIO = BCObjectUIO
        frm.tblCurrency = tblCurrency
        frm.TableSource = _DocumentUIO.GetDocumentMainTable
        Dim DocumentGroupUIO As BCSystem2007.BCObjectUIO = DocumentSale.DocumentGroup()
        ' The group's location becomes the editor's default only when the group has one set.
        If DocumentGroupUIO IsNot Nothing AndAlso Not DocumentGroupUIO.Row.IsNull("LocationID") Then
            frm.DefaulLocationID = CInt(DocumentGroupUIO.Row.Item("LocationID"))
        End If

        ' Cancelling the editor skips the recalculation and all refreshes.
        If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Recalculation comes before the refreshes so the list and footer show the new values.
        _DocumentUIO.ReCalculateAdditionalValues()
        refreshGoods()
        RefreshFooter()
        ValidateInput()
        End Using
    End Sub
    Public Overrides Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Validation runs before the base save; a failure shows its description and the save is
        ' skipped.
        Dim RS As DalriVan.BOResultCommon = BCObjectUIO.Validate
        If RS.ErrCode <> DalriVan.BOResultErrCode.OK Then
            BCMainUI.MessageExclamation(RS.ErrDescription)
            Exit Sub
        End If
        MyBase.btnSave_Click(Nothing, Nothing)
        ' The contract sum is checked after the base save. A Warning is shown as an exclamation,
        ' and any other non-OK code is shown as an error.
        Dim RS1 As DalriVan.BOResultCommon = CType(BCObjectUIO, DocumentsUIO).CheckContractSum
        If RS1.ErrCode = DalriVan.BOResultErrCode.OK Then
        ElseIf RS1.ErrCode <> DalriVan.BOResultErrCode.Warning Then
            BCMainUI.MessageError(RS1.ErrDescription)
            Exit Sub
        Else
            BCMainUI.MessageExclamation(RS1.ErrDescription)
        End If
    End Sub
    Protected Friend Overrides Sub mnuShowPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using v As New PaymentsSaleView

        ' The wait cursor is set once the payments view exists and is restored after the dialog
        ' closes.
        SetCursorWait()
        With v
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
        End With
        End Using
        SetCursorDefault()
    End Sub
    Protected Friend Overrides Sub mnuBROperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetCursorWait()
        ' The wait cursor stays set while the modal operation view is open and is restored when it
        ' returns.
        CType(BCObjectUIO, DocumentsUIO).BROper(False).ShowBROperModal(True)
        SetCursorDefault()
    End Sub
End Class
