''' <summary>
''' Edits or creates one row of the "RenterAreaClients" table, which links the current renter client
''' to an area object picked in txtSAsset. Load fills the controls from Row, or sets defaults when
''' Row is Nothing, while boolChanging keeps the change handlers idle. Later edits call
''' ValidateInput, which enables Save. btnSave_Click writes the controls back into Row, adding a new
''' row if none exists, then sets boolOK and closes. The radio buttons pick either an entered client
''' area (rdbArea) or registered persons (rdbRegistered); the latter needs the
''' "CRenterRegisteredPersons" permission.
''' </summary>
Public Class frmAddAsset
    Inherits BCBaseViews.BCDialog
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Row being edited; Nothing means a new row, which btnSave_Click adds to the table.
    ''' </summary>
    Public Row As DataRow

    Private Sub frmAddClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Raised so txtClientArea_TextChanged and rdb_Click return early while controls are
        ' filled, instead of rewriting txtClientArea.
        boolChanging = True
        If Not Row Is Nothing Then
            txtSAsset.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(Row("AreaOIDR"), True)

            dtpFrom.DateTimePicker.Value = CDate(Row.Item("ValidFrom").ToString)
            txtNote.Text = Row.Item("Note").ToString
            ' A null ValidTo means open-ended; an unchecked picker stands for it, and save writes
            ' DBNull back.
            If Not Row.IsNull("ValidTo") Then
                dtpTo.DateTimePicker.Value = Row.Item("ValidTo")
            Else
                dtpTo.DateTimePicker.Checked = False
            End If

            ' Without the permission only area mode is usable, so the registered option and its
            ' checkbox stay locked.
            If Not (BCObjectUIO.BCSecurity.IsPermission("CRenterRegisteredPersons")) Then
                rdbArea.Checked = True
                rdbRegistered.Enabled = False
                txtClientArea.Text = Row.Item("ClientArea").ToString
                chkInclusive.Enabled = False
            Else
                ' A null ClientArea marks the row as registered-persons mode.
                If Row.IsNull("ClientArea") Then
                    txtClientArea.Text = String.Empty
                    txtClientArea.Enabled = False
                    rdbRegistered.Checked = True
                    chkInclusive.Enabled = True
                    ' The null test comes first so DBNull is never compared with 1.
                    If Row.IsNull("IncludeInCount") = False AndAlso Row.Item("IncludeInCount") = 1 Then
                        chkInclusive.Checked = True
                    Else
                        chkInclusive.Checked = False
                    End If
                    ' Only rows loaded in registered mode can have the mode switch locked. It
                    ' stays open only when the "CheckCalculation" lookup returns no rows. Added
                    ' rows are skipped because they have no Original version.
                    If Row.RowState <> DataRowState.Added AndAlso _
                       Row.IsNull(Row.Table.Columns("ClientArea"), DataRowVersion.Original) Then
                        rdbArea.Enabled = BCObjectUIO.Properties("CheckCalculation", Row.Item("ID").ToString).Rows.Count = 0
                        rdbRegistered.Enabled = rdbArea.Enabled
                    End If
                Else
                    txtClientArea.Text = Row.Item("ClientArea").ToString
                    txtClientArea.Enabled = True
                    rdbArea.Checked = True
                    chkInclusive.Enabled = False
                End If
            End If
        Else
            ' A new row starts in area mode with an open-ended end date. The picker is rooted at
            ' the "O1200600" object.
            txtSAsset.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200600", True)
            txtClientArea.Text = String.Empty
            If Not (BCObjectUIO.BCSecurity.IsPermission("CRenterRegisteredPersons")) Then
                rdbArea.Checked = True
                rdbRegistered.Enabled = False
                chkInclusive.Enabled = False
            Else
                rdbArea.Checked = True
                chkInclusive.Enabled = False
            End If
            dtpTo.DateTimePicker.Checked = False
        End If
        ' Save stays off until a user edit triggers ValidateInput.
        btnSave.Enabled = False
        btnCancel.Enabled = True
        ' Runs last so its disabling overrides every enable set above.
        DenyEditIfTaxIsCanceled()
        boolChanging = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intClientArea As Integer

        If Row Is Nothing Then
            ' Keys are set only on creation; an existing row keeps its AreaOIDR.
            Row = BCObjectUIO.Ds.Tables("RenterAreaClients").Rows.Add()
            Row.Item("RenterClientId") = BCObjectUIO.Fields("ID")
            Row.Item("AreaOIDR") = txtSAsset.SelectedOIDR
        End If
        If txtClientArea.Text.Length = 0 Then
            Row.Item("ClientArea") = DBNull.Value
        Else
            Row.Item("ClientArea") = txtClientArea.Text
        End If

        If Not (Row.IsNull("IncludeInCount")) Then
            intClientArea = Row.Item("IncludeInCount")
        Else
            intClientArea = 0
        End If

        Row.Item("Note") = txtNote.Text
        Row.Item("RenterAddressAreaId") = txtSAsset.SelectedObject.Fields("ID")
        With txtSAsset.SelectedObject.Fields
            Row.Item("AreaAddress") = txtSAsset.SelectedObject.Fields("Preview")
            Row.Item("Number") = .Item("Number")
            Row.Item("CommonArea") = .Item("CommonArea")
            Row.Item("Description") = .Item("Description")
        End With
        ' Area mode always stores 0, since the checkbox is disabled there.
        If chkInclusive.Enabled AndAlso chkInclusive.Checked Then
            Row.Item("IncludeInCount") = 1
        Else
            Row.Item("IncludeInCount") = 0
        End If
        Row.Item("ValidFrom") = dtpFrom.DateTimePicker.Value.ToShortDateString

        If dtpTo.DateTimePicker.Checked Then
            Row.Item("ValidTo") = dtpTo.DateTimePicker.Value.ToShortDateString
            ' A To date before the From date is clamped to the From date.
            If Row.Item("ValidTo") < Row.Item("ValidFrom") Then
                Row.Item("ValidTo") = Row.Item("ValidFrom")
            End If
        Else
            Row.Item("ValidTo") = DBNull.Value
        End If

        ' Tells the caller the dialog committed its changes.
        boolOK = True
        Me.Close()
    End Sub

    Private Sub ValidateInput()

        ' Area mode also needs a positive area. The comma becomes a dot because Val only reads dot
        ' decimals, so "12,5" gives 12.5.
        If rdbArea.Checked Then
            btnSave.Enabled = txtSAsset.SelectedOIDR.Length > 0 AndAlso _
                           Val(txtClientArea.Text.Replace(",", ".")) > 0
        Else
            btnSave.Enabled = txtSAsset.SelectedOIDR.Length > 0
        End If
    End Sub

    Private Sub txtSClient_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSAsset.AfterSelect

        With txtSAsset.SelectedObject.Fields
            ' Picking an area pre-fills its ClientArea. boolChanging is not set here, so
            ' non-numeric text is reset to "0".
            txtClientArea.Text = .Item("ClientArea").ToString
        End With
        ValidateInput()
    End Sub

    Private Sub txtSClient_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSAsset.BCTreeViewNodeClick
        ' The click is cancelled unless the node's OIDR starts with "O1200600" and the table holds
        ' no row with that AreaOIDR, so one area cannot be linked twice.
        e.Cancel = e.Row Is Nothing OrElse Not e.Row.Item("OIDR") Like "O1200600*" OrElse _
            BCObjectUIO.Ds.Tables("RenterAreaClients").Select(String.Format("AreaOIDR='{0}'", e.Row.Item("OIDR"))).Length > 0
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged, dtpTo.ValueChanged
        ValidateInput()
    End Sub

    Private Sub txtClientArea_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClientArea.TextChanged
        If boolChanging Then Return
        ' Empty or non-numeric text becomes "0". The flag stops this assignment from re-entering
        ' the handler.
        If Not IsNumeric(txtClientArea.Text) Then
            boolChanging = True
            txtClientArea.Text = "0"
            boolChanging = False
        End If
        ValidateInput()
    End Sub

    Private Sub DenyEditIfTaxIsCanceled()
        ' Do not allow changing data for canceled contract
        If Not Row Is Nothing AndAlso Row.IsNull("CanceledDate") = False Then
            Dim ctl As Control
            For Each ctl In Me.Controls
                ctl.Enabled = False
            Next
            ' Every top-level control was disabled, so Cancel is re-enabled to let the dialog
            ' close.
            btnCancel.Enabled = True
        End If
    End Sub
    Private Sub rdb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbArea.Click, rdbRegistered.Click
        If boolChanging Then Exit Sub
        ' The flag keeps txtClientArea_TextChanged from turning the empty text set below into "0".
        boolChanging = True
        txtClientArea.Enabled = rdbArea.Checked
        chkInclusive.Enabled = rdbRegistered.Checked AndAlso BCObjectUIO.BCSecurity.IsPermission("CRenterRegisteredPersons")
        ' Area mode refills the area: from the picked object for a new row when empty, or from the
        ' stored value. Registered mode clears it, so save writes DBNull.
        If rdbArea.Checked Then
            If Row Is Nothing Then
                If txtClientArea.Text.Length = 0 AndAlso txtSAsset.SelectedOIDR.Length > 0 Then
                    txtClientArea.Text = txtSAsset.SelectedObject.Fields.Item("ClientArea").ToString
                End If
            Else
                txtClientArea.Text = Row.Item("ClientArea").ToString
            End If
        Else
            txtClientArea.Text = String.Empty

        End If

        boolChanging = False
        ValidateInput()
    End Sub

    Private Sub chkInclusive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInclusive.Click
        ' Checkbox and note edits re-run validation, so any change can enable Save.
        ValidateInput()
    End Sub

    Private Sub txtNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        ValidateInput()
    End Sub
End Class
