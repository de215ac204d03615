' Serves as the user-interface object for tax payers. It supplies tree icons, a context-menu entry
' that opens the e-mail sending view, and that view's column layout, filter control, query string
' and fill routine. It also builds a per-payer payment notice report for e-mail. The view is
' filled in two levels: master rows come from the first result table and detail rows from the
' second, linked through UserID. GetDocumentImage expects the same shape: one master row plus a
' dataset whose second table holds the detail rows, matched on UserID. GetFilterControl must run
' before GetParameters, because the query string is read from the cached filter control.
Imports BCSystem2007.BCSystem
Imports BCSystem2007
Imports DalriVan
Imports DalriVan.Extensions
Imports BCViews
Imports BCBaseViews
Imports DalriVan.BCMainView
Imports DalriVan.BCCommonViews
Imports System.Windows.Forms
Imports System.Drawing
Public Class PayerUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IBCCommonExtenderView
    Implements DalriVan.IBCObjectDocument
    Implements DalriVan.IBCObjectEmail

    ''' <summary>
    ''' Delegates straight to the base list loader with the same parameters and optional row.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        GetBCObjectList = MyBase.GetBCObjectList(Params, DataRow)
    End Function
#Region " HOW TO create menus "
    Private WithEvents mnuToDeskTop As System.Windows.Forms.ToolStripMenuItem

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click

    End Sub
    ''' <summary>
    ''' Menu items are created once by CreateMenuItems. Because they are WithEvents fields,
    ''' assigning them wires the Click handlers declared below.
    ''' </summary>
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private WithEvents mnuEmailCenter As ToolStripMenuItem
    ''' <summary>
    ''' Remembered from the node passed to the last GetMenu call.
    ''' </summary>
    Private mvarClickedDataRow As System.Data.DataRow
    Private mvarClickedBCNode As BCTreeNode
    ''' <summary>
    ''' Building the items only once means GetMenu can be called for every right-click without
    ''' creating new items or duplicate handlers. mnuToDeskTop serves as the "already built" flag,
    ''' so it must stay the first item assigned.
    ''' </summary>
    Private Sub CreateMenuItems()
        If Not mnuToDeskTop Is Nothing Then Exit Sub
        mnuToDeskTop = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuEmailCenter = New System.Windows.Forms.ToolStripMenuItem("Mokėjimo pranešimų siuntimas el. paštu")

        mnuNew = New System.Windows.Forms.ToolStripMenuItem("Naujas mokėtojas")
        mnuNewGroup = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuDelete = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuDelete)

    End Sub
    ''' <summary>
    ''' Expects a node object that has a Row member, since it is read late-bound. The e-mail item is
    ''' inserted at index 0 of the caller's collection, so it appears first, above whatever the
    ''' caller already added. The same collection is returned.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()


        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row

        Dim intIndex As Integer
        intIndex = 0
        mnuMain.Insert(intIndex, mnuEmailCenter)
        intIndex = intIndex + 1
        Return mnuMain
    End Function

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click


    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click


    End Sub
    ''' <summary>
    ''' Each step stops quietly when it yields Nothing. First no object comes back from
    ''' GetBCObject(""), then no form comes from PrepareBCObjectForDesktop. Only when both succeed
    ''' is the form handed to the main UI to show on the desktop.
    ''' </summary>
    Private Sub AddNewItem()
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = Me.GetBCObject("")
        If BCObjectUIO Is Nothing Then Exit Sub
        Dim CardForm As Object = PrepareBCObjectForDesktop(BCObjectUIO)
        If CardForm Is Nothing Then Exit Sub
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = CardForm})
    End Sub
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
    End Function

#End Region

    ''' <summary>
    ''' Passing True skips the depended sources entirely and calls the base read with False.
    ''' Otherwise the collection is built on first use and reused by later reads of this instance.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then Return MyBase.Read(False)
        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If
        Return MyBase.Read(colDependedSources)
    End Function

    ''' <summary>
    ''' Cached per instance by Read. PrepareDependedSources currently yields an empty collection, so
    ''' the base read gets no extra sources.
    ''' </summary>
    Private colDependedSources As Microsoft.VisualBasic.Collection
    Private Function PrepareDependedSources() As Microsoft.VisualBasic.Collection
        Return New Microsoft.VisualBasic.Collection
    End Function

    ''' <summary>
    ''' Returns a fresh PayerUIO that shares this object's OID. An empty OIDR falls back to this
    ''' object's own OID, so GetBCObject("") reads the object itself. A Nothing OIDR throws on
    ''' .Length.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BCObjectUIO As New PayerUIO
        With BCObjectUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        BCObjectUIO.Read(boolWithoutDependedSources)
        ' A missing row counts as "not found" only for OIDR values longer than 8 characters.
        ' Shorter keys, including the OID fallback, still return the object even when Read found
        ' no row.
        If BCObjectUIO.OIDR.Length > 8 AndAlso BCObjectUIO.Row Is Nothing Then Return Nothing
        GetBCObject = BCObjectUIO
    End Function

    ''' <summary>
    ''' Rows whose OType is "G" are treated as groups and get the "stdClose" icon. Every other type
    ''' gets the tax-person icon. EIcon is always empty. Row must contain an OType column.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        If Row("OType") = "G" Then
            With GetIconKey
                .EIcon = String.Empty
                .Icon = "stdClose"
                Return GetIconKey
            End With
        Else
            With GetIconKey
                .EIcon = String.Empty
                .Icon = conObj_TaxPersons
                Return GetIconKey
            End With
        End If
    End Function

    ''' <summary>
    ''' Uses this object's own Fields row, so the icon follows its current OType.
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function
    ''' <summary>
    ''' Opens the e-mail sending view, keyed by "O0002700", on the desktop with the tax-person icon.
    ''' The IBCCommonExtenderView members below then supply that view's columns, filter, query and
    ''' data.
    ''' </summary>
    Private Sub mnuEmailCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmailCenter.Click
        BCCommonViews.PutViewToDeskTop("O0002700", "O0002700", conObj_TaxPersons)
    End Sub

    ''' <summary>
    ''' Sets up a two-level list. Each column names the master-row field it shows, and its
    ''' DependentItemName names the field shown on detail rows. The "Empty" fields appear to leave a
    ''' cell blank at one level. For example, GroupName and PersonName show on the payer row and
    ''' stay blank on its detail lines, while date, tax name and debt show only on the detail lines.
    ''' Items and columns are cleared first, so calling this again rebuilds the layout rather than
    ''' appending to it.
    ''' </summary>
    Public Sub AddColumns(ByVal ViewName As String, ByVal ListView As Object) Implements DalriVan.IBCCommonExtenderView.AddColumns
        Dim View As BCBaseViews.BCListView = ListView
        View.Items.Clear()
        View.Columns.Clear()
        Dim col As BCBaseViews.BCColumn
        col = View.AddColumn("GroupName", "Grupė", HorizontalAlignment.Left, 100, False, System.String.Empty)
        col.DependentItemName = "EmptyGroupName"
        col = View.AddColumn("PersonName", "Mokėtojas", HorizontalAlignment.Left, 150)
        col.DependentItemName = "EmptyPersonName"
        col = View.AddColumn("EmptyDate", "Priskaičiuota", HorizontalAlignment.Center, 80, False, "d")
        col.DependentItemName = "Date"
        col.DependentItemFormat = "d"

        col = View.AddColumn("EmptyTaxName", "Mokestis", HorizontalAlignment.Left, 200, False, System.String.Empty)
        col.DependentItemName = "TaxName"
        col = View.AddColumn("EmptyTotalDebt", "Mok. suma", HorizontalAlignment.Right, 80, False, False, "#0.00")
        col.DependentItemName = "TotalDebt"

        ' Detail rows are attached to the master row with the same UserID, taken from the table
        ' named "Details". FillViewSending renames the second result table to that name, so the
        ' two strings must stay in step.
        View.RowKey = "UserID"
        View.DependentRowForingKey = "UserID"
        View.DependentTableName = "Details"

        ' Added last with no dependent field, so it shows the payer's SumA on the master row only.
        View.AddColumn("SumA", "Suma", HorizontalAlignment.Right, 80, False, False, "#0.00")

    End Sub

    Public Sub RemoveColumns(ByVal ViewName As String, ByVal ListView As Object) Implements DalriVan.IBCCommonExtenderView.RemoveColumns

    End Sub

    ''' <summary>
    ''' Requires a dataset with at least two tables. Table 0 holds payer rows sorted by group and
    ''' then person. Table 1 holds detail rows sorted the same way and then by date, so each payer's
    ''' lines come out in date order. The table is renamed before filling to match
    ''' DependentTableName.
    ''' </summary>
    Public Sub FillViewSending(ByVal View As Object, ByVal ds As System.Data.DataSet)
        Dim LView As BCListView = View
        ds.Tables(1).TableName = "Details"
        LView.FillRows(ds.Tables(0).Select(String.Empty, "GroupName,PersonName"), ds.Tables(1).Select(String.Empty, "GroupName,PersonName,date"))

    End Sub

    ''' <summary>
    ''' The same fill routine is returned for any ViewName.
    ''' </summary>
    Public Function GetFillingDelegate(ByVal ViewName As String) As Object Implements DalriVan.IBCCommonExtenderView.GetFillingDelegate
        Return New BCCommonView.callbackViewDelegateDS(AddressOf FillViewSending)
    End Function
    ''' <summary>
    ''' Cached so GetParameters can read the user's selections from the same control the view shows.
    ''' </summary>
    Private Filter As FilterView
    Public Function GetFilterControl(ByVal ViewName As String) As System.Windows.Forms.UserControl Implements DalriVan.IBCCommonExtenderView.GetFilterControl
        ' One control is kept and reused, except under the legacy interface, where a new one is
        ' created on every call.
        If Filter Is Nothing OrElse BCMainUI.IsLegacyBCInterface Then Filter = New FilterView
        Return Filter
    End Function

    ''' <summary>
    ''' Builds the stored-procedure call for the view. Filter must already exist, which means
    ''' GetFilterControl has run. ViewFilters must be a ViewEmailSendingFilters, or CType throws.
    ''' </summary>
    Public Function GetParameters(ByVal ViewName As String, ByVal ViewFilters As Object) As String Implements DalriVan.IBCCommonExtenderView.GetParameters

        Dim FLT As BCCommonView.ViewEmailSendingFilters = CType(ViewFilters, BCCommonView.ViewEmailSendingFilters)
        Dim GroupCode As String = String.Empty

        ' With no group selected the code stays empty. A selected group contributes the OwnCode of
        ' its row.
        If Not Filter.txtSGroup.SelectedRow Is Nothing Then GroupCode = Filter.txtSGroup.BCObjectUIO.Row("OwnCode")

        Dim Statusas As Integer
        ' Status 0 lists only unsent notices, 1 only sent ones, and 2 both. If both flags are set,
        ' "only not sent" wins because it is tested first.
        If FLT.booOnlyNotSentEmails = True Then
            Statusas = 0
        ElseIf FLT.booOnlySentEmails = True Then
            Statusas = 1
        Else
            Statusas = 2
        End If
        Dim EndDate As Date = CDate(Filter.BcDate.Value)

        ' Single quotes in the group code are doubled, so a code such as A'B is passed as 'A''B'.
        ' The chosen date is moved to the last day of its month. The third argument is always an
        ' empty string literal, and the e-mail-delivery flag is passed through ToInt.
        Return String.Format("DO0500500_GetListForEmailSending '{0}','{1}','',{2},{3}", GroupCode.Replace("'", "''"), EndDate.ToLastDateOfMounth.ToUniversalSQLDateString, Statusas, FLT.ShowOnlyWithDeliveryByEmail.ToInt)
    End Function

    ''' <summary>
    ''' This overload has no dataset to read detail lines from, so no image is built.
    ''' </summary>
    Public Function GetDocumentImage(ByVal Row As System.Data.DataRow, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object Implements DalriVan.IBCObjectDocument.GetDocumentImage
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a payment notice for one payer. Row is the payer's master row and must carry
    ''' PersonName, Parameters, GroupName, UserID and SumA. DS.Tables(1) must hold the detail lines
    ''' with UserID, GroupName, PersonName, Date, PaymentCode, TaxName and TotalDebt. The result is
    ''' whatever Report.Show returns in preview mode.
    ''' </summary>
    Public Function GetDocumentImage(ByVal Row As System.Data.DataRow, ByVal DS As System.Data.DataSet, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object Implements DalriVan.IBCObjectDocument.GetDocumentImage

        Dim Report As New ReportUI.clsActiveReport
        With Report
            .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
            .FontSize = 10
            .PageNumbering = ReportUI.Catalogue.ReportPageNumbering.OnBottomRight
            .UserSignature = String.Empty
            .CreationDateTime = ReportUI.Catalogue.ReportCreationDate.None
            .Excel = False
        End With

        ' Recipient name, bank and account come from the application's own company settings, not
        ' from the payer row.
        Dim MyCompany As DataRow = BCSettings.ApplicationSettings.MyCompanyInfo

        Dim Section As ReportUI.clsReportSection
        Dim SectionRow As ReportUI.clsSectionRow
        'Using Header
        Section = Report.Sections.Add(ReportUI.Catalogue.ReportSectionType.Header, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        With Section.Rows
            .Row("Mokėjimo pranešimas", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False).Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .Row(" ", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False).BorderTop = True
        End With

        'Header info
        Section = Report.Sections.Add(ReportUI.Catalogue.ReportSectionType.Detail, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, True)
        ' Label and value columns use widths 3 and 8. The payer block below repeats these widths
        ' so the two blocks line up.
        Section.Columns.Column("", "FieldName", 0, 0, 3, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
        Section.Columns.Column("", "FielValue", 0, 0, 8, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
        SectionRow = Section.Rows.Add
        SectionRow.Cell("Gavėjas", "FieldName", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        SectionRow.Cell(MyCompany("Name"), "FielValue", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        SectionRow = Section.Rows.Add
        SectionRow.Cell("Gavėjo bankas", "FieldName", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        SectionRow.Cell(String.Format("{0} {1}", MyCompany("BankCode"), MyCompany("BankName")), "FielValue", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        SectionRow = Section.Rows.Add
        SectionRow.Cell("Gavėjo sąskaita", "FieldName", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        SectionRow.Cell(MyCompany("AccountNumber"), "FielValue", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)

        Section = Report.Sections.Add(ReportUI.Catalogue.ReportSectionType.Header, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        With Section.Rows
            .Row(" ", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False).BorderBottom = True
        End With

        'Fields info
        Dim RowPerson As DataRow = Row

        Section = Report.Sections.Add(ReportUI.Catalogue.ReportSectionType.Detail, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, True)
        Section.Columns.Column("", "FieldName", 0, 0, 3, DataDynamics.ActiveReports.TextAlignment.Left, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Top, DataDynamics.ActiveReports.VerticalTextAlignment.Top)
        Section.Columns.Column("", "FielValue", 0, 0, 8, DataDynamics.ActiveReports.TextAlignment.Left, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Top, DataDynamics.ActiveReports.VerticalTextAlignment.Top)
        ' The first added row is left empty and acts as a spacer above the payer's name.
        SectionRow = Section.Rows.Add
        SectionRow = Section.Rows.Add
        SectionRow.Cell("Mokėtojas", "FieldName", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        SectionRow.Cell(RowPerson("PersonName"), "FielValue", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        SectionRow = Section.Rows.Add
        SectionRow.Cell("Mokėtojo kodas", "FieldName", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
        ' The payer code cell joins the Parameters field and the group name with a space.
        SectionRow.Cell(String.Format("{0} {1}", RowPerson("Parameters"), RowPerson("GroupName")), "FielValue", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)

        Section = Report.Sections.Add(ReportUI.Catalogue.ReportSectionType.Header, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        With Section.Rows
            .Row(" ", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False).BorderBottom = True
            .Row(" ", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
        End With

        Section = Report.Sections.Add(ReportUI.Catalogue.ReportSectionType.Detail, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        ' Widths 2, 12 and 2 must match the totals section below, so the "Viso" total falls under
        ' the tax names and the sum under the amounts.
        Section.Columns.Column("Įmokos kodas", "PaymentCode", 0, 1, 2, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
        Section.Columns.Column("Mokesčio pavadinimas", "TaxName", 0, 1, 12, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
        Section.Columns.Column("Suma", "SumA", 0, 1, 2, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)

        ' Keeps only the detail rows whose UserID matches this payer. They are ordered by group,
        ' person and date, so within one payer the lines are effectively in date order.
        Dim lSelect = DS.Tables(1).Rows.Cast(Of Object).Select(Function(r) CType(r, DataRow)) _
                    .Where(Function(r) r("UserID") = RowPerson("UserID")) _
                    .OrderBy(Function(r) r("GroupName")).ThenBy(Function(r) r("PersonName")).ThenBy(Function(r) r("Date")).Select(Function(r) r).ToArray()
        For Each dr As DataRow In lSelect
            SectionRow = Section.Rows.Add
            SectionRow.Cell(dr("PaymentCode").ToString, "PaymentCode", DataDynamics.ActiveReports.TextAlignment.Center, 0, False, False, False, False, False, 0)
            ' The period is written as year and month separated by a dot, taken from the detail
            ' row's Date.
            SectionRow.Cell(String.Format("{0} (už {1:yyyy.MM})", dr("TaxName"), dr("Date")), "TaxName", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False, False, False, 0)
            SectionRow.Cell(dr("TotalDebt").ToString, "SumA", DataDynamics.ActiveReports.TextAlignment.Right, 0, False, False, False, False, False, 0)

            SectionRow.BorderBottom = False
            SectionRow.BorderTop = False

        Next

        ' The totals section is skipped when the payer has no detail lines, so an empty notice
        ' ends right after the table header.
        If lSelect.Length > 0 Then
            'Totals
            Section = Report.Sections.Add(ReportUI.Catalogue.ReportSectionType.Detail, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, True)
            Section.Columns.Column(String.Empty, "PaymentCode", 0, 0, 2, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
            Section.Columns.Column(String.Empty, "TaxName", 0, 0, 12, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
            Section.Columns.Column(String.Empty, "SumA", 0, 0, 2, DataDynamics.ActiveReports.TextAlignment.Center, DataDynamics.ActiveReports.TextAlignment.Left, 9, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)

            SectionRow = Section.Rows.Add
            SectionRow.Cell(String.Empty, "PaymentCode", DataDynamics.ActiveReports.TextAlignment.Center, 0, False, False, False, False, False, 0)
            SectionRow.Cell("Viso", "TaxName", DataDynamics.ActiveReports.TextAlignment.Right, 0, False, False, False, False, False, 0)
            ' The total is the master row's SumA, not a sum of the listed TotalDebt values. If the
            ' two tables disagree, the notice shows the master figure.
            SectionRow.Cell(RowPerson("SumA").ToString, "SumA", DataDynamics.ActiveReports.TextAlignment.Right, 0, False, False, False, False, False, 0)


            ' Adds a second total line in the other currency, but only before a fixed cutoff day.
            If Today < #7/1/2015# Then
                Dim CUR As String
                Dim VAL As Decimal
                ' With a EUR base the sum is multiplied by the constant and labelled LTL;
                ' otherwise it is divided and labelled EUR. For example, SumA 10 in a EUR base
                ' gives 10 × 3.4528 = 34.528, which rounds to 34.53.
                If BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then
                    CUR = "LTL"
                    VAL = CDec(RowPerson("SumA") * 3.4528).RoundDecimal(2)
                Else
                    CUR = "EUR"
                    VAL = CDec(RowPerson("SumA") / 3.4528).RoundDecimal(2)
                End If

                SectionRow = Section.Rows.Add
                SectionRow.Cell(String.Empty, "PaymentCode", DataDynamics.ActiveReports.TextAlignment.Center, 8, False, False, False, False, False, 0)
                SectionRow.Cell(CUR, "TaxName", DataDynamics.ActiveReports.TextAlignment.Right, 8, False, False, False, False, False, 0)
                SectionRow.Cell(VAL.ToString("#0.00"), "SumA", DataDynamics.ActiveReports.TextAlignment.Right, 8, False, False, False, False, False, 0)

            End If

        End If

        Return Report.Show(Nothing, False, ReportUI.clsActiveReport.enumOptions.Preview, "Mokestis")

    End Function

    Public Function GetPrintableDocumentTags(ByRef PrintableDocumentTags As Object, Optional ByVal IsOnlyDescription As Boolean = False) As Object Implements DalriVan.IBCObjectDocument.GetPrintableDocumentTags
        Return Nothing
    End Function

    ''' <summary>
    ''' The attachment name is fixed, whatever the row or the conversion flag.
    ''' </summary>
    Public Function GetEMailAttachmentName(ByVal Row As System.Data.DataRow, ByVal ConvertToPDF As Boolean) As String Implements DalriVan.IBCObjectEmail.GetEMailAttachmentName
        Return "Mokestis.pdf"
    End Function

    ''' <summary>
    ''' Body and subject are the same text: a fixed label plus the current local time, formatted
    ''' with the current culture's defaults.
    ''' </summary>
    Public Function GetEMailBody(ByVal Row As System.Data.DataRow) As String Implements DalriVan.IBCObjectEmail.GetEMailBody
        Return String.Format("išsiuntimo data:{0}", Now)
    End Function

    Public Function GetEMailSubject(ByVal Row As System.Data.DataRow) As String Implements DalriVan.IBCObjectEmail.GetEMailSubject
        Return String.Format("išsiuntimo data:{0}", Now)
    End Function

    ''' <summary>
    ''' Reports that no attachment template exists for this object.
    ''' </summary>
    Public ReadOnly Property IsAttachmentTemplateAvailable() As Boolean Implements DalriVan.IBCObjectEmail.IsAttachmentTemplateAvailable
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Reports that the attachment cannot be converted to PDF.
    ''' </summary>
    Public ReadOnly Property IsAttachmentConvertibleToPDF() As Boolean Implements DalriVan.IBCObjectEmail.IsAttachmentConvertibleToPDF
        Get
            Return False
        End Get
    End Property
End Class
