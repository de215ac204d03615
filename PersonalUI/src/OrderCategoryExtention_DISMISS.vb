' Connects the dismissal order category to its editing control, which takes a start date and a
' number of days for one order member. The uc getter creates the control and must be read before
' the other members use _uc. OrderMemberSelect fills the control from the row, ValidateInput
' checks it, and SaveData writes it back. OrderDateValidFrom bounds the start date: an earlier or
' unchecked start fails validation and is replaced by this bound on save.
Imports System.Data
Imports DalriVan
Imports BCSystem2007
Imports BCBaseViews
Imports PersonalUI.Catalogue

Public Class OrderCategoryExtention_DISMISS
    Implements IOrderCategoryExtention

    Private OrderDateValidFrom As DateTime

    Private WithEvents _uc As ucDISMISS
    Private _BCObjectUIO As BCObjectUIO
    Private _OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)
        _BCObjectUIO = BCObjectUIO
    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            If _uc Is Nothing Then _uc = New ucDISMISS(_BCObjectUIO)
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return conOrderInterfaceType_DISMISS
        End Get
    End Property

    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        ' An unchecked date picker means no start was chosen, so input is refused until one is
        ' set.
        If Not _uc.dtpDateFrom.Checked OrElse _uc.dtpDateFrom.Value < OrderDateValidFrom Then Return False
        If Not IsNumeric(_uc.txtDays.Text) Then Return False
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

        _uc.boolChanging = True
        With _OrderMemberRow
            If Not .IsNull("DateFrom") Then
                ' Unlike the recall category, the stored start is copied without passing through a
                ' short date string, so its time part is kept.
                _uc.dtpDateFrom.Value = .Item("DateFrom")
            Else
                _uc.dtpDateFrom.Value = DateFrom
            End If

            If Not .IsNull("Days") Then
                _uc.txtDays.Text = .Item("Days").ToString
            Else
                _uc.txtDays.Text = "0"
            End If
            ' The contract is passed to the control only when the row has one.
            If Not .IsNull("PersonalContractID") Then
                _uc.PersonalContractID = CType(.Item("PersonalContractID"), Integer)
            End If
            _uc.UserID = CType(.Item("UserID"), Integer)
        End With

        ' Checking the picker after filling marks a start as chosen, so ValidateInput can pass for
        ' a loaded member.
        _uc.dtpDateFrom.Checked = True
        _uc.boolChanging = False
    End Sub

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
            If _uc.dtpDateFrom.Checked AndAlso _uc.dtpDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            ' A dismissal has no end date, so DateTo and the other categories' columns are
            ' cleared.
            .Item("DateTo") = DBNull.Value
            ' Days are stored as a positive decimal, not negated like the recall's
            ' NotInvolveInHolidays. Non-numeric text (an emptied box) is not stored: ValidateInput
            ' refuses it, so the member keeps his warning and the order is not saved.
            If IsNumeric(_uc.txtDays.Text) Then .Item("Days") = CDec(_uc.txtDays.Text)
            .Item("NotInvolveInHolidays") = DBNull.Value
            .Item("SFDateFrom") = DBNull.Value
            .Item("SFDateTo") = DBNull.Value
            .Item("SFMonths") = DBNull.Value
        End With
    End Sub

    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        _OrderMemberRow = Nothing

        _uc.boolChanging = True
        ' Leaving the start unchecked makes ValidateInput fail until the user picks a date.
        _uc.dtpDateFrom.Checked = False
        _uc.txtDays.Text = "0"
        _uc.boolChanging = False
    End Sub

    Public Sub RefreshOrderDateFrom(ByVal DateFrom As DateTime) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        ' Stored as given, time included, unlike OrderMemberSelect, which passes DateFrom through
        ' a short date string.
        OrderDateValidFrom = DateFrom
    End Sub
End Class
