' Supplies the order-category behaviour for categories that carry no extra data: the control adds
' no inputs of its own, both validations accept everything, and saving only stamps the order date.
' A caller hands in a member row and date through OrderMemberSelect or InicializeData, and may
' update the date through RefreshOrderDateFrom. SaveData then writes into that row, and CleanData
' detaches the row so later saves do nothing.
Imports DalriVan

Public Class OrderCategoryExtention_NoData
    Implements IOrderCategoryExtention


    Private OrderDateValidFrom As Date
    Private WithEvents _uc As ucNoData

    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private _OrderMemberRow As DataRow

    Public Sub New(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO)

        _BCObjectUIO = BCObjectUIO

    End Sub

    Public ReadOnly Property uc() As System.Windows.Forms.UserControl Implements IOrderCategoryExtention.uc
        Get
            ' Created on first access and reused, so every later call returns the same control
            ' instance.
            If _uc Is Nothing Then
                _uc = New ucNoData
            End If
            Return _uc
        End Get
    End Property

    Public ReadOnly Property Code() As String Implements IOrderCategoryExtention.Code
        Get
            Return Catalogue.conOrderInterfaceType_NoData
        End Get
    End Property


    Public Function ValidateInput() As Boolean Implements IOrderCategoryExtention.ValidateInput
        Return True
    End Function


    Public Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean Implements IOrderCategoryExtention.Validate
        Return True
    End Function

    Private Sub _uc_ValueChanged() Handles _uc.ValueChanged
        ValidateInput()
    End Sub


    Public Sub OrderMemberSelect(ByVal RowOrderMember As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.OrderMemberSelect

        _OrderMemberRow = RowOrderMember
        OrderDateValidFrom = DateFrom

    End Sub

    Public Sub SaveData() Implements IOrderCategoryExtention.SaveData
        ' Without a row from OrderMemberSelect or InicializeData, or after CleanData, saving does
        ' nothing.
        If _OrderMemberRow Is Nothing Then Exit Sub

        PrepareMemberRow()
    End Sub


    Public Sub InicializeData(ByVal OrderMemberRow As System.Data.DataRow, ByVal DateFrom As Date) Implements IOrderCategoryExtention.InicializeData

        OrderDateValidFrom = DateFrom
        _OrderMemberRow = OrderMemberRow

    End Sub


    Private Sub PrepareMemberRow()

        ' DateFrom takes the latest date given by any of the three setters, and all other category
        ' columns are reset to DBNull.
        With _OrderMemberRow
            .Item("DateFrom") = OrderDateValidFrom
            .Item("DateTo") = DBNull.Value
            .Item("Days") = DBNull.Value
            .Item("NotInvolveInHolidays") = DBNull.Value
            .Item("SFDateFrom") = DBNull.Value
            .Item("SFDateTo") = DBNull.Value
            .Item("SFMonths") = DBNull.Value
        End With

    End Sub

    Public Sub CleanData() Implements IOrderCategoryExtention.CleanData
        _OrderMemberRow = Nothing
    End Sub

    Public Sub RefreshOrderDateFrom(ByVal DateFrom As Date) Implements IOrderCategoryExtention.RefreshOrderDateFrom
        OrderDateValidFrom = DateFrom
    End Sub

End Class
