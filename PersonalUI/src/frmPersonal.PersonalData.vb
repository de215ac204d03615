' Loads and saves two tabs of the employee form: the social fund settings with their sum lists,
' and the personal data with its photo. Fill methods copy values from SocialFundsUIO or from
' BCObjectUIO.Fields into the controls. UpdateSF and UpdateBCObjectUIO copy the control values
' back before each Save. The shared boolChanging flag is set while values are loaded by code, so
' the change handlers leave the save and cancel buttons alone. Every save or cancel reloads the
' tab afterwards. The photo is read and written through the separate "DO0100100_GetUserFoto"
' property query, not through the main object.
Imports System.IO
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007
Imports System.ComponentModel
Imports BCViews

Partial Public Class frmPersonal
    Inherits BCViews.BCBaseUC

#Region "Socialiniai fondai"
    ''' <summary>
    ''' Columns are built only when the list has none, so later calls only clear and reload the
    ''' rows. The rows come from the "GetSFUsedSum" property of SocialFundsUIO, with its OIDR passed
    ''' as a quoted literal.
    ''' </summary>
    Private Sub FillUsedSum(ByVal SocialFundsUIO As BCObjectUIO)
        If lvwSFUsedFunds.Columns.Count = 0 Then
            With lvwSFUsedFunds
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False
                .Columns.Clear()
                .AddColumn("DateD", "Data", HorizontalAlignment.Left, 80)
                .AddColumn("Number", "Numeris", HorizontalAlignment.Left, 100)
                .AddColumn("SumA", "Suma, Lt", HorizontalAlignment.Right, 80)
                .AddColumn("FirmName", "Įmonė", HorizontalAlignment.Left, 300)
                .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 300)
            End With
        End If
        ' Rows are cleared before the query, so on a query error the list is left empty rather
        ' than showing old rows.
        lvwSFUsedFunds.Items.Clear()
        Dim objR As BOResult = SocialFundsUIO.Properties("GetSFUsedSum", String.Format("'{0}'", SocialFundsUIO.OIDR))
        If objR.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(objR.ErrDescription)
            Exit Sub
        End If
        Dim SFTable As DataTable = objR.Table
        objR = Nothing
        Dim LI As ListViewItem
        For Each objRow As DataRow In SFTable.Rows
            LI = lvwSFUsedFunds.AddNewLI()
            ' The Tag keeps the source DataRow, so handlers can reach the underlying record.
            LI.Tag = objRow

            With objRow
                ' DateD is cast directly to Date, so each returned row must carry a date.
                LI.Text = CType(.Item("DateD"), Date).ToShortDateString

                LI.SubItems("Number").Text = .Item("Number").ToString
                ' The sum is shown with two decimals and no digit grouping: 1234.5 is shown as
                ' "1234.50", using the current culture's decimal separator.
                LI.SubItems("SumA").Text = FormatNumber(.Item("SumA"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                LI.SubItems("FirmName").Text = .Item("FirmName").ToString
                LI.SubItems("Comment").Text = .Item("Comment").ToString
            End With
        Next
    End Sub

    ''' <summary>
    ''' While boolChanging is set, both buttons are forced off. Otherwise save needs a loaded
    ''' SocialFundsUIO and update permission, and cancel is always on.
    ''' </summary>
    Private Sub ValidateWriteSF()
        If boolChanging Then
            btnSaveSF.Enabled = False
            btnCancelSF.Enabled = False
            Exit Sub
        End If

        btnSaveSF.Enabled = (Not SocialFundsUIO Is Nothing) AndAlso SocialFundsSec.UpdatePermission
        btnCancelSF.Enabled = True
    End Sub

    ''' <summary>
    ''' The date is passed through ToFirstDateOfMounth only for user edits, so values loaded by code
    ''' keep their stored form. The handler runs again only if the assignment actually changes the
    ''' date.
    ''' </summary>
    Private Sub dtpSFDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpSFDateFrom.ValueChanged
        If Not boolChanging Then
            dtpSFDateFrom.Value = dtpSFDateFrom.Value.ToFirstDateOfMounth
        End If
        ValidateWriteSF()
    End Sub
    ''' <summary>
    ''' Same rule as the start-of-period picker, but the date is passed through ToLastDateOfMounth.
    ''' </summary>
    Private Sub dtpSFStartDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpSFStartDate.ValueChanged
        If Not boolChanging Then
            dtpSFStartDate.Value = dtpSFStartDate.Value.ToLastDateOfMounth
        End If
        ValidateWriteSF()
    End Sub
    ''' <summary>
    ''' Text edits only re-check the buttons. Whether the text is numeric is checked later, in
    ''' UpdateSF.
    ''' </summary>
    Private Sub txtSFMonths_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFMonths.TextChanged
        ValidateWriteSF()
    End Sub
    Private Sub txtSFStartSum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFStartSum.TextChanged
        ValidateWriteSF()
    End Sub

    ''' <summary>
    ''' Double-click edits the first selected row, the same as the Edit menu item.
    ''' </summary>
    Private Sub lvwSFUserSum_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSFUserSum.DoubleClick
        If lvwSFUserSum.SelectedItems.Count = 0 Then Exit Sub
        UpdateSFUserSum(CType(lvwSFUserSum.SelectedItems(0).Tag, DataRow))
    End Sub
    ''' <summary>
    ''' A Nothing row opens the dialog for a new sum; otherwise it edits the given row. The dialog
    ''' gets the shared SocialFundsUIO and the current period start. The list is refilled only when
    ''' the dialog reports OK.
    ''' </summary>
    Private Sub UpdateSFUserSum(ByVal Row As DataRow)
        Dim formUpdateSum As New frmSFUserSum
        formUpdateSum.SocialFundsUIO = SocialFundsUIO
        formUpdateSum.ClickedRow = Row
        formUpdateSum.SF_DateFrom = dtpSFDateFrom.Value
        formUpdateSum.ShowDialog()
        ' boolOK is read before Dispose, while the dialog's state is still reachable.
        Dim boolOK As Boolean = formUpdateSum.boolOK
        formUpdateSum.Dispose()
        If Not boolOK Then Exit Sub
        formUpdateSum = Nothing
        FillSFUserSums(SocialFundsUIO)
        ValidateWriteSF()
    End Sub
    Private Sub mnuSFUserSum_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuSFUserSum.Opening
        ' Every action also needs personal-record update permission. Edit and Delete additionally
        ' need a selected row.
        mnuSFUserSum_Add.Enabled = PersonalSec.UpdatePermission AndAlso SocialFundsSec.InsertPermission
        mnuSFUserSum_Edit.Enabled = PersonalSec.UpdatePermission AndAlso SocialFundsSec.UpdatePermission AndAlso lvwSFUserSum.SelectedItems.Count > 0
        mnuSFUserSum_Delete.Enabled = PersonalSec.UpdatePermission AndAlso SocialFundsSec.DeletePermission AndAlso lvwSFUserSum.SelectedItems.Count > 0
    End Sub

    Private Sub mnuSFUserSum_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSFUserSum_Add.Click
        UpdateSFUserSum(Nothing)
    End Sub
    Private Sub mnuSFUserSum_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSFUserSum_Edit.Click
        UpdateSFUserSum(CType(lvwSFUserSum.SelectedItems(0).Tag, DataRow))
    End Sub
    Private Sub mnuSFUserSum_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSFUserSum_Delete.Click
        ' After confirmation, the matching row is found by GUID in the SocialFundUserSums table of
        ' SocialFundsUIO.Ds. That row is marked deleted in the in-memory dataset, and the list is
        ' rebuilt. If no row matches, nothing changes.
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Exit Sub
        ' The GUID is read late-bound from the DataRow stored in the selected item's Tag.
        Dim drSFs() As DataRow = SocialFundsUIO.Ds.Tables("SocialFundUserSums").Select("GUID = '" & lvwSFUserSum.SelectedItems(0).Tag.Item("GUID").ToString & "'")
        If drSFs.Length > 0 Then
            drSFs(0).Delete()
            FillSFUserSums(SocialFundsUIO)
        End If
    End Sub
    Private Sub btnCancelSF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelSF.Click
        ' The tab is reloaded under boolChanging, so ValidateWriteSF turns both buttons off and
        ' the reload is not taken for an edit.
        boolChanging = True
        FillSocialFunds()
        boolChanging = False
    End Sub
    Private Sub btnSaveSF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSF.Click
        ' The reload runs even when UpdateSF stopped on a validation or save error, so the entered
        ' values are then replaced by the stored ones.
        UpdateSF()
        boolChanging = True
        FillSocialFunds()
        boolChanging = False
    End Sub

    Private Sub UpdateSF()
        ' The start sum must be numeric. The month count may be empty, which is stored as 0, but
        ' if it is given it must be numeric.
        If Not IsNumeric(txtSFStartSum.Text) OrElse (txtSFMonths.Text <> "" AndAlso Not IsNumeric(txtSFMonths.Text)) Then
            BCMainUI.MessageExclamation("Neteisingai įvesta suma arba mėnesių skaičius.")
            Exit Sub
        End If
        With SocialFundsUIO
            With .Fields
                .Item("DateFrom") = dtpSFDateFrom.Value
                ' An unchecked start-date picker stores DBNull instead of a date.
                If dtpSFStartDate.Checked Then
                    .Item("StartDate") = dtpSFStartDate.Value
                Else
                    .Item("StartDate") = DBNull.Value
                End If
                ' The sum is stored as text with two decimals and no grouping: "1500" becomes
                ' "1500.00".
                .Item("StartSum") = FormatNumber(txtSFStartSum.Text, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                If txtSFMonths.Text = "" Then
                    .Item("Months") = 0
                Else
                    .Item("Months") = CInt(txtSFMonths.Text)
                End If
                ' Links the fund record to the employee through the main object's ID.
                .Item("UserID") = BCObjectUIO.Fields.Item("ID")
            End With

            ' UpdateInitialValues runs only after a successful save, and it takes the saved
            ' record's ID.
            Dim objR As BOResult = .Save()
            If objR.ErrCode <> 0 Then
                BCMainUI.MessageError(objR.ErrDescription)
                Exit Sub
            End If
            objR = Nothing

            Dim objRU As BOResultCommon = .Properties("UpdateInitialValues", .Fields("ID"))
            ' An error here is only reported; the saved data is kept.
            If objRU.ErrCode <> 0 Then BCMainUI.MessageError(objRU.ErrDescription)

        End With
    End Sub
#End Region


#Region " Asmenines informacijos "

    Private Sub Fill_UserData()
        ' The photo loads first, then each section in turn.
        Fill_UserData_LoadFoto()
        Fill_UserData_PersonalData()
        Fill_UserData_FamilyMembers()
        Fill_UserData_Education()
        Fill_UserData_Accounts()
        Fill_UserData_MilitaryDuty()
        Fill_UserData_Invalidity()
        Fill_UserData_Clothes_Size()

        ' Loading fires change handlers that can enable the buttons, so both are switched off
        ' after all sections are filled. Print is therefore on only for an existing employee.
        btnSaveUserData.Enabled = False
        btnCancelUserData.Enabled = False
        btnPrint.Enabled = Not boolNew AndAlso btnSaveUserData.Enabled = False
    End Sub
    Public Overrides Function QueryRemove() As Boolean
        ' The form closes without asking when neither save button is enabled, which means no
        ' pending edits. Otherwise the base QueryRemove decides, given btnSaveUserData.
        Return ((btnSaveSF.Enabled = False) AndAlso (btnSaveUserData.Enabled = False)) OrElse MyBase.QueryRemove(btnSaveUserData)
    End Function

#Region " Asmens duomenys "
    Private Sub Fill_UserData_PersonalData()
        ' Lookup boxes get temporary objects built from an 8-character prefix plus the stored ID.
        ' UpdateBCObjectUIO later strips that prefix with Substring(8).
        With BCObjectUIO.Fields
            txtUserName.Text = .Item("Name").ToString
            txtUserLastName.Text = .Item("LastName").ToString
            txtUserPreview.Text = .Item("Name").ToString & " " & .Item("LastName").ToString
            ' The group name is looked up only for a positive ParentID; zero or null leaves the
            ' box empty.
            If Not .IsNull("ParentID") AndAlso .Item("ParentID") > 0 Then
                txtPersonalGroup.Text = Catalogue.GetObjectPreview(BCObjectUIO, "O0001401" & .Item("ParentID").ToString, "Name")
            Else : txtPersonalGroup.Text = String.Empty
            End If
            txtPersonalNumber.Text = .Item("PersonalNumber").ToString
            txtPersonalNumber2.Text = .Item("PersonalNumber").ToString
            ' The title is not shown for a new employee.
            If Not boolNew Then txtTitle.Text = .Item("UsrTitle").ToString

            If Not .IsNull("DepartmentID") Then
                txtDepartment.Text = Catalogue.GetObjectPreview(BCObjectUIO, "O0001604" & .Item("DepartmentID").ToString, "Name")
            Else : txtDepartment.Text = String.Empty
            End If
            If Not .IsNull("UsrAccDate") Then txtWorkDateFrom.Text = CType(.Item("UsrAccDate"), Date).ToShortDateString
            If Not .IsNull("UsrRelDate") Then txtWorkDateTo.Text = CType(.Item("UsrRelDate"), Date).ToShortDateString

            ' A missing birth date shows today's date. Because UpdateBCObjectUIO always writes
            ' this picker, a later save stores that date.
            If Not .IsNull("GimimoData") Then
                dtpBornData.DateTimePicker.Value = CType(.Item("GimimoData"), Date)
            Else
                dtpBornData.DateTimePicker.Value = Today
            End If
            txtGimimoVieta.Text = .Item("GimimoVieta").ToString
            txtUsrPersCode.Text = .Item("UsrPersCode").ToString
            If .Item("UsrPersCode").ToString.Length > 0 Then
                ' When a personal code exists, gender comes only from its first digit ("1", "3"
                ' or "5" means male, anything else female), and the options are locked so they
                ' cannot disagree with the code.
                optMen.Checked = "135".Contains(.Item("UsrPersCode").ToString.Substring(0, 1))
                optWomen.Checked = Not optMen.Checked
                optMen.Enabled = False
                optWomen.Enabled = False
            Else
                ' With no personal code, a null or zero Sex means male, and the user may change
                ' the option.
                optMen.Checked = (.IsNull("Sex") OrElse .Item("Sex") = 0)
                optWomen.Checked = Not optMen.Checked
                optMen.Enabled = True
                optWomen.Enabled = True
            End If

            ' Must run after the gender options are set, because the wording of the status list
            ' depends on optMen.
            GetFamilyStatus()

            txtEducation.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001627" & .Item("EducationID").ToString)
            txtSodraSerija.Text = .Item("SodraSerija").ToString
            txtSodraNumeris.Text = .Item("SodraNumeris").ToString

            txtTel.Text = .Item("Telephone").ToString
            txtEmail.Text = .Item("Email").ToString

            txtNationality.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001624" & .Item("NationalityID").ToString)
            ' For women, the nationality text is taken from the catalogue row's NameForWomens
            ' column.
            If Not .IsNull("NationalityID") AndAlso optWomen.Checked Then
                txtNationality.textBox.Text = txtNationality.SelectedRow("NameForWomens").ToString
            End If
            ' A null residence flag counts as permanent residence.
            If .IsNull("PermanentResidenceIndetification") OrElse .Item("PermanentResidenceIndetification") Then
                chkPersistentResidense.Checked = True
            Else : chkPersistentResidense.Checked = False
            End If
            txtMunicipality.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001617" & .Item("MunicipalityID").ToString)

            txtNamuAdresas.Text = .Item("NamuAdresas").ToString
            txtPasoSerija.Text = .Item("PasoSerija").ToString
            txtPasoNum.Text = .Item("PasoNum").ToString
            ' The issue date is loaded into the picker only when stored. Otherwise the picker is
            ' left unchecked, which makes UpdateBCObjectUIO write DBNull.
            If Not .IsNull("PasoisdData") Then
                dtpPasportIssueDate.DateTimePicker.Checked = True
                dtpPasportIssueDate.DateTimePicker.Value = CType(.Item("PasoisdData"), Date)
                dtpPasportIssueDate.Visible = True
            Else : dtpPasportIssueDate.DateTimePicker.Checked = False
            End If
            If Not .IsNull("GaliojaIki") Then
                dtpPassportValidTo.DateTimePicker.Checked = True
                dtpPassportValidTo.DateTimePicker.Value = CType(.Item("GaliojaIki"), Date)
                dtpPassportValidTo.Visible = True
            Else : dtpPassportValidTo.DateTimePicker.Checked = False
            End If
            txtKienoIsduotas.Text = .Item("KienoIsduotas").ToString

            ' Citizenship and citizenship state both point into the same catalogue, using the same
            ' prefix.
            txtCitizenship.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001618" & .Item("CitizenshipID").ToString)
            txtCitizenshipState.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001618" & .Item("CitizenshipStateID").ToString)

            txtAddressInForeignState.Text = .Item("AddressInForeignState").ToString
            txtTaxCodeInLithuania.Text = .Item("TaxCodeInLithuania").ToString
            txtTaxCodeInForeignState.Text = .Item("TaxCodeInForeignState").ToString

            txtComments.Text = .Item("Comments").ToString
            txtUserPref.Text = .Item("UserPref").ToString
        End With
    End Sub
    Private Sub GetFamilyStatus()
        ' Both lists hold the statuses in the same order, so a stored index means the same status
        ' for either gender. For example, 2 is married, and 0 is unknown.
        With cmbFamilyStatus
            .Items.Clear()
            If optMen.Checked Then
                .Items.Add("Nežinoma")
                .Items.Add("Nevędes")
                .Items.Add("Vedęs")
                .Items.Add("Išsiskyręs")
                .Items.Add("Našlys")
            Else
                .Items.Add("Nežinoma")
                .Items.Add("Netekėjusi")
                .Items.Add("Ištekėjusi")
                .Items.Add("Išsiskyrusi")
                .Items.Add("Našlė")
            End If
            If Not BCObjectUIO.Fields.IsNull("FamilyStatus") Then
                ' The stored FamilyStatus is used directly as the list index, which is how
                ' UpdateBCObjectUIO saves it.
                .SelectedIndex = CType(BCObjectUIO.Fields.Item("FamilyStatus"), Integer)
            Else : .SelectedIndex = 0
            End If
        End With
    End Sub
    Private Sub ValidateUserDataInput()
        ' Skipped during loads by code. Save needs update permission and a non-empty first and
        ' last name. Cancel is offered only for an existing employee and only when save is
        ' enabled.
        If boolChanging Then Exit Sub
        btnSaveUserData.Enabled = PersonalSec.UpdatePermission AndAlso txtUserName.Text.Length > 0 AndAlso txtUserLastName.Text.Length > 0
        btnCancelUserData.Enabled = (Not boolNew) And btnSaveUserData.Enabled
    End Sub

    Private Sub txtCitizenship_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtCitizenship.BCTreeViewNodeClick, txtCitizenshipState.BCTreeViewNodeClick
        ' Clicks on group nodes are cancelled, so only leaf entries can be chosen.
        e.Cancel = CType(e.Row.Item("GroupFlag"), Boolean)
    End Sub

    ''' <summary>
    ''' A single handler covers every free-text field on the personal and military sections.
    ''' </summary>
    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged, txtUserLastName.TextChanged, txtPersonalNumber.TextChanged, txtComments.TextChanged, txtUserPref.TextChanged, txtTaxCodeInLithuania.TextChanged, txtTaxCodeInForeignState.TextChanged, txtAddressInForeignState.TextChanged, txtKienoIsduotas.TextChanged, txtPasoSerija.TextChanged, txtPasoNum.TextChanged, txtNamuAdresas.TextChanged, txtTel.TextChanged, txtEmail.TextChanged, txtSodraSerija.TextChanged, txtSodraNumeris.TextChanged, txtGimimoVieta.TextChanged, txtUsrPersCode.TextChanged, txtMilitaryRegistration.TextChanged, txtMilitaryCertificateNumber.TextChanged, txtMilitarySpeciality.TextChanged, txtMilitaryPreparedness.TextChanged, txtMilitaryRank.TextChanged, txtUsabilityForMilitaryServe.TextChanged
        ValidateUserDataInput()
    End Sub
    Private Sub txtEducation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEducation.AfterSelect, txtCitizenshipState.AfterSelect, txtCitizenship.AfterSelect, txtMunicipality.AfterSelect, txtNationality.AfterSelect
        ValidateUserDataInput()
    End Sub
    Private Sub txtEducation_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtEducation.BCTreeViewNodeClick, txtMunicipality.BCTreeViewNodeClick, txtNationality.BCTreeViewNodeClick
        ' Same leaf-only rule as for citizenship; here GroupFlag is compared as a number.
        e.Cancel = (e.Row.Item("GroupFlag") <> 0)
    End Sub
    Private Sub optMen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMen.CheckedChanged, optWomen.CheckedChanged
        ValidateUserDataInput()
    End Sub
    Private Sub dtpGimimoData_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBornData.ValueChanged, dtpMilitaryDutyDateTo.ValueChanged, dtpPasportIssueDate.ValueChanged, dtpPassportValidTo.ValueChanged
        ValidateUserDataInput()
    End Sub
    Private Sub cmbFamilyStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFamilyStatus.Click
        ValidateUserDataInput()
    End Sub
    Private Sub cmbFamilyStatus_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles cmbFamilyStatus.Invalidated
        ' This runs on every repaint of the list. A repaint that shows the stored status does not
        ' count as an edit.
        If cmbFamilyStatus.SelectedIndex = If(BCObjectUIO.Fields.IsNull("FamilyStatus"), 0, CType(BCObjectUIO.Fields.Item("FamilyStatus"), Integer)) Then Exit Sub
        ValidateUserDataInput()
    End Sub
    Private Sub chkPersistentResidense_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPersistentResidense.CheckedChanged, chkServeInTheArmy.CheckedChanged
        ValidateUserDataInput()
    End Sub

#End Region

#Region " Įrašymas "
    Private Sub btnSaveUserData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveUserData.Click
        ' EndEdit commits pending field edits under boolChanging, so the change events it raises
        ' do not re-enable the buttons.
        boolChanging = True
        BCObjectUIO.Fields.EndEdit()
        boolChanging = False

        UpdateBCObjectUIO()

        ' The desktop key is kept so the desktop entry can be replaced. A new employee gets its OIDR
        ' only from the ID assigned by the save.
        Dim OldOIDR As String = FormID_OnDeskTop
        Dim objR As BOResult = BCObjectUIO.Save
        If objR.ErrCode <> 0 Then
            BCMainUI.MessageError(objR.ErrDescription)
        Else
            ' The OIDR is the 8-character prefix plus the saved ID, the same shape that
            ' Fill_UserData_LoadFoto cuts with Substring(8).
            BCObjectUIO.OIDR = "O0001401" & BCObjectUIO.Fields("ID").ToString
            BCObjectUIO.Preview = BCObjectUIO.Fields.Item("Name") & " " & BCObjectUIO.Fields.Item("LastName")
            RaiseEventRefreshObjectOnDesktop(OldOIDR, BCObjectUIO.OIDR)
        End If
        objR = Nothing

        ' Both buttons are reset and the form reinitialised, whether or not the save succeeded.
        btnSaveUserData.Enabled = False
        btnCancelUserData.Enabled = False
        InitForm()
    End Sub
    ''' <summary>
    ''' Copies every edited control into BCObjectUIO.Fields. Dates go through ToShortDateString and
    ''' back to drop the time of day, so 5 March at 14:30 is stored as 5 March at 00:00. A lookup
    ''' selection longer than 8 characters stores the number after the prefix: "O0001617" &amp; "42"
    ''' gives MunicipalityID 42. Otherwise the field is set to DBNull.
    ''' </summary>
    Private Sub UpdateBCObjectUIO()
        With BCObjectUIO.Fields
            .Item("Name") = txtUserName.Text
            .Item("LastName") = txtUserLastName.Text
            .Item("UserPref") = txtUserPref.Text
            .Item("UsrPersCode") = txtUsrPersCode.Text
            .Item("Email") = txtEmail.Text
            .Item("GimimoData") = CType(dtpBornData.DateTimePicker.Value.ToShortDateString, Date)
            .Item("SodraSerija") = txtSodraSerija.Text
            .Item("SodraNumeris") = txtSodraNumeris.Text
            .Item("PasoSerija") = txtPasoSerija.Text
            .Item("PasoNum") = txtPasoNum.Text
            .Item("KienoIsduotas") = txtKienoIsduotas.Text
            If dtpPassportValidTo.DateTimePicker.Checked Then
                .Item("GaliojaIki") = CType(dtpPassportValidTo.DateTimePicker.Value.ToShortDateString, Date)
            Else : .Item("GaliojaIki") = DBNull.Value
            End If
            .Item("NamuAdresas") = txtNamuAdresas.Text
            If dtpPasportIssueDate.DateTimePicker.Checked Then
                .Item("PasoisdData") = CType(dtpPasportIssueDate.DateTimePicker.Value.ToShortDateString, Date)
            Else : .Item("PasoisdData") = DBNull.Value
            End If
            .Item("PersonalNumber") = txtPersonalNumber.Text
            If chkPersistentResidense.Checked Then
                .Item("PermanentResidenceIndetification") = 1
            Else : .Item("PermanentResidenceIndetification") = 0
            End If
            If txtMunicipality.SelectedOIDR.Length > 8 Then
                .Item("MunicipalityID") = CType(txtMunicipality.SelectedOIDR.Substring(8), Integer)
            Else : .Item("MunicipalityID") = DBNull.Value
            End If
            If txtCitizenshipState.SelectedOIDR.Length > 8 Then
                .Item("CitizenshipStateID") = CType(txtCitizenshipState.SelectedOIDR.Substring(8), Integer)
            Else : .Item("CitizenshipStateID") = DBNull.Value
            End If
            .Item("AddressInForeignState") = txtAddressInForeignState.Text
            .Item("TaxCodeInForeignState") = txtTaxCodeInForeignState.Text
            .Item("TaxCodeInLithuania") = txtTaxCodeInLithuania.Text
            ' Sex is stored as 0 for male and 1 for female, the values Fill_UserData_PersonalData
            ' reads back.
            If optMen.Checked Then
                .Item("Sex") = 0
            Else : .Item("Sex") = 1
            End If
            .Item("GimimoVieta") = txtGimimoVieta.Text
            .Item("Comments") = txtComments.Text
            .Item("Telephone") = txtTel.Text
            If txtCitizenship.SelectedOIDR.Length > 8 Then
                .Item("CitizenshipID") = CType(txtCitizenship.SelectedOIDR.Substring(8), Integer)
            Else : .Item("CitizenshipID") = DBNull.Value
            End If
            If txtNationality.SelectedOIDR.Length > 8 Then
                .Item("NationalityID") = CType(txtNationality.SelectedOIDR.Substring(8), Integer)
            Else : .Item("NationalityID") = DBNull.Value
            End If
            If txtEducation.SelectedOIDR.Length > 8 Then
                .Item("EducationID") = CType(txtEducation.SelectedOIDR.Substring(8), Integer)
            Else : .Item("EducationID") = DBNull.Value
            End If
            ' The list index is stored as the status code, matching the shared order of both
            ' status lists.
            .Item("FamilyStatus") = cmbFamilyStatus.SelectedIndex
            If chkServeInTheArmy.Checked Then
                .Item("ServeInTheArmy") = 1
            Else : .Item("ServeInTheArmy") = 0
            End If
            .Item("UsabilityForMilitaryServe") = txtUsabilityForMilitaryServe.Text
            .Item("MilitaryRank") = txtMilitaryRank.Text
            .Item("MilitaryPreparedness") = txtMilitaryPreparedness.Text
            .Item("MilitarySpeciality") = txtMilitarySpeciality.Text
            .Item("MilitaryCertificateNumber") = txtMilitaryCertificateNumber.Text
            .Item("MilitaryRegistration") = txtMilitaryRegistration.Text
            ' This picker's Checked state is read directly, not through a DateTimePicker property
            ' as for the passport dates.
            If dtpMilitaryDutyDateTo.Checked Then
                .Item("MilitaryDutyDateTo") = CType(dtpMilitaryDutyDateTo.Value.ToShortDateString, Date)
            Else : .Item("MilitaryDutyDateTo") = DBNull.Value
            End If
        End With
    End Sub
#End Region

#Region " Foto "
    Private Sub Fill_UserData_LoadFoto()
        ' The placeholder image is set first. The Tag records whether a real photo is shown, and
        ' mnuFoto_Opening reads it to label the menu.
        pictFoto.Image = My.Resources.Woman
        pictFoto.Tag = False
        ' An OIDR of 8 characters or fewer has no ID after the prefix, so there is no stored photo
        ' to ask for.
        If BCObjectUIO.OIDR.Length < 9 Then Exit Sub
        Try
            Dim objR As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserFoto", BCObjectUIO.OIDR.Substring(8))
            If objR.ErrCode <> 0 Then
                BCMainUI.MessageError(objR.ErrDescription)
                Exit Sub
            End If
            ' With no photo row, the placeholder stays.
            If objR.Table.Rows.Count = 0 Then Exit Sub
            Dim FotoByte As Byte() = CType(objR.Row.Item("Foto"), Byte())
            objR = Nothing
            Dim fotoMemoryStream As New System.IO.MemoryStream(FotoByte)
            pictFoto.Image = System.Drawing.Image.FromStream(fotoMemoryStream)
            pictFoto.Tag = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mnuFoto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuFoto.Opening
        ' With a real photo the add item becomes "replace" and delete depends on delete
        ' permission. Without one, delete is off.
        If CType(pictFoto.Tag, Boolean) Then
            mnuFoto_Add.Text = "Pakeisti nuotrauką"
            mnuFoto_Delete.Enabled = PersonalSec.DeletePermission
        Else
            mnuFoto_Add.Text = "Įrašyti nuotrauką"
            mnuFoto_Delete.Enabled = False
        End If
        mnuFoto_Add.Enabled = PersonalSec.UpdatePermission
        ' Refreshing the user card needs a saved employee, meaning an OIDR that carries an ID.
        mnuFoto_RefreshUserCard.Enabled = PersonalSec.UpdatePermission AndAlso BCObjectUIO.OIDR.Length > 8

    End Sub
    Private Sub mnuFoto_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFoto_Add.Click
        ' Picks an image file and reads all of its bytes. Then it fetches the employee's UserFotos
        ' row through the same property query, inserts a row or overwrites the existing Foto, and
        ' saves the table with SaveProperties. The picture box is updated only when that save
        ' succeeds.
        Dim oDL As New OpenFileDialog() With {.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop,
                          .FileName = .InitialDirectory,
                          .Filter = "Darbuotojo nuotrauka (*.jpg,*.bmp)|*.jpg;*.bmp|Visos bylos (*.*)|*.*",
                          .RestoreDirectory = True}
        Dim fotoFile As String
        Try
            If oDL.ShowDialog() = DialogResult.OK Then fotoFile = oDL.FileName Else Exit Sub
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)
            Exit Sub
        End Try
        oDL = Nothing
        Dim fs As New FileStream(fotoFile, FileMode.Open, FileAccess.Read)
        ' The upper bound is Length - 1, so the buffer holds exactly Length bytes.
        Dim FotoByte As Byte() = New Byte(fs.Length - 1) {}
        fs.Read(FotoByte, 0, fs.Length)
        fs.Close()

        'saugom į duomenų bazę

        Dim objR As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserFoto", BCObjectUIO.Fields.Item("ID").ToString, "UserFotos")
        If objR.ErrCode <> 0 Then
            BCMainUI.MessageError(objR.ErrDescription)
            Exit Sub
        End If
        ' drUA keeps the table reference, so the table can still be saved after objR is cleared.
        Dim drUA As DataTable = objR.Table
        Dim nRow As DataRow
        ' With no stored photo, a new row is added for this employee. Otherwise the existing row's
        ' photo is replaced.
        If objR.Rows.Count = 0 Then
            nRow = objR.Table.Rows.Add
            nRow.Item("UserID") = BCObjectUIO.Fields.Item("ID")
            nRow.Item("Foto") = FotoByte
            nRow = Nothing
        Else : objR.Table.Rows(0).Item("Foto") = FotoByte
        End If
        objR = Nothing
        objR = BCMainUI.SaveProperties(drUA)
        If objR.ErrCode = 0 Then
            Dim fotoMemoryStream As New System.IO.MemoryStream(FotoByte)
            pictFoto.Image = System.Drawing.Image.FromStream(fotoMemoryStream)
            pictFoto.Tag = True
        Else : BCMainUI.MessageError(objR.ErrDescription)
        End If
        objR = Nothing
    End Sub


#End Region

#End Region

End Class
