' Supplies the journal report object for the report list with FOID "O0200500". It builds the
' quoted parameter string sent with list requests, and it loads or creates report objects. It also
' lists one template row per journal report class found in this assembly. GetBCObjectList and
' GetBCObjectListParemeters both go through GetParameters, so the same escaping applies to both.
' Report classes are found by reflection for the template list and created by name in
' GetBCReportByType, and Read stamps each loaded row with the subclass's report name.
Imports System.Windows.Forms
Imports BCSystem2007.BC
Imports BCSystem2007.BCSelect
Imports System.Linq
Imports System.Reflection

Public Class CommonJournalUIO
    Inherits BCReport3UI.BCReport3UIO

    ''' <summary>
    ''' Exposed through ReportName and ReportType and used to fill template rows; _reportName is
    ''' also written into TemplateName after a successful Read.
    ''' </summary>
    Protected _reportName As String
        Protected _reportType As String

        ''' <summary>
        ''' Table that addColumn appends to. It must already hold Name, Caption, Width, WidthInView,
        ''' Alignment, Visible and Position columns, because nothing in this class creates it.
        ''' </summary>
        Protected dtColumns As DataTable

        Public Sub New()
        End Sub


        Public ReadOnly Property ReportName
            Get
                Return _reportName
            End Get
        End Property
        Public ReadOnly Property ReportType
            Get
                Return _reportType
            End Get
        End Property

        Public Overrides Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters
            Return New DalriVan.BCParameters With {.Params = GetParameters(Params, DataRow)}
        End Function
        ''' <summary>
        ''' Builds four literals. Without a row, the first slot is empty and the third is the fixed
        ''' FOID. With a row, Params goes first and the third slot is empty. Each embedded text has
        ''' ' doubled, so a user name with one apostrophe is sent with two and the literal stays
        ''' closed.
        ''' </summary>
        Private Function GetParameters(ByVal Params As String, ByVal DataRow As System.Data.DataRow) As String
            If DataRow Is Nothing Then
                Return String.Format("'',N'{0}',N'O0200500','CommonJournalUIO'", Replace(BCSettings.UserSettings.Name, "'", "''"))
            Else
                Return $"N'{Replace(Params, "'", "''")}',N'{Replace(BCSettings.UserSettings.Name, "'", "''")}','','CommonJournalUIO'"
            End If
        End Function

        ''' <summary>
        ''' Position is read after the row is added, so it counts from 1: the first column gets 1
        ''' and the third gets 3.
        ''' </summary>
        Protected Sub addColumn(ByVal Name As String, ByVal Caption As String, ByVal WidthInReport As Decimal, ByVal WidthInView As Decimal, Optional ByVal Aligment As HorizontalAlignment = HorizontalAlignment.Left, Optional Visibility As Integer = 1)
            Dim dr As DataRow = dtColumns.Rows.Add(New Object() {})
            dr.Item("Name") = Name
            dr.Item("Caption") = Caption
            dr.Item("Width") = WidthInReport
            dr.Item("WidthInView") = WidthInView
            dr.Item("Alignment") = Aligment
            dr.Item("Visible") = Visibility
            dr.Item("Position") = dtColumns.Rows.Count
        End Sub

        Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
            Return MyBase.GetBCObjectList(GetParameters(Params, DataRow), DataRow)
        End Function
        ''' <summary>
        ''' An OIDR containing "Report" after its first character gets a fresh object with only OIDR
        ''' set and no Read. Otherwise ReportUIO is reused when it is set and OType is non-empty.
        ''' OIDR is kept only if it is longer than 8 characters; otherwise this object's OID is
        ''' used. A row read back without an ID is initialized as a new object.
        ''' </summary>
        Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
            If OIDR.IndexOf("Report", StringComparison.OrdinalIgnoreCase) > 0 Then
                Dim objReport As New CommonJournalUIO()
                With objReport
                    .OIDR = OIDR
                End With
                Return objReport
            End If
            Dim objTemp As CommonJournalUIO
            If Me.ReportUIO Is Nothing OrElse OType.Length = 0 Then
                objTemp = New CommonJournalUIO
            Else
                objTemp = Me.ReportUIO
            End If
            With objTemp
                .OID = Me.OID
                If OIDR.Length > 8 Then
                    .OIDR = OIDR
                Else
                    .OIDR = Me.OID
                End If
            End With
            objTemp.Read(boolWithoutDependedSources)
            If objTemp.Row.IsNull("ID") Then
                Me.InicializeRowForNewObject(objTemp.Row)
                objTemp.Row.Item("BaseClass") = "CommonJournalUIO"
            End If
            Return objTemp
        End Function
        Public Overrides Function GetReportTemplatesList(ByVal FOID As String) As System.Data.DataTable

            ' Starts from the base template list. It then appends a row for each class whose
            ' direct base type is named CommonJournalUIO, AccountTurnOverLedgerUIO or
            ' SaleAndPaymentsJournalUIO.
            Dim dtReportTemplates As DataTable = MyBase.GetReportTemplatesList(String.Empty)

            ' get a reference to the current assembly
            Dim AsmApp As [Assembly] = [Assembly].GetAssembly(Me.[GetType]())

            ' collect the journal report types of this assembly
            Dim types = (From typeInDLL In AsmApp.GetTypes() Where typeInDLL.BaseType.Name = "CommonJournalUIO" OrElse typeInDLL.BaseType.Name = "AccountTurnOverLedgerUIO" OrElse typeInDLL.BaseType.Name = "SaleAndPaymentsJournalUIO" Select typeInDLL).ToArray()

            ' add a template row for each report type
            Dim result

            For Each typeApp In types
                ' Activator needs a public parameterless constructor on each matched class.
                result = Activator.CreateInstance(typeApp)
                With dtReportTemplates.Rows.Add()
                    .Item("OIDR") = "O0001900"
                    .Item("ReportName") = result.ReportName
                    .Item("Preview") = CType(result, CommonJournalUIO).ReportName
                    .Item("FOID") = "O0200500"
                    .Item("OType") = CType(result, CommonJournalUIO).ReportType
                    .Item("ReportType") = CType(result, CommonJournalUIO).ReportType
                End With

            Next
            Return dtReportTemplates

        End Function


        ''' <summary>
        ''' An unrecognized type name returns Nothing, so callers must check the result.
        ''' </summary>
        Public Overrides Function GetBCReportByType(ByVal reportType As String) As BCReport3UI.BCReport3UIO
            Select Case reportType
                Case "MainJournalUIO"
                    Return New MainJournalUIO
                Case "BROperLedgerUIO"
                    Return New BROperLedgerUIO
                Case "AccountTurnOverLedgerUIO"
                    Return New AccountTurnOverLedgerUIO
                Case "CashJournalUIO"
                    Return New CashJournalUIO
                Case "SaleAndPaymentsJournalUIO"
                    Return New SaleAndPaymentsJournalUIO
                Case "PurchaseAndPaymentJournalUIO"
                    Return New PurchaseAndPaymentJournalUIO

                Case Else
                    Return Nothing
            End Select
        End Function

        Public Overrides ReadOnly Property FOID() As String
            Get
                Return "O0200500"
            End Get
        End Property

        ''' <summary>
        ''' DataColumnCollection.Remove throws if a column is absent, so the base table must contain
        ''' all six removed columns.
        ''' </summary>
        Public Overrides Function CreateColunmsTable() As DataTable
            Dim dtReport As DataTable = MyBase.GetReportTemplateColumns

            With dtReport.Columns
                .Remove("ZeroNotPreview")
                .Remove("Decimals")
                .Remove("DecimalsAll")
                .Remove("Total")
                .Remove("GroupBy")
                .Remove("OrderBy")
            End With

            Return dtReport
        End Function

        Public Overrides Property ReportFilters() As DataTable
            Get
                Return MyBase.ReportFilters
            End Get
            Set(ByVal value As DataTable)
                MyBase.ReportFilters = value
            End Set
        End Property

        ''' <summary>
        ''' TemplateName is set only when ErrCode is 0, so a failed read returns its result with the
        ''' row untouched.
        ''' </summary>
        Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
            Dim result As DalriVan.BOResult = MyBase.Read(boolWithoutDependedSources)
            If result.ErrCode = 0 Then
                Row.Item("TemplateName") = _reportName
            End If
            Return result
        End Function

    End Class
