' Connects a period-type order category to the order screen by owning a ucPeriod control and
' moving its from date, day count and to date into and out of an order member DataRow. The host
' first reads uc to create the control. It then loads a row with OrderMemberSelect or
' InicializeData, and later calls SaveData to write the control values back, or CleanData to
' detach the row. OrderDateValidFrom holds the earliest allowed start date and is shared by
' validation and saving.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews
Imports System.Data

Public Class OrderCategoryExtention_Period
    Implements IOrderCategoryExtention

    Private WithEvents _uc As ucPeriod
    Private _BCObjectUIO As BCObjectUIO

    Private OrderDateValidFrom As DateTime

    Private _OrderMemberRow As DataRow
    Public Sub New(ByVal BCObjectUIO As BCObjectUIO)
        Me._BCObjectUIO = BCObjectUIO
    End Sub
    ''' <summary>
    ''' Creates the control on first read; the other members use _uc directly, so this property must
    ''' be read before them.
    ''' </summary>
    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            If _uc Is Nothing Then
                _uc = New ucPeriod
            End If
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_Period
        End Get
    End Property
    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        ' Input is rejected when the period ends before it starts or starts before
        ' OrderDateValidFrom.
        If _uc.dtpDateTo.Value < _uc.dtpDateFrom.Value Then Return False
        If _uc.dtpDateFrom.Value < OrderDateValidFrom Then Return False
        Return True
    End Function
    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate
    End Function
    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub
    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.OrderMemberSelect
        Me._OrderMemberRow = RowOrderMember
        ' Assigning through the short date string drops the time part, so comparisons with the
        ' picker dates, which are loaded the same way, look at the day only.
        Me.OrderDateValidFrom = DateFrom.ToShortDateString
        If Me._OrderMemberRow Is Nothing Then Return
        ' Stops the control's own to-date recalculation and its ValueChanged event while values
        ' are loaded, so the row values are shown as stored.
        _uc.boolChanging = True
        With Me._OrderMemberRow
            If Not .IsNull("DateFrom") Then
                _uc.dtpDateFrom.Value = .Item("DateFrom").ToShortDateString
            Else
                _uc.dtpDateFrom.Value = DateFrom.ToShortDateString
            End If
            If Not .IsNull("Days") Then
                _uc.txtDays.Text = FormatNumber(.Item("Days"), 0, , , TriState.False)
            Else
                ' A missing day count defaults to one day.
                _uc.txtDays.Text = "1"
            End If
            If Not .IsNull("DateTo") Then
                _uc.dtpDateTo.Value = .Item("DateTo")
            End If
        End With
        _uc.boolChanging = False
    End Sub
    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData
        If Me._OrderMemberRow Is Nothing Then Exit Sub
        Me.PrepareMemberRow()
    End Sub
    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.InicializeData
        ' Unlike OrderMemberSelect, this keeps any time part of DateFrom and leaves the control
        ' untouched.
        Me.OrderDateValidFrom = DateFrom
        Me._OrderMemberRow = OrderMemberRow
    End Sub
    Private Sub PrepareMemberRow()
        With Me._OrderMemberRow
            ' A from date earlier than OrderDateValidFrom is raised to it, so the saved period
            ' never starts before the valid date.
            If _uc.dtpDateFrom.Value >= Me.OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDateString
            Else
                .Item("DateFrom") = Me.OrderDateValidFrom
            End If
            .Item("DateTo") = _uc.dtpDateTo.Value.ToShortDateString
            ' Val reads only the leading number, so "12abc" stores 12 and non-numeric text stores
            ' 0.
            .Item("Days") = Val(_uc.txtDays.Text)
            ' Columns this category does not fill are set to DBNull.
            .Item("NotInvolveInHolidays") = DBNull.Value
            .Item("SFDateFrom") = DBNull.Value
            .Item("SFDateTo") = DBNull.Value
            .Item("SFMonths") = DBNull.Value
        End With
    End Sub
    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        Me._OrderMemberRow = Nothing
        ' Resetting the days text with suppression on keeps the control from raising ValueChanged
        ' or recalculating the to date.
        _uc.boolChanging = True
        _uc.txtDays.Text = "0"
        _uc.boolChanging = False
    End Sub
    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        Me.OrderDateValidFrom = DateFrom.ToShortDateString
    End Sub
End Class
