' Connects the children-care recall order category to its editing control: the uc getter creates
' the control, OrderMemberSelect or InicializeData attach an order-member row, and SaveData writes
' the control's dates and day count back into that row. Only the uc getter creates _uc, so callers
' must read uc before OrderMemberSelect, ValidateInput or CleanData use the control.
' OrderDateValidFrom is the earliest start the order allows: validation rejects an earlier start,
' and saving replaces it with this bound. The day count is shown positive in the control but
' stored negated in NotInvolveInHolidays.
Imports System.Data
Imports DalriVan
Imports BCSystem2007
Imports BCBaseViews
Imports PersonalUI.Catalogue

Public Class OrderCategoryExtention_CHILDREN_CARE_RECALL
    Implements IOrderCategoryExtention

    ''' <summary>
    ''' Lower bound for the member's start date, set by OrderMemberSelect, InicializeData and
    ''' RefreshOrderDateFrom.
    ''' </summary>
    Private OrderDateValidFrom As DateTime

    Private WithEvents _uc As ucCHILDREN_CARE_RECALL
    Private _BCObjectUIO As BCObjectUIO
    Private _OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        _BCObjectUIO = BCObjectUIO
    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            If _uc Is Nothing Then _uc = New ucCHILDREN_CARE_RECALL(_BCObjectUIO)
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return conOrderInterfaceType_CHILDREN_CARE_RECALL
        End Get
    End Property

    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        ' Input passes only when the range is not reversed, starts on or after OrderDateValidFrom
        ' and has some day-count text; the text is not checked to be a number.
        If _uc.dtpDateTo.Value < _uc.dtpDateFrom.Value Then Return False
        If _uc.dtpDateFrom.Value < OrderDateValidFrom Then Return False
        If _uc.txtDays.Text.Length = 0 Then Return False
        Return True
    End Function

    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate

    End Function

    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub

    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.OrderMemberSelect
        _OrderMemberRow = RowOrderMember
        OrderDateValidFrom = DateFrom.ToShortDateString
        If _OrderMemberRow Is Nothing Then Exit Sub
        ' Stops the control's own recalculation and ValueChanged events while the fields are
        ' filled from the row.
        _uc.boolChanging = True
        With _OrderMemberRow
            If Not .IsNull("DateFrom") Then
                _uc.dtpDateFrom.Value = .Item("DateFrom").ToShortDateString
            Else
                _uc.dtpDateFrom.Value = DateFrom.ToShortDateString
            End If

            If Not .IsNull("DateTo") Then
                _uc.dtpDateTo.Value = .Item("DateTo").ToShortDateString
            Else
                ' With no stored end, the end comes from a holiday order covering the start, or is
                ' the day before the start when none covers it.
                _uc.dtpDateTo.Value = GetHolidaysDateTo(DateFrom, CType(_OrderMemberRow("UserID"), Integer))
            End If

            If Not .IsNull("NotInvolveInHolidays") Then
                ' The stored value is negated for display, so -5 shows as 5, with no decimals or
                ' digit grouping.
                _uc.txtDays.Text = FormatNumber(-1 * .Item("NotInvolveInHolidays"), 0, , , TriState.False)
            Else
                ' Inclusive day count: with the default end on the day before the start, 10 to 9
                ' March gives -1 + 1 = 0 days.
                _uc.txtDays.Text = (DateDiff(DateInterval.Day, _uc.dtpDateFrom.Value, _uc.dtpDateTo.Value) + 1).ToString
            End If

        End With
        _uc.boolChanging = False
    End Sub


    ''' <summary>
    ''' Looks first for a 'PV' order, then a 'TA' order, whose member span contains DateFrom
    ''' (starting on or before it, ending after it), and returns the first match's MemberDateTo.
    ''' With no order table or no match it returns the day before DateFrom, which gives an empty
    ''' range.
    ''' </summary>
    Public Function GetHolidaysDateTo(ByVal DateFrom As DateTime, ByVal UserID As System.Int32) As DateTime
        Dim rows() As DataRow
        Dim NewDT As DataTable
        NewDT = GetUserOrders(_BCObjectUIO, UserID)
        If NewDT Is Nothing Then Return DateAdd(DateInterval.Day, -1, DateFrom)

        rows = NewDT.Select("TimeIndicationCode = 'PV' AND MemberDateFrom <= '" & DateFrom.ToShortDateString & "'" _
            & " AND MemberDateTo > '" & DateFrom.ToShortDateString & "'")

        If rows.Length = 0 Then
            rows = NewDT.Select("TimeIndicationCode = 'TA' AND MemberDateFrom <= '" & DateFrom.ToShortDateString & "'" _
                & " AND MemberDateTo > '" & DateFrom.ToShortDateString & "'")
        End If

        If rows.Length = 0 Then Return DateAdd(DateInterval.Day, -1, DateFrom)

        Return rows(0).Item("MemberDateTo")

    End Function

    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData
        If _OrderMemberRow Is Nothing Then Exit Sub
        PrepareMemberRow()
    End Sub

    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.InicializeData
        OrderDateValidFrom = DateFrom
        _OrderMemberRow = OrderMemberRow
    End Sub

    Private Sub PrepareMemberRow()
        With _OrderMemberRow
            If _uc.dtpDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            .Item("DateTo") = _uc.dtpDateTo.Value.ToShortDate
            ' Clearing the columns other categories use leaves the row holding only this
            ' category's data.
            .Item("Days") = DBNull.Value
            ' Negated on save to match the display, so a box holding 5 is stored as -5.
            .Item("NotInvolveInHolidays") = -1 * Val(_uc.txtDays.Text)
            .Item("SFDateFrom") = DBNull.Value
            .Item("SFDateTo") = DBNull.Value
            .Item("SFMonths") = DBNull.Value
        End With
    End Sub

    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        _OrderMemberRow = Nothing
        _uc.boolChanging = True
        _uc.dtpDateFrom.Value = OrderDateValidFrom
        _uc.txtDays.Text = "0"
        _uc.dtpDateTo.Value = DateAdd(DateInterval.Day, -1, OrderDateValidFrom)
        _uc.boolChanging = False
    End Sub


    Public Sub RefreshOrderDateFrom(ByVal DateFrom As DateTime) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        OrderDateValidFrom = DateFrom.ToShortDateString
    End Sub

End Class
