' Provides the UI object for debt-adjustment documents. It builds the tree-view context menu,
' opens documents on the desktop, numbers new documents, loads a client's debts into the detail
' table and supplies tags for printing. Menu clicks lead to PrepareBCObjectForDesktop, AddNewItem
' or DeleteBCObject, and they rely on GetMenu having stored the clicked node and row first.
' Instances are loaded through GetBCObjectUIOWithErrors, which reads the header and the details
' table declared in PrepareDependedSources. GetAutoNumber and GetParameters both read the group
' object cached by BROperAjustrmentGroup, so the row must hold its group ID before either runs;
' the printing tags then read the header row and the detail rows that prepareDetails fills.
Imports System.Collections.ObjectModel
Imports BCBaseViews
Imports System.Linq
Imports BCSystem2007

''' <summary>
''' Implementing IAsyncGetObjectListParameters lets the list query take its parameters from
''' GetBCObjectListParemeters.
''' </summary>
Public Class BROperDebtAdjustmentUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters


    ''' <summary>
    ''' Row of the node last passed to GetMenu. It is Nothing when that node has no row, which hides
    ''' the desktop and delete items and leaves a new document without a group.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Node last passed to GetMenu; the delete handler acts on it, not on the current selection.
    ''' </summary>
    Private mvarClickedBCNode As BCViews.BCTreeNode


    ''' <summary>
    ''' Returns a successful result with no table; the find handler calls the base-class version
    ''' directly to get real data.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Dim bo As New DalriVan.BOResult
        bo.ErrCode = 0
        Return bo
    End Function

    ''' <summary>
    ''' Only IsNotBrowsable is set; all other parameters keep the defaults of a new BCParameters.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Return New DalriVan.BCParameters With {.IsNotBrowsable = True}
    End Function

#Region " Menu's construction and Processing "

    ''' <summary>
    ''' These items are created once by CreateMenuItems and reused by every GetMenu call; WithEvents
    ''' binds the Click handlers below to them.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem


    ''' <summary>
    ''' Opens the document of the row captured by GetMenu, looked up by its OIDR column. The form
    ''' passed on is whatever PrepareBCObjectForDesktop returns.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim bropK As New BROperDebtAdjustmentView
        bropK = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = bropK})
    End Sub

    ''' <summary>
    ''' Returns Nothing when the user lacks select rights on "CBROperDebtAdjustments" or when no
    ''' object comes back from loading; otherwise a view bound to a freshly read instance.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        If Not BCSystem.BCSecurity.IsSelect("CBROperDebtAdjustments") Then Return Nothing
        Dim BROperDebtAdjustmentView As New BROperDebtAdjustmentView
        ' The empty OType is not read by this class's GetBCObjectUIOWithErrors; the next line
        ' checks for a missing object.
        BROperDebtAdjustmentView.BCObjectUIO = GetBCObjectUIOWithErrors(OIDR, String.Empty).BCObjectUIO
        If BROperDebtAdjustmentView.BCObjectUIO Is Nothing Then Return Nothing
        Return BROperDebtAdjustmentView
    End Function

    ''' <summary>
    ''' Only mnuToDeskTop is tested, so all four items are created together on the first call and
    ''' kept for later menus.
    ''' </summary>
    Private Sub CreateMenuItems()
        If Me.mnuToDeskTop Is Nothing Then
            Me.mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
            Me.mnuNew = New ToolStripMenuItem(My.Resources.BROper_DebtAdjustment_mnu_New)
            Me.mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
            Me.mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        End If
    End Sub

    ''' <summary>
    ''' Inserts items at the top of mnuMain, using mnuOrder as the next position. With a row the
    ''' order is ToDeskTop, separator, New, separator, Find, separator, Delete (positions 0 to 6).
    ''' Without a row it is New, separator, Find (0 to 2). Enabled follows the user's select, insert
    ''' and delete rights.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        ' BCTreeViewNode is typed Object, so Row is resolved late at run time; both values stay
        ' until the next GetMenu call.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim mnuOrder As Integer
        Dim isEmptyRow As Boolean = mvarClickedDataRow Is Nothing
        mnuOrder = 0
        If Not isEmptyRow Then
            mnuMain.Insert(mnuOrder, Me.mnuToDeskTop)
            mnuOrder += 1
            Me.mnuToDeskTop.Enabled = BCSystem.BCSecurity.IsSelect("CBROperDebtAdjustments")
            mnuMain.Insert(mnuOrder, New ToolStripSeparator)
            mnuOrder += 1
        End If
        mnuMain.Insert(mnuOrder, Me.mnuNew)
        mnuOrder += 1
        Me.mnuNew.Enabled = BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustments")
        mnuMain.Insert(mnuOrder, New ToolStripSeparator)
        mnuOrder += 1
        mnuMain.Insert(mnuOrder, Me.mnuFind)
        mnuOrder += 1
        ' Delete is offered only when a row was clicked, so mnuDelete_Click always has a node with
        ' a row to act on.
        If Not isEmptyRow Then
            mnuMain.Insert(mnuOrder, New ToolStripSeparator)
            mnuOrder += 1
            mnuMain.Insert(mnuOrder, Me.mnuDelete)
            mnuOrder += 1
            Me.mnuDelete.Enabled = BCSystem.BCSecurity.IsDelete("CBROperDebtAdjustments")
        End If
        Return mnuMain
    End Function

    ''' <summary>
    ''' Ctrl+F runs the same search as the Find menu item, with the tree view as the sender.
    ''' </summary>
    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control AndAlso e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub

    ''' <summary>
    ''' Shows the find dialog and, on OK, runs the base-class list query with the entered text, then
    ''' refreshes the side view with the returned table. A cancelled dialog or a query error leaves
    ''' the view unchanged.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Using bcFind As New BCViews.BCFind
            bcFind.BCObjectUIO = Me
            bcFind.ShowCheckBoxes = False
            If bcFind.ShowDialog <> Windows.Forms.DialogResult.OK Then Return
            ' The parameters are an empty string, the search text as an N-prefixed literal, and 0.
            ' Single quotes are doubled, so O'Neil is sent as N'O''Neil'.
            Dim BOR As DalriVan.BOResult = MyBase.GetBCObjectList(String.Format("'',N'{0}',0", Replace(bcFind.FindString, "'", "''")))
            If BOR.ErrCode <> 0 Then Return
            Dim sv As Object = sender
            ' From the menu the sender is a ToolStripMenuItem, so the side view is reached late
            ' bound through its owner's source control parent. From ShortcutKeyUp the sender is
            ' used directly when it is a BCSideView.
            If Not TypeOf sender Is BCViews.BCSideView Then sv = sender.Owner.Sourcecontrol.parent
            sv.RefreshNode(Nothing, BOR.Table, bcFind.FindString)
        End Using
    End Sub

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        AddNewItem()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
        ' Deletes the node captured by the last GetMenu call.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

#End Region

    ''' <summary>
    ''' Requests a new object with an empty OIDR, copies the clicked row's group when there is one,
    ''' gives it the object name as Preview and adds it to the desktop.
    ''' </summary>
    Private Sub AddNewItem()
        Dim BROperDebtAdjustmentView As New BROperDebtAdjustmentView
        Dim BROperDebtAdjustments As BROperDebtAdjustmentUIO
        BROperDebtAdjustments = GetBCObject(String.Empty, False)
        ' The new document takes the group of the clicked row, when a row was clicked, and the
        ' numbering and account settings come from that group.
        If mvarClickedDataRow IsNot Nothing Then
            BROperDebtAdjustments.Row("BROperDebtAdjustmentGroupID") = mvarClickedDataRow("BROperDebtAdjustmentGroupID")
        End If
        BROperDebtAdjustmentView.BCObjectUIO = BROperDebtAdjustments
        BROperDebtAdjustments.Preview = My.Resources.BROper_DebtAdjustment_obj_Name
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = BROperDebtAdjustmentView})

    End Sub

#Region " BCDocument interface implementation "

#Region " Document Serial Number and Number functions"
    ''' <summary>
    ''' Last number given out by GetAutoNumber: set from the server value when mIncrease is 0, then
    ''' raised by 1 on each call with a nonzero mIncrease.
    ''' </summary>
    Private mLocalIncrease As Long = 0
    Private Const conDelimiter As String = "_"
    ''' <summary>
    ''' Column names shared by the header and detail rows; "Date" is also the sort key for the
    ''' detail rows used in printing.
    ''' </summary>
    Private Const conAN_KEY_DATE As String = "Date"
    Private Const conAN_KEY_USERPREFIX As String = "UserPrefix"
    Private Const conAN_KEY_AUTONUMBER As String = "AutoNumber"
    Private Const conAN_KEY_PREFIX As String = "Prefix"
    ''' <summary>
    ''' Looks up the group object with "O0202500" followed by the row's group ID on first access.
    ''' Once a non-Nothing value is cached, a later change of the row's group does not reload it.
    ''' </summary>
    Public ReadOnly Property BROperAjustrmentGroup As BROperDebtAdjustmentGroupUIO
        Get
            If _BROperAjustrmentGroup Is Nothing Then _
            _BROperAjustrmentGroup = BCMainUI.GetObjectUIO("O0202500" & Row("BROperDebtAdjustmentGroupID"))
            Return _BROperAjustrmentGroup
        End Get
    End Property
    Dim _BROperAjustrmentGroup As BROperDebtAdjustmentGroupUIO


    ''' <summary>
    ''' Builds the formatted number from the group's mask and a counter, writes both to the row and
    ''' returns the text. An empty string means no group, no mask, no user settings row, a failed
    ''' query or no result rows, and in those cases the row is left unchanged.
    ''' </summary>
    Public Function GetAutoNumber(Optional ByVal mIncrease As Integer = 0) As String

        If BROperAjustrmentGroup Is Nothing Then Return String.Empty
        If _BROperAjustrmentGroup.Fields("ANMask").ToString.Length = 0 OrElse BCSystem.BCSettings.UserSettings.Row Is Nothing Then Return String.Empty

        Dim UserPrefix As String
        Dim AutoNumber As Long

        'Call UserSettings proc
        Dim _userSettings As DataRow = BCSystem.BCSettings.UserSettings.Row
        Dim UserID As Long = _userSettings("ID")
        UserPrefix = _userSettings("UserPref").ToString
        _userSettings = Nothing

        'Call DocumentAutoNumber proc
        Dim docFields As DataRow = Fields
        ' The parameter string is "groupID,userID", for example "12,5". The first returned row
        ' must have an AutoNumber column.
        BCObjectErrorResult = Properties("GetAutoNumber", String.Format("{0},{1}", docFields("BROperDebtAdjustmentGroupID"), UserID))
        If BCObjectErrorResult.ErrCode <> 0 Then
            Return String.Empty
        End If

        Dim m_AutoNumber As DataRowCollection = BCObjectErrorResult.Rows
        docFields = Nothing

        If m_AutoNumber.Count = 0 Then
            Return String.Empty
        End If

        Dim rSettings As DataRow = m_AutoNumber(0)

        ' For example, a server value of 41 with mIncrease 0 gives 41 and sets mLocalIncrease to
        ' 41. Later calls with mIncrease 1 give 42, then 43, ignoring the server value even though
        ' the query still runs.
        If mIncrease = 0 Then
            AutoNumber = rSettings(conAN_KEY_AUTONUMBER)
            mLocalIncrease = AutoNumber
        Else
            mLocalIncrease += 1
            AutoNumber = mLocalIncrease
        End If
        rSettings = Nothing
        'Return Number
        Dim mNumber As String = String.Empty
        Dim docSettings As DataRow = _BROperAjustrmentGroup.Row
        ' The mask is split on underscores, and each piece yields one segment. Segments are joined
        ' with hyphens, so a three-piece mask gives "x-y-z".
        Dim mask As Object = Split(docSettings("ANMask"), "_")
        For i As Integer = 0 To UBound(mask)
            If mNumber.Length > 0 Then mNumber += "-"
            ' Each segment gets the counter, the group's prefix, template and date format, the
            ' document date and the user settings row and prefix.
            mNumber = mNumber & BCFunctions.GetAutoNumberValue(mask(i), AutoNumber, docSettings("ANPrefix").ToString, Row(conAN_KEY_DATE), BCSettings.UserSettings.Row, UserPrefix, docSettings("ANTemplate").ToString, docSettings("ANDateFormat").ToString)
        Next
        ' Both the numeric counter and the formatted text are stored on the header row.
        Row(conAN_KEY_AUTONUMBER) = AutoNumber
        Row("Number") = mNumber
        Return mNumber
    End Function

#End Region

#Region " Preparing lists of documents "

    'public List of debs-credits
    Public Function GetDetailList() As DalriVan.BOResult
        ' Runs the debt journal query with the date, account lists and client built by
        ' GetParameters; it needs the group and its account settings table to be loaded.
        Return Properties("DO0200500_GetDebtCoordinationJournal", GetParameters())
    End Function


    'private paramz for procedure above
    Private Function GetParameters() As String


        ' In the group's account settings, rows with IsDebt 1 give the debit list and rows with
        ' IsDebt 0 give the credit list. Rows with any other value are in neither list.
        Dim tableG As DataTable = BROperAjustrmentGroup.Ds.Tables("BROperDebtAdjustmentGroupAccountSettings")
        ' Accounts are joined with commas, for example rows A1 and A2 give "A1,A2"; with no
        ' matching rows the list is empty.
        Dim strAcDebt As String = String.Join(",", tableG.Rows.Cast(Of Object)().Select(Function(r) DirectCast(r, DataRow)).Where(Function(r) r("IsDebt") = 1).Select(Function(r) CStr(r("Account"))).ToArray)
        Dim strAcCred As String = String.Join(",", tableG.Rows.Cast(Of Object)().Select(Function(r) DirectCast(r, DataRow)).Where(Function(r) r("IsDebt") = 0).Select(Function(r) CStr(r("Account"))).ToArray)


        Dim mProperties As String
        ' There are four quoted values in this order: the document date as a universal SQL date
        ' string, the credit accounts, the debit accounts, then the client OIDR. Quotes are
        ' doubled inside each value.
        mProperties = String.Format("'{0}','{1}','{2}','{3}'", DalriVan.Extensions.ToUniversalSQLDateString(CDate(Row(conAN_KEY_DATE)), ""), strAcCred.Replace("'", "''"),
                                    strAcDebt.Replace("'", "''"), Row("ClientOIDR").ToString.Replace("'", "''"))
        Return mProperties

    End Function


    'prepare details to save
    Public Function prepareDetails() As DalriVan.BOResult
        ' The query result is returned either way, but the detail rows are replaced only when
        ' ErrCode is 0.
        Dim bor As DalriVan.BOResult = GetDetailList()
        If bor.ErrCode <> 0 Then Return bor
        MergeDetails(bor.Table)
        Return bor
    End Function


    ''' <summary>
    ''' Replaces the detail table's contents with one row per journal row, linked to this header's
    ''' ID.
    ''' </summary>
    Private Sub MergeDetails(ByVal newDebts As DataTable)


        Dim DetailH As DataTable = Ds.Tables("BROperDebtAdjustmentDetails")
        Dim deleteCND As DataRow
        Dim newItem As DataRow
        Dim newDebtsRows As DataRow

        ' Select() takes a snapshot array, so deleting inside the loop does not disturb
        ' enumeration. Rows added since the last accept are removed, and others are marked Deleted
        ' for the next save.
        For Each deleteCND In DetailH.Select()
            deleteCND.Delete()
        Next

        For Each newDebtsRows In newDebts.Select()

            ' Rows.Add with no values adds a row with column defaults, which the lines below fill
            ' in.
            newItem = DetailH.Rows.Add()

            newItem("IsDocumentExist") = 1

            newItem("BROperDebtAdjustmentID") = Row("ID")

            ' FOIDR is used when it is longer than 8 characters; otherwise the row's OIDR is used.
            ' An empty FOIDR therefore falls back to OIDR.
            If newDebtsRows("FOIDR").ToString.Length > 8 Then
                newItem("DocumentOIDR") = newDebtsRows("FOIDR")
            Else
                newItem("DocumentOIDR") = newDebtsRows("OIDR")
            End If

            ' A blank or whitespace-only number is shown as "???".
            If newDebtsRows("Number").ToString.Trim.Length = 0 Then
                newItem("DocumentName") = "???"
            Else
                newItem("DocumentName") = newDebtsRows("Number")
            End If

            newItem(conAN_KEY_DATE) = newDebtsRows("DateD")

            newItem("CurrencyCodeD") = newDebtsRows("CurrCodeD").ToString

            ' Debt stays 0 when CurrCodeD is null, even if CurrSumD holds a value; OwnDebt works
            ' the same way with CurrCodeC.
            newItem("Debt") = 0
            If Not newDebtsRows.IsNull("CurrCodeD") Then newItem("Debt") = newDebtsRows("CurrSumD")
            newItem("CurrencyCodeC") = newDebtsRows("CurrCodeC").ToString
            newItem("OwnDebt") = 0
            If Not newDebtsRows.IsNull("CurrCodeC") Then newItem("OwnDebt") = newDebtsRows("CurrSumC")

            ' Base-currency amounts are copied as they are, with no null check.
            newItem("DebtBaseCurrency") = newDebtsRows("DebtD")
            newItem("OwnDebtBaseCurrency") = newDebtsRows("DebtC")

        Next

    End Sub

#End Region

    ''' <summary>
    ''' Every row gets the same icon key; the Row argument is not read.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim BCIcons As New DalriVan.BCIcons
        With BCIcons
            .EIcon = ""
            .Icon = "O0202600"
        End With
        Return BCIcons
    End Function

    ''' <summary>
    ''' Builds a new instance that shares this OID and reads it; an empty OIDR falls back to the
    ''' OID. A read error is returned as the result, and a row with a null or negative ID is treated
    ''' as new and gets today's date and AutoNumber 0.
    ''' </summary>
    Public Overrides Function GetBCObjectUIOWithErrors(ByVal OIDR As String, ByVal OType As String, Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BCObjectUIOResult
        Dim cliDebtCor As New BROperDebtAdjustmentUIO
        With cliDebtCor
            .OID = OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = OID
            End If
        End With
        Dim bo As DalriVan.BOResult = cliDebtCor.Read(boolWithoutDependedSources)

        If bo.ErrCode <> 0 Then
            Return New DalriVan.BCObjectUIOResult(bo)
        End If
        If cliDebtCor.Row IsNot Nothing AndAlso _
        (cliDebtCor.Row.IsNull("ID") OrElse cliDebtCor.Row("ID") < 0) Then
            cliDebtCor.Row(conAN_KEY_DATE) = Today
            cliDebtCor.Row(conAN_KEY_AUTONUMBER) = 0
        End If
        Return New DalriVan.BCObjectUIOResult(cliDebtCor)
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Return GetBCObjectUIOWithErrors(OIDR, boolWithoutDependedSources).BCObjectUIO
    End Function

    ''' <summary>
    ''' When the flag is True, the base read runs with False and without the details source.
    ''' Otherwise the details source list is built once, cached, and passed to the base read.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim result As DalriVan.BOResult = MyBase.Read(colDependedSources)
        If result.ErrCode <> 0 Then
            Return result
        End If

        Return result
    End Function

    ''' <summary>
    ''' Built on the first full Read and reused by later reads of this instance.
    ''' </summary>
    Dim colDependedSources As Collection(Of DalriVan.BCSource)


    Private Function PrepareDependedSources() As ObjectModel.Collection(Of DalriVan.BCSource)
        Dim cllGetMany As New ObjectModel.Collection(Of DalriVan.BCSource)
        With cllGetMany
            ' Details link to the header through BROperDebtAdjustmentID to ID, and are loaded by
            ' the named procedure with the OIDR.
            .Add(New DalriVan.BCSource With {.Table = "BROperDebtAdjustmentDetails", .ParentTable = "BROperDebtAdjustments", .PrimaryKey = "ID", .ForeignKey = "BROperDebtAdjustmentID", .AutoincremetCreateConstraint = True, .StProcedure = "GetBROperDebtAdjustmentDetails OIDR", .NotCreateRelation = True})
        End With
        Return cllGetMany
    End Function

    ''' <summary>
    ''' Uses the overload with Fields; that overload gives the same icon whatever the row.
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function

#Region " Printing "

    Dim _PrintableDocumentTags As BCSystem2007.documentTags
    ''' <summary>
    ''' Base tags are fetched on the first call and cached. When only descriptions are wanted and
    ''' plain tag "O1000100" is already present, the cache is returned as is; otherwise the plain
    ''' and table tags are added again on each call.
    ''' </summary>
    Public Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            If _PrintableDocumentTags Is Nothing Then
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If

            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("O1000100") Then
                Return _PrintableDocumentTags
            End If
            Call AddPlaneTags()
            Call AddTableTags(IsOnlyDescription)

            Return _PrintableDocumentTags
        End Get
    End Property

    ''' <summary>
    ''' Header tags use the "O1000100" key and are bound to the header Row. The number tag uses
    ''' TagColumnConverter_Number and the totals use TagColumnConverter_Total.
    ''' </summary>
    Private Sub AddPlaneTags()

        Dim FO0200500Tags As New Collection(Of BCSystem2007.documentTag)
        With FO0200500Tags
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentNumber, .FieldName = "Number", .Converter = AddressOf TagColumnConverter_Number})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentDate, .FieldName = conAN_KEY_DATE, .Format = "d"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentAddresseeAddress, .FieldName = "ClientAddress"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentAddresseeKodas, .FieldName = "ClientCode"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentAddresseeName, .FieldName = "ClientName"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentAddresseePhone, .FieldName = "ClientPhone"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentAddresseeEmail, .FieldName = "ClientEmail"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentAddresseeFax, .FieldName = "ClientFax"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentTotalD, .FieldName = "TotalD", .Converter = AddressOf TagColumnConverter_Total})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.BROper_DebtAdjustment_printingTag_DocumentTotalC, .FieldName = "TotalC", .Converter = AddressOf TagColumnConverter_Total})
        End With

        _PrintableDocumentTags.AddPlainTags(New BCSystem2007.documentPlainTags With {.Key = "O1000100", .Description = My.Resources.BROper_DebtAdjustment_obj_Name, .plainTags = FO0200500Tags, .plainTagsRow = Row})

    End Sub
    Private Sub AddTableTags(ByVal IsOnlyDescription As Boolean)
        Call addTableDebts(IsOnlyDescription)
        Call addTablesTotalsByCurrencies(IsOnlyDescription)
    End Sub
    ''' <summary>
    ''' Detail rows are sorted by ID, and the array is left as Nothing when only descriptions are
    ''' needed.
    ''' </summary>
    Private Sub addTableDebts(ByVal IsOnlyDescription As Boolean)
        Dim TableDebtsTags As New Collection(Of BCSystem2007.documentTag)
        With TableDebtsTags
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Number, .FieldName = "DocumentName"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Date, .FieldName = conAN_KEY_DATE, .Format = "d"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Debt, .FieldName = "DebtBaseCurrency", .Converter = AddressOf TagColumnConverter_NumberToString})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_Debt, .FieldName = "OwnDebtBaseCurrency", .Converter = AddressOf TagColumnConverter_NumberToString})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_DebtWithCurrency, .FieldName = "Debt", .Converter = AddressOf TagColumnConverter_NumberToStringWithCurrency})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_DebtWithCurrency, .FieldName = "OwnDebt", .Converter = AddressOf TagColumnConverter_NumberToStringWithCurrency})

        End With

        Dim arrRows As DataRow() = Nothing
        If Not IsOnlyDescription Then
            arrRows = Ds.Tables("BROperDebtAdjustmentDetails").Select(String.Empty, "ID")
        End If

        ' The table key is the resource name wrapped in braces, for example "Debts" becomes
        ' "{Debts}".
        _PrintableDocumentTags.AddTableTags(New BCSystem2007.documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Name), .tableRowTags = TableDebtsTags, .tableRows = arrRows, .ds = Nothing})
    End Sub
    ''' <summary>
    ''' TotalD sums DebtBaseCurrency and any other field name sums OwnDebtBaseCurrency, over current
    ''' (not deleted) detail rows. For example, 10.5 and 2 give "12.50".
    ''' </summary>
    Public Function TagColumnConverter_Total(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        Dim arrRows As DataRow() = Me.Ds.Tables("BROperDebtAdjustmentDetails").Select(String.Empty, conAN_KEY_DATE)
        If FieldName = "TotalD" Then
            Return (From r As DataRow In arrRows Select CDec(r("DebtBaseCurrency"))).Sum.ToString("#0.00")
        Else
            Return (From r As DataRow In arrRows Select CDec(r("OwnDebtBaseCurrency"))).Sum.ToString("#0.00")
        End If
    End Function

    Public Function TagColumnConverter_NumberToString(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' A null or zero amount prints as an empty cell.
        If Row.IsNull(FieldName) OrElse Row(FieldName) = 0 Then Return String.Empty
        Return Row(FieldName).ToString
    End Function
    Public Function TagColumnConverter_NumberToStringWithCurrency(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        If Row.IsNull(FieldName) OrElse Row(FieldName) = 0 Then Return String.Empty
        ' Debt takes its code from CurrencyCodeD and OwnDebt from CurrencyCodeC, so 100 with "EUR"
        ' gives "100 EUR". Trim drops the trailing space when the code is empty.
        Return String.Format("{0} {1}", Row(FieldName).ToString, Row(DalriVan.Extensions.iifBC(FieldName = "Debt", "CurrencyCodeD", "CurrencyCodeC"))).Trim
    End Function

    Public Function TagColumnConverter_Number(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' The printed number is the Serija column followed by the Number column.
        Return String.Concat(Row("Serija"), Row("Number"))
    End Function

    ''' <summary>
    ''' The first row holds the base-currency totals. The Debt and OwnDebt columns list one currency
    ''' sum per row, and the row count is the larger group count, at least 1. For example, debts in
    ''' EUR and USD with own debt only in EUR give 2 rows: row 0 has base totals plus EUR for both,
    ''' row 1 has only USD debt.
    ''' </summary>
    Private Sub addTablesTotalsByCurrencies(ByVal IsOnlyDescription As Boolean)
        Dim tableDetailsRows As DataRow() = Nothing
        If Not IsOnlyDescription Then
            Dim tableTotalsByCurrencies As DataTable = createTableTotalCurrency()
            Dim arrRows As DataRow() = Ds.Tables("BROperDebtAdjustmentDetails").Select(String.Empty, conAN_KEY_DATE)
            ' The amounts are grouped by currency code, and an empty code forms its own group.
            ' Groups whose sum is 0 or less are dropped, and each kept group's text is the sum
            ' followed by the code.
            Dim debtCurrencyGroups = (From r In arrRows Group By CurrencyCode = r("CurrencyCodeD").ToString Into Group Select CurrencyCode, Sum = (From r In Group Select CDec(r("Debt"))).Sum, Debt = (From r In Group Select CDec(r("Debt"))).Sum.ToString & " " & CurrencyCode).Where(Function(c) c.Sum > 0).ToArray
            Dim ownDebtCurrencyGroups = (From r In arrRows Group By CurrencyCode = r("CurrencyCodeC").ToString Into Group Select CurrencyCode, Sum = (From r In Group Select CDec(r("OwnDebt"))).Sum, OwnDebt = (From r In Group Select CDec(r("OwnDebt"))).Sum.ToString & " " & CurrencyCode).Where(Function(c) c.Sum > 0).ToArray
            Dim rowCount As Int32 = 1
            If rowCount < debtCurrencyGroups.Length Then rowCount = debtCurrencyGroups.Length
            If rowCount < ownDebtCurrencyGroups.Length Then rowCount = ownDebtCurrencyGroups.Length
            For i As Integer = 0 To rowCount - 1
                Dim totalRow As DataRow = tableTotalsByCurrencies.Rows.Add()
                If i = 0 Then
                    totalRow("DebtBaseCurrency") = (From r In arrRows Select CDec(r("DebtBaseCurrency"))).Sum.ToString("#0.00")
                    totalRow("OwnDebtBaseCurrency") = (From r In arrRows Select CDec(r("OwnDebtBaseCurrency"))).Sum.ToString("#0.00")
                End If
                If debtCurrencyGroups.Length > i Then totalRow("Debt") = debtCurrencyGroups(i).Debt
                If ownDebtCurrencyGroups.Length > i Then totalRow("OwnDebt") = ownDebtCurrencyGroups(i).OwnDebt

            Next
            tableDetailsRows = tableTotalsByCurrencies.Select()
        End If

        addCurrencyTableTag(My.Resources.BROper_DebtAdjustment_printingTag_TableTotalByCurrency, tableDetailsRows)
    End Sub

    ''' <summary>
    ''' The columns have no converters because createTableTotalCurrency rows already hold formatted
    ''' strings.
    ''' </summary>
    Private Sub addCurrencyTableTag(ByVal TableName As String, ByVal arrRows As DataRow())
        Dim tableDetailsTags As New Collection(Of BCSystem2007.documentTag)
        With tableDetailsTags

            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Debt, .FieldName = "DebtBaseCurrency"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_Debt, .FieldName = "OwnDebtBaseCurrency"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_DebtWithCurrency, .FieldName = "Debt"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.BROper_DebtAdjustment_printingTag_TableDebts_Column_Own_DebtWithCurrency, .FieldName = "OwnDebt"})

        End With

        _PrintableDocumentTags.AddTableTags(New BCSystem2007.documentTableTags With {.Key = String.Format("{{{0}}}", TableName), .tableRowTags = tableDetailsTags, .tableRows = arrRows, .ds = Nothing})
    End Sub
    ''' <summary>
    ''' All columns are strings because the totals are stored already formatted, with currency codes
    ''' appended.
    ''' </summary>
    Private Function createTableTotalCurrency() As DataTable
        Dim tableData As New DataTable
        tableData.Columns.Add("Debt", GetType(String))
        tableData.Columns.Add("DebtBaseCurrency", GetType(String))
        tableData.Columns.Add("OwnDebt", GetType(String))
        tableData.Columns.Add("OwnDebtBaseCurrency", GetType(String))
        Return tableData
    End Function
#End Region
#End Region
End Class
