' Drives the tax tabs of the renter client view: one list shows the client's taxes as of a chosen
' date, and the other shows tax values with their calculated sums and invoice data. FillTaxes and
' FillValues rebuild their lists from queries on the object UI, and each list item carries its
' source DataRow in Tag. The context menu handlers read that row to decide which actions are
' enabled and which id to send. The calculation, edit and invoice dialogs run modally; a
' successful calculation rebuilds the value list, while an edit patches the selected item in
' place.
Imports BCObjectUI
Imports BCSystem2007
Imports BCSystem2007.BCSystem
Imports System.Windows.Forms
Imports DalriVan
Imports DalriVan.Extensions
Imports BCCommonUI
Imports BCCommonUI.BCFilter
Imports BCSystem2007.BCFunctions
Partial Public Class frmRenterClient
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Enables actions from the state of the first selected row: a row with a SumA but no Number
    ''' can be edited, deleted or invoiced, and a row without SumA can only be calculated. For
    ''' example, SumA set and Number empty enables edit, delete and invoice but disables calculate.
    ''' </summary>
    Private Sub lvwTaxValues_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxValues.MouseUp
        If lvwTaxValues.Items.Count > 0 AndAlso lvwTaxValues.SelectedItems.Count > 0 Then
            lvwTaxValues.ContextMenuStrip = mnuTaxValues
            mnuEdit.Enabled = Not lvwTaxValues.SelectedItems(0).Tag.isnull("SumA") AndAlso lvwTaxValues.SelectedItems(0).Tag.isnull("Number")
            mnuDeleteTaxCalculation.Enabled = mnuEdit.Enabled AndAlso lvwTaxValues.SelectedItems(0).Tag.isnull("Number")
            mnuCreateInvoce.Enabled = mnuDeleteTaxCalculation.Enabled
            mnuCalculateTax.Enabled = lvwTaxValues.SelectedItems(0).Tag.isnull("SumA")
        Else
            ' With no menu strip, no menu opens over an empty list or an empty selection, since
            ' the enable logic above reads SelectedItems(0).
            lvwTaxValues.ContextMenuStrip = Nothing
        End If
    End Sub

    Private Sub mnuDeleteTaxCalculation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteTaxCalculation.Click
        ' Each selected row is deleted on the server by its own call, using the id column of its
        ' DataRow. A failure shows a message and leaves that row untouched, and the remaining rows
        ' are still tried.
        lvwTaxValues.BeginUpdate()
        For Each item As ListViewItem In lvwTaxValues.SelectedItems
            Dim obo As BCSystem2007.BCObjectUIO
            obo = BCObjectUIO.BCMainUI.GetObjectUI("O1200200")

            Dim bores As BOResult
            bores = obo.Methods("DeleteRenterTaxValue", item.Tag.Item("id").ToString)
            If bores.ErrCode <> 0 Then
                MessageBox.Show(bores.ErrDescription, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                With item
                    ' A row with text is the first row of its group and carries the tax type, so
                    ' it is kept, its calculation columns 4 to 7 are cleared and SumA in its
                    ' DataRow is reset. Follow-on rows are removed.
                    If item.Text.Length > 0 Then
                        CType(.Tag, DataRow).Item("SumA") = DBNull.Value
                        .SubItems.Item(4).Text = String.Empty
                        .SubItems.Item(5).Text = String.Empty
                        .SubItems.Item(6).Text = String.Empty
                        .SubItems.Item(7).Text = String.Empty
                    Else
                        .Remove()
                    End If
                End With
            End If
            bores = Nothing
        Next
        lvwTaxValues.EndUpdate()
    End Sub


    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditValue()
    End Sub

    Private Sub mnuCalculateTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCalculateTax.Click
        ShowCalculateDialog(lvwTaxValues.SelectedItems)
    End Sub

    ''' <summary>
    ''' Both desktop actions read the first selected item of the taxes list, so they need a
    ''' selection there; they differ only in whether the tax object or its area object is placed.
    ''' </summary>
    Private Sub mnuToDesktopTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDesktopTax.Click
        Dim r As DataRow
        r = CType(lvwTaxes.SelectedItems.Item(0).Tag, DataRow)
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(r.Item("TaxOIDR"), False)
    End Sub

    Private Sub mnuToDesktopArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDesktopArea.Click
        Dim r As DataRow
        r = CType(lvwTaxes.SelectedItems.Item(0).Tag, DataRow)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(r.Item("AreaOIDR"), False)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the calculation dialog for the given rows with the period preset to the current month,
    ''' from the first to the last day of Today's month. The value list is rebuilt only when the
    ''' dialog reports success through boolOK.
    ''' </summary>
    Private Sub ShowCalculateDialog(ByVal SelectedItems As ListView.SelectedListViewItemCollection)
        Dim frm As New frmCalculate
        With frm
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200200", False)
            .SelectedItems = SelectedItems
            .dtpFrom.Value = DateFirstDay(Today)
            .dtpTo.Value = DateLastDay(Today)

            .ShowDialog()
            If .boolOK Then
                FillValues()
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its result has been read.
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Stops before opening the dialog when the value list is empty, or when the
    ''' RenterTaxCalculation/DocumentGroup setting reads back as empty; in the second case it shows
    ''' a message.
    ''' </summary>
    Private Sub ShowCreateInvoceDialog()
        If lvwTaxValues.Items.Count = 0 Then
            Exit Sub
        End If
        If BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "DocumentGroup", String.Empty, IBCSettings.conSaveSettings.Save).Length = 0 Then
            BCMainUI.MessageExclamation("Nenustatyta dokumentų grupė")
            Exit Sub
        End If


        Dim frm As New frmGenerateInvoices
        With frm
            .BCObjectUIO = BCMainUI.GetObjectUIOtemp("O1200200", False)
            .dtpFrom.Value = DateFirstDay(Today)
            .dtpTo.Value = DateLastDay(Today)
            .ClientOIDR = BCObjectUIO.OIDR
            ' The invoice payer falls back to the client when this object stores no separate
            ' payer.
            If BCObjectUIO.Fields.IsNull("PayerOIDR") Then
                .PayerOIDR = BCObjectUIO.Fields("ClientOIDR")
            Else
                .PayerOIDR = BCObjectUIO.Fields("PayerOIDR")
            End If

            .MunicipalityID = 0
            .ShowDialog()
        End With
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Edits the first selected value row in a modal dialog that is handed the item's DataRow
    ''' object itself. On OK the tariff, value, sum and creation date are read back from that same
    ''' row into subitems 1, 2, 4 and 5, so no reload is needed.
    ''' </summary>
    Private Sub EditValue()
        Dim frm As New frmTaxValue
        Dim r As DataRow
        With frm
            r = CType(lvwTaxValues.SelectedItems.Item(0).Tag, DataRow)
            .row = r
            .BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO("O1200200"), BCSystem2007.BCObjectUIO)
            .ShowDialog()

            If .boolOK Then
                With lvwTaxValues.SelectedItems.Item(0).SubItems
                    .Item(1).Text = r.Item("TaxTariff")
                    .Item(2).Text = r.Item("TaxValue")
                    .Item(4).Text = r.Item("SumA")
                    .Item(5).Text = r.Item("CreateDate")
                End With
            End If
        End With
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds the taxes list from GetRenterTaxes, which is called with this object's OIDR and the
    ''' picked date as two quoted arguments. Rows with an end date or a cancel date are drawn gray,
    ''' and cancelled rows are also struck out. Every item keeps its DataRow in Tag for the desktop
    ''' actions.
    ''' </summary>
    Private Sub FillTaxes(Optional ByVal boolRefreshFromTable As Boolean = True)
        lvwTaxes.Items.Clear()
        Dim boTaxes As BOResult
        boTaxes = BCObjectUIO.Properties("GetRenterTaxes", String.Format("'{0}','{1}'", BCObjectUIO.OIDR, ToUniversalSQLDateString(dtpDate.DateTimePicker.Value, "")))

        Dim dt As DataTable
        dt = boTaxes.Table
        boTaxes = Nothing
        Dim lvwItemList As ListViewItem
        Dim lvwSubItemList As ListViewItem.ListViewSubItem
        Dim clrForeColor As Color = Color.Black
        Dim ftFont As Font = lvwTaxes.Font
        Dim ftFontDeleted As New Font(lvwTaxes.Font, FontStyle.Strikeout)

        For Each rw As DataRow In dt.Rows
            lvwItemList = lvwTaxes.Items.Add(rw("TaxTypeName"))
            ' Turned off so the per-subitem colors and fonts set below are used instead of the
            ' item's style. Blank placeholder subitems keep the list's default look.
            lvwItemList.UseItemStyleForSubItems = False

            If Not rw.IsNull("ValidTo") OrElse Not rw.IsNull("CanceledDate") Then
                clrForeColor = Color.DarkGray
            Else
                clrForeColor = Color.Black
            End If

            If Not rw.IsNull("CanceledDate") Then
                ftFont = ftFontDeleted
            Else
                ftFont = lvwTaxes.Font
            End If

            lvwItemList.ForeColor = clrForeColor
            lvwItemList.Font = ftFont

            If rw.IsNull("ValidFrom") Then
                lvwItemList.SubItems.Add(String.Empty)
            Else
                lvwSubItemList = lvwItemList.SubItems.Add(rw("ValidFrom"))
                lvwSubItemList.ForeColor = clrForeColor
                lvwSubItemList.Font = ftFont
            End If

            If rw.IsNull("ValidTo") Then
                lvwItemList.SubItems.Add(String.Empty)
            Else
                lvwSubItemList = lvwItemList.SubItems.Add(rw("ValidTo"))
                lvwSubItemList.ForeColor = clrForeColor
                lvwSubItemList.Font = ftFont
            End If


            lvwSubItemList = lvwItemList.SubItems.Add(rw.Item("ResultTariff").ToString)
            lvwSubItemList.ForeColor = clrForeColor
            lvwSubItemList.Font = ftFont

            ' ResultValue is shown as a whole number when the tax has no client area. CInt rounds
            ' half to even, so 12.5 shows as 12 and 13.5 as 14. When there is an area, the value's
            ' text is kept as is.
            If rw.IsNull("ClientArea") Then
                lvwSubItemList = lvwItemList.SubItems.Add(CInt(rw.Item("ResultValue")))
            Else
                lvwSubItemList = lvwItemList.SubItems.Add(rw.Item("ResultValue").ToString)
            End If

            lvwSubItemList.ForeColor = clrForeColor
            lvwSubItemList.Font = ftFont

            lvwSubItemList = lvwItemList.SubItems.Add(rw.Item("Address").ToString)
            lvwSubItemList.ForeColor = clrForeColor
            lvwSubItemList.Font = ftFont

            ' These are two flag columns: the first gets fixed text when the row has no renter
            ' client id, and the second when the row has an address tax id. Otherwise each column
            ' stays empty.
            If rw.IsNull("RenterClientId") Then
                lvwSubItemList = lvwItemList.SubItems.Add("Bendras")
                lvwSubItemList.ForeColor = clrForeColor
                lvwSubItemList.Font = ftFont
            Else
                lvwItemList.SubItems.Add(String.Empty)
            End If

            If rw.IsNull("RenterAddressTaxId") Then
                lvwItemList.SubItems.Add("")
            Else
                lvwSubItemList = lvwItemList.SubItems.Add("Taip")
                lvwSubItemList.ForeColor = clrForeColor
                lvwSubItemList.Font = ftFont
            End If

            ' The three cancellation columns get only the color, not the struck-out font.
            If rw.IsNull("CanceledDate") Then
                lvwItemList.SubItems.Add(String.Empty)
            Else
                lvwSubItemList = lvwItemList.SubItems.Add(rw.Item("CanceledDate").ToShortdatestring)
                lvwSubItemList.ForeColor = clrForeColor
            End If

            lvwSubItemList = lvwItemList.SubItems.Add(rw.Item("CanceledReason").ToString)
            lvwSubItemList.ForeColor = clrForeColor

            lvwSubItemList = lvwItemList.SubItems.Add(rw.Item("CanceledbyUser").ToString)
            lvwSubItemList.ForeColor = clrForeColor

            lvwItemList.Tag = rw
        Next

    End Sub

    ''' <summary>
    ''' While the form is loading or has unsaved changes (Save enabled), the reload is skipped and
    ''' success is returned. Otherwise the named table is refreshed; if that call fails, the error
    ''' is shown and False is returned.
    ''' </summary>
    Private Function RefreshTable(ByVal TableName As String) As Boolean
        If boolLoading OrElse btnSave.Enabled Then
            Return True
        End If
        Dim bo As BOResult
        bo = BCObjectUIO.RefreshTable(TableName)
        If bo.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(bo.ErrDescription)
            Return False
        End If
        bo = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the tax value list from GetClientTaxValues for this client, grouping adjacent rows
    ''' that share a RenterAreaTaxID. The first row of a run shows TaxType, and later rows leave the
    ''' text empty, which the delete handler relies on. Only adjacent rows are grouped, so the order
    ''' of the returned table decides the grouping.
    ''' </summary>
    Private Sub FillValues()
        Cursor.Current = Cursors.WaitCursor

        Dim bo As BOResult

        Dim dt As DataTable
        bo = BCObjectUIO.BCMainUI.GetObjectUI("O1200200").Properties("GetClientTaxValues", String.Format("'{0}'", BCObjectUIO.Fields("OIDR")))


        dt = bo.Ds.Tables(0)

        lvwTaxValues.Items.Clear()
        lvwTaxValues.BeginUpdate()
        Dim lvwItemList As ListViewItem

        Dim rate As Decimal = 0
        Dim value As Decimal = 0
        Dim TaxType As String = String.Empty

        Dim ftFont As Font = lvwTaxValues.Font
        Dim ftFontDeleted As Font = lvwTaxValues.Font
        ' Two fonts are chosen per row. ftFontDeleted strikes out the tax and calculation columns
        ' of a cancelled row. ftFont strikes out the invoice columns when a credit document
        ' exists, or when a cancelled row never got a number.
        Dim ftFontDeletedSub As New Font(lvwTaxValues.Font, FontStyle.Strikeout)

        For Each rw As DataRow In dt.Rows
            If rw.IsNull("CanceledDate") Then
                ftFontDeleted = lvwTaxValues.Font
            Else
                ftFontDeleted = ftFontDeletedSub
            End If

            If Not rw.IsNull("CreditDocumentNumber") OrElse (Not rw.IsNull("CanceledDate") AndAlso rw.Item("Number").ToString.Length = 0) Then
                ftFont = ftFontDeletedSub
            Else
                ftFont = lvwTaxValues.Font
            End If

            ' TaxType, rate and value carry the previous row's key, tariff and value from one
            ' iteration to the next.
            If TaxType = rw.Item("RenterAreaTaxID").ToString Then
                lvwItemList = lvwTaxValues.Items.Add(String.Empty)
                lvwItemList.UseItemStyleForSubItems = False
                lvwItemList.Font = ftFontDeleted
                With lvwItemList.SubItems

                    ' A follow-on row repeats tariff, value and periodicity only when the tariff
                    ' or the value differs from the previous row. For example, with equal values
                    ' and tariffs 1.5, 1.5 and 2, the first and third rows show them and the
                    ' second is left blank.
                    If (Not rate = rw.Item("TaxTariff")) OrElse _
                       (Not value = rw.Item("TaxValue")) Then
                        .Add(rw.Item("TaxTariff").ToString).Font = ftFontDeleted
                        .Add(rw.Item("TaxValue").ToString).Font = ftFontDeleted
                        .Add(rw.Item("PeriodicityByMonth").ToString).Font = ftFontDeleted
                    Else
                        .Add(String.Empty)
                        .Add(String.Empty)
                        .Add(String.Empty)
                    End If
                End With
            Else
                lvwItemList = lvwTaxValues.Items.Add(rw.Item("TaxType"))
                lvwItemList.Font = ftFontDeleted
                lvwItemList.UseItemStyleForSubItems = False
                With lvwItemList.SubItems
                    .Add(rw.Item("TaxTariff").ToString).Font = ftFontDeleted
                    .Add(rw.Item("TaxValue").ToString).Font = ftFontDeleted
                    .Add(rw.Item("PeriodicityByMonth").ToString).Font = ftFontDeleted
                End With
                TaxType = rw.Item("RenterAreaTaxID").ToString
            End If
            With lvwItemList.SubItems
                ' rate is converted with CType and throws on non-numeric text. TryParse instead
                ' leaves value at 0 when TaxValue is empty or not a number.
                rate = CType(rw.Item("TaxTariff").ToString, Decimal)
                Decimal.TryParse(rw.Item("TaxValue").ToString, value)

                .Add(rw.Item("SumA").ToString).Font = ftFontDeleted
                .Add(rw.Item("CreateDate").ToString).Font = ftFontDeleted

                ' The period columns are added only for calculated rows. A null date adds DBNull's
                ' empty text, and a set date is shown as a short date.
                If Not rw.IsNull("SumA") Then
                    If rw.IsNull("DateFrom") Then
                        .Add(rw.Item("DateFrom").ToString).Font = ftFontDeleted
                    Else
                        .Add(rw.Item("DateFrom").ToShortDateString).Font = ftFontDeleted
                    End If
                    If rw.IsNull("DateTo") Then
                        .Add(rw.Item("DateTo").ToString).Font = ftFontDeleted
                    Else
                        .Add(rw.Item("DateTo").ToShortDateString).Font = ftFontDeleted
                    End If
                End If
                .Add(rw.Item("Number").ToString).Font = ftFont


                Dim inv As String
                inv = String.Empty
                If Not rw.IsNull("InvoceDate") Then
                    inv = CType(rw.Item("InvoceDate"), Date).ToShortDateString
                End If
                .Add(inv).Font = ftFont
                inv = String.Empty
                If Not rw.IsNull("InvoceCreationDate") Then
                    inv = CType(rw.Item("InvoceCreationDate"), Date).ToShortDateString
                End If
                .Add(inv).Font = ftFont

            End With
            ' The DataRow in Tag is what the menu state, delete and edit handlers read.
            lvwItemList.Tag = rw
        Next
        lvwTaxValues.EndUpdate()
        Cursor.Current = Cursors.Default
    End Sub


End Class
