' Edits the addressee rows of one template account. Two check-box list views show the same enabled
' addressees: lvwAddrD is tied to Sign 1 and lvwAddrC to Sign -1 in the BRTemplateAddr table, and
' both are filtered by the GUID of _Row. FillControl and FillRow load the lists while boolChanging
' is set, so the ItemChecked handlers ignore check changes made by code. Checking or unchecking an
' item adds or deletes a table row. Double-click or the context menu picks a FOIDR for the row
' through a BCSelect dialog, and the menu's delete clears it.
Imports BCViews
Imports BCBaseViews
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class ucBRTemplateDetails

    Public Sub FillControl()
        ' boolChanging stays True through all three fills, so the ItemChecked handlers skip the
        ' check marks that refreshItem sets while loading.
        If _BCObjectUIO Is Nothing Then Exit Sub
        boolChanging = True
        FillEnabledAddressee()
        FillAccounts()
        FillRow()
        boolChanging = False
    End Sub
    Private Sub FillEnabledAddressee()
        ' The lists are built once; later calls only refresh the addressee details through
        ' FillRow.
        If lvwAddrD.Items.Count > 0 Then Exit Sub
        lvwAddrC.BeginUpdate()
        lvwAddrD.BeginUpdate()
        lvwAddrC.Items.Clear()
        lvwAddrD.Items.Clear()


        Dim lvIC As ListViewItem
        Dim lvID As ListViewItem
        Dim ro As DataRow
        Dim bo As DalriVan.BOResult
        ' Each returned row becomes one item in each list, keyed by its FOID. That key lets
        ' refreshItem find the item with lvw.Items(FOID).
        bo = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201600", False).Properties("GetEnabledAddressee")

        ' On error both lists stay empty, so the next FillControl tries again. EndUpdate still has
        ' to be paired with BeginUpdate.
        If bo.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(bo.ErrDescription)
            lvwAddrD.EndUpdate()
            lvwAddrC.EndUpdate()
            Exit Sub
        End If

        For Each ro In bo.Ds.Tables(0).Rows
            lvID = lvwAddrD.Items.Add(ro("FOID"), ro("Name"), String.Empty)
            With lvID
                .SubItems.Add(String.Empty)
                ' The source row goes in Tag; AddNewProperty reads its FOID from there. Subitem 1
                ' is left blank for the chosen FOIDR preview.
                .Tag = ro
            End With

            lvIC = lvwAddrC.Items.Add(ro("FOID"), ro("Name"), String.Empty)
            With lvIC
                .SubItems.Add(String.Empty)
                .Tag = ro
            End With
        Next
        bo = Nothing
        lvwAddrD.EndUpdate()
        lvwAddrC.EndUpdate()
    End Sub


    Public Sub FillRow()
        If _Row Is Nothing Then Exit Sub
        Dim bl As Boolean

        ' The caller's flag is saved and restored, not reset to False, so a call from FillControl
        ' keeps the outer guard active.
        bl = boolChanging
        boolChanging = True
        FillAccountAndClearAddresses()

        FillDefaultAddressee()


        boolChanging = bl
    End Sub

    Private Sub FillDefaultAddressee()
        fillAddressee(lvwAddrD, _
                    BCObjectUIO.Ds.Tables("BRTemplateAddr").Select(String.Format("BRTemplateAccGUID='{0}' and Sign=1", _Row("GUID")), String.Empty))
        fillAddressee(lvwAddrC, _
                             BCObjectUIO.Ds.Tables("BRTemplateAddr").Select(String.Format("BRTemplateAccGUID='{0}' and Sign=-1", _Row("GUID")), String.Empty))
    End Sub


    Private Sub fillAddressee(ByVal lvw As ListView, ByVal rowsAddr() As DataRow)
        ' Only the detail column is cleared here. Check marks and fonts are set again by
        ' refreshItem for each stored row.
        ClearAddresseesDetails(lvw)
        Dim r As DataRow
        For Each r In rowsAddr
            refreshItem(lvw, r)
        Next
    End Sub

#Region "Вспомогательные процедуры"

    '' это для проверки на пустоту
    Private Sub refreshItem(ByVal lvw As ListView, ByVal r As DataRow)
        Dim lvi As ListViewItem
        Dim tmp As Boolean
        ' A Nothing row comes from addAddressee when it was suppressed. In that case the selected
        ' item loses its detail text, tag and bold font.
        If r Is Nothing Then
            If lvw.SelectedItems.Count > 0 Then
                lvi = lvw.SelectedItems(0)
                lvi.SubItems(1).Text = String.Empty
                lvi.SubItems(1).Tag = Nothing
                lvi.Font = lvw.Font
            End If
            Exit Sub
        End If

        lvi = lvw.Items(r("FOID").ToString)
        tmp = boolChanging
        ' Setting Checked raises ItemChecked; the flag stops that handler from adding a duplicate
        ' row.
        boolChanging = True
        lvi.Checked = True
        lvi.Font = FontBold
        boolChanging = tmp


        ' A FOIDR shorter than 8 characters, which includes DBNull since it gives "", counts as no
        ' addressee chosen. addAddressee blanks values of exactly 8, so only longer values reach
        ' the preview lookup below.
        If r("FOIDR").ToString.Length < 8 Then
            lvi.SubItems(1).Text = String.Empty
            lvi.SubItems(1).Tag = Nothing
            Exit Sub
        End If

        lvi.SubItems(1).Tag = r
        If r("FOIDR").ToString.Length > 0 Then
            Try
                ' The text shown is the Preview field of the object opened for that FOIDR. Any
                ' failure in that lookup shows "???" instead, and the Tag stays set so the delete
                ' menu still works.
                lvi.SubItems(1).Text = BCObjectUIO.BCMainUI.GetObjectUIOtemp(r("FOIDR"), False).Fields("Preview")
                lvi.ToolTipText = lvi.SubItems(1).Text
            Catch ex As Exception
                lvi.SubItems(1).Text = "???"
            End Try


        End If

    End Sub
    Private Sub ClearAddresseesDetails(ByVal LVW As ListView)
        Dim lvi As ListViewItem
        For Each lvi In LVW.Items
            lvi.SubItems(1).Text = String.Empty
            lvi.SubItems(1).Tag = Nothing
        Next
    End Sub

    Private Sub lvwAddr_ItemDoubleClick(ByVal sender As Object, _
                                        ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwAddrC.ItemDoubleClick, lvwAddrD.ItemDoubleClick
        If boolChanging Then Exit Sub
        ' The item keyed "O0201500" is excluded here and in the context menu.
        If sender.SelectedItems(0).Name = "O0201500" Then
            Exit Sub

        End If
        AddNewProperty(sender)
        ValidateInput(sender, e)
    End Sub

    '' для списка плюса

    Private Sub lvwAddrC_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwAddrC.ItemChecked
        If boolChanging Then Exit Sub
        Dim ro As DataRow
        If e.Item.Checked Then
            ' Items in lvwAddrC store rows with Sign -1.
            ro = Me.addAddressee(e.Item.Name, -1)
            refreshItem(sender, ro)
        Else
            deleteAddressee(e.Item.Name, -1)
            e.Item.SubItems(1).Text = String.Empty
            e.Item.SubItems(1).Tag = Nothing
            e.Item.Font = CType(sender, ListView).Font
        End If
    End Sub
    '' для списка минуса
    Private Sub lvwAddrD_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwAddrD.ItemChecked
        If boolChanging Then Exit Sub
        Dim ro As DataRow
        If e.Item.Checked Then
            ' Items in lvwAddrD store rows with Sign 1.
            ro = Me.addAddressee(e.Item.Name, 1)
            refreshItem(sender, ro)
        Else
            deleteAddressee(e.Item.Name, 1)
            e.Item.SubItems(1).Text = String.Empty
            e.Item.SubItems(1).Tag = Nothing
            e.Item.Font = CType(sender, ListView).Font
        End If
    End Sub

    Private Function addAddressee(ByVal FOID As String, ByVal Sign As Integer, Optional ByVal FOIDR As String = "") As DataRow
        ' This returns Nothing while lists are being filled, so code-driven changes never write to
        ' the table.
        If boolChanging Then
            Return Nothing
        End If
        Dim r As DataRow
        Dim rs() As DataRow
        ' Matches on account GUID, Sign and FOID, which makes at most one row per addressee and
        ' list. A repeat call updates FOIDR on the existing row instead of adding a second one.
        rs = BCObjectUIO.Ds.Tables("BRTemplateAddr").Select(String.Format("BRTemplateAccGUID='{0}' and Sign={1} and FOID='{2}'", _Row("GUID"), Sign, FOID), String.Empty)
        If FOIDR.Length = 8 Then
            FOIDR = String.Empty
        End If
        If rs.Length > 0 Then
            rs(0)("FOIDR") = FOIDR
            Return rs(0)
        End If
        ' Rows.Add() with no values appends a row with column defaults; its fields are then filled
        ' in.
        r = BCObjectUIO.Ds.Tables("BRTemplateAddr").Rows.Add()
        r("BRTemplateAccGUID") = _Row("GUID")
        r("FOID") = FOID
        r("FOIDR") = FOIDR
        r("Sign") = Sign
        ValidateInput(Nothing, Nothing)

        Return r
    End Function


    Private Sub deleteAddressee(ByVal FOID As String, ByVal Sign As Integer)
        If boolChanging Then Exit Sub
        Dim rs() As DataRow
        rs = BCObjectUIO.Ds.Tables("BRTemplateAddr").Select(String.Format("BRTemplateAccGUID='{0}' and Sign={1} and FOID='{2}'", _Row("GUID"), Sign, FOID), String.Empty)
        If rs.Length = 0 Then Exit Sub
        ' Only the first match is deleted. Select's default filter skips rows already marked
        ' deleted.
        rs(0).Delete()
        ValidateInput(Nothing, Nothing)
    End Sub


#End Region

#Region "Виды субконто"

    Private Sub lvwAddrC_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvwAddrC.MouseUp, lvwAddrD.MouseUp
        Dim lvw As ListView
        lvw = sender

        ' The tag is reset on every mouse-up. The Opening handler cancels the menu unless this
        ' method ends by putting the list in the tag.
        mnuAddressees.Tag = Nothing

        If lvw.SelectedItems.Count = 0 Then Exit Sub
        If lvw.SelectedItems(0).Name = "O0201500" Then Exit Sub
        CreateAddresseeMenu(lvw)
        ' Delete is offered only when the detail column shows text. "???" counts as text.
        mnuAddresseeDelete.Enabled = lvw.SelectedItems(0).SubItems(1).Text.Length > 0
        mnuAddressees.Tag = lvw

    End Sub


    Private WithEvents MenuItem As ToolStripMenuItem

    Private WithEvents mnuAddresseeAdd As ToolStripMenuItem
    Private WithEvents mnuAddresseeDelete As ToolStripMenuItem

    Private Sub mnuAddressees_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
mnuAddressees.Opening
        If sender.tag Is Nothing Then e.Cancel = True : Exit Sub
    End Sub

    Private Sub CreateAddresseeMenu(ByVal lvw As ListView)
        ' A single set of menu items is built and shared by both lists. The click handlers find
        ' the list through SourceControl.
        If mnuAddresseeAdd IsNot Nothing Then Exit Sub
        mnuAddresseeAdd = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuAddresseeDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuAddressees.Items.Add(mnuAddresseeAdd)
        mnuAddressees.Items.Add(New ToolStripSeparator())
        mnuAddressees.Items.Add(mnuAddresseeDelete)
    End Sub

    Private Sub mnuAddresseeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddresseeAdd.Click

        Dim lvw As ListView
        ' The owner of the clicked item is the context menu. SourceControl is the list it was
        ' opened on.
        lvw = CType(CType(sender.owner, ContextMenuStrip).SourceControl, ListView)
        AddNewProperty(lvw)
        ValidateInput(sender, e)
    End Sub

    ''' <summary>
    ''' A new dialog is made for each pick, and the previous instance is disposed first.
    ''' </summary>
    Private WithEvents bcSelect As BCSelect

    Private Sub AddNewProperty(ByVal LVW As ListView)
        Dim OIDAddressee As String
        Dim rowAddressee As DataRow

        rowAddressee = LVW.SelectedItems(0).Tag
        Dim signAddressee As Integer
        ' The list decides the Sign: 1 for lvwAddrD, -1 for lvwAddrC.
        If LVW.Equals(lvwAddrD) Then signAddressee = 1 Else signAddressee = -1

        OIDAddressee = rowAddressee("FOID").ToString
        SelectedOID = OIDAddressee
        ' Only the object the dialog opens is remapped. SelectedOID keeps the item's own FOID for
        ' the stored row and the node filter.
        If OIDAddressee.Equals("O0201500") Then OIDAddressee = "O0201400"
        If bcSelect IsNot Nothing Then bcSelect.Dispose()
        bcSelect = New BCSelect

        bcSelect.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDAddressee, False)
        bcSelect.StartPosition = FormStartPosition.CenterParent
        ' A cancelled dialog or an empty selection leaves the table unchanged.
        If bcSelect.ShowDialog() <> DialogResult.OK Then Exit Sub
        If bcSelect.SelectedItem Is Nothing Then Exit Sub

        Dim rno As DataRow
        If LVW.Equals(lvwAddrD) Then
            rno = addAddressee(SelectedOID, 1, bcSelect.SelectedItem("OIDR"))
            refreshItem(LVW, rno)
        Else
            rno = addAddressee(SelectedOID, -1, bcSelect.SelectedItem("OIDR"))
            refreshItem(LVW, rno)
        End If


    End Sub
    ''' <summary>
    ''' This holds the FOID whose dialog is open. The node-click filter compares candidate FOIDR
    ''' values against it.
    ''' </summary>
    Private SelectedOID As String
    Private Sub bcSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles bcSelect.BCTreeViewNodeClick
        With e
            ' A node is refused when it has a FOIDR that does not start with SelectedOID. A node
            ' with no FOIDR column or value passes this test.
            .Cancel = .Row.Table.Columns.Contains("FOIDR") AndAlso Not e.Row.IsNull("FOIDR") AndAlso Not e.Row("FOIDR").ToString.StartsWith(SelectedOID)

            If e.Cancel Then Exit Sub
            ' Nodes that passed the first test are still refused when GroupFlag is 1.
            .Cancel = e.Row.Table.Columns.Contains("GroupFlag") AndAlso _
            Not e.Row.IsNull("GroupFlag") AndAlso e.Row("GroupFlag") = 1


        End With

    End Sub


    Private Sub mnuAddresseeDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddresseeDelete.Click
        Dim lvw As ListView
        Dim lvwi As ListViewItem
        Dim ro As DataRow
        lvw = CType(CType(sender.owner, ContextMenuStrip).SourceControl, ListView)
        lvwi = lvw.SelectedItems(0)
        ro = lvwi.SubItems(1).Tag
        ' The row is kept, so the item stays checked; only its FOIDR is emptied.
        ro("FOIDR") = DBNull.Value

        ' Both lists are redrawn from the table. The null FOIDR fails the length check in
        ' refreshItem, so the detail column ends up blank.
        FillDefaultAddressee()
        ValidateInput(sender, e)
    End Sub

#End Region


End Class
