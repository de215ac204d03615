' Edits a purchase-return document by reusing the offer card and pointing its goods dialog at the
' document's Sales rows. InitForm picks a stock location from the offer object of the same
' document group and stores its key in strLocationOIDR. It does this before the base
' initialization runs. EditGood passes that key to each GoodSaleView it opens. Goods come in
' either by dropping a good key on the list or through EditGood, and each accepted edit refreshes
' the list, footer and validation in that order. Saving runs the UIO's Validate before the base
' save.
Imports BCBaseViews
Imports BCViews
Public Class DocumentReturnPurchaseView
	Inherits TradeUI.DocumentOfferView

#Region "Movement UIViews"

#End Region

#Region "Movement IOs"

#End Region
	Private _mnuGoodPersonal As ToolStripMenuItem
	Private _mnuGoodBuyerContactPersons As ToolStripMenuItem
	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub
	''' <summary>
	''' Holds the location key that InitForm sets and that EditGood hands to each GoodSaleView.
	''' </summary>
	Dim strLocationOIDR As String

	Protected Overrides Sub InitForm()
		''' ****************************************************************:
		Dim uioAsocOffer As BCSystem2007.BCObjectUIO
		uioAsocOffer = BCMainUI.GetObjectUIOtemp("O1000200" & BCObjectUIO.Row("DocumentGroupID").ToString, False)
		'***************************************************************************
		Try
			With txtSLocation
				' With no offer object, or no LocationID on it, the bare prefix is used. Otherwise
				' the LocationID is appended, so a LocationID of 7 gives "O00016057".
				If uioAsocOffer Is Nothing OrElse uioAsocOffer.Row.IsNull("LocationID") Then
					strLocationOIDR = "O0001605"
				Else
					strLocationOIDR = "O0001605" & uioAsocOffer.Row("LocationID").ToString
				End If
				.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)
			End With
		Catch ex As Exception
			' A failure is only reported here, so the base initialization still runs with whatever
			' strLocationOIDR holds.
			BCSystem2007.BCMainUI.MessageError(ex.Message)
		End Try

		''' ***************************************************************
		MyBase.InitForm()
		InitForm_AddMenuItems()
	End Sub

	Private Sub lvwGoods_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwGoods.DragDrop
		Dim strOIDR As String
		Dim uioNew As BCSystem2007.BCObjectUIO
		strOIDR = CStr(e.Data.GetData(GetType(String)))
		' Only dragged keys with this prefix are taken, and any other drop is ignored.
		If Not strOIDR.StartsWith("O0000200") Then
			Exit Sub
		End If
		uioNew = BCMainUI.GetObjectUIOtemp(strOIDR, False)
		EditGood(, uioNew)
	End Sub

	Private Sub lvwGoods_ItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwGoods.ItemAdding
		' Items without a data row keep their default icon.
		If e.Row Is Nothing Then Exit Sub
		If e.Row("AmountFlag") = 1 Then
			e.Item.ImageKey = "Good"
		Else
			e.Item.ImageKey = "Service"
		End If
	End Sub
	Private Sub lvwGoods_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If lvwGoods.SelectedItems.Count > 0 Then
			EditGood(lvwGoods.SelectedItems(0).Tag)
		End If
	End Sub
	Protected Overrides Sub refreshGoods()
		''' ********************************************************************************************
		Dim Rows() As DataRow = Nothing
		' The null check comes first because a DBNull GoodsSortOrder cannot be read as a Boolean.
		' When the flag is set, rows are sorted by GoodName and then Comment.
		If Not _DocumentUIO.DocumentGroup.Row.IsNull("GoodsSortOrder") AndAlso _DocumentUIO.DocumentGroup.Row("GoodsSortOrder") Then
			Rows = _DocumentUIO.GetDocumentMainTable.Select(String.Empty, "GoodName,Comment")
		Else
			Dim tblRows As DataRowCollection = _DocumentUIO.GetDocumentMainTable.Rows
			' Select() with no arguments returns current rows and leaves deleted ones out, while
			' ordering by IndexOf keeps them in table order.
			Rows = (From r As DataRow In _DocumentUIO.GetDocumentMainTable.Select() Order By tblRows.IndexOf(r) Select r).ToArray
		End If
		lvwGoods.FillRows(Rows)
		lvwGoods.ForceColumnResize()
		''' ********************************************************************************************
	End Sub

	Private Sub InitForm_AddMenuItems()
	End Sub
	Protected Overrides Sub EditGood(Optional ByVal Row As DataRow = Nothing, Optional ByVal GoodUIO As BCSystem2007.BCObjectUIO = Nothing)
		''' ***************************************************************
		Using EditGoodView As New GoodSaleView
		''' ***************************************************************
		With EditGoodView
			.Row = Row
			' The dialog receives the whole Sales row collection along with the edited Row.
			.Rows = BCObjectUIO.Ds.Tables("Sales").Rows
			.BCObjectUIO = BCObjectUIO
			.strLocationOIDR = strLocationOIDR
			.tblCurrency = tblCurrency
			' Any result other than OK leaves the list, footer and validation untouched.
			If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
			refreshGoods()
			RefreshFooter()
			ValidateInput()
		End With
		End Using
		''' ***************************************************************
	End Sub

    Public Overrides Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' As the sale and purchase cards: a paid document is not changed (the UIO's Validate), else the card's save.
        Dim RS As DalriVan.BOResultCommon = BCObjectUIO.Validate
        If RS.ErrCode = DalriVan.BOResultErrCode.OK Then MyBase.btnSave_Click(sender, e) Else BCMainUI.MessageExclamation(RS.ErrDescription)
    End Sub

    Protected Friend Overrides Sub mnuShowPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using PaymentsView As New PaymentsSaleView
        ' The wait cursor is set after the view is created and reset only after it is disposed, so
        ' it stays on through the modal dialog.
        Me.SetCursorWait()
        With PaymentsView
            .BCObjectUIO = Me.BCObjectUIO
            .ShowDialog()
        End With
        End Using
        Me.SetCursorDefault()
    End Sub

	Protected Friend Overrides Sub mnuBROperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		SetCursorWait()
		' The card's object is cast to DocumentsUIO before its operation view is shown modally.
		CType(BCObjectUIO, DocumentsUIO).BROper(False).ShowBROperModal(True)
		SetCursorDefault()
	End Sub
	
End Class
