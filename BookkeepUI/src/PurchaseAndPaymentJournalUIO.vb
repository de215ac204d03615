''' <summary>
''' Builds a purchases-and-payments journal report on the base sales journal object, setting its own
''' caption and report type, a filter fixed to account code "450", and its own stored procedure for
''' the data, which GetReportTable runs with the filter parameters after storing the caller's
''' callback.
''' </summary>
Public Class PurchaseAndPaymentJournalUIO
    Inherits SaleAndPaymentsJournalUIO

    Public Sub New()
        MyBase.New()
        _reportName = My.Resources.Journals_PurchasedAndPayments_caption
        _reportType = "PurchaseAndPaymentJournalUIO"
        Preview = _reportName
        AllowRowNumeration = False
        ShowTotallineSettings = False
    End Sub

    Public Overrides Function GetReportFilter() As System.Windows.Forms.UserControl
        Dim ucFilter As New ucSalesPurchasesFilter
        ucFilter.BCObjectUIO = Me
        ucFilter.AccountsCode = "450"
        Return ucFilter
    End Function

    Public Overrides Sub GetReportTable(ByVal callbackObject As Object, ByVal callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)
        _callbackObject = callbackObject
        _callBackDelegate = callBackDelegate
        IsCancel = False
        Dim boResult As DalriVan.BOResultCommon = Me.PropertiesA_WithEvent(String.Format("exec dbo.[DO0200500_GetDebtsJournalByCredit] {0}", GetParams()), "NATIVE")
        ' A nonzero error code shows the description and returns early, so cmdCancel keeps its
        ' earlier value.
        If (boResult.ErrCode <> 0) Then
            BCSystem2007.BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If
        ' The SqlCommand from BCProperty is kept in cmdCancel.
        cmdCancel = CType(boResult.BCProperty, Data.SqlClient.SqlCommand)
    End Sub

End Class
