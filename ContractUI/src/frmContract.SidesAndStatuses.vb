' Fills and edits the contract form's list views for sides, statuses, execution plans, discounts
' and goods, plus a read-only summary of unfinished work, payments and document debts, all read
' from tables in BCObjectUIO.Ds. Each area follows one pattern: a Fill method adds columns on
' first use, clears the list and rebuilds it from non-deleted rows, tagging each item with its
' DataRow. Menu handlers read that Tag, then either open a modal editor or mark the row deleted,
' and afterwards call the Fill method again. MouseUp handlers decide which menu items are enabled,
' and double-click handlers reuse the Edit item's Enabled state as their guard. Most Fill methods
' end by calling ValidateInput, so the form re-checks its input whenever a list changes.
Imports System.Text
Imports DalriVan
Imports BCSystem2007

Partial Public Class frmContract
    Inherits BCViews.BCBaseUC

#Region "Members"

    ''' <summary>
    ''' Compared with the Name of the selected side item; only an exact match takes the customer
    ''' branch in EditSides.
    ''' </summary>
    Private Const conCustomer As String = "Customer"
    ''' <summary>
    ''' Caption and label text for the side editor when the customer item is selected; the next
    ''' constant is used for every other item.
    ''' </summary>
    Private Const conCustomerLT As String = "Užsakovas"
    Private Const conExecutiveLT As String = "Vykdytojas"

#End Region

#Region "Sides"

    ''' <summary>
    ''' Opens the side editor for Row, or with Nothing when no row is passed. It needs a selected
    ''' item in lvwSides, because SelectedItems(0) is read without a check. The customer item sets
    ''' iSign to 1 and any other item sets -1. The list is rebuilt only when the dialog reports
    ''' boolOK.
    ''' </summary>
    Private Sub EditSides(Optional ByVal Row As DataRow = Nothing)
        Dim frm As frmContractSide
        frm = New frmContractSide()
        With frm
            If lvwSides.SelectedItems(0).Name = conCustomer Then
                .txtSFirm.LabelText = conCustomerLT
                .Text = conCustomerLT
                .iSign = 1
            Else
                .txtSFirm.LabelText = conExecutiveLT
                .Text = conExecutiveLT
                .iSign = -1
            End If
            .Row = Row
            .BCObjectUIO = Me.BCObjectUIO
            .ShowDialog()
            If .boolOK Then FillContractSidesInfo()
        End With
    End Sub

    Private Sub mnuSideEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSideEdit.Click
        ' The item's Tag holds the side's DataRow, set when the list was filled; lvwSides_Mouseup
        ' enables this menu item only when that Tag is not Nothing.
        EditSides(lvwSides.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuSideOwn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSideOwn.Click
        ' The row is added to ContractSides before the dialog opens, with FOIDR preset to the own
        ' company's OIDR, so the editor receives an existing row rather than Nothing.
        Dim row As DataRow = BCObjectUIO.Ds.Tables("ContractSides").Rows.Add()
        row("FOIDR") = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR")
        EditSides(row)
    End Sub

    Private Sub lvwSides_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSides.DoubleClick
        ' The handler is called with Nothing arguments because it does not use them.
        If mnuSideEdit.Enabled = True Then mnuSideEdit_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Enables menu items at two levels. New and Own need a selected item with a non-empty Name.
    ''' Edit, Delete and To desktop also need a DataRow in that item's Tag. AndAlso keeps
    ''' SelectedItems(0) from being read when nothing is selected.
    ''' </summary>
    Private Sub lvwSides_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwSides.MouseUp
        mnuSideNew.Enabled = (lvwSides.SelectedItems.Count > 0 AndAlso lvwSides.SelectedItems(0).Name.Length > 0)
        mnuSideOwn.Enabled = mnuSideNew.Enabled
        mnuSideEdit.Enabled = (mnuSideNew.Enabled AndAlso Not lvwSides.SelectedItems(0).Tag Is Nothing)
        mnuSideDelete.Enabled = mnuSideEdit.Enabled
        mnuSideToDeskTop.Enabled = mnuSideEdit.Enabled
    End Sub

    Private Sub mnuSideDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSideDelete.Click
        Dim Row As DataRow
        Row = lvwSides.SelectedItems(0).Tag
        ' Delete marks the row as Deleted, or drops it at once if it was added and never accepted.
        ' Either way the refill no longer shows it, while the change stays pending in the DataSet.
        Row.Delete()
        FillContractSidesInfo()
    End Sub

    Private Sub mnuSideToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSideToDeskTop.Click
        Dim Row As DataRow
        Row = lvwSides.SelectedItems(0).Tag
        ' Opens the side's object by the OIDR stored in the row's FOIDR column.
        BCMainUI.PutBCObjectToDesktop(CStr(Row("FOIDR")), False)
    End Sub

    Private Sub txtContractType_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContractType.AfterSelect
        ' Fills the contract object text only when it is empty, so text the user typed is kept;
        ' the value comes from the chosen type's Description field.
        If txtContractObject.TextLength = 0 Then txtContractObject.Text = txtContractType.BCObjectUIO.Fields.Item("Description").ToString()
    End Sub

    Private Sub txtContractType_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtContractType.BCTreeViewNodeClick
        ' Setting Cancel for nodes whose OType is GROUP, compared case-insensitively, means only
        ' non-group nodes can be picked as the contract type.
        e.Cancel = e.Row("OType").ToString.ToUpper = "GROUP"
    End Sub

#End Region

#Region "Status"
    ''' <summary>
    ''' Rebuilds the status list sorted by StatusID, and first creates a status row for a new
    ''' contract that has none.
    ''' </summary>
    Private Sub FillContractStatuses()
        Dim item As ListViewItem
        Dim arrS() As ContractStatus
        Dim Row As DataRow
        With lvwStatus
            If .Columns.Count = 0 Then
                .AddColumn("Date", "Data", HorizontalAlignment.Left, 90, False, "")
                .AddColumn("StatusName", "Būsena", HorizontalAlignment.Left, 200, True, "")
                .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 500, True, "")
            End If
        End With
        lvwStatus.Items.Clear()
        ' arrS maps a StatusID to its display label by array index: StatusID 0, 1 and 2 show the
        ' project, signed and canceled labels. Any other StatusID would fall outside the array.
        ReDim arrS(2)
        arrS(0) = New ContractStatus(0, conContract_PROJECT)
        arrS(1) = New ContractStatus(0, conCONTRACT_SIGNED)
        arrS(2) = New ContractStatus(0, conCONTRACT_CANCELED)
        ' Seeds a new contract that has no status rows with one StatusID 0 row, dated today and
        ' linked through ContractGUID, so its list starts with that row.
        If boolNew AndAlso BCObjectUIO.Ds.Tables("ContractStatuses").Rows.Count = 0 Then
            Row = BCObjectUIO.Ds.Tables("ContractStatuses").Rows.Add()
            With Row
                .Item("Date") = Now.ToShortDateString()
                .Item("StatusID") = 0
                .Item("ContractGUID") = BCObjectUIO.Fields.Item("GUID")
            End With
        End If

        ' Select with an empty filter returns current rows only, so rows marked deleted are
        ' skipped; the sort string orders the rest by StatusID ascending.
        For Each Row In BCObjectUIO.Ds.Tables("ContractStatuses").Select("", "StatusID asc")
            item = lvwStatus.Items.Add(CDate(Row.Item("Date")).ToShortDateString())
            ' For example, a row with StatusID 1 shows arrS(1), the signed label.
            item.SubItems.Add(arrS(CInt(Row.Item("StatusID"))).ToString)
            item.SubItems.Add(Row.Item("Comment").ToString())
            item.Tag = Row
        Next Row
        ValidateInput()
    End Sub

    Private Sub mnuStatusAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStatusAdd.Click
        EditStatus()
    End Sub

    ''' <summary>
    ''' Passes arrStatuses, as set by GetAvailableStatuses, to the dialog; with no row the dialog
    ''' opens for a new status. The list is rebuilt only on boolOK, and the dialog is disposed in
    ''' both cases.
    ''' </summary>
    Private Sub EditStatus(Optional ByVal row As DataRow = Nothing)
        Dim frm As New frmContractStatus
        With frm
            .Statuses = arrStatuses
            .BCObjectUIO = BCObjectUIO
            .Row = row
            .ShowDialog()
            If .boolOK Then
                FillContractStatuses()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub lvwStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwStatus.Click
        ' Recomputes the allowed statuses and the menu states on each click, so arrStatuses
        ' matches the current row count before a status menu item is used.
        GetAvailableStatuses()
    End Sub

    Private Sub mnuStatusEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStatusEdit.Click
        EditStatus(lvwStatus.SelectedItems(0).Tag)
    End Sub

    ''' <summary>
    ''' Chooses the statuses the editor may offer, and which menu items are enabled, from the number
    ''' of non-deleted status rows. With 0 rows it offers project or signed, with add and delete
    ''' off. With 1 row it offers signed or canceled, with add on and delete off, so the menu gives
    ''' no way to remove the only status. With 2 or more rows it offers all three and enables
    ''' everything. Example: a contract holding only its project row offers signed or canceled as
    ''' the next status.
    ''' </summary>
    Private Sub GetAvailableStatuses()
        With BCObjectUIO.Ds.Tables("ContractStatuses")
            Select Case .Select("").Length
                Case 0
                    arrStatuses = New ContractStatus() {New ContractStatus(0, conContract_PROJECT), New ContractStatus(1, conCONTRACT_SIGNED)}
                    mnuStatusAdd.Enabled = False
                    mnuStatusEdit.Enabled = True
                    mnuStatusDelete.Enabled = False
                Case 1
                    arrStatuses = New ContractStatus() {New ContractStatus(1, conCONTRACT_SIGNED), New ContractStatus(2, conCONTRACT_CANCELED)}
                    mnuStatusAdd.Enabled = True
                    mnuStatusEdit.Enabled = True
                    mnuStatusDelete.Enabled = False
                Case Else
                    arrStatuses = New ContractStatus() {New ContractStatus(0, conContract_PROJECT), New ContractStatus(1, conCONTRACT_SIGNED), New ContractStatus(2, conCONTRACT_CANCELED)}
                    mnuStatusAdd.Enabled = True
                    mnuStatusEdit.Enabled = True
                    mnuStatusDelete.Enabled = True
            End Select
        End With
    End Sub

    Private Sub mnuStatusDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStatusDelete.Click
        Dim Row As DataRow
        Row = lvwStatus.SelectedItems(0).Tag
        ' Marks the row deleted; FillContractStatuses then skips it, because its Select returns
        ' current rows only.
        Row.Delete()
        FillContractStatuses()
    End Sub

#End Region

#Region "Actual info"

    ''' <summary>
    ''' Builds the summary list in three sections appended in order: unfinished execution tasks,
    ''' then payments, then documents with debt. Items.Clear runs only here, so the two helper
    ''' methods must be called after it; otherwise their sections would be added below old items.
    ''' </summary>
    Private Sub FillExecutionPlanInfo()
        With lvwActualInfo
            If lvwActualInfo.Columns.Count = 0 Then
                .AddColumn("", "", HorizontalAlignment.Left, 300, True, "")
                .AddColumn("", "", HorizontalAlignment.Left, 250, True, "")
                .AddColumn("", "", HorizontalAlignment.Left, 300, True, "")
            End If
        End With
        lvwActualInfo.Items.Clear()
        '1) Neatlikti darbai (tie pogrupyje kurie neįvykdyti)
        Dim item0 As ListViewItem = lvwActualInfo.Items.Add("Neįvykdytos užduotys")
        ' Section headings get a gray background and the header font but no Tag, so
        ' lvwActualInfo_MouseUp keeps the document menu disabled for them.
        With item0
            .BackColor = Color.LightGray
            .Font = ActualInfoHeaderFont
        End With
        Dim item As ListViewItem
        Dim Row As DataRow
        ' A task counts as unfinished while its FactDateTo is null. Each line shows the task name
        ' with the responsible user's preview, the planned finish date and the description.
        For Each Row In BCObjectUIO.Ds.Tables("ContractExecutionPlans").Select("FactDateTo IS NULL")
            ' The user object is fetched by a key formed from a fixed prefix followed by the row's
            ' UserID.
            item = lvwActualInfo.Items.Add(String.Format("{0} (Atsakingas asmuo: {1})", Row.Item("Name"), BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401" & Row.Item("UserID").ToString(), False).Preview))
            With item
                .SubItems.Add(String.Format("Planuojama įvykdymo data: {0}", CDate(Row.Item("PlanDateTo")).ToShortDateString()))
                .SubItems.Add(Row.Item("Description").ToString())
            End With
        Next
        '2) Apmokėjimai
        FillPaymentPlanInfo()
        ' 3) Dokumentai
        FillDocumentActualInfo()
    End Sub

    ''' <summary>
    ''' Appends the payment section from the class fields dPaymentSum and dFactPaymentSum, with the
    ''' remainder computed as their difference. For example, planned 1200 and paid 450.5 gives
    ''' "750.50". The #0.00 format always shows two decimals and at least one integer digit, so 0.5
    ''' shows as "0.50".
    ''' </summary>
    Private Sub FillPaymentPlanInfo()
        Dim item0 As ListViewItem = lvwActualInfo.Items.Add("Apmokėjimai")
        With item0
            .BackColor = Color.LightGray
            .Font = ActualInfoHeaderFont
        End With
        ' 2.1
        lvwActualInfo.Items.Add(String.Format("Planuojama įmokų suma: {0:#0.00}", dPaymentSum))
        ' 2.2
        lvwActualInfo.Items.Add(String.Format("Padarytų įmokų suma: {0:#0.00}", dFactPaymentSum))
        ' 2.3
        lvwActualInfo.Items.Add(String.Format("Likutis: {0:#0.00}", dPaymentSum - dFactPaymentSum))
    End Sub

    ''' <summary>
    ''' Lists documents that still carry debt, drawn from two sources. The first is the contract's
    ''' own documents, fetched through TradeDocumentsTable. The second is the related documents
    ''' returned by the GetRelatedDocuments property for this contract's OIDR, which is passed in
    ''' single quotes. Only rows with DocumentDebt above zero are shown, and each item's Tag holds
    ''' its row so mnuDocumentInfoShow can open the document by OIDR.
    ''' </summary>
    Private Sub FillDocumentActualInfo()
        Dim item0 As ListViewItem = lvwActualInfo.Items.Add("Dokumentai")
        With item0
            .BackColor = Color.LightGray
            .Font = ActualInfoHeaderFont
        End With
        Dim item As ListViewItem
        Dim dtTradeDocuments As DataTable = TradeDocumentsTable()
        ' TradeDocumentsTable returns Nothing when the lookup reports an error, and then this
        ' source is skipped.
        If dtTradeDocuments IsNot Nothing Then
            For Each Row As DataRow In dtTradeDocuments.Select("DocumentDebt > 0")
                item = lvwActualInfo.Items.Add(Row.Item("Preview").ToString())
                With item
                    .SubItems.Add(String.Format("Suma: {0}; Skola: {1}", BCFunctions.Round(CDec(Row.Item("DocumentSum")), 2), BCFunctions.Round(CDec(Row.Item("DocumentDebt")), 2)))
                    .Tag = Row
                End With
            Next
        End If
        ' Kiti kompanijos dokumentai (ne pagal sutarties sąlygas) sietini su sutartimi
        Dim result As BOResult = BCObjectUIO.Properties("GetRelatedDocuments", String.Format("'{0}'", BCObjectUIO.OIDR))
        For Each Row As DataRow In result.Ds.Tables(0).Select("DocumentDebt > 0")
            item = lvwActualInfo.Items.Add(Row.Item("Preview").ToString())
            With item
                .SubItems.Add(String.Format("Suma: {0}; Skola: {1}", BCFunctions.Round(CDec(Row.Item("DocumentSum")), 2), BCFunctions.Round(CDec(Row.Item("DocumentDebt")), 2)))
                .Tag = Row
            End With
        Next
    End Sub

    Private Sub mnuDocumentInfoShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentInfoShow.Click
        ' The Tag is a row from one of the document queries, and its OIDR column identifies the
        ' object to open.
        BCMainUI.PutBCObjectToDesktop(CStr(CType(lvwActualInfo.SelectedItems(0).Tag, DataRow).Item("OIDR")), False)
    End Sub

    Private Sub lvwActualInfo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwActualInfo.MouseUp
        ' Only document lines carry a Tag, so headings, task lines and payment lines leave the
        ' menu disabled.
        mnuDocumentInfoShow.Enabled = (lvwActualInfo.SelectedItems.Count > 0 AndAlso Not lvwActualInfo.SelectedItems(0).Tag Is Nothing)
    End Sub

    ''' <summary>
    ''' Collects the DocumentID of each non-deleted ContractDocuments row into a comma list with a
    ''' trailing comma, wraps it in single quotes and asks the GetDocumentDetails property for the
    ''' details. For IDs 12 and 15 the argument is '12,15,'; with no rows it is ''. Returns the
    ''' first result table when ErrCode is 0, otherwise Nothing.
    ''' </summary>
    Private Function TradeDocumentsTable() As DataTable
        Dim Row As DataRow
        Dim sb As New StringBuilder
        Dim result As BOResult
        For Each Row In BCObjectUIO.Ds.Tables("ContractDocuments").Rows
            If Row.RowState <> DataRowState.Deleted Then
                sb.Append(Row.Item("DocumentID").ToString())
                sb.Append(",")
            End If
        Next
        result = BCObjectUIO.Properties("GetDocumentDetails", String.Format("'{0}'", sb.ToString))
        If result.ErrCode = 0 Then
            Return result.Ds.Tables(0)
        Else
            Return Nothing
        End If
    End Function

#End Region

#Region "Execution plans"

    ''' <summary>
    ''' Rebuilds the execution plan grid from each non-deleted plan row, with columns for name,
    ''' responsible user, description, planned range and actual range.
    ''' </summary>
    Private Sub FillExecutionPlan()
        Dim item As ListViewItem
        Dim Row As DataRow
        With lvwExecPlan
            If .Columns.Count = 0 Then
                .AddColumn("", "Pavadinimas", HorizontalAlignment.Left, 140, True, "")
                .AddColumn("", "Atsakingas asmuo", HorizontalAlignment.Left, 140, True, "")
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 150, True, "")
                .AddColumn("", "Planas", HorizontalAlignment.Left, 150, True, "")
                .AddColumn("", "Faktas", HorizontalAlignment.Left, 150, True, "")
            End If
        End With
        lvwExecPlan.Items.Clear()
        For Each Row In BCObjectUIO.Ds.Tables("ContractExecutionPlans").Rows
            If Row.RowState <> DataRowState.Deleted Then
                item = lvwExecPlan.Items.Add(Row.Item("Name").ToString)
                item.Tag = Row
                With item.SubItems
                    .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401" & Row.Item("UserID").ToString(), False).Preview)
                    .Add(Row.Item("Description").ToString())
                    .Add(String.Format("{0} - {1}", CDate(Row.Item("PlanDateFrom")).ToShortDateString, Row.Item("PlanDateTo").ToShortDateString))
                    ' If building the actual column throws, for example when FactDateFrom is null
                    ' and its empty text has no first ten characters, the exception is caught. The
                    ' item then keeps only its first four columns and gets no red marking.
                    Try
                        .Add(String.Format("{0} - {1}", Row.Item("FactDateFrom").ToString.Substring(0, 10), Row.Item("FactDateTo").ToString))
                        ' SubItems(3) is the planned range column. It turns red when the planned
                        ' finish falls before the form's start date or after its end date, for
                        ' example a plan ending after dtpDateTo.
                        If Row.Item("PlanDateTo") < dtpDateFrom.DateTimePicker.Value OrElse Row.Item("PlanDateTo") > dtpDateTo.DateTimePicker.Value Then
                            item.SubItems(3).ForeColor = Color.Red
                        End If
                    Catch ex As Exception

                    End Try
                End With
            End If
        Next
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Opens the plan editor for Row, or with Nothing for a new plan, and rebuilds the grid only on
    ''' boolOK.
    ''' </summary>
    Private Sub EditEcecutionPlan(Optional ByVal Row As DataRow = Nothing)
        Dim frm As New frmExecutionPlan
        With frm
            .BCObjectUIO = BCObjectUIO
            .Row = Row
            .ShowDialog()
            If .boolOK Then
                FillExecutionPlan()
            End If
        End With
    End Sub

    Private Sub mnuExecPlanNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExecPlanNew.Click
        EditEcecutionPlan()
    End Sub

    Private Sub mnuExecPlanEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExecPlanEdit.Click
        EditEcecutionPlan(lvwExecPlan.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuExecPlanDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExecPlanDelete.Click
        Dim Row As DataRow
        Row = lvwExecPlan.SelectedItems(0).Tag
        ' Marks the row deleted; FillExecutionPlan skips rows in the Deleted state.
        Row.Delete()
        FillExecutionPlan()
    End Sub

    Private Sub lvwExecPlan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwExecPlan.DoubleClick
        ' Reuses the Edit item's Enabled state as the guard, so a double-click does nothing while
        ' editing is off.
        If mnuExecPlanEdit.Enabled = True Then mnuExecPlanEdit_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "Discount"

    ''' <summary>
    ''' Rebuilds the discount list from non-deleted rows. Each line shows the type preview, looked
    ''' up by a prefixed DiscountTypeID, then the value as stored and the condition text.
    ''' </summary>
    Private Sub FillDiscounts()
        Dim Row As DataRow
        Dim item As ListViewItem
        With lvwDiscount
            If .Columns.Count = 0 Then
                .AddColumn("", "Tipas", HorizontalAlignment.Left, 230, True, "")
                .AddColumn("", "Dydis(%)", HorizontalAlignment.Right, 90, True, "")
                .AddColumn("", "Sąlygų aprašymas", HorizontalAlignment.Left, 450, True, "")
            End If
        End With
        lvwDiscount.Items.Clear()
        For Each Row In BCObjectUIO.Ds.Tables("ContractDiscounts").Rows
            If Row.RowState <> DataRowState.Deleted Then
                item = lvwDiscount.Items.Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001610" & Row.Item("DiscountTypeID").ToString(), False).Preview)
                With item.SubItems
                    .Add(Row.Item("DiscountValue").ToString())
                    .Add(Row.Item("DiscountDescription").ToString())
                End With
                item.Tag = Row
            End If
        Next
        ValidateInput()
    End Sub

    Private Sub EditDiscount(Optional ByVal Row As DataRow = Nothing)
        Dim frm As frmDiscount
        frm = New frmDiscount()
        With frm
            .BCObjectUIO = BCObjectUIO
            .Row = Row
            .ShowDialog()
            If .boolOK = True Then FillDiscounts()
        End With
    End Sub

    Private Sub mnuDiscountNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDiscountNew.Click
        EditDiscount()
    End Sub

    Private Sub mnuDiscountEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDiscountEdit.Click
        EditDiscount(lvwDiscount.SelectedItems(0).Tag)
    End Sub

    Private Sub mnuDiscountDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDiscountDelete.Click
        Dim Row As DataRow
        Row = lvwDiscount.SelectedItems(0).Tag
        Row.Delete()
        FillDiscounts()
    End Sub

    Private Sub lvwDiscount_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDiscount.DoubleClick
        If mnuDiscountEdit.Enabled = True Then mnuDiscountEdit_Click(Nothing, Nothing)
    End Sub

    Private Sub lvwDiscount_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwDiscount.MouseUp
        ' Any selection enables Edit and Delete, since each item FillDiscounts adds carries its
        ' row in the Tag.
        mnuDiscountEdit.Enabled = lvwDiscount.SelectedItems.Count > 0
        mnuDiscountDelete.Enabled = mnuDiscountEdit.Enabled
    End Sub

#End Region

#Region "Goods"

    ''' <summary>
    ''' Rebuilds the goods list from non-deleted GoodPrices rows, looking up each good's object for
    ''' its name, code and image.
    ''' </summary>
    Private Sub FillGoods()
        Dim item As ListViewItem
        Dim Row As DataRow
        With lvwGoods
            If .Columns.Count = 0 Then
                .AddColumn("", "Pavadinimas", HorizontalAlignment.Left, 150, True, "")
                .AddColumn("", "Kodas", HorizontalAlignment.Left, 90, True, "")
                .AddColumn("", "Kaina", HorizontalAlignment.Right, 70, True, "")
                .AddColumn("", "Kainos tipas", HorizontalAlignment.Left, 90, True, "")
                .AddColumn("", "Valiuta", HorizontalAlignment.Left, 60, True, "")
                .AddColumn("", "Įmonė", HorizontalAlignment.Left, 130, True, "")
                .AddColumn("", "Aprašymas", HorizontalAlignment.Left, 220, True, "")
            End If
        End With
        ' The shared image list supplies the Good and Service keys used below.
        Me.lvwGoods.SmallImageList = BCSystem2007.BCMainUI.BCInterface.imlcat
        lvwGoods.Items.Clear()
        For Each Row In BCObjectUIO.Ds.Tables("GoodPrices").Rows
            If Row.RowState <> DataRowState.Deleted Then
                Dim obj As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200" & Row.Item("GoodID").ToString(), False)
                item = lvwGoods.Items.Add(obj.Preview.ToString())
                ' Goods whose WithRest field is true get the Good image; all others get the
                ' Service image.
                If CBool(obj.Fields.Item("WithRest")) Then
                    item.ImageKey = "Good"
                Else
                    item.ImageKey = "Service"
                End If
                ' Code is added before the With block so it lands in the second column, ahead of
                ' the price.
                item.SubItems.Add(obj.Fields.Item("Code").ToString())
                item.Tag = Row
                obj = Nothing
                With item.SubItems
                    ' #0.00## shows two to four decimals: 12.5 becomes "12.50" and 12.34567
                    ' becomes "12.3457".
                    .Add(String.Format("{0:#0.00##}", Row.Item("Price")))
                    .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001611" & Row.Item("GoodPriceTypeID").ToString(), False).Preview)
                    .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002200" & Row.Item("FCurrencyID").ToString(), False).Preview)
                    ' A null FirmID shows a fixed label instead of a firm preview.
                    If Not Row.IsNull("FirmID") Then
                        .Add(BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100" & Row.Item("FirmID").ToString(), False).Preview)
                    Else
                        .Add("Fizinis asmuo")
                    End If
                    .Add(Row.Item("Description").ToString())
                End With
            End If
        Next
        ValidateInput()
    End Sub

    Private Sub EditGoods(Optional ByVal Row As DataRow = Nothing)
        Dim frm As frmGood
        frm = New frmGood()
        With frm
            .BCObjectUIO = BCObjectUIO
            .Row = Row
            ' The editor is handed dtCurrencyList through its dtCurrency property, and the list is
            ' rebuilt only on boolOK.
            .dtCurrency = dtCurrencyList
            .ShowDialog()
            If .boolOK = True Then FillGoods()
        End With
    End Sub

    Private Sub mnuGoodNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGoodNew.Click
        EditGoods()
    End Sub

    Private Sub mnuGoodEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGoodEdit.Click
        EditGoods(lvwGoods.SelectedItems(0).Tag)
    End Sub

    Private Sub lvwGoods_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGoods.DoubleClick
        If mnuGoodEdit.Enabled = True Then mnuGoodEdit_Click(Nothing, Nothing)
    End Sub

    Private Sub lvwGoods_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwGoods.MouseUp
        ' Any selection enables Edit, Delete and To desktop, since FillGoods tags each item it
        ' adds with its row.
        mnuGoodEdit.Enabled = lvwGoods.SelectedItems.Count > 0
        mnuGoodDelete.Enabled = mnuGoodEdit.Enabled
        mnuGoodToDeskTop.Enabled = mnuGoodEdit.Enabled
    End Sub

    Private Sub mnuGoodToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGoodToDeskTop.Click
        ' Side rows store a full OIDR in FOIDR, but goods rows hold only GoodID, so the key is
        ' rebuilt from the same prefix FillGoods uses.
        BCMainUI.PutBCObjectToDesktop("O0000200" & CType(lvwGoods.SelectedItems(0).Tag, DataRow).Item("GoodID").ToString(), False)
    End Sub

    Private Sub mnuGoodDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGoodDelete.Click
        Dim Row As DataRow
        Row = lvwGoods.SelectedItems(0).Tag
        ' Marks the price row deleted; FillGoods skips rows in the Deleted state when it refills.
        Row.Delete()
        FillGoods()
    End Sub

#End Region

End Class
