' Dialog that shows the areas of a renter address against one address tax and lets the user tick
' which areas carry it. The caller sets BCObjectUIO, AddressTaxId and TaxTypeId before the form
' loads. On load, FillAreasByTaxes builds one list item per data row and keeps that DataRow in the
' item's Tag. Save compares each item's check state with its row, then inserts or deletes
' assignments through BCObjectUIO. EditTax opens one area's tax in a nested dialog and reloads the
' list afterwards.
Imports BCBaseViews
Imports BCSystem2007
Imports DalriVan

Public Class frmAddressTaxSetForAreas
    Inherits BCBaseViews.BCDialog
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public AddressTaxId As Int32
    Public TaxTypeId As Int32
    ''' <summary>
    ''' True while code changes check states, so the check handlers ignore those changes.
    ''' </summary>
    Private boolChange As Boolean = False

    Private Sub frmAddressTaxSetForAreas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FillAreasByTaxes()

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        Me.Cursor = Cursors.WaitCursor
        ' A checked item whose row has a null ID has no assignment yet, so it is inserted from the
        ' date BCFunctions.DateFirstDay gives for today. Checked items that already have an ID are
        ' skipped.
        For Each item As ListViewItem In lvwAreaAssignment.Items
            If item.Checked Then
                If item.Tag.IsNull("ID") Then
                    Dim res As BOResult = BCObjectUIO.Properties("InsertAddressTaxForArea", String.Format("{0},{1},{2},'{3}'", item.Tag.Item("RenterAddressID").ToString, AddressTaxId.ToString, TaxTypeId.ToString, BCFunctions.DateFirstDay(Date.Today).ToShortDateString))
                    If res.ErrCode <> 0 Then
                        Call BCMainUI.MessageError(res.ErrDescription)
                        Me.Cursor = Cursors.Default
                        Return
                    End If
                    res = Nothing
                End If

            Else
                ' An unchecked item is deleted only if it has an assignment and no ValidTo date.
                ' Assignments that already have an end date are left alone. The first error stops
                ' the loop with the dialog still open, and changes made for earlier items stay
                ' saved.
                If Not item.Tag.IsNull("ID") AndAlso item.Tag.IsNull("ValidTo") Then
                    Dim res As BOResult = BCObjectUIO.Properties("DeleteAddressTaxForArea", item.Tag.Item("ID").ToString)
                    If res.ErrCode <> 0 Then
                        Call BCMainUI.MessageError(res.ErrDescription)
                        Me.Cursor = Cursors.Default
                        Return
                    End If
                    res = Nothing
                End If

            End If
        Next
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub
    Private Sub FillAreasByTaxes()
        Dim Row As DataRow
        Dim item As ListViewItem
        lvwAreaAssignment.Items.Clear()
        ' Set before Clear and the item adds so the check states set below neither run
        ' ItemChecked's logic nor enable Save.
        boolChange = True

        Dim res As BOResult = BCObjectUIO.Properties("GetRenterAddressAreaTaxes", String.Format("'{0}',{1}", BCObjectUIO.OIDR, AddressTaxId.ToString))
        If res.ErrCode <> 0 Then
            ' Reset before the early return so later user clicks are handled.
            boolChange = False
            Call BCMainUI.MessageError(res.ErrDescription)
            Return
        End If

        For Each Row In res.Ds.Tables(0).Rows
            ' Column order is Number, ClientArea, ValidFrom, ValidTo. ItemChecked reads ValidTo as
            ' SubItems(3).
            item = lvwAreaAssignment.Items.Add(Row.Item("Number").ToString)
            With item.SubItems
                .Add(Row.Item("ClientArea").ToString)
                If Row.IsNull("ValidFrom") Then
                    .Add(String.Empty)
                Else
                    .Add(Row.Item("ValidFrom").ToShortDateString)

                End If
                ' Checked means an assignment exists. A past ValidTo overrides this below. For
                ' example, a row with an ID and a ValidTo of yesterday shows gray and unchecked.
                item.Checked = Not Row.IsNull("ID")
                If Row.IsNull("ValidTo") Then
                    .Add(String.Empty)
                Else
                    .Add(Row.Item("ValidTo").ToShortDateString)

                    If Row.Item("ValidTo") < Date.Today Then
                        item.ForeColor = Color.DarkGray
                        item.Checked = False
                    End If
                End If
            End With
            ' The row is read later by the Save loop, by MouseUp and by EditTax.
            item.Tag = Row

        Next
        res = Nothing
        boolChange = False
    End Sub

    Private Sub btnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        For Each item As ListViewItem In lvwAreaAssignment.Items
            item.Checked = True
        Next
    End Sub

    Private Sub btnUncheckCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUncheckCheckAll.Click
        For Each item As ListViewItem In lvwAreaAssignment.Items
            item.Checked = False
        Next
    End Sub

    Private Sub lvwAreaAssignment_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAreaAssignment.DoubleClick

    End Sub

    Private Sub lvwAreaAssignment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAreaAssignment.MouseUp
        ' Edit is offered only when the first selected item already has an assignment ID.
        mnuEditTax.Enabled = lvwAreaAssignment.SelectedItems.Count > 0 AndAlso Not lvwAreaAssignment.SelectedItems.Item(0).Tag.IsNull("ID")

    End Sub

    Private Sub lvwAreaAssignment_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwAreaAssignment.ItemCheck
        If boolChange Then
            Return
        End If

    End Sub

    Private Sub lvwAreaAssignment_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwAreaAssignment.ItemChecked
        If boolChange Then
            Return
        End If
        ' Blocks re-checking an expired item. If the ValidTo text is a date before today, the item
        ' is unchecked again. boolChange is raised around that change so this handler does not act
        ' on its own reversal. Save is enabled either way.
        If e.Item.Checked AndAlso e.Item.SubItems(3).Text.Length > 0 Then
            If CDate(e.Item.SubItems(3).Text) < Date.Today Then
                boolChange = True
                e.Item.Checked = False
                boolChange = False
            End If
        End If

        btnSave.Enabled = True
    End Sub

    Private Sub mnuEditTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditTax.Click
        ' The menu is only enabled when a selected item has an ID, so the first selected item's
        ' row is passed.
        Me.EditTax(lvwAreaAssignment.SelectedItems.Item(0).Tag)
    End Sub

#Region "Dubenys"
    Private Sub EditTax(Optional ByVal Row As DataRow = Nothing)
        Dim oBuildingTaxUIO As BCSystem2007.BCObjectUIO
        Dim oTaxRow As DataRow = Nothing
        Dim dlTax As New frmInputTaxBuilding

        ' Gets the object for the area named by the row's AreaOIDR.
        oBuildingTaxUIO = BCObjectUIO.BCMainUI.GetObjectUIO(Row.Item("AreaOIDR"))
        If Not Row.IsNull("Id") Then
            ' Finds the area's tax row for this AddressTaxId. If there is none, the dialog is
            ' disposed and nothing opens.
            Dim oAreaTax() As DataRow = oBuildingTaxUIO.Ds.Tables("RenterAreaTaxes").Select("RenterAddressTaxId=" & Me.AddressTaxId.ToString)
            If oAreaTax.Length = 0 Then
                dlTax.Dispose()
                Return
            End If
            oTaxRow = oAreaTax(0)
        End If


        With dlTax
            .Row = oTaxRow
            .DS = oBuildingTaxUIO.Ds
            .BCObjectUIO = oBuildingTaxUIO

            .ShowDialog()
        End With

        ' On OK the area object is saved. The list is then rebuilt from fresh data, which resets
        ' every check state, and Save is enabled.
        If dlTax.boolOK Then
            oBuildingTaxUIO.Save(Nothing)
            Me.FillAreasByTaxes()
            Me.btnSave.Enabled = True
        End If
        dlTax.Dispose()
    End Sub
#End Region

End Class
