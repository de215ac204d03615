' Closes an existing renter-area client and creates its successor client in one transaction.
' InitForm fills the base form's controls from OldRow. It then proposes a closing date and sets
' the new start date to the first of the following month. btnSave_Click writes the closing date
' onto OldRow and its open taxes, saves the new client, then copies the checked taxes (and, for
' registered clients, the checked persons) onto the new client's ID and saves again before
' committing.
Imports BCSystem2007.BCFunctions
Imports BCBaseViews.BCListView
Imports BCSystem2007

Public Class frmAddClientWithClose

    ''' <summary>
    ''' The record being closed; it must be set before InitForm runs, because its ID selects the
    ''' taxes and persons shown and btnSave_Click overwrites its ValidTo.
    ''' </summary>
    Public OldRow As DataRow

    Protected Overrides Sub InitForm()
        ' Row points at OldRow only while base initialization fills the controls, and is reset to
        ' Nothing afterwards.
        Row = OldRow
        MyBase.InitForm()
        rdbArea.Enabled = True
        rdbRegistered.Enabled = True
        txtClientArea.Enabled = True
        chkInclusive.Enabled = True
        Row = Nothing

        boolChanging = True
        dtpFromClosedClent.DateTimePicker.Value = dtpFrom.Value
        dtpToClosedClent.DateTimePicker.MinDate = dtpFrom.Value
        ' If the old start lies after the end of the current month, the closing date is the last
        ' day of the start's own month; otherwise it is the last day of the current month.
        If dtpFrom.Value > DateLastDay(Today) Then
            dtpToClosedClent.DateTimePicker.Value = DateLastDay(dtpFrom.Value)
        Else
            dtpToClosedClent.DateTimePicker.Value = DateLastDay(Today)
        End If
        ' Any day of the closing month yields the first day of the next month; the ValueChanged
        ' handler applies the same formula.
        dtpFrom.Value = DateAdd(DateInterval.Month, 1.0, DateFirstDay(dtpToClosedClent.DateTimePicker.Value))

        ' The closed-client box shows the same client object but cannot be changed.
        txtSClientClosedClient.BCObjectUIO = txtSClient.BCObjectUIO
        txtSClient.SelectEnable = True
        txtSClientClosedClient.SelectEnable = False
        FillTaxes()
        FillRegPersons()
        boolChanging = False
    End Sub

    Protected Overrides Sub ValidateInput()
        MyBase.ValidateInput()
        If Not btnSave.Enabled Then Exit Sub
        ' Save stays enabled only when base validation passed and a closing date is ticked.
        btnSave.Enabled = dtpToClosedClent.DateTimePicker.Checked
    End Sub

    Protected Overrides Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sqlRes As sqlTransactionResult
        Dim boResult As DalriVan.BOResult
        OldRow("ValidTo") = dtpToClosedClent.DateTimePicker.Value

        ' Every listed tax, checked or not, that has no end date is closed on the closing date;
        ' taxes with an end date keep it.
        For Each lvi As ListViewItem In lvwTaxes.Items
            If lvi.Tag.IsNull("ValidTo") Then
                lvi.Tag("ValidTo") = dtpToClosedClent.DateTimePicker.Value
            End If
        Next

        SaveClient()
        ' The GUID is needed to find the saved row again and read the ID the save produced.
        Dim newGUID As Guid = Guid.NewGuid
        Row("GUID") = newGUID
        ' Both saves run in one transaction; either failure rolls everything back and leaves the
        ' form open.
        sqlRes = BCMainUI.BeginTransaction(0)
        If sqlRes.ErrCode <> 0 Then
            BCMainUI.MessageError(sqlRes.ErrDescription)
            Exit Sub
        End If
        boResult = Me.BCObjectUIO.Save(Nothing)
        If boResult.ErrCode <> 0 Then
            BCMainUI.RollbackTransaction(0)
            BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If
        boResult = Nothing

        ' Registered persons are copied only inside this branch, so with no checked tax no person
        ' is copied either.
        If Me.lvwTaxes.CheckedItems.Count > 0 Then
            Dim taxValidFrom As Date
            ' Taxes start on a month boundary: day 1 is kept, while the 15th becomes the 1st of
            ' the next month. Persons use dtpFrom unrounded.
            If dtpFrom.Value.Day = 1 Then
                taxValidFrom = dtpFrom.Value
            Else
                taxValidFrom = dtpFrom.Value.AddMonths(1)
                taxValidFrom = New Date(taxValidFrom.Year, taxValidFrom.Month, 1)
            End If

            ' The new row is found by its GUID, because its ID is read back only after the save.
            Dim renterArea As DataRow = BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("Guid='{0}'", newGUID))(0)
            Dim newRenterAreaClientId As Integer = CInt(renterArea("ID"))

            For Each lvi As ListViewItem In Me.lvwTaxes.CheckedItems
                Dim newRow As DataRow = CopyRenterAreaTax(lvi.Tag)
                newRow("ValidFrom") = taxValidFrom
                newRow("RenterAreaClientId") = newRenterAreaClientId
                newRow("RenterClientId") = renterArea.Item("RenterClientId")
                If dtpTo.Checked Then
                    newRow("ValidTo") = dtpTo.Value
                Else
                    newRow("ValidTo") = DBNull.Value
                End If
            Next


            If Me.rdbRegistered.Checked Then
                For Each lvi As ListViewItem In Me.lvwRegPersons.CheckedItems
                    Dim newRow As DataRow = CopyRegPersons(lvi.Tag)
                    newRow("ValidFrom") = dtpFrom.Value
                    newRow("RenterAreaClientId") = newRenterAreaClientId
                    If dtpTo.Checked Then
                        newRow("ValidTo") = dtpTo.Value
                    Else
                        newRow("ValidTo") = DBNull.Value
                    End If
                Next
            End If

            boResult = BCObjectUIO.Save(Nothing)
            If boResult.ErrCode <> 0 Then
                BCMainUI.RollbackTransaction(0)
                BCMainUI.MessageError(boResult.ErrDescription)
                Exit Sub
            End If
            boResult = Nothing
        End If

        BCMainUI.CommitTransaction(0)
        Cursor.Current = Cursors.WaitCursor
        BCObjectUIO.Read(False)
        Cursor.Current = Cursors.Default
        boolOK = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds a row to RenterAreaTaxes and copies each column by name from the source, except ID and
    ''' any column starting with "Canceled", so the copy is not cancelled; callers then overwrite
    ''' its dates and owner IDs.
    ''' </summary>
    Private Function CopyRenterAreaTax(ByVal Row As DataRow) As DataRow
        Dim newRow As DataRow
        With BCObjectUIO.Ds.Tables("RenterAreaTaxes")
            newRow = .Rows.Add()
            For Each dcFrom As DataColumn In .Columns
                If dcFrom.ColumnName.Equals("ID", StringComparison.InvariantCultureIgnoreCase) OrElse dcFrom.ColumnName.StartsWith("Canceled", StringComparison.InvariantCultureIgnoreCase) Then Continue For
                newRow.Item(dcFrom.ColumnName) = Row(dcFrom.ColumnName)
            Next
        End With
        Return newRow
    End Function

    ''' <summary>
    ''' Copies all columns except ID into a new RenterAreaRegisteredPersons row, for the caller to
    ''' re-date and re-link.
    ''' </summary>
    Private Function CopyRegPersons(ByVal Row As DataRow) As DataRow
        Dim newRow As DataRow
        With BCObjectUIO.Ds.Tables("RenterAreaRegisteredPersons")
            newRow = .Rows.Add()
            For Each dcFrom As DataColumn In .Columns
                If dcFrom.ColumnName.Equals("ID", StringComparison.InvariantCultureIgnoreCase) Then Continue For
                newRow.Item(dcFrom.ColumnName) = Row(dcFrom.ColumnName)
            Next
        End With
        Return newRow
    End Function

    ''' <summary>
    ''' Lists only the uncancelled taxes of the old client; each added item raises ItemAdd, which
    ''' sets its check.
    ''' </summary>
    Private Sub FillTaxes()
        With Me.lvwTaxes
            .AddColumn("TaxTypeName", "Mokestis", HorizontalAlignment.Left, 220)
            .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 100, True, "d")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 100, True, "d")
            .FillRows(BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Format("RenterAreaClientId={0} and CanceledDate is null", OldRow("ID").ToString)))
        End With
    End Sub

    Private Sub lvwTaxes_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwTaxes.ItemAdd
        ' A tax is pre-checked when it has no end or ends today or later.
        e.Item.Checked = If(e.Row.IsNull("ValidTo") OrElse e.Row.Item("ValidTo") >= Today, True, False)
    End Sub

    ''' <summary>
    ''' Builds the person list by hand, taking each caption from the preview of an object looked up
    ''' by a fixed prefix plus PersonID, and keeping the source row in Tag for CopyRegPersons.
    ''' </summary>
    Private Sub FillRegPersons()
        With Me.lvwRegPersons
            .AddColumn("", "Vardas pavardė", HorizontalAlignment.Left, 340)
            .AddColumn("", "Galioja iki", HorizontalAlignment.Left, 80, True, "d")
        End With
        Dim itemX As ListViewItem
        Dim rowsX As DataRow() = BCObjectUIO.Ds.Tables("RenterAreaRegisteredPersons").Select("RenterAreaClientId=" & OldRow("ID").ToString)
        For Each rowX As DataRow In rowsX
            itemX = Me.lvwRegPersons.Items.Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001402" & rowX("PersonID").ToString, False).Preview)
            If rowX.IsNull("ValidTo") Then
                itemX.SubItems.Add("")
                itemX.Checked = True
            ElseIf rowX("ValidTo") > dtpFrom.Value Then
                itemX.SubItems.Add(CDate(rowX("ValidTo")).ToShortDateString)
                itemX.Checked = True
            Else
                itemX.SubItems.Add(CDate(rowX("ValidTo")).ToShortDateString)
                itemX.Checked = False
                itemX.ForeColor = Color.DarkGray
            End If
            itemX.Tag = rowX
            itemX = Nothing
        Next
    End Sub

    Private Sub dtpToClosedClent_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpToClosedClent.ValueChanged
        ' Keeps the new start on the first of the month after whatever closing date the user
        ' picks.
        dtpFrom.Value = DateAdd(DateInterval.Month, 1.0, DateFirstDay(dtpToClosedClent.DateTimePicker.Value))
    End Sub
End Class
