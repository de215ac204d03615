' Hosts the ucEMPLOY control for employment orders and links the selected order member row to a
' row in the dataset's SalaryPersonalNorms table. OrderMemberSelect loads the member's start date
' into the picker, then finds or creates the linked salary-norm row by the member's GUID and
' copies contract details into it. SaveData later writes the picker's date back to both rows.
' InicializeData, OrderMemberSelect and RefreshOrderDateFrom set the earliest allowed date that
' ValidateInput and PrepareMemberRow compare against. The control exists only once uc has been
' read, so uc must be read before any method that touches _uc.
Imports DalriVan

Public Class OrderCategoryExtention_EMPLOY
    Implements IOrderCategoryExtention

    ''' <summary>
    ''' WithEvents lets _uc_ValueChanged receive the control's event once uc creates it.
    ''' </summary>
    Dim WithEvents _uc As ucEMPLOY
    ''' <summary>
    ''' Salary-norm row of the current member, set by OrderMemberSelect and updated by
    ''' PrepareMemberRow; stays Nothing until a member with a row is selected.
    ''' </summary>
    Private OrderMember_SalaryPersonalNormRow As DataRow
    ''' <summary>
    ''' Lower bound for the start date; an earlier picker value is rejected or replaced by this
    ''' date.
    ''' </summary>
    Private OrderDateValidFrom As Date
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private _OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        _BCObjectUIO = BCObjectUIO
    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            If _uc Is Nothing Then
                _uc = New ucEMPLOY
            End If
            Return _uc
        End Get
    End Property
    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_EMPLOY
        End Get
    End Property

    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput

        ' An unchecked picker, or a date one day before this bound, makes input invalid.
        If Not _uc.dtpDateFrom.Checked OrElse _uc.dtpDateFrom.Value < OrderDateValidFrom Then Return False

        Return True
    End Function

    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate

    End Function
    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub
    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As System.DateTime) Implements IOrderCategoryExtention.OrderMemberSelect
        _OrderMemberRow = RowOrderMember

        ' The round trip through a short-date string keeps only the date part, so later
        ' comparisons ignore the time of day.
        OrderDateValidFrom = DateFrom.ToShortDateString
        ' A null member only clears the row reference; the picker keeps its previous value.
        If _OrderMemberRow Is Nothing Then Return
        ' While set, ucEMPLOY raises no ValueChanged, so programmatic picker changes here and in
        ' FillContractData do not reach _uc_ValueChanged.
        _uc.boolChanging = True
        ' FillContractData sets the previous member's contract start as MinDate; it is lowered
        ' before this member's (maybe earlier) date is set, and FillContractData sets his own.
        _uc.dtpDateFrom.MinDate = System.Windows.Forms.DateTimePicker.MinimumDateTime

        With _OrderMemberRow
            ' The member's stored date takes priority over the order date passed in.
            If Not .IsNull("DateFrom") Then
                _uc.dtpDateFrom.Value = .Item("DateFrom")
            Else
                _uc.dtpDateFrom.Value = DateFrom
            End If
        End With

        _uc.dtpDateFrom.Checked = True
        ' 0 stands for no contract; FillContractData then copies nothing.
        Dim pContractID As Integer = 0
        If Not _OrderMemberRow.IsNull("PersonalContractID") Then
            pContractID = _OrderMemberRow.Item("PersonalContractID")
        End If
        ' UserID and GUID are converted implicitly, so a null in either column fails here.
        OrderMember_SalaryPersonalNormRow = GetSalaryPersonalNormRow(_OrderMemberRow.Item("UserID"), DateFrom, _OrderMemberRow.Item("GUID"), pContractID)

        _uc.boolChanging = False

    End Sub
    Private Function GetSalaryPersonalNormRow(ByVal UserID As Integer, ByVal DateFrom As Date, ByVal MemberRowGuid As Guid, ByVal ContractID As Integer) As DataRow
        ' Only current rows are searched, so deleted norm rows are never reused; the GUID is
        ' compared as a quoted string in the filter.
        Dim _foundrows() As DataRow = _BCObjectUIO.Ds.Tables("SalaryPersonalNorms").Select("PersonalOrderGUID = '" & MemberRowGuid.ToString & "'", String.Empty, DataViewRowState.CurrentRows)
        If _foundrows.Length > 0 Then
            ' A first match with no contract requested, or with the same contract, is returned as
            ' is; otherwise it is kept and refilled from the new contract below.
            If ContractID = 0 OrElse (Not _foundrows(0).IsNull("PersonalContractID") AndAlso _foundrows(0).Item("PersonalContractID") = ContractID) Then
                Return _foundrows(0)
            Else
                GetSalaryPersonalNormRow = _foundrows(0)
            End If
        Else
            ' No match: a new row is appended with a fresh GUID, linked back to the member, and
            ' set to monthly salary until a contract overrides SalaryTypeIndication.
            GetSalaryPersonalNormRow = _BCObjectUIO.Ds.Tables("SalaryPersonalNorms").Rows.Add
            With GetSalaryPersonalNormRow
                .Item("GUID") = System.Guid.NewGuid
                .Item("PersonalOrderGUID") = MemberRowGuid
                .Item("PersonalID") = UserID
                .Item("SalaryTypeIndication") = Catalogue.enumSalaryTypes.conMonthlySalary
            End With
        End If
        FillContractData(UserID, GetSalaryPersonalNormRow, ContractID)
    End Function

    Private Sub FillContractData(ByVal UserID As Integer, ByVal SalaryPersonalNormRow As DataRow, ByVal ContractID As Integer)
        If ContractID = 0 Then Exit Sub
        SalaryPersonalNormRow.Item("PersonalContractID") = ContractID
        ' Reads the employee's contracts by a quoted key; on a nonzero ErrCode the message is
        ' shown and the row keeps only its new PersonalContractID.
        With _BCObjectUIO.BCMainUI.Properties("DO0100100_GetContracts", String.Format("'{0}'", "O0100100" & UserID.ToString))
            If .ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageExclamation(.ErrDescription)
                Exit Sub
            End If

            If .Table.Rows.Count = 0 Then Exit Sub

            Dim _FoundRows() As DataRow = .Table.Select("ID = " & ContractID.ToString)

            If _FoundRows.Length > 0 Then
                With _FoundRows(0)
                    ' Only non-null contract values overwrite, so norm fields the contract leaves
                    ' empty keep their earlier values.
                    If Not .IsNull("TitleID") Then SalaryPersonalNormRow.Item("TitleID") = .Item("TitleID")
                    If Not .IsNull("UserGroupID") Then SalaryPersonalNormRow.Item("UserGroupID") = .Item("UserGroupID")
                    If Not .IsNull("DepartmentID") Then SalaryPersonalNormRow.Item("DepartmentID") = .Item("DepartmentID")
                    If Not .IsNull("WorkRegimeID") Then SalaryPersonalNormRow.Item("WorkRegimeID") = .Item("WorkRegimeID")
                    If Not .IsNull("SalaryTypeIndication") Then SalaryPersonalNormRow.Item("SalaryTypeIndication") = .Item("SalaryTypeIndication")
                    If Not .IsNull("MonthTariff") Then SalaryPersonalNormRow.Item("MonthTariff") = .Item("MonthTariff")
                    If Not .IsNull("HourTariff") Then SalaryPersonalNormRow.Item("HourTariff") = .Item("HourTariff")
                    If Not .IsNull("EtatKoeff") Then SalaryPersonalNormRow.Item("EtatKoeff") = .Item("EtatKoeff")
                    If Not .IsNull("Percentage") Then SalaryPersonalNormRow.Item("Percentage") = .Item("Percentage")

                    Catalogue.FillSalaryTimeCode_FD(_BCObjectUIO, SalaryPersonalNormRow)

                    ' Moves the picker forward to the contract's start when it is earlier; this
                    ' runs inside OrderMemberSelect's boolChanging window, so no ValueChanged is
                    ' raised.
                    If _uc.dtpDateFrom.Value < .Item("WorkFromDate") Then _uc.dtpDateFrom.Value = CDate(.Item("WorkFromDate")).ToShortDate

                    ' From here the user cannot pick a date before the contract start until the
                    ' next OrderMemberSelect lowers MinDate again.
                    _uc.dtpDateFrom.MinDate = CDate(.Item("WorkFromDate")).ToShortDate
                End With
            End If
        End With
    End Sub
   
    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData
        ' With no member selected, or after CleanData, nothing is written.
        If _OrderMemberRow Is Nothing Then Exit Sub

        PrepareMemberRow()
    End Sub
    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.InicializeData
        OrderDateValidFrom = DateFrom
        _OrderMemberRow = OrderMemberRow
    End Sub
    Private Sub PrepareMemberRow()
        With _OrderMemberRow
            ' Same rule as ValidateInput: an unchecked or too-early picker falls back to
            ' OrderDateValidFrom instead of failing.
            If _uc.dtpDateFrom.Checked AndAlso _uc.dtpDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            ' An employment order has no end, so end dates, day counts and the other period fields
            ' are cleared.
            .Item("DateTo") = DBNull.Value
            .Item("Days") = DBNull.Value
            .Item("NotInvolveInHolidays") = DBNull.Value
            .Item("SFDateFrom") = DBNull.Value
            .Item("SFDateTo") = DBNull.Value
            .Item("SFMonths") = DBNull.Value
        End With
        ' Is Nothing when no member has been selected since construction, so only the member row
        ' is updated.
        If OrderMember_SalaryPersonalNormRow Is Nothing Then Exit Sub
        With OrderMember_SalaryPersonalNormRow
            If _uc.dtpDateFrom.Checked AndAlso _uc.dtpDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            .Item("DateTo") = DBNull.Value
        End With

    End Sub
    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        ' SaveData becomes a no-op, while the salary-norm row reference is kept.
        _OrderMemberRow = Nothing
        _uc.dtpDateFrom.Checked = False
    End Sub

    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        ' Only the bound changes; the picker value is checked against it on the next validation or
        ' save.
        OrderDateValidFrom = DateFrom
    End Sub
End Class
