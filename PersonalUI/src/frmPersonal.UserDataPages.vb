' Backs the personal-record form's user-data pages: the photo menu, the family, education,
' invalidity, bank account and salary extra-charge lists, and the military-duty and clothes-size
' fields. Each list is filled from a BCMainUI.Properties query keyed by the record's OIDR or ID.
' Its columns are built only on the first fill, and every later fill just clears and reloads the
' items. Double-clicking a row needs a selection and PersonalSec.UpdatePermission; it opens an
' editor or object method for that row, and the list reloads only when the editor reports success.
' Form-wide state (BCObjectUIO, boolNew, boolChanging, SalaryPersonalUIO) is shared with the rest
' of the partial class.
Imports System.ComponentModel
Imports System.Math
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Imports BCCommonUI
Imports BCBaseViews
Partial Public Class frmPersonal
    Inherits BCViews.BCBaseUC

#Region "Variables declaration"

#End Region 'Variables declaration

    Private Sub mnuFoto_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFoto_Delete.Click
        Dim boRes As BOResult
        Dim dtaFoto As DataTable

        ' The photo table is fetched by the record's numeric ID, passed without quotes, unlike the
        ' OIDR-keyed queries below. Any error stops the handler before anything is changed.
        boRes = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserFoto", BCObjectUIO.Fields("ID").ToString, "UserFotos")
        If boRes.ErrCode <> 0 Then
            MessageError(boRes.ErrDescription)
            Exit Sub
        End If

        dtaFoto = boRes.Table
        ' With no stored photo there is nothing to delete, so the picture box is left as it is.
        If boRes.Rows.Count = 0 Then Exit Sub
        ' Delete marks the row as deleted inside dtaFoto rather than removing it. SaveProperties
        ' then sends that pending deletion back for storage.
        boRes.Row.Delete()
        boRes = Nothing

        boRes = BCMainUI.SaveProperties(dtaFoto, "")
        ' The default image and a False Tag are applied only after a successful save, so a failed
        ' save leaves the current photo displayed.
        If boRes.ErrCode = 0 Then
            pictFoto.Image = My.Resources.Woman
            pictFoto.Tag = False
        Else
            MessageError(boRes.ErrDescription)
        End If
        boRes = Nothing
    End Sub

    Private Sub mnuFoto_RefreshUserCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFoto_RefreshUserCard.Click
        ' Reloads the object's data first, because InitForm then rebuilds the form from what Read
        ' loaded.
        Call BCObjectUIO.Read(False)
        Call InitForm()
    End Sub

    Private Sub Fill_UserData_FamilyMembers()
        Dim boRes As BOResult
        Dim dtaPersonalFamily As DataTable
        Dim dtrPersonalFamily As DataRow
        Dim infLI As ListViewItem

        ' Columns are created only while the list has none, so repeated refreshes keep the layout
        ' and only the items below are cleared and reloaded.
        If lvwFamilyMembers.Columns.Count = 0 Then
            With lvwFamilyMembers
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False
                .Columns.Clear()

                ' The first column's key is never looked up through SubItems. Its value goes into
                ' the item's Text, while the other keys are used by name further down.
                .AddColumn("Code", "Giminystės ryšys", HorizontalAlignment.Left, 100, False, "")
                .AddColumn("LastName", "Pavardė", HorizontalAlignment.Left, 140, False, "")
                .AddColumn("Name", "Vardas", HorizontalAlignment.Left, 140, False, "")
                .AddColumn("BirthDay", "Gimimo data", HorizontalAlignment.Center, 90, False, "")
                .AddColumn("Comment", "Papildoma informacija", HorizontalAlignment.Left, 300, False, "")
            End With
        End If
        lvwFamilyMembers.Items.Clear()

        ' OIDR is wrapped in single quotes here, and in the education, invalidity and account
        ' queries too.
        boRes = BCObjectUIO.BCMainUI.Properties("DO0100100_GetFamilyMembers", "'" & BCObjectUIO.OIDR & "'")
        If boRes.ErrCode <> 0 Then
            MessageExclamation(boRes.ErrDescription)
            ' The cursor is reset before leaving, since this exit skips the normal end of the
            ' fill.
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        dtaPersonalFamily = boRes.Table
        boRes = Nothing

        For Each dtrPersonalFamily In dtaPersonalFamily.Rows
            infLI = lvwFamilyMembers.AddNewLI
            ' The source DataRow is stored in Tag, and the double-click handler casts it back to
            ' pick the record to edit.
            infLI.Tag = dtrPersonalFamily

            With dtrPersonalFamily
                ' A null relationship is shown as the name for code 0 instead of leaving the cell
                ' empty.
                If .IsNull("RelationshipMode") Then
                    infLI.Text = Catalogue.GetRelationshipName(0)
                Else
                    infLI.Text = Catalogue.GetRelationshipName(CInt(.Item("RelationshipMode")))
                End If
                infLI.SubItems("LastName").Text = .Item("LastName").ToString
                infLI.SubItems("Name").Text = .Item("Name").ToString
                ' A null birthday leaves the cell blank. Any other value is shown as a short date
                ' in the current culture.
                If Not .IsNull("BirthDay") Then
                    infLI.SubItems("BirthDay").Text = CDate(.Item("BirthDay")).ToShortDateString
                End If
                infLI.SubItems("Comment").Text = .Item("Comment").ToString
            End With
        Next
    End Sub

    Private Sub UpdateFamilyMembers(ByVal Row As DataRow)
        Dim frmUserFamily As frmPersonalFamily = New frmPersonalFamily
        Dim uioPersonalFamily As PersonalFamilyUIO

        ' A Nothing row asks for an object by the fixed key, while an existing row opens the
        ' object named by its own OIDR. A Nothing result from GetObjectUIO ends the edit quietly.
        If Row Is Nothing Then
            uioPersonalFamily = BCObjectUIO.BCMainUI.GetObjectUIO("O0101000")
        Else
            uioPersonalFamily = BCObjectUIO.BCMainUI.GetObjectUIO(Row.Item("OIDR"))
        End If
        If uioPersonalFamily Is Nothing Then Exit Sub

        With frmUserFamily
            .PersonalFamilyUIO = uioPersonalFamily
            ' UserID is whatever follows the first eight characters of OIDR. For example, an
            ' eight-character prefix followed by 42 gives 42.
            .UserID = CInt(BCObjectUIO.OIDR.Substring(8))
            .ShowDialog()
            ' The list is reloaded only when the dialog reports boolOK. Dispose runs on both paths
            ' because ShowDialog leaves the form undisposed.
            If .boolOK Then
                Call Fill_UserData_FamilyMembers()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub lvwFamilyMembers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFamilyMembers.DoubleClick
        If lvwFamilyMembers.SelectedItems.Count = 0 Then Exit Sub
        ' Without update permission the double-click does nothing, so read-only users can view but
        ' not open the editor.
        If PersonalSec.UpdatePermission = False Then Exit Sub

        Call UpdateFamilyMembers(CType(lvwFamilyMembers.SelectedItems.Item(0).Tag, DataRow))
    End Sub

    Private Sub Fill_UserData_Education()
        Dim boRes As BOResult
        Dim dtaEducation As DataTable
        Dim dtrEducation As DataRow
        Dim infLI As ListViewItem

        If lvwEducation.Columns.Count = 0 Then
            With lvwEducation
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False
                .Columns.Clear()

                .AddColumn("DateFrom", "Pradžia", HorizontalAlignment.Left, 90, False, "")
                .AddColumn("DateTo", "Pabaiga", HorizontalAlignment.Center, 90, False, "")
                .AddColumn("Institution", "Mokymosi įstaiga", HorizontalAlignment.Left, 200, False, "")
                .AddColumn("Speciality", "Specialybė, kvalifikacija, laipsnis", HorizontalAlignment.Left, 200, False, "")
                .AddColumn("Document", "Dokumentas", HorizontalAlignment.Left, 200, False, "")
            End With
        End If
        lvwEducation.Items.Clear()

        boRes = BCObjectUIO.BCMainUI.Properties("DO0100100_GetEducation", "'" & BCObjectUIO.OIDR & "'")
        If boRes.ErrCode <> 0 Then
            MessageExclamation(boRes.ErrDescription)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        dtaEducation = boRes.Table
        boRes = Nothing

        For Each dtrEducation In dtaEducation.Rows
            infLI = lvwEducation.AddNewLI
            infLI.Tag = dtrEducation

            With dtrEducation
                ' Null dates appear as empty cells rather than as a default date.
                If .IsNull("DateFrom") Then
                    infLI.Text = String.Empty
                Else
                    infLI.Text = CDate(.Item("DateFrom")).ToShortDateString
                End If
                If .IsNull("DateTo") Then
                    infLI.SubItems("DateTo").Text = String.Empty
                Else
                    infLI.SubItems("DateTo").Text = CDate(.Item("DateTo")).ToShortDateString
                End If
                infLI.SubItems("Institution").Text = .Item("Institution").ToString
                infLI.SubItems("Speciality").Text = .Item("Speciality").ToString
                infLI.SubItems("Document").Text = .Item("Document").ToString
            End With
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as UpdateFamilyMembers: a Nothing row asks for the object by fixed
    ''' key, and an existing row uses its OIDR. The education list is reloaded only if the dialog
    ''' reports boolOK.
    ''' </summary>
    Private Sub UpdateEducation(ByVal Row As DataRow)
        Dim frmUserEducation As frmPersonalEducation = New frmPersonalEducation
        Dim uioPersonalEducation As PersonalEducationUIO

        If Row Is Nothing Then
            uioPersonalEducation = BCObjectUIO.BCMainUI.GetObjectUIO("O0101100")
        Else
            uioPersonalEducation = BCObjectUIO.BCMainUI.GetObjectUIO(Row.Item("OIDR"))
        End If
        If uioPersonalEducation Is Nothing Then Exit Sub

        With frmUserEducation
            .PersonalEducationUIO = uioPersonalEducation
            .UserID = CInt(BCObjectUIO.OIDR.Substring(8))
            .ShowDialog()
            If .boolOK Then
                Call Fill_UserData_Education()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub lvwEducation_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwEducation.DoubleClick
        If lvwEducation.SelectedItems.Count = 0 Then Exit Sub
        If PersonalSec.UpdatePermission = False Then Exit Sub

        Call UpdateEducation(CType(lvwEducation.SelectedItems.Item(0).Tag, DataRow))
    End Sub

    Private Sub Fill_UserData_Accounts()
        Dim boRes As BOResult

        ' The account columns use the shorter AddColumn overload. The two validity columns pass
        ' the "d" format so dates show in short form.
        If lvwUserAccounts.Columns.Count = 0 Then
            With lvwUserAccounts
                .AddColumn("AccountNumber", "Sąsk. numeris", HorizontalAlignment.Left, 150)
                .AddColumn("BankName", "Bankas", HorizontalAlignment.Left, 150)
                .AddColumn("CardType", "Kort. tipas", HorizontalAlignment.Left, 110)
                .AddColumn("CardNumber", "Kortelės numeris", HorizontalAlignment.Left, 140)
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Left, 100, False, "d")
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 100, False, "d")
            End With
        End If
        lvwUserAccounts.Items.Clear()

        boRes = BCObjectUIO.BCMainUI.Properties("DO0001401_GetAccounts", String.Format("'{0}'", BCObjectUIO.OIDR))
        If boRes.ErrCode <> 0 Then
            MessageError(boRes.ErrDescription)
            Exit Sub
        End If
        ' FillRows runs only when the first table has rows. Items were already cleared above, so
        ' an empty result leaves an empty list.
        If boRes.Ds.Tables(0).Rows.Count > 0 Then
            lvwUserAccounts.FillRows(boRes.Ds.Tables(0))
        End If
        boRes = Nothing
    End Sub

    Private Sub UpdateAccount(ByVal Row As DataRow)
        Dim uioUserAccount As UserUIO
        Dim OIDRAccount As String

        ' A Nothing row sends the fixed key to PersonalAccount, and an existing row sends its own
        ' OIDR.
        If Row Is Nothing Then
            OIDRAccount = "O0000500"
        Else
            OIDRAccount = Row.Item("OIDR").ToString
        End If
        ' The account object is addressed by a fixed prefix joined to the record's ID, not to
        ' OIDR.
        uioUserAccount = BCObjectUIO.BCMainUI.GetObjectUIO("O0001401" & BCObjectUIO.Fields("ID").ToString)
        If uioUserAccount Is Nothing Then Exit Sub

        ' PersonalAccount's Boolean result decides whether the account list is reloaded.
        If uioUserAccount.PersonalAccount(OIDRAccount) Then
            Call Fill_UserData_Accounts()
        End If
    End Sub

    Private Sub lvwUserAccounts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUserAccounts.DoubleClick
        If lvwUserAccounts.SelectedItems.Count = 0 Then Exit Sub
        If PersonalSec.UpdatePermission = False Then Exit Sub

        Call UpdateAccount(CType(lvwUserAccounts.SelectedItems.Item(0).Tag, DataRow))
    End Sub

    ''' <summary>
    ''' Military data is copied straight from the record's Fields row into plain controls, with no
    ''' data binding. Cancelling must therefore call this again to restore the shown values.
    ''' </summary>
    Private Sub Fill_UserData_MilitaryDuty()
        Dim dtrPerson As DataRow

        dtrPerson = BCObjectUIO.Fields
        With dtrPerson
            ' AndAlso keeps the numeric comparison from running on DBNull. The box is checked only
            ' for a non-null value above zero.
            chkServeInTheArmy.Checked = If(Not .IsNull("ServeInTheArmy") AndAlso .Item("ServeInTheArmy") > 0, True, False)

            txtUsabilityForMilitaryServe.Text = .Item("UsabilityForMilitaryServe").ToString
            txtMilitaryRank.Text = .Item("MilitaryRank").ToString
            ' The record's OIDR is kept in the rank box's Tag alongside the rank text.
            txtMilitaryRank.Tag = .Item("OIDR").ToString
            txtMilitaryPreparedness.Text = .Item("MilitaryPreparedness").ToString
            txtMilitarySpeciality.Text = .Item("MilitarySpeciality").ToString
            txtMilitaryCertificateNumber.Text = .Item("MilitaryCertificateNumber").ToString
            txtMilitaryRegistration.Text = .Item("MilitaryRegistration").ToString
            ' A null end date unchecks the picker and leaves its Value unchanged, so the shown
            ' date has no meaning until it is checked.
            If Not .IsNull("MilitaryDutyDateTo") Then
                dtpMilitaryDutyDateTo.Value = CDate(.Item("MilitaryDutyDateTo"))
                dtpMilitaryDutyDateTo.Checked = True
            Else
                dtpMilitaryDutyDateTo.Checked = False
            End If
        End With
    End Sub

    Private Sub Fill_UserData_Invalidity()
        Dim boRes As BOResult
        Dim dtaInvalidity As DataTable
        Dim dtrInvalidity As DataRow
        Dim infLI As ListViewItem

        If lvwInvalidity.Columns.Count = 0 Then
            With lvwInvalidity
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False
                .Columns.Clear()

                .AddColumn("DateFrom", "Nuo datos", HorizontalAlignment.Left, 90, False, "")
                .AddColumn("DateTo", "Iki datos", HorizontalAlignment.Center, 90, False, "")
                .AddColumn("Name", "Nedarbingumo grupė", HorizontalAlignment.Left, 400, False, "")
            End With
        End If
        lvwInvalidity.Items.Clear()

        boRes = BCObjectUIO.BCMainUI.Properties("DO0100100_GetInvalidity", "'" & BCObjectUIO.OIDR & "'")
        If boRes.ErrCode <> 0 Then
            MessageExclamation(boRes.ErrDescription)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        dtaInvalidity = boRes.Table
        boRes = Nothing

        ' Works like the family and education fills: one item per row with the row in Tag.
        ' DateFrom is converted without a null test, while DateTo may be blank.
        For Each dtrInvalidity In dtaInvalidity.Rows
            infLI = lvwInvalidity.AddNewLI
            infLI.Tag = dtrInvalidity

            With dtrInvalidity
                infLI.Text = CDate(.Item("DateFrom")).ToShortDateString
                If .IsNull("DateTo") Then
                    infLI.SubItems("DateTo").Text = String.Empty
                Else
                    infLI.SubItems("DateTo").Text = CDate(.Item("DateTo")).ToShortDateString
                End If
                infLI.SubItems("Name").Text = .Item("Name").ToString
            End With
        Next
    End Sub

    ''' <summary>
    ''' Works like UpdateEducation, but for invalidity records. The invalidity list is reloaded only
    ''' when the dialog reports boolOK.
    ''' </summary>
    Private Sub UpdateInvalidity(ByVal Row As DataRow)
        Dim frmUserInvalidity As frmPersonalInvalidity = New frmPersonalInvalidity
        Dim uioPersonalInvalidity As PersonalInvalidityUIO

        If Row Is Nothing Then
            uioPersonalInvalidity = BCObjectUIO.BCMainUI.GetObjectUIO("O0101400")
        Else
            uioPersonalInvalidity = BCObjectUIO.BCMainUI.GetObjectUIO(Row.Item("OIDR"))
        End If
        If uioPersonalInvalidity Is Nothing Then Exit Sub

        With frmUserInvalidity
            .PersonalInvalidityUIO = uioPersonalInvalidity
            .UserID = CInt(BCObjectUIO.OIDR.Substring(8))
            .ShowDialog()
            If .boolOK Then
                Call Fill_UserData_Invalidity()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub lvwInvalidity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInvalidity.DoubleClick
        If lvwInvalidity.SelectedItems.Count = 0 Then Exit Sub
        If PersonalSec.UpdatePermission = False Then Exit Sub

        Call UpdateInvalidity(CType(lvwInvalidity.SelectedItems.Item(0).Tag, DataRow))
    End Sub

    Private Sub btnCancelUserData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelUserData.Click
        btnSaveUserData.Enabled = False
        btnCancelUserData.Enabled = False
        ' boolChanging stays True while controls are refilled from the restored row and is lowered
        ' only after all three refills.
        boolChanging = True
        ' Save was disabled just above, so this evaluates to Not boolNew: printing is allowed for
        ' an existing record only.
        btnPrint.Enabled = Not (boolNew OrElse btnSaveUserData.Enabled)
        ' CancelEdit throws away the row's pending edits, so the refills below show the stored
        ' values again.
        BCObjectUIO.Row.CancelEdit()
        Call Fill_UserData_PersonalData()
        Call Fill_UserData_MilitaryDuty()
        Call Fill_UserData_Clothes_Size()

        boolChanging = False
        ' The buttons are disabled a second time after the refills. Whatever the refill's change
        ' handlers did to them, they end disabled.
        btnSaveUserData.Enabled = False
        btnCancelUserData.Enabled = False
    End Sub

    Private Sub Fill_UserData_Clothes_Size()
        ' Each clothes box is bound to its column of the object table, with Control_ValueChanged
        ' as the conversion callback, so every value conversion re-runs validation.
        BindControl(BCObjectUIO.Table, txtClothesSize.TextBox, "Clothes_ClothesSize", AddressOf Me.Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtShoesSize.TextBox, "Clothes_ShoesSize", AddressOf Me.Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtGlovesSize.TextBox, "Clothes_GlovesSize", AddressOf Me.Control_ValueChanged, "", "")
        BindControl(BCObjectUIO.Table, txtCasqueSize.TextBox, "Clothes_CasqueSize", AddressOf Me.Control_ValueChanged, "", "")
    End Sub

    ''' <summary>
    ''' Ignores the converted value and only triggers ValidateUserDataInput, which updates the
    ''' form's input state.
    ''' </summary>
    Private Sub Control_ValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ValidateUserDataInput()
    End Sub

    Private Sub FillPersonalSalarySettings()
        If lvwExtraCharges.Columns.Count = 0 Then
            ' Dates use the "yyyy.MM.dd" pattern and amounts use "###0.00". For example, 1234.5
            ' shows as 1234.50.
            lvwExtraCharges.AddColumn("DateFrom", "Galioja nuo", HorizontalAlignment.Left, 80, False, "yyyy.MM.dd")
            lvwExtraCharges.AddColumn("DateTo", "iki", HorizontalAlignment.Left, 80, False, "yyyy.MM.dd")
            lvwExtraCharges.AddColumn("Suma", "Suma", HorizontalAlignment.Right, 60, False, "###0.00")
            lvwExtraCharges.AddColumn("Percent", "%", HorizontalAlignment.Left, 50)

            lvwExtraCharges.AddColumn("Factor", "Koeficientas", HorizontalAlignment.Left, 80)
            lvwExtraCharges.AddColumn("SCodeName", "Algos straipsnis", HorizontalAlignment.Left, 200)
            lvwExtraCharges.AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 150)
            lvwExtraCharges.AddColumn("DepartmentName", "Skyrius", HorizontalAlignment.Left, 150)
            lvwExtraCharges.AddColumn("DestinationName", "Paskirtis", HorizontalAlignment.Left, 150)
            ' The list header copies the caption of the tbpPrintableDocuments tab.
            lvwExtraCharges.Header = tbpPrintableDocuments.Text
            ' The refresh delegate is attached once with the columns. RefreshFromDelegate below,
            ' and after each edit, calls PersonalSalarySettingsRefresh through it.
            lvwExtraCharges.RefreshDelegate = New BCBaseViews.BCListView.ListViewRefreshDelegate(AddressOf PersonalSalarySettingsRefresh)
        End If
        lvwExtraCharges.RefreshFromDelegate()
    End Sub

    Public Sub PersonalSalarySettingsRefresh()
        Dim boRes As BOResult

        ' A record without an ID has nothing to query, so the list is left as it is.
        If BCObjectUIO.Row.IsNull("ID") Then Exit Sub

        ' The ID is formatted as plain text without quotes, unlike the OIDR-keyed queries above.
        boRes = BCObjectUIO.Properties("GetPersonalExtraCharges", String.Format("{0}", BCObjectUIO.Row.Item("ID")))
        If boRes.ErrCode <> 0 Then
            MessageError(boRes.ErrDescription)
            Exit Sub
        End If
        lvwExtraCharges.FillRows(boRes.Table)
        boRes = Nothing
    End Sub

    Private Sub lvwExtraCharges_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwExtraCharges.DoubleClick
        If lvwExtraCharges.SelectedItems.Count = 0 Then Exit Sub
        If PersonalSec.UpdatePermission = False Then Exit Sub

        ' The selected row's GUID identifies the extra charge to open for editing.
        EditPersonalExtraCharge(CType(lvwExtraCharges.SelectedItems.Item(0).Tag, DataRow).Item("GUID").ToString)
    End Sub

    Private Sub lvwExtraCharges_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwExtraCharges.ItemAdd
        If e.Row.IsNull("DateTo") = False Then
            ' A DateTo equal to DateEmpty is shown blank. A real date earlier than Today greys the
            ' line, so a charge ending yesterday is grey and one ending today is not.
            If e.Row.Item("DateTo") = DateEmpty Then
                e.Item.SubItems("DateTo").Text = String.Empty
            ElseIf e.Row.Item("DateTo") < Today Then
                e.Item.ForeColor = Color.DarkGray
            End If
        End If
    End Sub

    Private Sub lvwExtraCharges_ItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwExtraCharges.ItemAdding
        ' Adding is cancelled when any item already in the list holds a row with the same GUID.
        ' For example, two incoming rows with one GUID produce a single item.
        e.Cancel = lvwExtraCharges.Items.Cast(Of ListViewItem).Where(Function(li) CType(li.Tag, DataRow).Item("GUID").ToString = e.Row.Item("GUID").ToString).Count > 0
    End Sub

    Private Sub EditPersonalExtraCharge(Optional ByVal PersonalExtraChargeGUID As String = "")
        ' The salary object is created on first use by joining its fixed prefix to the part of
        ' OIDR after eight characters. It is then kept in SalaryPersonalUIO for later calls.
        If SalaryPersonalUIO Is Nothing Then SalaryPersonalUIO = BCMainUI.GetObjectUIO("O0400100" & BCObjectUIO.OIDR.Substring(8))
        ' An empty GUID, the default used by the Add menu, is passed as is. The list reloads only
        ' when BCProperty returns True.
        If SalaryPersonalUIO.PersonalExtraCharge(PersonalExtraChargeGUID).BCProperty Then
            lvwExtraCharges.RefreshFromDelegate()
        End If
    End Sub

    Private Sub mnuPersonalSettings_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuPersonalSettings.Opening
        ' A new, unsaved record gets no settings menu at all, since its charges cannot be queried
        ' yet.
        If boolNew = True Then
            e.Cancel = True
            Exit Sub
        End If
        ' Edit and Delete need a selected charge, and Delete always follows the state of Edit.
        mnuPersonalSettingsEdit.Enabled = lvwExtraCharges.SelectedItems.Count > 0
        mnuPersonalSettingsDelete.Enabled = mnuPersonalSettingsEdit.Enabled
    End Sub

    Private Sub mnuPersonalSettingsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalSettingsAdd.Click
        EditPersonalExtraCharge()
    End Sub

    Private Sub mnuPersonalSettingsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalSettingsDelete.Click
        Dim infRow As DataRow
        Dim boRes As BOResult

        infRow = CType(lvwExtraCharges.SelectedItems.Item(0).Tag, DataRow)
        ' Only an OK answer continues, and Cancel or closing the box leaves the charge untouched.
        If MessageExclamationQuery(String.Format(My.Resources.Resources.con_Q_Delete, String.Empty, String.Empty), MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' A temporary salary object, built from the same key as in EditPersonalExtraCharge, runs
        ' the delete method with the charge's GUID.
        boRes = BCMainUI.GetObjectUIOtemp("O0400100" & BCObjectUIO.OIDR.Substring(8), False).Methods("DeletePersonalExtraCharge", infRow.Item("GUID").ToString)

        If boRes.ErrCode <> 0 Then
            MessageError(boRes.ErrDescription)
            Exit Sub
        End If
        ' On success the item is removed locally rather than reloading the whole list.
        lvwExtraCharges.SelectedItems.Item(0).Remove()
        boRes = Nothing
    End Sub

    Private Sub mnuPersonalSettingsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalSettingsEdit.Click
        ' Tag is read late-bound here to get the GUID, unlike the CType cast used in the
        ' double-click handler.
        EditPersonalExtraCharge(lvwExtraCharges.SelectedItems.Item(0).Tag.Item("GUID").ToString)
    End Sub

End Class
