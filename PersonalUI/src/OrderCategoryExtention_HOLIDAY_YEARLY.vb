' Implements the yearly-holiday order category and follows the same flow as the recall category.
' InicializeData or OrderMemberSelect supply the member row and the earliest valid date,
' OrderMemberSelect fills a lazily created ucHOLIDAY_YEARLY, and SaveData writes the control
' values back. Here a missing day count defaults to 28, and a missing end date is worked out from
' that count rather than from existing orders. The uc property must be read first, because only
' its getter creates the control.
Imports DalriVan

Public Class OrderCategoryExtention_HOLIDAY_YEARLY
    Implements IOrderCategoryExtention

    Private OrderDateValidFrom As Date
    Private WithEvents _uc As ucHOLIDAY_YEARLY
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private _OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        _BCObjectUIO = BCObjectUIO

    End Sub


#Region " IOrderCategoryExtention"

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            ' The control is created once here, and every other member uses _uc without a null
            ' check.
            If _uc Is Nothing Then
                _uc = New ucHOLIDAY_YEARLY(_BCObjectUIO)
            End If

            Return _uc

        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_HOLIDAY_YEARLY
        End Get
    End Property

    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        ' Input fails on a reversed range, a start before OrderDateValidFrom, or an empty days
        ' box.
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
        Me.OrderDateValidFrom = DateFrom.ToShortDateString
        If Me._OrderMemberRow Is Nothing Then
            Return
        End If

        ' Keeps the control's handlers quiet while its fields are filled in code.
        _uc.boolChanging = True

        With Me._OrderMemberRow
            If Not .IsNull("DateFrom") Then
                _uc.dtpDateFrom.Value = .Item("DateFrom").ToShortDateString
            Else
                _uc.dtpDateFrom.Value = DateFrom.ToShortDateString
            End If
            ' Days is filled before DateTo, because the fallback end date is worked out from it.
            If Not .IsNull("Days") Then
                _uc.txtDays.Text = FormatNumber(.Item("Days"), 0, , , TriState.False)
            Else
                ' A row with no stored count starts at 28 days.
                _uc.txtDays.Text = 28
            End If

            If Not .IsNull("DateTo") Then
                _uc.dtpDateTo.Value = .Item("DateTo").ToShortDateString
            Else
                ' Catalogue.CalculateDateTo gets the day count from Val of the text, which is 28
                ' when defaulted, and the start date already placed in the picker.
                _uc.dtpDateTo.Value = Catalogue.CalculateDateTo(_BCObjectUIO, CInt(Val(_uc.txtDays.Text)), _uc.dtpDateFrom.Value)
            End If
        End With

        _uc.boolChanging = False

    End Sub

    ''' <summary>
    ''' The null-row check is inside PrepareMemberRow, so saving with no selected row writes
    ''' nothing.
    ''' </summary>
    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData
        PrepareMemberRow()
    End Sub

    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As System.DateTime) Implements IOrderCategoryExtention.InicializeData
        Me.OrderDateValidFrom = DateFrom
        Me._OrderMemberRow = OrderMemberRow
    End Sub

#End Region

    Private Sub PrepareMemberRow()
        If Me._OrderMemberRow Is Nothing Then
            Return
        End If

        With Me._OrderMemberRow
            ' A start earlier than OrderDateValidFrom is replaced by that date.
            If _uc.dtpDateFrom.Value >= Me.OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = Me.OrderDateValidFrom
            End If
            .Item("DateTo") = _uc.dtpDateTo.Value.ToShortDate
            ' Empty or non-numeric text is stored as 0 through Val.
            .Item("Days") = Val(_uc.txtDays.Text)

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
        ' End one day before start, so the cleared form is invalid until edited.
        _uc.dtpDateTo.Value = DateAdd(DateInterval.Day, -1, OrderDateValidFrom)

        _uc.boolChanging = False

    End Sub

    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        OrderDateValidFrom = DateFrom.ToShortDateString
    End Sub
End Class
