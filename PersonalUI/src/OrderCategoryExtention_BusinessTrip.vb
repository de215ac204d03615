''' <summary>
''' Binds the business-trip user control to the order-category extension contract and links it to
''' one order-member DataRow. The host reads uc, which creates the control if needed and disables
''' it. InicializeData or OrderMemberSelect then hands over the row and the order start date and
''' enables the control. SaveData reads the control's table back, clamps the earliest start date to
''' the order date, and writes DateFrom, Days and DateTo onto the member row. It does nothing until
''' a member has been selected after the last InicializeData.
''' </summary>
Public Class OrderCategoryExtention_BusinessTrip
    Implements IOrderCategoryExtention
    Private OrderDateValidFrom As Date
    Private WithEvents _uc As ucBusinessTrip
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private IsFirstSelected As Boolean = False
    Private OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        _BCObjectUIO = BCObjectUIO
    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            If _uc Is Nothing Then
                _uc = New ucBusinessTrip(_BCObjectUIO)
            End If
            ' Every read disables the control, so it stays inert until InicializeData or
            ' OrderMemberSelect enables it again.
            _uc.Enabled = False
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_BUSINESS_TRIP
        End Get
    End Property

    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        Return True
    End Function

    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate

    End Function

    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub

    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.OrderMemberSelect
        OrderMemberRow = RowOrderMember
        If OrderMemberRow Is Nothing Then Exit Sub

        ' Converting through the short date string drops the time part, so the clamp in SaveData
        ' compares whole days.
        OrderDateValidFrom = CDate(DateFrom.ToShortDateString())
        _uc.Enabled = True
        _uc.PrepareMemberRow(OrderMemberRow, OrderDateValidFrom)
        IsFirstSelected = True
    End Sub

    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData
        If OrderMemberRow Is Nothing Then Exit Sub
        ' InicializeData clears this flag, so a row that has only been initialised is never
        ' overwritten from the control.
        If Not IsFirstSelected Then
            Exit Sub
        End If
        Dim dtSavedData As DataTable

        dtSavedData = _uc.SaveData()
        If dtSavedData Is Nothing Then Exit Sub
        ' Among this member's saved rows, the one with the earliest Datefrom supplies the start
        ' date.
        Dim dr As DataRow = dtSavedData.Select("PersonalOrderMemberID=" & OrderMemberRow("ID"), "Datefrom")(0)

        Dim datDateFrom As Date = CDate(dr("DateFrom"))
        If datDateFrom < OrderDateValidFrom Then datDateFrom = OrderDateValidFrom
        dr("DateFrom") = datDateFrom

        ' Days are summed over all of this member's rows, and the start day counts as one. For
        ' example, a start on the 3rd with rows of 2 and 3 days gives Days 5 and DateTo the 7th.
        Dim intDays As Integer = CInt(dtSavedData.Compute("Sum(Days)", "PersonalOrderMemberID=" & OrderMemberRow("ID")))
        OrderMemberRow("Days") = intDays
        OrderMemberRow("DateTo") = datDateFrom.AddDays(intDays - 1)
        OrderMemberRow("DateFrom") = datDateFrom
    End Sub

    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        OrderMemberRow = Nothing
    End Sub

    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        OrderDateValidFrom = CDate(DateFrom.ToShortDateString())
    End Sub

    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.InicializeData
        Me.OrderMemberRow = OrderMemberRow
        IsFirstSelected = False
        OrderDateValidFrom = DateFrom
        ' The row starts as a one-day span, with DateTo equal to DateFrom and Days set to 1, and
        ' the other period fields are emptied.
        OrderMemberRow("DateFrom") = DateFrom
        OrderMemberRow("DateTo") = DateFrom
        OrderMemberRow("Days") = 1
        OrderMemberRow("NotInvolveInHolidays") = DBNull.Value
        OrderMemberRow("SFDateFrom") = DBNull.Value
        OrderMemberRow("SFDateTo") = DBNull.Value
        OrderMemberRow("SFMonths") = DBNull.Value
        _uc.Enabled = True
    End Sub
End Class
