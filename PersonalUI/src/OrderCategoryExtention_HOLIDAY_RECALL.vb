' Implements the holiday-recall order category. It fills a lazily created ucHOLIDAY_RECALL control
' from an order member row and later writes the edited values back into that same row.
' InicializeData or OrderMemberSelect supply the row and the earliest valid order date, and
' SaveData copies the control values into the row through PrepareMemberRow. The uc property must
' be read before any member that touches _uc, because only that getter creates the control. Fills
' done in code set the control's boolChanging flag so that its own handlers stay silent.
Imports DalriVan

Public Class OrderCategoryExtention_HOLIDAY_RECALL
    Implements IOrderCategoryExtention

    ''' <summary>
    ''' Earliest date an order may start: ValidateInput rejects an earlier start, and
    ''' PrepareMemberRow clamps the saved start to it.
    ''' </summary>
    Private OrderDateValidFrom As Date
    Private WithEvents _uc As ucHOLIDAY_RECALL
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private _OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        _BCObjectUIO = BCObjectUIO

    End Sub


#Region " IOrderCategoryExtention"

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            ' The control is created on first read and reused afterwards, and every other member
            ' uses _uc without a null check.
            If _uc Is Nothing Then
                _uc = New ucHOLIDAY_RECALL(_BCObjectUIO)
            End If

            Return _uc

        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_HOLIDAY_RECALL
        End Get
    End Property

    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        ' Input is invalid when the range is reversed, starts before OrderDateValidFrom, or the
        ' days box is empty; days text that is not a number still passes.
        If _uc.dtpDateTo.Value < _uc.dtpDateFrom.Value OrElse _uc.dtpDateFrom.Value < OrderDateValidFrom _
                OrElse _uc.txtDays.Text.Length = 0 Then
            Return False
        End If

        Return True

    End Function

    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate

    End Function

    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub

    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As System.DateTime) Implements IOrderCategoryExtention.OrderMemberSelect
        Me._OrderMemberRow = RowOrderMember
        Me.OrderDateValidFrom = DateFrom.ToShortDate
        ' With no row, the valid date is still updated but the control keeps whatever it showed
        ' before.
        If Me._OrderMemberRow Is Nothing Then
            Return
        End If

        ' Stops the control from recalculating days and raising ValueChanged while fields are set
        ' in code.
        _uc.boolChanging = True

        With Me._OrderMemberRow
            If Not .IsNull("DateFrom") Then
                _uc.dtpDateFrom.Value = .Item("DateFrom").ToShortDateString
            Else
                _uc.dtpDateFrom.Value = DateFrom.ToShortDateString
            End If

            If Not .IsNull("DateTo") Then
                _uc.dtpDateTo.Value = .Item("DateTo").ToShortDateString
            Else
                ' With no stored end date, the end comes from the user's existing orders that
                ' cover DateFrom.
                _uc.dtpDateTo.Value = GetHolidaysDateTo(DateFrom, Me._OrderMemberRow.Item("UserID"))
            End If

            If Not .IsNull("Days") Then
                _uc.txtDays.Text = FormatNumber(.Item("Days"), 0, , , TriState.False)
            Else
                ' This needs dtpDateTo to be set first; it counts days inclusively and subtracts
                ' holidays, e.g. from the 3rd to the 7th gives 4 + 1 = 5, or 4 if
                ' GetHolidaysInPeriod returns 1.
                _uc.txtDays.Text = DateDiff(DateInterval.Day, _uc.dtpDateFrom.Value, _uc.dtpDateTo.Value) + 1 _
                                    - Catalogue.GetHolidaysInPeriod(Me._BCObjectUIO, _uc.dtpDateFrom.Value, _uc.dtpDateTo.Value)
            End If
        End With

        _uc.boolChanging = False

    End Sub

    ''' <summary>
    ''' Returns MemberDateTo of the first 'A' order whose member period starts on or before DateFrom
    ''' and ends after it; with no orders or no match it returns the day before DateFrom, e.g. 10
    ''' March gives 9 March, which leaves the range reversed so ValidateInput fails until an end
    ''' date is picked.
    ''' </summary>
    Public Function GetHolidaysDateTo(ByVal DateFrom As Date, ByVal UserID As Integer) As Date

        Dim RowsArray() As DataRow
        Dim _UserOrders As DataTable = Catalogue.GetUserOrders(Me._BCObjectUIO, UserID)

        If _UserOrders Is Nothing Then
            Return DateAdd(DateInterval.Day, -1, DateFrom)
        End If

        With _UserOrders
            RowsArray = .Select("TimeIndicationCode = 'A' AND MemberDateFrom <= '" & DateFrom.ToShortDateString() _
                                & "' AND MemberDateTo > '" & DateFrom.ToShortDateString() & "'")
        End With

        If RowsArray.Length = 0 Then
            Return DateAdd(DateInterval.Day, -1, DateFrom)
        Else
            Return RowsArray(0).Item("MemberDateTo")
        End If

    End Function

    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData

        If Me._OrderMemberRow Is Nothing Then
            Return
        End If

        PrepareMemberRow()

    End Sub

    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As System.DateTime) Implements IOrderCategoryExtention.InicializeData
        Me.OrderDateValidFrom = DateFrom
        Me._OrderMemberRow = OrderMemberRow
    End Sub

#End Region

    Private Sub PrepareMemberRow()
        With Me._OrderMemberRow
            ' A start earlier than OrderDateValidFrom is never stored.
            If _uc.dtpDateFrom.Value >= Me.OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = Me.OrderDateValidFrom
            End If
            .Item("DateTo") = _uc.dtpDateTo.Value.ToShortDate
            ' Val takes the leading number of the text, so an empty or non-numeric entry is stored
            ' as 0.
            .Item("Days") = Val(_uc.txtDays.Text)
            ' Clears the columns this category does not use, so values left from another category
            ' are not kept.
            .Item("NotInvolveInHolidays") = System.DBNull.Value
            .Item("SFDateFrom") = System.DBNull.Value
            .Item("SFDateTo") = System.DBNull.Value
            .Item("SFMonths") = System.DBNull.Value
        End With
    End Sub

    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        Me._OrderMemberRow = Nothing

        _uc.boolChanging = True

        _uc.dtpDateFrom.Value = Me.OrderDateValidFrom
        _uc.txtDays.Text = "0"
        ' Putting the end one day before the start makes the cleared form fail ValidateInput.
        _uc.dtpDateTo.Value = DateAdd(DateInterval.Day, -1, OrderDateValidFrom)

        _uc.boolChanging = False

    End Sub

    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        OrderDateValidFrom = DateFrom.ToShortDateString
    End Sub
End Class
