Imports BCReport3UI
Imports DalriVan

''' <summary>
''' Ledger of BR operations: the BR lines of the period with their addressees and currencies.
''' Parameter slots as ucBROperLedgerFilter writes them: 2 addressee kind or addressee, 3 sum
''' condition, 4 operation group, 5 addressee with "#1" (only its lines) or "#0" (all lines of its
''' operations), 6 account condition. Slots 3 and 6 hold row filters over the returned lines.
''' </summary>
Public Class BROperLedgerUIO
    Inherits CommonJournalUIO

    Public Sub New()
        _reportName = My.Resources.Journals_BROperLedger_caption
        _reportType = "BROperLedgerUIO"
        Preview = _reportName
        AllowRowNumeration = False
        ShowTotallineSettings = False
    End Sub

    Public Overrides Property ReportFilters() As DataTable
        Get
            If MyBase.ReportFilters.Rows.Count = 0 Then
                Dim parType = BCReport3UIO.enumParameterType.LabelValue
                AddParameter("HeaderPeriod", 1, parType, My.Resources.Journals_parameters_caption_Period, 1, 0, GetParameter_PeriodForDate(Today), 0, "")
                AddParameter("Addressee", 2, parType, "Adresatas", 0, 0, "", 0, "")
                AddParameter("SumA", 3, parType, My.Resources.Journals_BROperLedger_columns_caption_Sum, 0, 0, "", 0, "")
                AddParameter("BROperGroup", 4, parType, "Operacijų grupė", 0, 0, "", 0, "")
                AddParameter("AddresseeOption", 5, parType, "Adresato įrašai", 0, 0, "", 0, "")
                AddParameter("Account", 6, parType, My.Resources.conAccountPlan_Account, 0, 0, "", 0, "")
            End If
            Return MyBase.ReportFilters
        End Get
        Set(ByVal value As DataTable)
            MyBase.ReportFilters = value
        End Set
    End Property

    Public Overrides Function GetReportFilter() As System.Windows.Forms.UserControl
        Return New ucBROperLedgerFilter With {.BCObjectUIO = Me}
    End Function

    Public Overrides Function GetReportTemplateColumns() As DataTable
        If dtColumns IsNot Nothing Then Return dtColumns
        dtColumns = MyBase.CreateColunmsTable()
        addColumn("Number", My.Resources.Journals_BROperLedger_columns_caption_Nr, 2, 90)
        addColumn("DateD", My.Resources.Journals_BROperLedger_columns_caption_Date, 2, 80)
        addColumn("AccountD", My.Resources.Journals_BROperLedger_columns_caption_AccountD, 2, 80)
        addColumn("AccountC", My.Resources.Journals_BROperLedger_columns_caption_AccountC, 2, 80)
        addColumn("SumA", My.Resources.Journals_BROperLedger_columns_caption_Sum, 2, 90, HorizontalAlignment.Right)
        addColumn("SumCurrD", My.Resources.Journals_BROperLedger_columns_caption_SumCurrencyD, 2, 100, HorizontalAlignment.Right)
        addColumn("SumCurrC", My.Resources.Journals_BROperLedger_columns_caption_SumCurrencyC, 2, 100, HorizontalAlignment.Right)
        addColumn("AddresseeD", My.Resources.Journals_BROperLedger_columns_caption_AddresseeD, 2, 150)
        addColumn("AddresseeC", My.Resources.Journals_BROperLedger_columns_caption_AddresseeC, 2, 150)
        addColumn("Comment", My.Resources.Journals_BROperLedger_columns_caption_Comment, 3, 150)
        Return dtColumns
    End Function

    ''' <summary>
    ''' Arguments: period from and to, group OIDR, addressee kind or addressee OIDR, and 1 when only
    ''' the addressee's own lines are wanted.
    ''' </summary>
    Public Overrides Sub GetReportTable(ByVal callbackObject As Object, ByVal callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)
        _callbackObject = callbackObject
        _callBackDelegate = callBackDelegate
        IsCancel = False
        Dim period() As String = Split(GetParameter(1).Value, "_")
        Dim dateFrom As Date = Today, dateTo As Date = Today
        If period.Length >= 2 Then
            dateFrom = CDate(period(period.Length - 2))
            dateTo = CDate(period(period.Length - 1))
        End If
        Dim addresseeOption() As String = Split(GetParameter(5).Value, "#")
        Dim addressee As String = If(addresseeOption(0).Length > 8, addresseeOption(0), GetParameter(2).Value)
        Dim onlyOwnLines As String = If(addresseeOption.Length > 1, addresseeOption(1), "0")
        With PropertiesA_WithEvent("DO0200500_GetBROperLedger", String.Format("'{0}','{1}','{2}','{3}',{4}",
                dateFrom.ToUniversalSQLDateString(""), dateTo.ToUniversalSQLDateString(""),
                GetParameter(4).Value.Replace("'", "''"), addressee.Replace("'", "''"), Val(onlyOwnLines)))
            If .ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            End If
            cmdCancel = .BCProperty
        End With
    End Sub

    Public Overrides Sub AsynchronousActionForFill(ByVal result As DalriVan.BOResultCommon)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            Exit Sub
        End If
        Dim dt As DataTable = TryCast(result.BCProperty, DataTable)
        If dt Is Nothing Then dt = New DataTable
        Dim filters = New String() {GetParameter(3).Value, GetParameter(6).Value}.Where(Function(f) f.Trim.Length > 0)
        Dim resultTable As DataTable = dt.Clone
        For Each row As DataRow In dt.Select(String.Join(" AND ", filters), String.Empty)
            resultTable.ImportRow(row)
        Next
        ' As BCBaseUC.FillAsync: Mono may answer InvokeRequired False on the worker thread (and its
        ' Invoke then runs there), so the worker thread is told by itself and BeginInvoke posts to
        ' the UI thread.
        If _callbackObject.invokerequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
            _callbackObject.EndInvoke(_callbackObject.BeginInvoke(_callBackDelegate, resultTable))
        End If
    End Sub
End Class
