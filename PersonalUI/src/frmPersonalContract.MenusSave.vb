' Handles the context menus, double-clicks and editor dialogs for four child lists of an
' employment contract, plus the Save button that writes the contract. Each list item keeps its
' DataRow in its Tag, so Edit and Delete act directly on rows of PersonalContractUIO.Ds. Edits go
' through a modal dialog, and a list is refilled only when that dialog reports success, after
' which ShowButtonSave runs. Saving copies the controls into the contract fields first. It then
' runs the contract save, the staff link, the user card update and, for new contracts with the
' global setting on, an employment order inside one transaction that is rolled back at the first
' failing step.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports BCBaseViews
Imports DalriVan
Partial Public Class frmPersonalContract
    Inherits BCBaseViews.BCDialog

#Region " Menu "


#Region " Valandiniai darbo grafikai (neatitinkančios darbo stažą)"

    ''' <summary>
    ''' Recomputed every time the menu opens. Add depends only on the insert right. Edit and Delete
    ''' also need a selected item that carries a row in its Tag, because their handlers read
    ''' SelectedItems(0).Tag without further checks.
    ''' </summary>
    Private Sub mnuBasic1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuBasic1.Opening
        mnuAdd1.Enabled = PersonalSec.InsertPermission
        mnuEdit1.Enabled = PersonalSec.UpdatePermission _
            AndAlso lvwNotExperiencePeriods.SelectedItems.Count > 0 _
            AndAlso lvwNotExperiencePeriods.SelectedItems(0).Tag IsNot Nothing

        mnuDelete1.Enabled = PersonalSec.DeletePermission _
            AndAlso lvwNotExperiencePeriods.SelectedItems.Count > 0 _
            AndAlso lvwNotExperiencePeriods.SelectedItems(0).Tag IsNot Nothing
    End Sub

    Private Sub mnuAdd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdd1.Click
        ' The add path passes no row, while the edit and double-click paths pass the selected
        ' item's row to the same editor.
        EditNotExperiencePeriod(Nothing)
    End Sub

    Private Sub mnuEdit1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit1.Click
        EditNotExperiencePeriod(CType(lvwNotExperiencePeriods.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub mnuDelete1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete1.Click
        If MessageBox.Show("Ar tikrai norite panaikinti?", "SyroLix", _
                 MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        ' Delete acts on the shared dataset row itself. Both the periods list and the work years
        ' list are then rebuilt, the same pair EditNotExperiencePeriod refreshes after an edit.
        CType(lvwNotExperiencePeriods.SelectedItems(0).Tag, DataRow).Delete()

        FillNotExperiencePeriod()
        FillWorkYears()
    End Sub

    ''' <summary>
    ''' Opens the same editor as the Edit menu item, guarded only by the presence of a selection.
    ''' </summary>
    Private Sub lvwNotExperiencePeriods_ItemDoubleClick(sender As Object, e As BCListViewEventArgs) Handles lvwNotExperiencePeriods.ItemDoubleClick
        If lvwNotExperiencePeriods.SelectedItems.Count > 0 Then
            EditNotExperiencePeriod(CType(lvwNotExperiencePeriods.SelectedItems(0).Tag, DataRow))
        End If
    End Sub

    ''' <summary>
    ''' Shared by Add, Edit and double-click. The modal dialog receives the contract object and the
    ''' row. Only when its boolOK is set are the periods and work years refilled and the save button
    ''' updated; a cancelled dialog leaves the form as it was.
    ''' </summary>
    Private Sub EditNotExperiencePeriod(ByVal Row As DataRow)
        With New frmPersonalNotExperiencePeriod
            .PersonalContractUIO = PersonalContractUIO
            .ClickedRow = Row
            .ShowDialog()
            If Not .boolOK Then Exit Sub
        End With
        FillNotExperiencePeriod()
        FillWorkYears()

        ShowButtonSave()
    End Sub

#End Region

#Region "Atostogų normoninės dienos"

    ''' <summary>
    ''' Same rules as the first menu, except that Edit and Delete need only a selection and do not
    ''' check the item's Tag.
    ''' </summary>
    Private Sub mnuBasic2_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuBasic2.Opening
        mnuAdd2.Enabled = PersonalSec.InsertPermission
        mnuEdit2.Enabled = PersonalSec.UpdatePermission _
            AndAlso lvwHolidaysNorm.SelectedItems.Count > 0
        mnuDelete2.Enabled = PersonalSec.DeletePermission _
            AndAlso lvwHolidaysNorm.SelectedItems.Count > 0
    End Sub

    Private Sub mnuAdd2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdd2.Click
        EditHolidaysNorm(Nothing)
    End Sub

    Private Sub mnuEdit2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit2.Click
        EditHolidaysNorm(CType(lvwHolidaysNorm.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub mnuDelete2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete2.Click
        If MessageBox.Show("Ar tikrai norite panaikinti?", "SyroLix", _
                 MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        ' Only the holiday norms list is refilled after deleting. btnSave later refuses to save
        ' when this table has no current rows, so deleting the last norm blocks saving.
        CType(lvwHolidaysNorm.SelectedItems(0).Tag, DataRow).Delete()

        FillHolidays()
    End Sub

    Private Sub lvwHolidaysNorm_ItemDoubleClick(sender As Object, e As BCListViewEventArgs) Handles lvwHolidaysNorm.ItemDoubleClick
        If lvwHolidaysNorm.SelectedItems.Count > 0 Then
            EditHolidaysNorm(CType(lvwHolidaysNorm.SelectedItems(0).Tag, DataRow))
        End If
    End Sub

    ''' <summary>
    ''' Besides the contract object and the row, the dialog receives the current work-start date.
    ''' btnSave compares that same date with the earliest norm row's DateFrom.
    ''' </summary>
    Private Sub EditHolidaysNorm(ByVal Row As DataRow)
        With New frmPersonalHolidaysNorm
            .PersonalContractUIO = PersonalContractUIO
            .ClickedRow = Row
            .WorkFromDate = dtpWorkFromDate.Value
            .ShowDialog()
            If Not .boolOK Then Exit Sub
        End With
        FillHolidays()

        ShowButtonSave()
    End Sub

#End Region


#Region "Papildomos atostogos (direktoriaus leidimu)"

    ''' <summary>
    ''' Refills both extra-holiday lists. The common list takes its first-column text from
    ''' lvwWorkYears items, so that list needs to be filled beforehand for the period ranges to
    ''' appear.
    ''' </summary>
    Private Sub FillExtraHolidays()
        FillExtraHolidaysCommon()
        FillExtraHolidaysFixed()
    End Sub

    Private Sub FillExtraHolidaysCommon()
        ' Columns are added only on the first fill, so later refills just replace the items.
        If lvwExtraHolidays.Columns.Count = 0 Then
            lvwExtraHolidays.AddColumn("WorkYearNumber", "Darbo metai", HorizontalAlignment.Left, 135, False, "")
            lvwExtraHolidays.AddColumn("ExtraHolidays", "Dienų skaičius", HorizontalAlignment.Center, 100, False, "")
            lvwExtraHolidays.AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 180, False, "")
        End If
        lvwExtraHolidays.Items.Clear()
        ' No filter, sorted by WorkYearNumber and limited to CurrentRows, so rows removed through
        ' mnuDelete3 no longer appear.
        For Each Row As DataRow In PersonalContractUIO.Ds.Tables("PersonalContractExtraHolidays").Select( _
            Nothing, "WorkYearNumber", DataViewRowState.CurrentRows)
            Dim new_li As ListViewItem = lvwExtraHolidays.AddNewLI
            new_li.Tag = Row
            ' The first column shows the work year as a date range: the lvwWorkYears item whose
            ' Tag equals the row's WorkYearNumber supplies its DateFrom and DateTo. For example, a
            ' row with WorkYearNumber 3 shows the range of the item tagged 3. Without a match, the
            ' text stays as AddNewLI left it.
            For Each item As ListViewItem In lvwWorkYears.Items
                If item.Tag = Row("WorkYearNumber") Then
                    new_li.Text = item.SubItems.Item("DateFrom").Text & " - " & item.SubItems.Item("DateTo").Text
                    Exit For
                End If
            Next
            new_li.SubItems.Item("ExtraHolidays").Text = Row("ExtraHolidays").ToString
            new_li.SubItems.Item("Comment").Text = Row("Comment").ToString
        Next
    End Sub

    ''' <summary>
    ''' Both checkboxes map to fields written in UpdateObject (CalculateExtraHolidays and
    ''' MainContractIndication), so toggling either one only refreshes the save button.
    ''' </summary>
    Private Sub chkExtraHolidays_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtraHolidays.CheckedChanged, chkMainContract.CheckedChanged
        ShowButtonSave()
    End Sub


    Private Sub lvwExtraHolidays_ItemDoubleClick(sender As Object, e As BCListViewEventArgs) Handles lvwExtraHolidays.ItemDoubleClick
        If lvwExtraHolidays.SelectedItems.Count = 0 Then Exit Sub
        EditExtraHolidays(CType(lvwExtraHolidays.SelectedItems(0).Tag, DataRow))
    End Sub

    ''' <summary>
    ''' Same permission and selection rules as mnuBasic2.
    ''' </summary>
    Private Sub mnuBasic3_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuBasic3.Opening
        mnuAdd3.Enabled = PersonalSec.InsertPermission
        mnuEdit3.Enabled = PersonalSec.UpdatePermission _
            AndAlso lvwExtraHolidays.SelectedItems.Count > 0
        mnuDelete3.Enabled = PersonalSec.DeletePermission _
            AndAlso lvwExtraHolidays.SelectedItems.Count > 0
    End Sub

    Private Sub mnuAdd3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdd3.Click
        EditExtraHolidays(Nothing)
    End Sub

    Private Sub mnuEdit3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit3.Click
        EditExtraHolidays(CType(lvwExtraHolidays.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub mnuDelete3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete3.Click
        ' This list confirms through BCMainUI.MessageQuestionYesNo rather than MessageBox, and it
        ' refreshes the save button after deleting.
        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Exit Sub
        CType(lvwExtraHolidays.SelectedItems(0).Tag, DataRow).Delete()

        FillExtraHolidaysCommon()

        ShowButtonSave()
    End Sub

    ''' <summary>
    ''' Only the common list is refilled here; the fixed list has its own editor and refill.
    ''' </summary>
    Private Sub EditExtraHolidays(ByVal Row As DataRow)
        With New frmPersonalExtraHolidays
            .PersonalContractUIO = PersonalContractUIO
            .ClickedRow = Row
            .ShowDialog()
            If Not .boolOK Then Exit Sub
        End With
        FillExtraHolidaysCommon()

        ShowButtonSave()
    End Sub


#End Region

#Region "Papildomos atostogos (pastovios)"


    ''' <summary>
    ''' FillRows receives the rows directly, ordered by Date and limited to CurrentRows. The Date
    ''' column uses the given display pattern.
    ''' </summary>
    Private Sub FillExtraHolidaysFixed()
        If lvwExtraHolidaysFixed.Columns.Count = 0 Then
            lvwExtraHolidaysFixed.AddColumn("Date", "Data", HorizontalAlignment.Left, 70, False, "yyyy.MM.dd")
            lvwExtraHolidaysFixed.AddColumn("ExtraHolidays", "Dienų skaičius", HorizontalAlignment.Center, 100, False, "")
            lvwExtraHolidaysFixed.AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 200, False, "")
        End If

        lvwExtraHolidaysFixed.FillRows(PersonalContractUIO.Ds.Tables("PersonalContractFixedExtraHolidays").Select(Nothing, "Date", DataViewRowState.CurrentRows))
    End Sub

    Private Sub mnuExtraHolideyFixed_Opening(sender As Object, e As CancelEventArgs) Handles mnuExtraHolideyFixed.Opening
        mnuExtraHolideyFixedAdd.Enabled = PersonalSec.InsertPermission
        mnuExtraHolideyFixedEdit.Enabled = PersonalSec.UpdatePermission _
            AndAlso lvwExtraHolidaysFixed.SelectedItems.Count > 0
        mnuExtraHolideyFixedDelete.Enabled = PersonalSec.DeletePermission _
            AndAlso lvwExtraHolidaysFixed.SelectedItems.Count > 0
    End Sub

    Private Sub mnuExtraHolideyFixedAdd_Click(sender As Object, e As EventArgs) Handles mnuExtraHolideyFixedAdd.Click
        EditExtraHolidaysFixed(Nothing)
    End Sub

    Private Sub mnuExtraHolideyFixedDelete_Click(sender As Object, e As EventArgs) Handles mnuExtraHolideyFixedDelete.Click
        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Exit Sub
        CType(lvwExtraHolidaysFixed.SelectedItems(0).Tag, DataRow).Delete()

        FillExtraHolidaysFixed()

        ShowButtonSave()
    End Sub

    Private Sub mnuExtraHolideyFixedEdit_Click(sender As Object, e As EventArgs) Handles mnuExtraHolideyFixedEdit.Click
        EditExtraHolidaysFixed(CType(lvwExtraHolidaysFixed.SelectedItems(0).Tag, DataRow))
    End Sub

    Private Sub lvwExtraHolidaysFixed_ItemDoubleClick(sender As Object, e As BCListViewEventArgs) Handles lvwExtraHolidaysFixed.ItemDoubleClick
        If lvwExtraHolidaysFixed.SelectedItems.Count = 0 Then Exit Sub
        EditExtraHolidaysFixed(CType(lvwExtraHolidaysFixed.SelectedItems(0).Tag, DataRow))
    End Sub
   
    ''' <summary>
    ''' Uses a different editor contract from the other lists. The view gets the owning object, the
    ''' parent contract row, the target table and the row (Nothing when adding), and reports its
    ''' outcome through DialogResult. Only Cancel skips the refill; any other result refills the
    ''' list and updates the save button.
    ''' </summary>
    Private Sub EditExtraHolidaysFixed(ByVal Row As DataRow)
        Dim frm As New PersonalContractExtraHolidaysFixedView
        With frm
            .BCObjectUIO = PersonalContractUIO
            .ParentRow = PersonalContractUIO.Row
            .TableSource = PersonalContractUIO.Ds.Tables("PersonalContractFixedExtraHolidays")
            .Row = Row
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        End With
        FillExtraHolidaysFixed()

        ShowButtonSave()
    End Sub

#End Region


#End Region

#Region " Save "

    ''' <summary>
    ''' Validation runs first, then one transaction on connection 0. Any failing step rolls back and
    ''' exits, leaving the dialog open with boolOK unset.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

		' Current holiday norm rows sorted by DateFrom. At least one is required, and index 0 is
		' the earliest.
		Dim sSTable As DataRow() = PersonalContractUIO.Ds.Tables("PersonalContractHolidays").Select(Nothing, "DateFrom", DataViewRowState.CurrentRows)
		If sSTable.Length = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation("Nenurodyta atostogų dienų norma.")
			Return
		End If
		' The earliest norm must start on the work-start date. When the contract's OIDR is shorter
		' than 9 characters, the row's DateFrom is simply overwritten with the picker value.
		' Otherwise the user is warned and saving stops until the norm is corrected by hand.
		If sSTable(0)("DateFrom") <> dtpWorkFromDate.Value Then
			If PersonalContractUIO.OIDR.Length < 9 Then
				sSTable(0)("DateFrom") = dtpWorkFromDate.Value
			Else
                BCSystem2007.BCMainUI.MessageExclamation("Patikrinkite atostogų dienų normos pradžios datą.")
				Return
			End If
		End If

        ' UpdateObject copies the controls into the fields before any transaction opens, so a
        ' missing contract type stops the save without a rollback.
        If Not UpdateObject() Then Exit Sub

        ' Captured before Save runs. A null ID marks a new contract and later decides whether an
        ' employment order is created.
        Dim bInsertMode As Boolean = PersonalContractUIO.Fields.IsNull("ID")
        Dim sqlres As BCSystem2007.sqlTransactionResult = BCSystem2007.BCMainUI.BeginTransaction(0)
        If sqlres.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(sqlres.ErrDescription)
            Exit Sub
        End If

        Dim res As BOResult = PersonalContractUIO.Save(Nothing)
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        End If
        res = Nothing

        ' Irasymas anketos eilutei
		If Not UpdateConnectionToStaff() Then
            ' UpdateConnectionToStaff shows its own messages, so only the rollback is done here.
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            Exit Sub
        End If

        'Registruojame darbuotojo pakeitimus bendrojo išplėtimo info.
        res = PersonalContractUIO.Properties("UpdateUserCard", PersonalContractUIO.Fields("GUID").ToString)
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.RollbackTransaction(0)
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        End If
        res = Nothing

        ' The order step runs only for new contracts and only when the global setting converts to
        ' 1; its default of "0" leaves it off. CreateOrderEmploy reports its own errors.
        If bInsertMode AndAlso CDbl(BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "AutoOrderEmploy", "0", DalriVan.IBCSettings.conSaveSettings.cbcSaveGlobally)) = 1 Then
            If Not CreateOrderEmploy() Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                Exit Sub
            End If
        End If

        ' Committed only after every step above succeeded. boolOK then tells the caller the
        ' contract was saved before the form closes.
        BCSystem2007.BCMainUI.CommitTransaction(0)

        boolOK = True
        Close()
    End Sub

	''' <summary>
	''' Atnaujinamos Personalinių duomenų anketos eilutės pagal pasirinkto štato įrašą (FD)
	''' </summary>
	Private Function UpdateConnectionToStaff() As Object
		' Succeeds without doing anything when staff is not in use, when the staff box is
		' disabled, or when its OIDR is shorter than 9 characters.
		If IsStaffUsed Then
			If Not txtStaffItem.Enabled OrElse txtStaffItem.SelectedOIDR.Length < 9 Then
				Return True
			Else
				Dim res As BOResult
				Dim obj As PersonalStaffUserUIO

				' Queries existing user connections for the employee, a fixed cutoff date literal
				' and this contract's ID. Because it uses the contract ID, btnSave calls this
				' after PersonalContractUIO.Save.
				res = PersonalUIO.BCMainUI.Properties( _
					"DO0102000_GetUserConnections",
					String.Format("{0},'{1}',{2}",
					PersonalUIO.Fields("ID").ToString,
					"2999.12.31",
					PersonalContractUIO.Fields("ID").ToString))

				If res.ErrCode <> 0 Then
                    BCSystem2007.BCMainUI.MessageExclamation(res.ErrDescription)
					Return False
				ElseIf res.Table.Rows.Count = 0 Then
  					obj = PersonalContractUIO.BCMainUI.GetObjectUIO("O0102000")
                Else
                    obj = PersonalContractUIO.BCMainUI.GetObjectUIO(CStr(res.Row("OIDR")))
                End If

                res = Nothing
                ' A missing object fails this step without a message, and btnSave then rolls back.
                If obj Is Nothing Then Return False
                With obj.Fields
                    .Item("UserID") = PersonalContractUIO.Fields("UserID")
                    .Item("PersonalStaffOriginalID") = txtStaffItem.SelectedRow.Item("OriginalID")
                    .Item("PersonalContractID") = PersonalContractUIO.Fields("ID")
                    .Item("DateFrom") = dtpWorkFromDate.Value.ToShortDate
                End With
                res = obj.Save(Nothing)
                If res.ErrCode <> 0 Then
                    BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
                    Return False
                End If
                res = Nothing
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies every control into PersonalContractUIO.Fields and returns False only when no contract
    ''' type can be resolved. A lookup box counts as chosen when its SelectedOIDR is longer than 8
    ''' characters. Unchosen title and department keep their earlier values, while user group, work
    ''' regime and staff are cleared to DBNull.
    ''' </summary>
    Private Function UpdateObject() As Boolean
        With PersonalContractUIO
            With .Fields
                .Item("UserID") = PersonalUIO.Fields("ID")
                .Item("Number") = txtNumber.Text
                .Item("ContractDate") = dtpContractDate.Value.ToShortDate
                .Item("ValidFromDate") = dtpValidFrom.Value.ToShortDate
                .Item("WorkFromDate") = dtpWorkFromDate.Value.ToShortDate
                If dtpBreakOffDate.Checked Then
                    .Item("BreakOffDate") = dtpBreakOffDate.DateTimePicker.Value.ToShortDate
                Else
                    .Item("BreakOffDate") = DBNull.Value
                End If
                .Item("BreakOffComment") = txtBreakOffComment.Text
                .Item("ContractType") = txtContractType.textBox.Text
                If dtpTerminDate.Checked Then .Item("TerminDate") = dtpTerminDate.Value Else .Item("TerminDate") = DBNull.Value
                .Item("TestPeriod") = txtTestPeriod.Text
                If txtContractType.SelectedOIDR.Length > 8 Then _
                    .Item("PersonalContractTypeID") = txtContractType.SelectedRow.Item("ID")
                If .IsNull("PersonalContractTypeID") Then
                    BCSystem2007.BCMainUI.MessageExclamation("Nenustatytas sutarties tipas!")
                    Return False
                End If
                If txtSTitle.SelectedOIDR.Length > 8 Then _
                    .Item("TitleID") = txtSTitle.SelectedRow.Item("ID")
                If txtSUserGroup.SelectedOIDR.Length > 8 Then
                    .Item("UserGroupID") = txtSUserGroup.SelectedRow.Item("ID")
                Else
                    .Item("UserGroupID") = DBNull.Value
                End If
                If txtSDepartment.SelectedOIDR.Length > 8 Then .Item("DepartmentID") = txtSDepartment.SelectedRow.Item("ID")
                If txtSScheduleTemplate.SelectedOIDR.Length > 8 Then
                    .Item("WorkRegimeID") = txtSScheduleTemplate.SelectedRow.Item("ID")
                Else
                    .Item("WorkRegimeID") = DBNull.Value
                End If
                .Item("WorkDuration") = txtWorkDuration.TextBox.Text
                .Item("WorkDurationLessening") = txtWorkDurationLessening.Text
                .Item("MainContractIndication") = Extensions.ToInt(chkMainContract.Checked)

                ' With a rest date checked, an empty rest box is treated as 0 before conversion.
                ' Unchecked, the rest date becomes the day before work start and the rest is 0;
                ' for example, a work start on the 10th stores the 9th.
                If dtpDateRest.Checked Then
                    .Item("HolidaysRestDate") = dtpDateRest.Value
                    If txtHolidaysRest.Text.Length = 0 Then txtHolidaysRest.Text = "0"
                    .Item("HolidaysRest") = CDec(txtHolidaysRest.Text)
                Else
                    .Item("HolidaysRestDate") = DateAdd(DateInterval.Day, -1, dtpWorkFromDate.Value)
                    .Item("HolidaysRest") = 0
                End If

                .Item("CalculateExtraHolidays") = Extensions.ToInt(chkExtraHolidays.Checked)

                ' Both monthly-style types read tariff, percentage and coefficient from the text
                ' boxes and zero the hourly tariff. The hourly type sets only the hourly tariff
                ' with neutral factors of 1. By-job zeroes both tariffs. If no option is checked,
                ' the salary fields keep their earlier values.
                If optMonthSalary.Checked OrElse optSalaryByMMA.Checked Then
                    If optMonthSalary.Checked Then
                        .Item("SalaryTypeIndication") = enumSalaryTypes.conMonthlySalary
                    Else
                        .Item("SalaryTypeIndication") = enumSalaryTypes.conSalaryByMMA
                    End If
                    .Item("HourTariff") = 0
                    .Item("MonthTariff") = CDec(txtTariff.TextBox.Text)
                    .Item("Percentage") = CDec(txtTariffFactor.TextBox.Text)
                    .Item("EtatKoeff") = CDec(txtExtraFactor.TextBox.Text)
                ElseIf optHourSalary.Checked Then
                    .Item("SalaryTypeIndication") = enumSalaryTypes.conHourlyRate
                    .Item("HourTariff") = CDec(txtHourTariff.Text)
                    .Item("MonthTariff") = 0
                    .Item("Percentage") = 1
                    .Item("EtatKoeff") = 1
                ElseIf optSalaryByJob.Checked Then
                    .Item("SalaryTypeIndication") = enumSalaryTypes.conSalaryOnDevelopment
                    .Item("HourTariff") = 0
                    .Item("MonthTariff") = 0
                    .Item("Percentage") = 1
                    .Item("EtatKoeff") = 1
                End If
                If txtStaffItem.Enabled AndAlso txtStaffItem.SelectedOIDR.Length > 8 Then
                    .Item("PersonalStaffID") = txtStaffItem.SelectedRow.Item("ID")
                Else
                    .Item("PersonalStaffID") = System.DBNull.Value
                End If
                ' The latest norm row by DateFrom supplies HolidaysNorm. btnSave has already
                ' ensured the table has at least one current row, so the last index is valid.
                Dim pr2 As DataRow() = PersonalContractUIO.Ds.Tables("PersonalContractHolidays").Select(Nothing, "DateFrom", DataViewRowState.CurrentRows)
                .Item("HolidaysNorm") = pr2(pr2.Length - 1)("HolidaysNorm")
            End With
        End With
        Return True
    End Function

#End Region

#Region " Įsakymas"
    ''' <summary>
    ''' Builds and saves an employment order for the contract inside btnSave's transaction. Returns
    ''' False silently when the contract has no ID, and with a message when no order type exists or
    ''' the save fails.
    ''' </summary>
    Private Function CreateOrderEmploy() As Boolean
        ' Jeigu nesukurtas sutarties įrašas tai įsakymo sukurti negalime
        If PersonalContractUIO.Fields.IsNull("ID") Then Return False

        Dim _vr As BOResult
        Dim _typeRows As DataRow()

        Dim OrderUIO As PersonalOrderUIO = PersonalUIO.BCMainUI.GetObjectUIO("O0100700")
		' Order types of the given kind are read and sorted by ANMask descending; the first row
		' supplies the order name and type ID.
		_vr = OrderUIO.BCMainUI.Properties("DO0100700_GetOrderTypes", String.Format("'{0}'", "EMPLOY"))
        If _vr.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(_vr.ErrDescription)
            Return False
        End If
        _typeRows = _vr.Table.Select(Nothing, "ANMask desc")
        If _typeRows.Length = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation("Nėra priemimo į darbą įsakymo tipą.")
            Return False
        End If
        _vr = Nothing

        With OrderUIO.Fields
            .Item("Name") = _typeRows(0).Item("Name")
            .Item("OrderTypeID") = _typeRows(0).Item("ID")

            ' The auto number is tried first; an empty result falls back to the contract number
            ' typed on the form.
            .Item("Number") = OrderUIO.GetAutoNumber(0)
            If .Item("Number") = String.Empty Then .Item("Number") = txtNumber.Text
            .Item("DateD") = dtpContractDate.Value.ToShortDate
            .Item("DateFrom") = dtpValidFrom.Value.ToShortDate
        End With
        ' A single member row links the order to the employee and the contract. Because it is the
        ' only row, the norm row below can reference it at index 0.
        Dim new_row As DataRow = OrderUIO.Ds.Tables("PersonalOrderMembers").Rows.Add()
        With new_row
            .Item("GUID") = Guid.NewGuid
            .Item("OrderGUID") = OrderUIO.Fields("GUID")
            .Item("UserID") = PersonalUIO.Fields("ID")
            .Item("PersonalContractID") = PersonalContractUIO.Fields("ID")
            .Item("DateFrom") = dtpWorkFromDate.Value.ToShortDate
        End With
        ' The norm row copies the salary and assignment fields that UpdateObject just wrote, so
        ' the order repeats the contract's saved terms.
        Dim new_norm_row As DataRow = OrderUIO.Ds.Tables("SalaryPersonalNorms").Rows.Add()
        With new_norm_row
            .Item("GUID") = Guid.NewGuid
            .Item("PersonalOrderGUID") = OrderUIO.Ds.Tables("PersonalOrderMembers").Rows(0)("GUID") ' Visada 0, nes dabar tik kuriame pirma eilute
            .Item("PersonalID") = PersonalUIO.Fields("ID")
            .Item("DateFrom") = dtpWorkFromDate.Value.ToShortDate
            .Item("TitleID") = PersonalContractUIO.Fields("TitleID")
            .Item("UserGroupID") = PersonalContractUIO.Fields("UserGroupID")
            .Item("DepartmentID") = PersonalContractUIO.Fields("DepartmentID")
            .Item("WorkRegimeID") = PersonalContractUIO.Fields("WorkRegimeID")
            .Item("SalaryTypeIndication") = PersonalContractUIO.Fields("SalaryTypeIndication")
            .Item("MonthTariff") = PersonalContractUIO.Fields("MonthTariff")
            .Item("HourTariff") = PersonalContractUIO.Fields("HourTariff")
            .Item("EtatKoeff") = PersonalContractUIO.Fields("EtatKoeff")
            .Item("Percentage") = PersonalContractUIO.Fields("Percentage")
            .Item("PersonalContractID") = PersonalContractUIO.Fields("ID")
        End With
        ' The norm row is completed by FillSalaryTimeCode_FD before the order is saved, so the
        ' whole order, members and norms, goes out in one Save call.
        FillSalaryTimeCode_FD(OrderUIO, OrderUIO.Ds.Tables("SalaryPersonalNorms").Rows(0))
        Dim res As BOResult = OrderUIO.Save(Nothing)

        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(res.ErrDescription)
            Return False
        End If
        res = Nothing

        Return True
    End Function
#End Region

End Class
