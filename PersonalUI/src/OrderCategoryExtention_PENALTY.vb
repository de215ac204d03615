' Edits and stores the SF period of a penalty order on an order member row through a ucPENALTY
' control. OrderMemberSelect copies the row's SFDateFrom and SFMonths into the control, and
' ValidateInput checks the control against the order date. SaveData writes the control back
' through PrepareMemberRow. The control is read by these methods but only created by the uc
' property, so uc must be accessed before the row or input methods are used.
Imports DalriVan

Public Class OrderCategoryExtention_PENALTY
    Implements IOrderCategoryExtention


    Private OrderDateValidFrom As Date
    Private WithEvents _uc As ucPENALTY

    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private _OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)

        _BCObjectUIO = BCObjectUIO

    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            If _uc Is Nothing Then
                _uc = New ucPENALTY
            End If
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_PENALTY
        End Get
    End Property


    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        ' The start date is compared even when its checkbox is off; for example, with an order
        ' date of 10 March, a picker still at 1 March fails.
        If _uc.dtpSFDateFrom.Value < OrderDateValidFrom Then Return False
        If _uc.dtpSFDateFrom.Checked Then
            ' Val reads only the leading number, so empty or non-numeric text counts as 0 and
            ' fails.
            If Val(_uc.txtSFMonths.Text) <= 0 Then Return False
        End If
        Return True

    End Function


    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate

    End Function

    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub


    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.OrderMemberSelect

        _OrderMemberRow = RowOrderMember
        OrderDateValidFrom = DateFrom

        If _OrderMemberRow Is Nothing Then Exit Sub

        ' The writes are wrapped in the control's boolChanging flag, the guard that control
        ' handlers such as those in ucHOLIDAY_YEARLY check to skip reacting.
        _uc.boolChanging = True
        With _OrderMemberRow
            If Not .IsNull("SFDateFrom") Then
                _uc.dtpSFDateFrom.Value = .Item("SFDateFrom")
                _uc.dtpSFDateFrom.Checked = True
                _uc.txtSFMonths.Enabled = True
            Else
                _uc.dtpSFDateFrom.Value = DateFrom
                _uc.dtpSFDateFrom.Checked = False
                _uc.txtSFMonths.Enabled = False
            End If
            If Not .IsNull("SFMonths") Then
                ' Zero decimals and no digit grouping, so 1200 shows as 1200 rather than 1,200.
                _uc.txtSFMonths.Text = FormatNumber(.Item("SFMonths"), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                _uc.txtSFMonths.Text = "0"
            End If
        End With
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

            ' DateFrom is never earlier than the order date, whether or not the SF box is checked.
            If _uc.dtpSFDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpSFDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            .Item("DateTo") = DBNull.Value
            .Item("Days") = DBNull.Value
            .Item("NotInvolveInHolidays") = DBNull.Value
            If _uc.dtpSFDateFrom.Checked Then
                .Item("SFDateFrom") = _uc.dtpSFDateFrom.Value
                .Item("SFMonths") = Val(_uc.txtSFMonths.Text)
                ' The span is inclusive: SFDateFrom 15 January with SFMonths 3 adds 2 months to
                ' give 15 March before ToLastDateOfMounth is applied.
                .Item("SFDateTo") = DateAdd(DateInterval.Month, .Item("SFMonths") - 1, .Item("SFDateFrom")).ToLastDateOfMounth
            Else
                .Item("SFDateFrom") = DBNull.Value
                .Item("SFDateTo") = DBNull.Value
                .Item("SFMonths") = DBNull.Value
            End If

        End With

    End Sub

    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        _OrderMemberRow = Nothing
        _uc.boolChanging = True
        _uc.dtpSFDateFrom.Value = OrderDateValidFrom
        _uc.txtSFMonths.Text = "0"
        _uc.boolChanging = False
    End Sub

    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        OrderDateValidFrom = DateFrom
    End Sub

End Class
