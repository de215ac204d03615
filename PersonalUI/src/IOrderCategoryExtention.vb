' Declares what an order-category extension provides: a user control and code, input validation,
' and loading, saving, clearing or re-dating data for an order-member row.
Namespace Global.DalriVan
Public Interface IOrderCategoryExtention

    ReadOnly Property uc() As System.Windows.Forms.UserControl

    ReadOnly Property Code() As String

    Function ValidateInput() As Boolean

    Function Validate(ByVal UserID As Integer, ByVal DateFrom As Date) As Boolean


    Sub OrderMemberSelect(ByVal RowOrderMember As DataRow, ByVal DateFrom As Date)

    Sub InicializeData(ByVal OrderMemberRow As DataRow, ByVal DateFrom As Date)

    Sub SaveData()

    Sub CleanData()

    Sub RefreshOrderDateFrom(ByVal DateFrom As Date)

End Interface
End Namespace
