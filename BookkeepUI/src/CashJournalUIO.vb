' Builds the cash journal report on top of the account turnover ledger. The constructor sets the
' caption and which settings tabs appear. PrepareReportToPreview has the base class produce the
' result table, and PreviewReport reuses a finished table. Both paths end in FillCashJournal,
' which fills an rptCashJournal and hands it to the inherited preview.
Imports BCSystem2007
Imports BCReport3UI
Imports BCBaseViews
Imports DalriVan.IAnalitic

Public Class CashJournalUIO

    Inherits BookkeepUI.AccountTurnOverLedgerUIO

    Public Sub New()
        MyBase.New()
        _reportName = My.Resources.Resources.Journals_CashJournal_caption
        _reportType = "CashJournalUIO"
        Me.Preview = _reportName
        ' Total-line and row-numbering options stay off; the settings tab is shown but the print
        ' settings tab is hidden.
        ShowTotallineSettings = False
        AllowRowNumeration = False
        ShowSettingsTab = True
        showPrintSettingsTab = False
    End Sub

    Public Overrides Sub PrepareReportToPreview(ByVal CallbackObject As Object, _
                                                ByVal callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)
        ' FillCashJournal is passed as the handler for the table the base class builds.
        MyBase.GetReportTable(CallbackObject, AddressOf FillCashJournal)
    End Sub

    Public Overrides Sub PreviewReport(ByVal BCReportUIO As BCReport3UI.BCReport3UIO)
        FillCashJournal(BCReportUIO.ReportResultTable)
    End Sub

    Private Sub FillCashJournal(ByVal dt As Data.DataTable)
        Dim rpt As New rptCashJournal
        rpt.BCObjectUIO = Me
        rpt.DateFrom = Me.DateFrom
        rpt.CurrencyCode = Me.currencyCode

        ' On a one-day range DateTo is left unset on the report, so only DateFrom is given to it.
        If DateFrom <> DateTo Then
            rpt.DateTo = Me.DateTo
        End If

        rpt.ResultTable = dt
        ' The caption shown is the resource name stored in Preview by the constructor.
        PreviewReport(rpt, Me.Preview)
    End Sub

    Public Overrides Function GetReportFilter() As System.Windows.Forms.UserControl
        Dim ctrl As New ucAccountTurnOverFilter

        ctrl.BCObjectUIO = Me
        ctrl.OnlyCurrencycodes = True
        ctrl.IsEnabledAddressee = False
        Return ctrl
    End Function

    Public Overrides Function GetAdditionalSettingsControl() As System.Windows.Forms.UserControl
        Dim ctrl As New ucCashJournalSettings

        ctrl.BCObjectUIO = Me
        ' The tab caption is a fixed string here, while the report name comes from resources.
        ctrl.TabName = "Kasos knygos spausdinimo nustatymai"
        Return ctrl

    End Function
End Class
