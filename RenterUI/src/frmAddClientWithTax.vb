' Builds a new renter-area client record from an existing one held in OldRow, and can carry the
' old record's taxes and registered persons over to it. InitForm runs the base initialisation with
' Row pointing at OldRow, then fills two check lists whose items carry their source rows in Tag.
' btnSave_Click saves the client first and finds the new row's ID by a freshly generated GUID. It
' then copies each checked tax, and each checked person when registered mode is chosen, onto new
' rows and saves again. OldRow must be set before the form initialises.
Imports DalriVan
Imports BCBaseViews

Public Class frmAddClientWithTax
    Inherits RenterUI.frmAddClient

    ''' <summary>
    ''' FillTaxes reads OldRow("ID") without a null check, while FillRegPersons returns early when
    ''' OldRow is Nothing.
    ''' </summary>
    Public OldRow As DataRow

    Protected Overrides Sub InitForm()
        ' Row points at OldRow only for the base InitForm call and is cleared again below.
        Row = OldRow
        MyBase.InitForm()

        txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200100", True)
        txtSClient.SelectEnable = True

        rdbArea.Enabled = True
        rdbRegistered.Enabled = True
        txtClientArea.Enabled = True
        chkInclusive.Enabled = True

        Row = Nothing

        boolChanging = True
        FillTaxes()
        FillRegPersons()
        boolChanging = False
    End Sub

    Protected Overrides Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objResult As BOResult
        Dim g As Guid

        SaveClient()

        ' The new row's ID is read after Save, so this GUID is the key used below to find the
        ' saved row.
        g = Guid.NewGuid
        Row("GUID") = g
        objResult = BCObjectUIO.Save(Nothing)
        If objResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(objResult.ErrDescription)
            Return
        Else
            objResult = Nothing
        End If

        ' When no tax is checked, the second save is skipped, and checked registered persons are
        ' not copied either.
        If lvwTaxes.CheckedItems.Count > 0 Then
            Dim intRenterAreaClientId As Integer
            Dim copiedRows As New System.Collections.Generic.List(Of DataRow)
            ' Select returns every row with this GUID; index 0 throws if the saved row cannot be
            ' found by it.
            intRenterAreaClientId = CInt(BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("Guid='{0}'", g))(0)("ID"))
            For Each li As ListViewItem In lvwTaxes.CheckedItems
                Dim vr As DataRow

                vr = CopyRenterAreaTax(li.Tag)
                copiedRows.Add(vr)
                vr.Item("ValidFrom") = dtpFrom.Value
                vr.Item("RenterAreaClientId") = intRenterAreaClientId
                ' This reads txtSClient.SelectedRow, so a client must have been picked in that
                ' box.
                vr.Item("RenterClientId") = txtSClient.SelectedRow.Item("ID")
                ' If the end date is left unchecked, ValidTo becomes DBNull, which leaves the copy
                ' open-ended.
                If dtpTo.Checked Then
                    vr.Item("ValidTo") = dtpTo.Value
                Else
                    vr.Item("ValidTo") = DBNull.Value
                End If
            Next

            If rdbRegistered.Checked Then
                For Each l As ListViewItem In lvwRegPersons.CheckedItems
                    Dim vr As DataRow

                    vr = CopyRegPersons(l.Tag)
                    copiedRows.Add(vr)
                    vr.Item("ValidFrom") = dtpFrom.Value
                    vr.Item("RenterAreaClientId") = intRenterAreaClientId
                    If dtpTo.Checked Then
                        vr.Item("ValidTo") = dtpTo.Value
                    Else
                        vr.Item("ValidTo") = DBNull.Value
                    End If
                Next
            End If

            ' This save writes all copied tax and person rows together.
            objResult = BCObjectUIO.Save(Nothing)
            If objResult.ErrCode <> 0 Then
                ' The client is already saved: drop the unsaved copies and close so that
                ' Save cannot be pressed again for the same client.
                For Each cr As DataRow In copiedRows
                    cr.RejectChanges()
                Next
                BCSystem2007.BCMainUI.MessageError(objResult.ErrDescription)
                BCObjectUIO.Read(False)
                boolOK = True
                Close()
                Return
            Else
                objResult = Nothing
            End If
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Reloads the object's data after both saves, so the caller sees the stored state.
        BCObjectUIO.Read(False)

        System.Windows.Forms.Cursor.Current = Cursors.Default


        boolOK = True
        Close()
    End Sub

  ''' <summary>
  ''' Adds a blank row to RenterAreaTaxes and copies every column except ID and any column whose
  ''' name starts with Canceled, ignoring case. The copy gets a new ID and carries no cancellation.
  ''' The source row must hold every column of the table.
  ''' </summary>
  Private Function CopyRenterAreaTax(ByVal Row As DataRow) As DataRow
    Dim r As DataRow
    Dim t As DataTable
    Dim c As DataColumn

    t = BCObjectUIO.Ds.Tables("RenterAreaTaxes")
    r = t.Rows.Add()
    For Each c In t.Columns
      If c.ColumnName.Equals("ID", StringComparison.InvariantCultureIgnoreCase) Then
        Continue For
      ElseIf c.ColumnName.StartsWith("Canceled", StringComparison.InvariantCultureIgnoreCase) Then
        Continue For
      End If

      r(c.ColumnName) = Row(c.ColumnName)
    Next
    t = Nothing

    Return r
  End Function

  ''' <summary>
  ''' Works like CopyRenterAreaTax but skips only ID, so any other column is copied as it stands.
  ''' </summary>
  Private Function CopyRegPersons(ByVal Row As DataRow) As DataRow
    Dim r As DataRow
    Dim t As DataTable
    Dim c As DataColumn

    t = BCObjectUIO.Ds.Tables("RenterAreaRegisteredPersons")
    r = t.Rows.Add()
    For Each c In t.Columns
      If c.ColumnName.Equals("ID", StringComparison.InvariantCultureIgnoreCase) Then
        Continue For
      End If

      r(c.ColumnName) = Row(c.ColumnName)
    Next
    t = Nothing

    Return r
  End Function

  Private Sub FillTaxes()
    With Me.lvwTaxes
      .AddColumn("TaxTypeName", "Mokestis", HorizontalAlignment.Left, 220)
      .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 100, True, "d")
      .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 100, True, "d")
      ' Lists only OldRow's taxes that have no CanceledDate.
      .FillRows(BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Format("RenterAreaClientId={0} and CanceledDate is null", OldRow.Item("ID").ToString)))
    End With
  End Sub

    Private Sub lvwTaxes_ItemAdd(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles lvwTaxes.ItemAdd
        ' A tax is pre-checked when ValidTo is null or is today or later; a tax that ended
        ' yesterday starts unchecked.
        e.Item.Checked = If(e.Row.IsNull("ValidTo") OrElse e.Row.Item("ValidTo") >= Today, True, False)
  End Sub

  Private Sub FillRegPersons()
    Dim r As DataRow

    If OldRow Is Nothing Then Return

    With Me.lvwRegPersons
      .AddColumn("", "Vardas pavardė", HorizontalAlignment.Left, 340)
      .AddColumn("", "Galioja iki", HorizontalAlignment.Left, 80, True, "d")
    End With

    ' Unlike the taxes, persons are not filtered by any cancel column.
    For Each r In BCObjectUIO.Ds.Tables("RenterAreaRegisteredPersons").Select("RenterAreaClientId=" & OldRow.Item("ID").ToString)
      ' The item text is the Preview of the object returned for the key made by appending PersonID
      ' to the given prefix.
      With Me.lvwRegPersons.Items.Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001402" & r("PersonID").ToString, False).Preview)
        If r.IsNull("ValidTo") Then
          .SubItems.Add("")
          .Checked = True
        Else
          ' The dtpFrom value at fill time decides the state. A person still valid after that
          ' start date is checked; one ending on or before it is unchecked and greyed.
          If r.Item("ValidTo") > Me.dtpFrom.Value Then
            .SubItems.Add(CDate(r.Item("ValidTo")).ToShortDateString)
            .Checked = True
          Else
            .SubItems.Add(CDate(r.Item("ValidTo")).ToShortDateString)
            .Checked = False
            .ForeColor = Color.DarkGray
          End If
        End If
        ' On save, CopyRegPersons copies from the source row stored in Tag.
        .Tag = r
      End With
    Next
  End Sub

End Class
