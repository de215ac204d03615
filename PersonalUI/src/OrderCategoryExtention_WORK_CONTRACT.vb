' Backs the work-contract order category by supplying a lazily created editing control, loading an
' order member and its salary norm row into it, checking the input and writing it back.
' OrderMemberSelect uses the control directly, so uc must have been read first. That method finds
' or adds the norm row through GetSalaryPersonalNormRow, which fills it from the user's work data
' or, if none is returned, from the chosen contract via FillContractData. FillStaffItem and
' FillControls then populate the control. SaveData later copies the control values into the member
' row and the norm row through PrepareMemberRow, using the shared member row, norm row and order
' start date fields.
Imports DalriVan
Imports BCSystem2007

Public Class OrderCategoryExtention_WORK_CONTRACT
    Implements IOrderCategoryExtention

    ''' <summary>
    ''' Created on the first read of uc, and WithEvents routes its ValueChanged event to
    ''' _uc_ValueChanged; methods that touch the control assume uc has been read.
    ''' </summary>
    Private WithEvents _uc As ucWORK_CONTRACT

    ''' <summary>
    ''' Evaluated once per instance: the global setting, read with default "0", is compared with 1,
    ''' so only a stored value equal to 1 turns staff items on.
    ''' </summary>
    Private IsStaffUsed As Boolean = BCSystem.BCSettings.GetBCSettings("O0100100", "IsStaffUsed", "0", DalriVan.IBCSettings.conSaveSettings.cbcSaveGlobally) = 1

    Dim _BCObjectUIO As BCObjectUIO
    ''' <summary>
    ''' Norm row in the SalaryPersonalNorms table linked to the current member; it is Nothing until
    ''' a member with a row is selected, and CleanData does not reset it.
    ''' </summary>
    Private OrderMember_SalaryPersonalNormRow As DataRow
    ''' <summary>
    ''' Lower bound for the start date: ValidateInput fails below it and PrepareMemberRow falls back
    ''' to it.
    ''' </summary>
    Private OrderDateValidFrom As Date
    ''' <summary>
    ''' Current member row; SaveData does nothing while it is Nothing, which CleanData and a Nothing
    ''' selection both cause.
    ''' </summary>
    Private _OrderMemberRow As DataRow

    Sub New(ByVal BCObjectUIO As BCObjectUIO)

        _BCObjectUIO = BCObjectUIO

    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            ' The control is built only once per instance, so its state carries over between
            ' members unless CleanData or OrderMemberSelect resets it.
            If _uc Is Nothing Then
                _uc = New ucWORK_CONTRACT
            End If
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_WORK_CONTRACT
        End Get
    End Property

    ''' <summary>
    ''' Only the bound is updated; the control keeps the date it already shows.
    ''' </summary>
    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom

        OrderDateValidFrom = DateFrom

    End Sub

    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput

        ' Passes only if the date box is checked and not earlier than OrderDateValidFrom, and
        ' department, title and schedule template each have a selected row. For example, with
        ' OrderDateValidFrom on the 10th and the 9th entered, the result is False before any
        ' amount is checked.
        If _uc.dtpDateFrom.Checked AndAlso _uc.dtpDateFrom.Value >= OrderDateValidFrom AndAlso _
            _uc.txtDepartment.SelectedRow IsNot Nothing AndAlso _
            _uc.txtTitle.SelectedRow IsNot Nothing AndAlso _
            _uc.txtScheduleTemplate.SelectedRow IsNot Nothing Then

            If _uc.optMonthSalary.Checked Then
                ' OrElse stops at the first failing test, so CDec runs only on text IsNumeric
                ' accepts: "abc" fails before conversion, while "0" and "-5" fail the <= 0 test.
                If _uc.txtMonthSalary.Text.Length = 0 OrElse Not IsNumeric(_uc.txtMonthSalary.Text) OrElse CDec(_uc.txtMonthSalary.Text) <= 0 Then Return False
            End If
            If _uc.optHourSalary.Checked Then
                ' Same rule for the hourly tariff; the job-based and MMA options need no amount
                ' here.
                If _uc.txtHourTariff.Text.Length = 0 OrElse Not IsNumeric(_uc.txtHourTariff.Text) OrElse CDec(_uc.txtHourTariff.Text) <= 0 Then Return False
            End If

            Return True

        End If

        Return False

    End Function
    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate

    End Function


    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged

        ValidateInput()

    End Sub

    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.OrderMemberSelect

        _OrderMemberRow = RowOrderMember
        OrderDateValidFrom = DateFrom

        ' The row and date are stored before this check, so a Nothing row still makes later
        ' SaveData calls do nothing, while the control keeps its previous contents.
        If _OrderMemberRow Is Nothing Then Exit Sub

        ' Raised for the whole fill and lowered only at the end of this method.
        _uc.boolChanging = True

        ' With staff items on, the staff box is shown and title and department are locked, since
        ' FillStaffItem fills empty title and department values from the staff item.
        _uc.txtStaffItem.Visible = IsStaffUsed

        _uc.txtTitle.Enabled = Not IsStaffUsed
        _uc.txtDepartment.Enabled = Not IsStaffUsed
        With _OrderMemberRow
            ' A missing DateFrom is written into the member row itself before it is shown, so
            ' selecting a member can change that row.
            If .IsNull("DateFrom") Then
                .Item("DateFrom") = DateFrom
            End If
            _uc.dtpDateFrom.Value = _OrderMemberRow.Item("DateFrom")
        End With
        _uc.dtpDateFrom.Checked = True

        ' ContractID 0 means the member has no contract: GetSalaryPersonalNormRow then returns any
        ' existing norm row unchanged, and FillContractData does nothing.
        Dim ID As Integer = 0
        If Not _OrderMemberRow.IsNull("PersonalContractID") Then
            ID = _OrderMemberRow.Item("PersonalContractID")
        End If

        ' UserID and GUID are read without null checks, so the member row must carry both.
        OrderMember_SalaryPersonalNormRow = GetSalaryPersonalNormRow(CType(_OrderMemberRow.Item("UserID"), Integer), DateFrom, _OrderMemberRow.Item("GUID"), ID)

        ' Staff item filling runs first because it may set TitleID and DepartmentID, which
        ' FillControls then shows.
        FillStaffItem(CType(_OrderMemberRow.Item("UserID"), Integer))
        FillControls()

        _uc.boolChanging = False

    End Sub

    ''' <summary>
    ''' Returns the bare prefix "O0101900" when the norm row has no contract, the query fails or
    ''' nothing comes back. Otherwise it returns the OIDR column of the first row found for the
    ''' user, the norm row's DateFrom (or today) and the contract. For user 7 and contract 12 the
    ''' argument string reads 7,'d',12, where d is the culture-dependent short date.
    ''' </summary>
    Private Function GetStaffOIDR(ByVal UserID As Integer) As String
        If OrderMember_SalaryPersonalNormRow.IsNull("PersonalContractID") Then Return "O0101900"
        Dim pDateFrom As Date = Today.ToShortDate
        If Not OrderMember_SalaryPersonalNormRow.IsNull("DateFrom") Then
            pDateFrom = OrderMember_SalaryPersonalNormRow.Item("DateFrom")
        End If
        With _BCObjectUIO.BCMainUI.Properties("DO0101900_GetUserStaffItem", String.Format("{0},'{1}',{2}", UserID.ToString, pDateFrom.ToShortDateString, OrderMember_SalaryPersonalNormRow.Item("PersonalContractID").ToString))
            If .ErrCode <> 0 Then
                BCMainUI.MessageExclamation(.ErrDescription)
                Return "O0101900"
            End If
            If .Table.Rows.Count = 0 Then Return "O0101900"
            Return .Row.Item("OIDR")

        End With
    End Function

    'если параметр "Штатное расписание не используется" снят, то
    '  поля переназначения приказа доступны, а на карточке назначения сотрудников используются поля подразделения, должности и шаблона, копируемые из приказа
    Private Sub FillStaffItem(ByVal UserID As Integer)
        ' Does nothing when staff items are off. Otherwise the staff box points at the norm row's
        ' own staff item when one is set, or at the item GetStaffOIDR resolves from the contract.
        If IsStaffUsed Then
            If OrderMember_SalaryPersonalNormRow Is Nothing Then Exit Sub

            If Not OrderMember_SalaryPersonalNormRow.IsNull("PersonalStaffID") Then
                _uc.txtStaffItem.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIO("O0101900" & OrderMember_SalaryPersonalNormRow.Item("PersonalStaffID").ToString)
            Else
                'запрос на установление указанного действующего трудового договора
                _uc.txtStaffItem.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIO(GetStaffOIDR(UserID))
            End If

            _uc.txtStaffItem.HierarchyShow = True

            ' Without a selected staff item there is nothing to copy, so title and department stay
            ' as they are.
            If _uc.txtStaffItem.SelectedRow Is Nothing Then Exit Sub

            ' Only empty columns are filled, so title and department already on the norm row take
            ' precedence over the staff item's.
            If OrderMember_SalaryPersonalNormRow.IsNull("TitleID") Then
                OrderMember_SalaryPersonalNormRow.Item("TitleID") = _uc.txtStaffItem.SelectedRow.Item("PersonalTitleID")
            End If
            If OrderMember_SalaryPersonalNormRow.IsNull("DepartmentID") Then
                ' The department comes from a separate query keyed by the staff item ID; a failure
                ' shows a message and leaves DepartmentID empty.
                With _BCObjectUIO.BCMainUI.Properties("DO0101900_GetStaffItemDepartment", _uc.txtStaffItem.SelectedRow.Item("ID").ToString)
                    If .ErrCode <> 0 Then
                        BCMainUI.MessageExclamation(.ErrDescription)
                    ElseIf .Table.Rows.Count > 0 Then
                        OrderMember_SalaryPersonalNormRow.Item("DepartmentID") = .Row.Item("DepartmentID")
                    End If
                End With
            End If
        End If
    End Sub

    Private Sub FillControls()

        If OrderMember_SalaryPersonalNormRow Is Nothing Then Exit Sub

        With OrderMember_SalaryPersonalNormRow
            ' Each lookup gets an object named by a fixed prefix plus the norm row's ID. A null ID
            ' turns into an empty string through ToString, leaving only the prefix, which
            ' PrepareMemberRow later treats as no selection.
            _uc.txtDepartment.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604" & .Item("DepartmentID").ToString, False)
            _uc.txtTitle.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623" & .Item("TitleID").ToString, False)
            _uc.txtScheduleTemplate.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100400" & .Item("WorkRegimeID").ToString, False)

            ' Null amounts show as "0,00" and null factors as 1, so an incomplete norm row still
            ' gives the control usable values.
            If Not .IsNull("HourTariff") Then
                _uc.txtHourTariff.Text = FormatNumber(.Item("HourTariff"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                _uc.txtHourTariff.Text = "0,00"
            End If
            If Not .IsNull("MonthTariff") Then
                _uc.txtTariff.TextBox.Text = FormatNumber(.Item("MonthTariff"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                ' Tag keeps the raw month tariff for the MMA option, or "0" when it is null.
                _uc.optSalaryByMMA.Tag = .Item("MonthTariff")
            Else
                _uc.txtTariff.TextBox.Text = "0,00"
                _uc.optSalaryByMMA.Tag = "0"
            End If

            If Not .IsNull("Percentage") Then
                _uc.txtTariffFactor.TextBox.NumericValue = .Item("Percentage")
            Else
                _uc.txtTariffFactor.TextBox.NumericValue = 1
            End If
            If Not .IsNull("EtatKoeff") Then
                _uc.txtExtraFactor.TextBox.NumericValue = .Item("EtatKoeff")
            Else
                _uc.txtExtraFactor.TextBox.NumericValue = 1
            End If
            _uc.txtMonthSalary.Text = _uc.GetMonthSalaryValue()

            ' Each option is set by comparing SalaryTypeIndication with one enum value, so a value
            ' matching none leaves all four unchecked before SetSalaryType runs.
            _uc.optMonthSalary.Checked = .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conMonthlySalary
            _uc.optHourSalary.Checked = .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conHourlyRate
            _uc.optSalaryByJob.Checked = .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conSalaryOnDevelopment
            _uc.optSalaryByMMA.Checked = .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conSalaryByMMA
        End With

        _uc.SetSalaryType()

    End Sub


    ''' <summary>
    ''' Looks up current norm rows whose PersonalOrderGUID matches the member. The first match is
    ''' returned unchanged when there is no contract or its contract equals ContractID. Otherwise it
    ''' is refilled; for example, a row on contract 5 selected with contract 9 is overwritten with
    ''' data for 9. With no match, a row is added with a fresh GUID, the member link, the user and
    ''' the monthly salary type, then filled.
    ''' </summary>
    Private Function GetSalaryPersonalNormRow(ByVal UserID As Integer, ByVal DateFrom As Date, ByVal MemberRowGuid As System.Guid, ByVal ContractID As Integer) As DataRow

        With _BCObjectUIO
            Dim rowSalaryNorm As DataRow() = .Ds.Tables("SalaryPersonalNorms").Select("PersonalOrderGUID = '" & MemberRowGuid.ToString & "'", String.Empty, DataViewRowState.CurrentRows)
            Dim f_row As DataRow

            If rowSalaryNorm.Length > 0 Then
                'Orig & Copy
                If ContractID = 0 OrElse (Not rowSalaryNorm(0).IsNull("PersonalContractID") AndAlso rowSalaryNorm(0).Item("PersonalContractID") = ContractID) Then
                    Return rowSalaryNorm(0)
                Else
                    f_row = rowSalaryNorm(0)
                End If
            Else
                f_row = .Ds.Tables("SalaryPersonalNorms").Rows.Add()
                With f_row
                    .Item("GUID") = System.Guid.NewGuid()
                    .Item("PersonalOrderGUID") = MemberRowGuid
                    .Item("PersonalID") = UserID
                    .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conMonthlySalary
                End With
            End If

            ' Work data for the user and contract are requested as of a fixed date literal.
            ' Non-null result columns overwrite the row and null ones keep its current values.
            ' With no result row, the contract list is used through FillContractData instead.
            With .BCMainUI.Properties("DO0100100_GetUserWorkData", String.Format("{0},{1},'{2}'", UserID.ToString, ContractID.ToString, "2999.12.31"))
                If .ErrCode <> 0 Then
                    BCMainUI.MessageExclamation(.ErrDescription)
                    ' On a query error the row is returned as it stands; a newly added row then
                    ' holds only its four preset columns.
                    Return f_row
                End If

                If .Table.Rows.Count > 0 Then
                    With .Row
                        If Not .IsNull("TitleID") Then f_row.Item("TitleID") = .Item("TitleID")
                        If Not .IsNull("UserGroupID") Then f_row.Item("UserGroupID") = .Item("UserGroupID")
                        If Not .IsNull("DepartmentID") Then f_row.Item("DepartmentID") = .Item("DepartmentID")

                        If Not .IsNull("WorkRegimeID") Then f_row.Item("WorkRegimeID") = .Item("WorkRegimeID")
                        If Not .IsNull("SalaryTypeIndication") Then f_row.Item("SalaryTypeIndication") = .Item("SalaryTypeIndication")
                        If Not .IsNull("MonthTariff") Then f_row.Item("MonthTariff") = .Item("MonthTariff")
                        If Not .IsNull("HourTariff") Then f_row.Item("HourTariff") = .Item("HourTariff")
                        If Not .IsNull("EtatKoeff") Then f_row.Item("EtatKoeff") = .Item("EtatKoeff")
                        If Not .IsNull("Percentage") Then f_row.Item("Percentage") = .Item("Percentage")
                        If Not .IsNull("NormID") Then f_row.Item("NormID") = .Item("NormID")
                        If Not .IsNull("SalaryTimeCodeID") Then f_row.Item("SalaryTimeCodeID") = .Item("SalaryTimeCodeID")
                        If Not .IsNull("SalaryCodeID") Then f_row.Item("SalaryCodeID") = .Item("SalaryCodeID")

                        If Not .IsNull("DestinationID") Then f_row.Item("DestinationID") = .Item("DestinationID")
                        If Not .IsNull("Destination2ID") Then f_row.Item("Destination2ID") = .Item("Destination2ID")

                        If Not .IsNull("OverNormIndication") Then f_row.Item("OverNormIndication") = .Item("OverNormIndication")

                        If Not .IsNull("PersonalContractID") Then f_row.Item("PersonalContractID") = .Item("PersonalContractID")
                    End With
                Else
                    FillContractData(UserID, f_row, ContractID)
                End If
            End With
            Return f_row
        End With
    End Function

    ''' <summary>
    ''' Does nothing for ContractID 0. Otherwise the contract ID is stored first, so it stays even
    ''' if the later lookups fail. The user's contracts are fetched by the user's OIDR, and the one
    ''' with a matching ID is copied column by column, skipping nulls.
    ''' </summary>
    Private Sub FillContractData(ByVal UserID As Integer, ByVal SalaryPersonalNormRow As DataRow, ByVal ContractID As Integer)

        If ContractID = 0 Then Exit Sub

        SalaryPersonalNormRow.Item("PersonalContractID") = ContractID


        With _BCObjectUIO.BCMainUI.Properties("DO0100100_GetContracts", String.Format("'{0}'", "O0100100" & UserID.ToString))
            If .ErrCode <> 0 Then
                BCMainUI.MessageExclamation(.ErrDescription)
                Exit Sub
            End If

            If .Table.Rows.Count = 0 Then Exit Sub

            ' Picks the contract by ID; for example, ContractID 12 gives the filter "ID = 12".
            Dim rowf() As DataRow = .Table.Select("ID = " & ContractID.ToString)

            If rowf.Length > 0 Then

                With rowf(0)

                    If Not .IsNull("TitleID") Then SalaryPersonalNormRow.Item("TitleID") = .Item("TitleID")
                    If Not .IsNull("UserGroupID") Then SalaryPersonalNormRow.Item("UserGroupID") = .Item("UserGroupID")
                    If Not .IsNull("DepartmentID") Then SalaryPersonalNormRow.Item("DepartmentID") = .Item("DepartmentID")

                    If Not .IsNull("WorkRegimeID") Then SalaryPersonalNormRow.Item("WorkRegimeID") = .Item("WorkRegimeID")
                    If Not .IsNull("SalaryTypeIndication") Then SalaryPersonalNormRow.Item("SalaryTypeIndication") = .Item("SalaryTypeIndication")
                    If Not .IsNull("MonthTariff") Then SalaryPersonalNormRow.Item("MonthTariff") = .Item("MonthTariff")
                    If Not .IsNull("HourTariff") Then SalaryPersonalNormRow.Item("HourTariff") = .Item("HourTariff")
                    If Not .IsNull("EtatKoeff") Then SalaryPersonalNormRow.Item("EtatKoeff") = .Item("EtatKoeff")
                    If Not .IsNull("Percentage") Then SalaryPersonalNormRow.Item("Percentage") = .Item("Percentage")

                End With

                'SalaryTimeCodeID, SalaryCodeID
                FillSalaryTimeCode_FD(_BCObjectUIO, SalaryPersonalNormRow)

            End If

        End With

    End Sub

    ''' <summary>
    ''' по определению в таблице кодов учета именно с кодом "FD" определяется код основного времени
    ''' </summary>
    Private Sub FillSalaryTimeCode_FD(ByVal PersonalOrderUIO As PersonalOrderUIO, ByVal SalaryPersonalNormRow As DataRow)

        ' Uses the first time code whose TimeIndicationCode is 'FD'; on a query error or no match
        ' the norm row is left unchanged.
        Dim Rows() As System.Data.DataRow

        With PersonalOrderUIO.BCMainUI.Properties("DO0400100_GetTimeCodes", "None")
            If .ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageExclamation(.ErrDescription)
                Exit Sub
            End If

            'если в таблице кодов учета заполнен код "FD" - основное время
            'запоминаем в Order_SalaryPersonalNorm код времени оплаты, код оплаты
            Rows = .Table.Select("TimeIndicationCode = 'FD'")
        End With

        If Rows.Length = 0 Then Exit Sub

        With Rows(0)
            ' SalaryTimeCodeID is set from the match, and SalaryCodeID only when the matched code
            ' has one.
            SalaryPersonalNormRow.Item("SalaryTimeCodeID") = .Item("ID")
            If Not .IsNull("SalaryCodeID") Then SalaryPersonalNormRow.Item("SalaryCodeID") = .Item("SalaryCodeID")
        End With

    End Sub

    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData

        If _OrderMemberRow Is Nothing Then Exit Sub
        ' Reading fields of a deleted DataRow throws, so deleted members are skipped.
        If _OrderMemberRow.RowState = DataRowState.Deleted Then Exit Sub

        PrepareMemberRow()

    End Sub

    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.InicializeData

        ' Only stores the row and the bound; the control and the norm row are not loaded here.
        OrderDateValidFrom = DateFrom
        _OrderMemberRow = OrderMemberRow

    End Sub

    Private Sub PrepareMemberRow()

        'Изменения периода действия строки назначения помещаем на место изменения основных строк.
        'Не позволяем сохранять неправильные DateTo

        With _OrderMemberRow

            ' Same date rule as ValidateInput: an unchecked or too early date is replaced by
            ' OrderDateValidFrom. The member row gets only the date part, while the norm row below
            ' gets the full control value.
            If _uc.dtpDateFrom.Checked AndAlso _uc.dtpDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            ' End date, day count, holiday flag and SF columns are cleared on every save of this
            ' category.
            .Item("DateTo") = DBNull.Value

            .Item("Days") = DBNull.Value
            .Item("NotInvolveInHolidays") = DBNull.Value

            .Item("SFDateFrom") = DBNull.Value
            .Item("SFDateTo") = DBNull.Value
            .Item("SFMonths") = DBNull.Value

        End With

        ' Without a norm row only the member row is updated.
        If OrderMember_SalaryPersonalNormRow Is Nothing Then Exit Sub

        With OrderMember_SalaryPersonalNormRow
            If _uc.dtpDateFrom.Checked AndAlso _uc.dtpDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            .Item("DateTo") = DBNull.Value

            ' Month and MMA keep the month tariff and both factors and clear the hourly tariff.
            ' Hourly keeps only the hourly tariff. Any other choice is saved as salary on
            ' development, with every amount cleared.
            If _uc.optMonthSalary.Checked OrElse _uc.optSalaryByMMA.Checked Then
                If _uc.optMonthSalary.Checked Then
                    .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conMonthlySalary
                Else
                    .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conSalaryByMMA
                End If
                .Item("MonthTariff") = _uc.txtTariff.TextBox.NumericValue
                .Item("Percentage") = _uc.txtTariffFactor.TextBox.NumericValue
                .Item("EtatKoeff") = _uc.txtExtraFactor.TextBox.NumericValue

                .Item("HourTariff") = DBNull.Value
            ElseIf _uc.optHourSalary.Checked Then
                .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conHourlyRate
                ' CDec throws on non-numeric text, so the hourly tariff must have passed
                ' ValidateInput before saving.
                .Item("HourTariff") = CDec(_uc.txtHourTariff.Text)
                .Item("MonthTariff") = DBNull.Value

                .Item("Percentage") = DBNull.Value
                .Item("EtatKoeff") = DBNull.Value
            Else
                .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conSalaryOnDevelopment
                .Item("MonthTariff") = DBNull.Value

                .Item("Percentage") = DBNull.Value
                .Item("EtatKoeff") = DBNull.Value

                .Item("HourTariff") = DBNull.Value
            End If

            ' Every prefix used is eight characters long, so a longer OIDR means an ID was
            ' appended; for example, "O0001604" plus "15" gives length 10 and stores the selected
            ' ID, while the bare prefix stores null.
            If _uc.txtDepartment.SelectedOIDR.Length > 8 Then
                .Item("DepartmentID") = _uc.txtDepartment.SelectedRow.Item("ID")
            Else
                .Item("DepartmentID") = DBNull.Value
            End If

            If _uc.txtTitle.SelectedOIDR.Length > 8 Then
                .Item("TitleID") = _uc.txtTitle.SelectedRow.Item("ID")
            Else
                .Item("TitleID") = DBNull.Value
            End If
            If _uc.txtScheduleTemplate.SelectedOIDR.Length > 8 Then
                .Item("WorkRegimeID") = _uc.txtScheduleTemplate.SelectedRow.Item("ID")
            Else
                .Item("WorkRegimeID") = DBNull.Value
            End If
            ' The staff item is stored only while staff items are on; otherwise it is cleared.
            If IsStaffUsed AndAlso _uc.txtStaffItem.SelectedOIDR.Length > 8 Then
                .Item("PersonalStaffID") = _uc.txtStaffItem.SelectedRow.Item("ID")
            Else
                .Item("PersonalStaffID") = DBNull.Value
            End If

        End With

    End Sub


    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData

        ' Forgets the member so that SaveData does nothing, then resets the control: the date is
        ' unchecked, the three lookups point at bare prefixes, the tariff is zero and the monthly
        ' option is selected, all inside the boolChanging window.
        _OrderMemberRow = Nothing

        _uc.boolChanging = True

        _uc.dtpDateFrom.Checked = False

        _uc.txtDepartment.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604", False)
        _uc.txtTitle.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001623", False)
        _uc.txtScheduleTemplate.BCObjectUIO = _BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0100400", False)

        _uc.txtTariff.TextBox.Text = "0,00"

        _uc.optMonthSalary.Checked = True
        _uc.boolChanging = False
    End Sub


End Class
