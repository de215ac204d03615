' Dialog for adding a client link to a renter area, or editing an existing one, held as a row of
' the RenterAreaClients table. The Load handler reads a config flag, then InitForm runs with
' boolChanging set, so handlers that check it return early. InitForm fills the controls either
' from Row (edit) or from the host BCObjectUIO (add), then disables the form if the row is
' canceled. Every input change calls ValidateInput, which decides whether Save is enabled. Save
' writes the controls back into Row, adjusts PersonCount and carries ValidTo over to matching tax
' rows, and only then sets boolOK and closes.
Imports BCBaseViews
Imports BCSystem2007
Imports DalriVan
Imports BCViews

Public Class frmAddClient
    Inherits BCBaseViews.BCDialog

#Region "Properties"

    ''' <summary>
    ''' Host object that supplies the main UI, security checks, the dataset and the current record's
    ''' fields; it must be set before Load.
    ''' </summary>
    Private _BCObjectUIO As BCObjectUIO
    Public Property BCObjectUIO() As BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal Value As BCObjectUIO)
            _BCObjectUIO = Value
        End Set
    End Property
    ''' <summary>
    ''' Row being edited; Nothing on Load means add mode, and SaveClient then creates a new row and
    ''' assigns it here.
    ''' </summary>
    Private _Row As DataRow
    Public Property Row() As DataRow
        Get
            Return _Row
        End Get
        Set(value As DataRow)
            _Row = value
        End Set
    End Property
    ''' <summary>
    ''' Selects which picker is fixed and which is browsed: in this mode the client is fixed and the
    ''' area is chosen.
    ''' </summary>
    Private _IsAreaSettingMode As Boolean = False
    Public Property IsAreaSettingMode() As Boolean
        Get
            Return _IsAreaSettingMode
        End Get
        Set(ByVal Value As Boolean)
            _IsAreaSettingMode = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' True when the config lookup in Load returns ErrCode 0; it picks which OID prefix the area
    ''' picker uses and accepts.
    ''' </summary>
    Private IsRuatis As Boolean
    ''' <summary>
    ''' Checkbox state of dtpTo captured on MouseEnter and compared on MouseUp.
    ''' </summary>
    Private boolChechBoxValue As Boolean


    Private Sub frmAddClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then
            Return
        End If
        ' Only ErrCode is examined; any nonzero code leaves the default prefix in use.
        IsRuatis = _
            (BCObjectUIO.BCMainUI.Properties(BCMainUI.enumProperties.Config, _
             "O1205000").ErrCode = 0)
        ' Keeps ValidateInput, rdb_Click and the text and date handlers inert while InitForm sets
        ' controls programmatically.
        boolChanging = True
        InitForm()
        boolChanging = False
    End Sub

    Protected Overridable Sub InitForm()
        PrepareControls()
        If Me.Row IsNot Nothing Then
            PrepareEdit()
        Else
            PrepareAddClient()
        End If
        ' Save starts disabled regardless of the loaded data and is enabled only by ValidateInput
        ' after a user change.
        btnSave.Enabled = False
        btnCancel.Enabled = True
        ' Runs last, so it overrides any enabling done by PrepareEdit or PrepareAddClient.
        DenyEditIfTaxIsCanceled()
    End Sub

    Private Sub PrepareControls()
        If Not IsAreaSettingMode Then Return
        txtSClient.SelectEnable = False
        txtSArea.SelectEnable = True
        txtSArea.AllowNull = False
    End Sub

    Private Sub PrepareEdit()
        ' Both pickers are bound to the row's stored objects and locked, so editing can change
        ' dates, area figures and address but never the area or client link.
        txtSArea.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(Row("AreaOIDR").ToString, True)
        txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(Row("ClientOIDR").ToString, True)
        txtSClient.SelectEnable = False
        txtSArea.SelectEnable = False

        dtpFrom.Value = CDate(Row("ValidFrom").ToString)
        txtNote.Text = Row("Note").ToString

        txtSRegion.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001619" + Row("RegionID").ToString, False)
        txtPostCode.TextBox.Text = Row("PostCode").ToString
        txtStreet.TextBox.Text = Row("Street").ToString
        txtBuilding.TextBox.Text = Row("Building").ToString
        txtRoom.TextBox.Text = Row("Room").ToString
        txtEMail.TextBox.Text = Row("EMail").ToString
        If Not Row.IsNull("ValidTo") Then
            dtpTo.Value = Row("ValidTo")
            dtpTo.Checked = True
        End If

        ' Without the permission, only the area option is allowed and the inclusion checkbox stays
        ' off.
        If Not BCObjectUIO.BCSecurity.IsPermission("CRenterRegisteredPersons") Then
            rdbArea.Checked = True
            rdbRegistered.Enabled = False
            txtClientArea.Text = Row("ClientArea").ToString
            chkInclusive.Enabled = False
        Else
            rdbArea.Enabled = True
            rdbRegistered.Enabled = True
            ' A null ClientArea marks a registered-persons entry; chkInclusive then mirrors
            ' IncludeInCount, and a null value counts as unchecked.
            If Row.IsNull("ClientArea") Then
                txtClientArea.Text = String.Empty
                txtClientArea.Enabled = False
                rdbRegistered.Checked = True
                chkInclusive.Enabled = True
                If Not Row.IsNull("IncludeInCount") AndAlso _
                    Row("IncludeInCount") = 1 Then
                    chkInclusive.Checked = True
                Else : chkInclusive.Checked = False
                End If
            Else
                txtClientArea.Text = Row("ClientArea").ToString
                txtClientArea.Enabled = True
                rdbArea.Checked = True
                chkInclusive.Enabled = False
            End If
        End If
        ' For a row that already existed with a non-null original ClientArea, switching away from
        ' area mode is locked whenever the CheckCalculation lookup for this row's ID returns any
        ' rows.
        If rdbArea.Checked AndAlso (Row.RowState <> DataRowState.Added) AndAlso (Not Row.IsNull(Row.Table.Columns("ClientArea"), DataRowVersion.Original)) Then
            rdbArea.Enabled = (BCObjectUIO.Properties("CheckCalculation", Row("ID").ToString()).Rows.Count = 0)
            txtClientArea.Enabled = rdbArea.Enabled
            rdbRegistered.Enabled = (rdbRegistered.Enabled AndAlso rdbArea.Enabled)
        End If
    End Sub

    Private Sub PrepareAddClient()
        Dim str As String = "O1200600"
        If IsRuatis Then str = "O1205400"

        ' In area-setting mode the area picker gets the bare prefix and the client picker is
        ' pinned to the host record's ID; otherwise the area picker is pinned to the host record's
        ' ID and the client picker gets the bare client prefix.
        If IsAreaSettingMode Then
            txtSArea.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(str, True)
            txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200100" & BCObjectUIO.Row("ID"), True)
        Else
            txtSArea.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(str & BCObjectUIO.Row("ID"), True)
            txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1200100", True)
        End If
        txtSRegion.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001619", False)
        If Not IsAreaSettingMode Then
            txtClientArea.Text = BCObjectUIO.Fields("ClientArea").ToString
        End If
        Me.btnSelect.Enabled = False
        ' Both branches start in area mode with inclusion disabled; the permission decides only
        ' whether the registered option can be chosen later.
        If Not BCObjectUIO.BCSecurity.IsPermission("CRenterRegisteredPersons") Then
            rdbArea.Checked = True
            rdbRegistered.Enabled = False
            chkInclusive.Enabled = False
        Else
            rdbArea.Checked = True
            chkInclusive.Enabled = False
        End If
        btnSelect.Enabled = False
    End Sub

    Protected Overridable Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not SaveClient() Then Return
        boolOK = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False only when the duplicate-registration check rejects the entry; the caller
    ''' closes the dialog only on True.
    ''' </summary>
    Protected Function SaveClient() As Boolean
        ' A new row is appended to the dataset table before validation, with its keys taken from
        ' the selected area and client.
        If Row Is Nothing Then
            Row = BCObjectUIO.Ds.Tables("RenterAreaClients").Rows.Add()
            Row("AreaOIDR") = txtSArea.SelectedObject.Row("OIDR")
            Row("RenterAddressAreaId") = txtSArea.SelectedObject.Row("ID")
            Row("RenterClientId") = txtSClient.BCObjectUIO.Row("ID")
        End If
        If rdbRegistered.Checked AndAlso chkInclusive.Checked Then
            If Not ValidatePersonDublicatRegistrationFinally() Then Return False
        End If
        ' IncludeInCount before this save, with null treated as 0, so PersonCount changes only
        ' when inclusion actually flips.
        Dim OldValue As Integer
        If Not Row.IsNull("IncludeInCount") Then
            OldValue = Row("IncludeInCount")
        Else : OldValue = 0
        End If

        Row("PayerName") = txtSClient.SelectedRow("Preview")
        Row("ClientOIDR") = txtSClient.SelectedRow("OIDR")
        If IsAreaSettingMode Then
            Row("AreaOIDR") = txtSArea.SelectedRow("OIDR")
            Row("AreaAddress") = txtSArea.textBox.Text
        Else
            Row("ClientOIDR") = txtSClient.SelectedRow("OIDR")
        End If
        If txtClientArea.Text.Length = 0 Then
            Row("ClientArea") = DBNull.Value
        Else
            Row("ClientArea") = txtClientArea.Text
        End If

        Row("ClientInternalCode") = txtSClient.BCObjectUIO.Fields("ClientInternalCode")
        Row("ClientName") = txtSClient.BCObjectUIO.Fields("Preview")

        ' Example: a row that was excluded with PersonCount 3 becomes 4 when inclusion is turned
        ' on; if PersonCount was null it becomes 1. Turning inclusion off on a row that was
        ' included takes 4 down to 3, and a count of 0 is left at 0.
        If chkInclusive.Enabled AndAlso chkInclusive.Checked Then
            Row("IncludeInCount") = 1
            If OldValue = 0 AndAlso Not Row.IsNull("PersonCount") Then
                Row("PersonCount") += 1
            End If
            If Row.IsNull("PersonCount") Then
                Row("PersonCount") = 1
            End If
        Else
            Row("IncludeInCount") = 0
            If OldValue = 1 AndAlso (Not Row.IsNull("PersonCount")) AndAlso (Row("PersonCount") > 0) Then
                Row("PersonCount") -= 1
            End If
        End If

        ' Dates are stored after ToShortDate, the same form that is compared against tax rows
        ' below.
        Row("ValidFrom") = dtpFrom.Value.ToShortDate
        Row("Note") = txtNote.Text
        Row("RegionID") = txtSRegion.BCObjectUIO.Fields("ID")
        Row("PostCode") = txtPostCode.TextBox.Text
        Row("Street") = txtStreet.TextBox.Text
        Row("Building") = txtBuilding.TextBox.Text
        Row("Room") = txtRoom.TextBox.Text
        Row("EMail") = txtEMail.TextBox.Text

        Dim ReturnDataRows As DataRow() = Nothing
        ' Tax rows are collected here and receive the client's final ValidTo in the loop below.
        If dtpTo.Checked Then
            Row("ValidTo") = dtpTo.Value.ToShortDate
            ' An end date earlier than the start is raised to equal the start.
            If Row("ValidTo") < Row("ValidFrom") Then Row("ValidTo") = Row("ValidFrom")
            ' Only when a saved row gains an end date it did not originally have, uncanceled tax
            ' rows whose original ValidTo was also null get the new end date.
            If (Not Row.IsNull("ID")) AndAlso _
                (Row.IsNull(Row.Table.Columns("ValidTo"), DataRowVersion.Original)) Then
                ReturnDataRows = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Format("RenterAreaClientID={0} and CanceledDate is null", Row("ID")), String.Empty, DataViewRowState.CurrentRows)
                ReturnDataRows = (From r As DataRow In ReturnDataRows _
                        Where r.IsNull(r.Table.Columns("ValidTo"), DataRowVersion.Original) _
                        Select r).ToArray
            End If
        Else
            ' The tax rows are matched against the current ValidTo before it is cleared on the
            ' next step; the loop below then copies the now null value into them, so taxes that
            ' shared the old end date lose it too.
            If Not Row.IsNull("ID") Then
                ReturnDataRows = BCObjectUIO.Ds.Tables("RenterAreaTaxes").Select(String.Format("RenterAreaClientID={0} and CanceledDate is null", Row("ID")), String.Empty, DataViewRowState.CurrentRows)
                ReturnDataRows = (From r As DataRow In ReturnDataRows _
                        Where Not r.IsNull("ValidTo") AndAlso Not Row.IsNull("ValidTo") AndAlso r("ValidTo") = Row("ValidTo") _
                        Select r).ToArray
            End If
            Row("ValidTo") = DBNull.Value
        End If
        If ReturnDataRows IsNot Nothing Then
            Dim Row As DataRow
            For Each Row In ReturnDataRows
                Row("ValidTo") = Me.Row("ValidTo")
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks whether the selected person already has a registration elsewhere whose period
    ''' overlaps the one being entered; a lookup error also rejects the save.
    ''' </summary>
    Private Function ValidatePersonDublicatRegistrationFinally() As Boolean
        Dim PersonCount As Integer = 0

        ' Substring(8) drops the first eight characters of ClientOIDR, the same length as the
        ' prefixes joined to IDs elsewhere in this form.
        Dim objResult As BOResult = BCObjectUIO.Properties("CheckRegisteredPersonsForConntectedToOtherArea", String.Format("{0},'{1}',{2}", txtSClient.SelectedRow("ClientOIDR").ToString.Substring(8), dtpFrom.Value.ToShortDateString, PersonCount))

        If objResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objResult.ErrDescription)
            Return False
        End If

        If objResult.Rows.Count > 0 Then

            ' A missing end date on either side is replaced by a far-future value, so open-ended
            ' periods count as overlapping everything after their start.
            Dim OldAreaDateTo, NewDateTo As Date

            OldAreaDateTo = New Date(2099, 1, 1)
            NewDateTo = New Date(2099, 1, 1)

            If Not objResult.Row.IsNull("ValidTo") Then
                OldAreaDateTo = objResult.Row("ValidTo")
            End If
            If dtpTo.Checked Then
                NewDateTo = dtpTo.Value
            End If
            ' No conflict when the existing period ends on or before the new start, or starts on
            ' or after the new end; any other case is an overlap.
            If OldAreaDateTo <= dtpFrom.Value OrElse (Not objResult.Row.IsNull("ValidFrom") AndAlso objResult.Row("ValidFrom") >= NewDateTo) Then Return True


            Dim PreviewDateTo As String = String.Empty
            If Not objResult.Row.IsNull("ValidTo") Then
                PreviewDateTo = objResult.Row("ValidTo")
            End If

            ' The error text names the other address, its period, and the client ID and name from
            ' the first result row.
            BCMainUI.MessageError(String.Format("Asmuo jau deklaravęs gyvenamą vietą adresu:{0}{0}{1}{0}nuo:{2} iki:{3} {0}{0}Klientas: {4} {5}{0}{0}", vbCrLf, objResult.Row("AddressName"), BCFunctions.DateToShortDateString(objResult.Row("ValidFrom")), PreviewDateTo, objResult.Row("RenterClientId"), objResult.Row("Name")))

            Return False

        End If
        objResult = Nothing
        Return True
    End Function

    ''' <summary>
    ''' In area mode a client is required plus either an already saved row (ID set) or a positive
    ''' area, where a comma decimal is read as a point, so "12,5" gives 12.5. In registered mode a
    ''' client is enough. Both modes also need an area.
    ''' </summary>
    Protected Overridable Sub ValidateInput()
        If boolChanging Then Return
        If rdbArea.Checked Then
            btnSave.Enabled = ( _
            txtSClient.SelectedOIDR.Length > 0 _
            AndAlso ((Row IsNot Nothing AndAlso Not Row.IsNull("ID")) _
                     OrElse Val(txtClientArea.Text.Replace(",", ".")) > 0))
        Else
            btnSave.Enabled = (txtSClient.SelectedOIDR.Length > 0)
        End If
        btnSave.Enabled = (btnSave.Enabled AndAlso (txtSArea.SelectedOIDR.Length > 0))
        ' The address-select button and its label follow only whether a client is chosen.
        btnSelect.Enabled = txtSClient.SelectedOIDR.Length > 0
        lblSelect.Enabled = txtSClient.SelectedOIDR.Length > 0
    End Sub

    Private Sub txtSClient_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClient.AfterSelect
        ValidateInput()
        btnSelect.Enabled = True
        ' Clears any address copied for a previously selected client.
        ClearAddressFields()
    End Sub

    Private Sub txtSArea_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSArea.AfterSelect
        If rdbArea.Checked Then
            ' In area mode the area field is refilled from the newly chosen area's ClientArea.
            txtClientArea.Text = txtSArea.SelectedObject.Row("ClientArea").ToString
        End If
        ValidateInput()
    End Sub

    Private Sub txtSAsset_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSArea.BCTreeViewNodeClick
        ' Rejects nodes whose OIDR lacks the area object prefix, and areas already linked in this
        ' dataset.
        Dim str As String = "O1200600"
        ' Same prefix choice as PrepareAddClient, so only nodes of the configured area type can be
        ' picked.
        If IsRuatis Then str = "O1205400"
        e.Cancel = (e.Row Is Nothing _
                    OrElse Not e.Row("OIDR") Like str & "*" _
                    OrElse _
                    (BCObjectUIO.Ds.Tables("RenterAreaClients").Select( _
                      String.Format("AreaOIDR='{0}'", e.Row("OIDR"))).Length > 0))
    End Sub

    Private Sub txtSClient_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeClick
        ' Group nodes are rejected, so only individual clients can be selected.
        e.Cancel = (e.Row Is Nothing _
                    OrElse e.Row("GroupFlag") = 1)
    End Sub

    Private Sub dtpTo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTo.MouseEnter
        boolChechBoxValue = dtpTo.Checked
    End Sub

    Private Sub dtpTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpTo.MouseUp
        ' Revalidates when the date checkbox went from checked to unchecked during this mouse
        ' interaction.
        If boolChechBoxValue And Not dtpTo.Checked Then
            ValidateInput()
        End If
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        ValidateInput()
    End Sub

    Private Sub dtpTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
        If boolChanging Then Return
        ' The end date is passed through ToLastDateOfMounth; if it falls before the start, the
        ' start's ToLastDateOfMounth is used instead.
        dtpTo.Value = dtpTo.Value.ToLastDateOfMounth
        If dtpFrom.Value > dtpTo.Value Then dtpTo.Value = dtpFrom.Value.ToLastDateOfMounth
        ValidateInput()
    End Sub

    Private Sub txtClientArea_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientArea.TextChanged
        If boolChanging Then Return
        ' Any non-numeric text, including empty, becomes "0" while the field is enabled; with
        ' boolChanging set, the replacement does not re-enter this handler. "0" then fails the
        ' positive-area test for unsaved rows.
        If Not IsNumeric(txtClientArea.Text) AndAlso txtClientArea.Enabled Then
            boolChanging = True
            txtClientArea.Text = "0"
            boolChanging = False
        End If
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Handles CheckedChanged of both radio buttons, so one switch raises it twice; boolChanging
    ''' stops the text change below from triggering validation in between.
    ''' </summary>
    Private Sub rdb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbArea.CheckedChanged, rdbRegistered.CheckedChanged
        If boolChanging Then Return
        boolChanging = True
        txtClientArea.Enabled = rdbArea.Checked
        chkInclusive.Enabled = (rdbRegistered.Checked AndAlso BCObjectUIO.BCSecurity.IsPermission("CRenterRegisteredPersons"))
        If rdbArea.Checked Then
            ' The area value comes from the selected area in area-setting mode, otherwise from the
            ' host record on add or from Row on edit.
            If IsAreaSettingMode Then
                Me.txtClientArea.Text = txtSArea.SelectedObject.Fields("ClientArea").ToString
            Else
                If Row Is Nothing Then
                    txtClientArea.Text = BCObjectUIO.Fields("ClientArea").ToString
                Else : txtClientArea.Text = Row("ClientArea").ToString
                End If
            End If
        Else
            txtClientArea.Text = String.Empty
        End If
        boolChanging = False
        ValidateInput()
    End Sub

    Private Sub chkInclusive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInclusive.Click
        ValidateInput()
    End Sub

    ''' <summary>
    ''' A row with a CanceledDate is made read-only: every direct child control is disabled except
    ''' the address group, Label1 and the note, and disabling a container also disables the controls
    ''' inside it.
    ''' </summary>
    Private Sub DenyEditIfTaxIsCanceled()
        If Me.Row Is Nothing Then Return
        If Me.Row.IsNull("CanceledDate") Then Return
        Dim obj As Control
        For Each obj In Me.Controls
            If Not obj.Name = "grbAddress" AndAlso _
               Not obj.Name = "Label1" AndAlso _
               Not obj.Name = "txtNote" Then obj.Enabled = False

        Next
        Me.btnCancel.Enabled = True
    End Sub


    Private Sub txtNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        ValidateInput()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Nothing opens unless the selected client object has a ClientOIDR.
        If Me.txtSClient.BCObjectUIO.Fields("ClientOIDR").ToString.Length = 0 Then Return
        Dim frm As New frmSelectAddress
        With frm
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(Me.txtSClient.BCObjectUIO.Fields("ClientOIDR").ToString, False)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly below.
            .ShowDialog()
            If .boolOK Then    'this boolOK is from the form.
                FillAddressFields(.ReturnObject)
            End If
        End With
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Clears first, so an unrecognised OID leaves all address fields empty; the recognised OIDs
    ''' fill only the street or the full address.
    ''' </summary>
    Private Sub FillAddressFields(ByVal ObjectUIO As BCObjectUIO)
        ClearAddressFields()
        Select Case ObjectUIO.OID
            Case "O0000100"
                txtStreet.TextBox.Text = ObjectUIO.Fields("Street").ToString
            Case "O0001402"
                txtStreet.TextBox.Text = ObjectUIO.Fields("Address").ToString
            Case "O0002600", "O0002000"
                fillAddressFieldsFromAddresses(ObjectUIO)
            Case Else
        End Select
    End Sub

    Private Sub fillAddressFieldsFromAddresses(ByVal ObjectUIO As BCObjectUIO)
        txtSRegion.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001619" + ObjectUIO.Fields("RegionID").ToString, False)
        txtRoom.TextBox.Text = ObjectUIO.Fields("Room").ToString
        txtPostCode.TextBox.Text = ObjectUIO.Fields("PostCode").ToString
        txtStreet.TextBox.Text = ObjectUIO.Fields("Street").ToString
        ' The building value is read from a column named either Building or Bilding, whichever the
        ' source table has.
        If ObjectUIO.Ds.Tables(0).Columns.Contains("Building") Then
            txtBuilding.TextBox.Text = ObjectUIO.Fields("Building").ToString
        ElseIf ObjectUIO.Ds.Tables(0).Columns.Contains("Bilding") Then
            txtBuilding.TextBox.Text = ObjectUIO.Fields("Bilding").ToString
        Else
            txtBuilding.TextBox.Text = String.Empty
        End If
        txtEMail.TextBox.Text = ObjectUIO.Fields("Email").ToString
    End Sub

    Private Sub ClearAddressFields()
        ' Resets the region picker to the bare region prefix, with no region selected.
        txtSRegion.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001619", False)
        txtRoom.TextBox.Text = String.Empty
        txtPostCode.TextBox.Text = String.Empty
        txtStreet.TextBox.Text = String.Empty
        txtBuilding.TextBox.Text = String.Empty
        txtEMail.TextBox.Text = String.Empty
    End Sub

    Private Sub txtSRegion_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSRegion.AfterSelect
        ValidateInput()
    End Sub

    ''' <summary>
    ''' One handler revalidates on changes to any of the free-text address fields.
    ''' </summary>
    Private Sub txtBuilding_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuilding.ValueChanged, txtPostCode.ValueChanged, txtStreet.ValueChanged, txtRoom.ValueChanged, txtEMail.ValueChanged
        ValidateInput()
    End Sub
End Class
