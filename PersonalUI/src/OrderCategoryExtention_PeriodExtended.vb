' Binds an order member's DataRow to a ucPeriodExtended control that edits a start date, an end
' date, a day count and an out-of-experience day count. OrderMemberSelect or InicializeData hands
' over the row and the earliest allowed order date. OrderMemberSelect then fills the control from
' the row, SaveData writes the control's values back through PrepareMemberRow, and CleanData
' resets the control. The uc property must be read before those calls touch _uc, because they use
' the field without creating it. The control's boolChanging flag is set around each bulk fill so
' its own handlers do not recompute fields midway.
Imports DalriVan
Imports BCSystem2007
Public Class OrderCategoryExtention_PeriodExtended
    Implements IOrderCategoryExtention
    Dim OrderDateValidFrom As Date
    WithEvents _uc As ucPeriodExtended
    Dim _BCObjectUIO As BCObjectUIO
    Dim _OrderMemberRow As DataRow
    Sub New(ByVal BCObjectUIO As BCObjectUIO)
        _BCObjectUIO = BCObjectUIO
    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements DalriVan.IOrderCategoryExtention.uc
        Get
            If _uc Is Nothing Then
                _uc = New ucPeriodExtended(_BCObjectUIO)
            End If
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements DalriVan.IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_PeriodExtended
        End Get
    End Property

    Function ValidateInput() As Boolean Implements DalriVan.IOrderCategoryExtention.ValidateInput
        ' Fails when the end date is before the start date, when the start is before
        ' OrderDateValidFrom, or when the day count is below the out-of-experience count. For
        ' example, days "5" and out-of-experience "7" give False. Val turns non-numeric text into
        ' 0.
        If _uc.dtpDateTo.Value < _uc.dtpDateFrom.Value _
           OrElse _uc.dtpDateFrom.Value < OrderDateValidFrom _
           OrElse Val(_uc.txtDays.Text) < Val(_uc.txtOutOfExperienceDays.Text) Then
            Return False
        End If
        Return True
    End Function

    Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements DalriVan.IOrderCategoryExtention.Validate

    End Function
    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub

    Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As Date) Implements DalriVan.IOrderCategoryExtention.OrderMemberSelect
        _OrderMemberRow = RowOrderMember
        ' Converting through the short date string drops the time of day, so the comparisons in
        ' ValidateInput and PrepareMemberRow work on whole dates.
        OrderDateValidFrom = DateFrom.ToShortDateString
        If _OrderMemberRow Is Nothing Then
            Exit Sub
        End If
        ' With the flag raised, the control's handlers skip recalculating the end date or day
        ' count while fields are filled one at a time.
        _uc.boolChanging = True
        With _OrderMemberRow
            If Not .IsNull("DateFrom") Then
                _uc.dtpDateFrom.Value = .Item("DateFrom").ToShortDateString
            Else
                _uc.dtpDateFrom.Value = DateFrom.ToShortDateString
            End If
            If Not .IsNull("Days") Then
                _uc.txtDays.Text = FormatNumber(.Item("Days"), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                ' The number 0 is converted implicitly to the text "0".
                _uc.txtDays.Text = 0
            End If
            If Not .IsNull("NotInvolveInHolidays") Then
                _uc.txtOutOfExperienceDays.Text = FormatNumber(.Item("NotInvolveInHolidays"), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Else
                _uc.txtOutOfExperienceDays.Text = "0"
            End If
            If Not .IsNull("DateTo") Then
                _uc.dtpDateTo.Value = .Item("DateTo").ToShortDateString
            Else
                ' The default end is one day before the start, for example 9 March for a start of
                ' 10 March. ValidateInput rejects this as end-before-start until the user edits
                ' it.
                _uc.dtpDateTo.Value = DateAdd(DateInterval.Day, -1, DateFrom)
            End If
        End With
        _uc.boolChanging = False
    End Sub

    ''' <summary>
    ''' Does nothing when no row is attached, for example after CleanData.
    ''' </summary>
    Sub SaveData() Implements DalriVan.IOrderCategoryExtention.SaveData
        If _OrderMemberRow Is Nothing Then
            Exit Sub
        End If
        ' vesim vartotojo duomenys, kadangi dar galim buti ne vienam dokumente
        PrepareMemberRow()
    End Sub

    ''' <summary>
    ''' Stores the row and date only; unlike OrderMemberSelect, it leaves the control's fields
    ''' untouched.
    ''' </summary>
    Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As Date) Implements DalriVan.IOrderCategoryExtention.InicializeData
        ' tuscias row
        OrderDateValidFrom = DateFrom
        _OrderMemberRow = OrderMemberRow
    End Sub
    Private Sub PrepareMemberRow()
        With _OrderMemberRow
            ' A start date earlier than the allowed order date is clamped up to OrderDateValidFrom
            ' before it is saved.
            If _uc.dtpDateFrom.Value >= OrderDateValidFrom Then
                .Item("DateFrom") = _uc.dtpDateFrom.Value.ToShortDateString
            Else
                .Item("DateFrom") = OrderDateValidFrom
            End If
            .Item("DateTo") = _uc.dtpDateTo.Value.ToShortDateString
            .Item("Days") = Val(_uc.txtDays.Text)
            .Item("NotInvolveInHolidays") = Val(_uc.txtOutOfExperienceDays.Text)
            ' The SF columns are always cleared, so a row saved through this category carries no
            ' values in them.
            .Item("SFDateFrom") = System.DBNull.Value
            .Item("SFDateTo") = System.DBNull.Value
            .Item("SFMonths") = System.DBNull.Value
        End With
    End Sub

    Sub CleanData() Implements DalriVan.IOrderCategoryExtention.CleanData
        ' Detaching the row makes a later SaveData a no-op until a new row is supplied.
        _OrderMemberRow = Nothing
        _uc.boolChanging = True
        _uc.dtpDateFrom.Value = OrderDateValidFrom
        _uc.txtDays.Text = "0"
        _uc.txtOutOfExperienceDays.Text = "0"
        _uc.dtpDateTo.Value = DateAdd(DateInterval.Day, -1, OrderDateValidFrom)
        _uc.boolChanging = False
    End Sub

    Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements DalriVan.IOrderCategoryExtention.RefreshOrderDateFrom
        OrderDateValidFrom = DateFrom.ToShortDateString
    End Sub
End Class
