' Copies the pack definitions of the current good onto other goods. On load, the current good's
' packs are listed, all checked. Fill lists the goods of a chosen group, leaving out the current
' good. Save then pairs every checked good with every checked pack. Each processed good is
' unchecked and shown in bold, and bold goods cannot be checked again. The Save button stays
' enabled only while both lists have at least one checked item.
Imports BCBaseViews.Enumerations
Imports DalriVan.BOEnumerations

Public Class frmGoodPackCopy
	Inherits BCBaseViews.BCDialog

	Public BCObjectUIO As BCSystem2007.BCObjectUIO

	Private Sub frmGoodPackCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		boolChanging = True
		boolOK = False

		' The tree behind this picker is limited to group nodes by the BCTreeViewNodeAdd handler.
		txtGoodsGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200", False)
		Call FillPacks()

		With lvwGoods.Columns
			.Add("Pavadinimas", 420)
		End With

		boolChanging = False
	End Sub

	Private Sub FillPacks()
		With lvwPacks.Columns
			.Add("Pakuotės kategorija", 170)
			.Add("Pakuotės rūšis", 170)
			.Add("Svoris (gr.)", 80)
		End With

		' Each pack row is stored in its item's Tag so that Save can pass the row's IDs and weight
		' to CreateGoodPack.
		Dim boResult As DalriVan.BOResult = BCObjectUIO.Properties("GetGoodPacks", BCObjectUIO.OIDR)
		If boResult.ErrCode <> 0 Then
			MsgBox(boResult.ErrDescription)
		Else
			Dim dtbTable As DataTable = boResult.Ds.Tables(0)
			boResult = Nothing
			For Each dtrRow As DataRow In dtbTable.Rows
				With dtrRow
					Dim lviItem As ListViewItem = lvwPacks.Items.Add(.Item("PackCategoryName"))
					lviItem.SubItems.Add(.Item("PackTypeName").ToString)
					lviItem.SubItems.Add(.Item("Weight").ToString)
					lviItem.Tag = dtrRow
					lviItem.Checked = True
				End With
			Next
		End If
	End Sub

	Private Sub ShowControls()
		btnSave.Enabled = lvwPacks.CheckedItems.Count > 0 AndAlso lvwGoods.CheckedItems.Count > 0
	End Sub

	Private Sub txtGoodsGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtGoodsGroup.BCTreeViewNodeAdd
		' Cancels any node whose OType is not "Group", so only groups can be chosen as the source
		' of goods.
		e.Cancel = (e.Row.Item("OType").ToString <> "Group")
	End Sub

	Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
		Call BCBaseViews.BCDialog.SetCursorWait()

		' On error the goods list is left as it was and the cursor is reset before the message is
		' shown.
		Dim boResult As DalriVan.BOResult = BCObjectUIO.Properties("GetGoodsByPacks", CreateParameters)
		If boResult.ErrCode <> 0 Then
			Call BCBaseViews.BCDialog.SetCursorDefault()
			MsgBox(boResult.ErrDescription)
			Exit Sub
		Else
			Dim dtbTable As DataTable = boResult.Ds.Tables(0)
			boResult = Nothing
			lvwGoods.Items.Clear()
			For Each dtrRow As DataRow In dtbTable.Rows
				With dtrRow
					' The current good is skipped through the GoTo so it is never offered as a
					' copy target.
					If BCObjectUIO.OIDR = .Item("OIDR").ToString Then GoTo lLoopNext
					Dim lviItem As ListViewItem = lvwGoods.Items.Add(.Item("Preview"))
					lviItem.Tag = dtrRow
lLoopNext:
				End With
			Next
		End If

		Call ShowControls()

		Call BCBaseViews.BCDialog.SetCursorDefault()
	End Sub

	Private Function CreateParameters() As String
		Dim onlyempty As Integer = 0
		If chkOnlyEmpty.Checked Then onlyempty = 1
		' Builds the parameter text as the quoted group OIDR, with embedded quotes doubled,
		' followed by 1 or 0. For example, group abc with the box checked gives 'abc',1.
		Return String.Format("'{0}',{1}", txtGoodsGroup.SelectedOIDR.ToString.Replace("'", "''"), onlyempty.ToString)
	End Function

	Private Sub lvwGoods_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwGoods.ItemCheck
		Dim lviItem As ListViewItem = lvwGoods.Items.Item(e.Index)
		' Bold marks a good that has already been saved, so any attempt to check it is turned back
		' to unchecked.
		If lviItem.Font.Bold Then
			e.NewValue = CheckState.Unchecked
		End If
		lviItem = Nothing
	End Sub

	Private Sub lvwGoods_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwGoods.ItemChecked
		Call ShowControls()
	End Sub

	Private Sub lvwPacks_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwPacks.ItemChecked
		Call ShowControls()
	End Sub

	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		Call BCBaseViews.BCDialog.SetCursorWait()

		For Each lviGood As ListViewItem In lvwGoods.CheckedItems
			' The good is unchecked and made bold before its packs are written. Together with the
			' ItemCheck handler and select-all, this keeps it from being processed a second time.
			lviGood.Checked = False
			lviGood.Font = New Font(lvwGoods.Font.Name, lvwGoods.Font.Size, FontStyle.Bold)

			For Each lviPack As ListViewItem In lvwPacks.CheckedItems
				' The first failed pack stops the whole run, so later goods and packs are not
				' written.
				If Not CreateGoodPack(CType(lviGood.Tag, DataRow), CType(lviPack.Tag, DataRow)) Then
					Call BCBaseViews.BCDialog.SetCursorDefault()
					Exit Sub
				End If
			Next
		Next

		Call BCBaseViews.BCDialog.SetCursorDefault()
	End Sub

	Private Function CreateGoodPack(ByVal GoodRow As DataRow, ByVal PackRow As DataRow) As Boolean
		Dim goodpackOIDR As String = "O0001000"

		' With only-empty checked, existing packs are not looked up, so a new pack record is
		' always created with the default OIDR.
		If Not chkOnlyEmpty.Checked Then
			Dim boResult As DalriVan.BOResult = BCObjectUIO.Properties("GetGoodPacks", "'" & GoodRow.Item("OIDR").ToString.Replace("'", "''") & "'")
			If boResult.ErrCode <> 0 Then
				MsgBox(boResult.ErrDescription)
				Return False
			End If
			Dim dtbTable As DataTable = boResult.Ds.Tables(0)
			boResult = Nothing

			' The filter matches on category and type, for example "GoodPackCategoryID = 3 AND
			' GoodPackTypeID = 5". Only the first matching row is used.
			Dim dtrRows As DataRow() = dtbTable.Select("GoodPackCategoryID = " & PackRow.Item("GoodPackCategoryID").ToString & " AND GoodPackTypeID = " & PackRow.Item("GoodPackTypeID").ToString)

			If dtrRows.Length > 0 Then
				If dtrRows(0).Item("Weight") = PackRow.Item("Weight") Then 'kai toks pats svoris - jokio veikmo nereikia.
					Return True
				Else 'jei pakuotes tokios kategorijos ir tipo jau yra - modifikuojame esama irasa
					goodpackOIDR = CStr(dtrRows(0).Item("OIDR"))
				End If
			End If
		End If

		Dim gp As GoodPacksUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(goodpackOIDR), GoodPacksUIO)
		' Returns False without a message, which still stops the Save loop.
		If gp Is Nothing Then Return False

		With GoodRow
			With PackRow
				With gp

					' The default OIDR has eight characters, so this branch runs when no existing
					' pack was matched and sets the identity fields. An update of an existing pack
					' changes only the weight.
					If goodpackOIDR.Length < 9 Then
						.Fields("GoodID") = GoodRow.Item("ID")
						.Fields("GoodPackCategoryID") = PackRow.Item("GoodPackCategoryID")
						.Fields("GoodPackTypeID") = PackRow.Item("GoodPackTypeID")
					End If
					.Fields("Weight") = PackRow.Item("Weight")

					Dim boResult As DalriVan.BOResult = .Save(Nothing)
					If boResult.ErrCode <> 0 Then
						BCSystem2007.BCMainUI.MessageError(boResult.ErrDescription)
						Return False
					End If

				End With
			End With
		End With

		Return True
	End Function

	Private Sub mnuPackCopy_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuPackCopy.Opening
		' Select-all is enabled while not every good is checked. Bold goods count as unchecked
		' here, though select-all skips them.
		mnuSelectAll.Enabled = lvwGoods.CheckedItems.Count < lvwGoods.Items.Count
		mnuDeselectAll.Enabled = lvwGoods.CheckedItems.Count > 0
	End Sub

	Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
		boolChanging = True
		For Each lviItem As ListViewItem In lvwGoods.Items
			' Already-saved bold goods are left unchecked.
			If Not lviItem.Font.Bold Then
				lviItem.Checked = True
			End If
		Next
		boolChanging = False
		Call ShowControls()
	End Sub

	Private Sub mnuDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeselectAll.Click
		boolChanging = True
		For Each lviItem As ListViewItem In lvwGoods.Items
			lviItem.Checked = False
		Next
		boolChanging = False
		Call ShowControls()
	End Sub

End Class
