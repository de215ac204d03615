' Handles contract records as a BCObjectUIO: it builds the tree context menu and its handlers,
' loads a contract together with its dependent tables, fills defaults and auto numbers for new
' contracts, and exposes printable document tags. GetMenu stores the clicked node and row in
' fields that the click handlers read later, so GetMenu must run before any menu handler. New
' contracts start from GetBCObject, get a type and number through GetAutoNumber, and are shown in
' a ContractView raised to the desktop. PrintableDocumentTags caches its tag set and fills
' rowCustomer and rowExecutor before AddPlaneTags captures them as converter parameters.
Imports BCSystem2007
Imports DalriVan.BOResult
Imports BCSystem2007.BCObjectUIO
Imports DalriVan.BOID
Imports DalriVan
Imports Microsoft.VisualBasic.Collection
Imports BCViews

''' <summary>
''' Implementing IAsyncGetObjectListParameters lets callers get the list parameter string separately
''' from the list fetch itself.
''' </summary>
Public Class ContractUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters


    ''' <summary>
    ''' Reshapes Params through GetBCObjectListParemeters before the base fetch, so the synchronous
    ''' path and the interface path build the same string.
    ''' </summary>
    Public Overrides Function GetBCObjectList(Params As String, Optional DataRow As DataRow = Nothing) As BOResult
        Params = GetBCObjectListParemeters(Params, DataRow).Params
        Return MyBase.GetBCObjectList(Params, DataRow)
    End Function

    Public Function GetBCObjectListParemeters(Params As String, Optional DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        ' With no row (the tree root), Params pass through unchanged. With a row whose OType is
        ' GROUP and whose Settings is 5, an input of X becomes 'X','GROUP','5'.
        If DataRow IsNot Nothing Then
            Params = String.Format("'{0}','{1}','{2}'", Params, DataRow("OType"), DataRow("Settings"))
        End If
        Return New BCParameters With {.Params = Params}
    End Function


#Region "Menu Support"
    ''' <summary>
    ''' The menu items are created once, on the first GetMenu call, and reused on each later call.
    ''' WithEvents is what lets the Handles clauses below bind to them.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewContract As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuSettings As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    ''' <summary>
    ''' These hold the node and row last passed to GetMenu. Every click handler reads them, so they
    ''' describe whatever was right-clicked most recently.
    ''' </summary>
    Private mvarClickedBCNode As BCTreeNode
    Private mvarClickedDataRow As DataRow

    Private Sub CreateMenuItems()
        ' All five items are created together, so checking only the first one is enough to know
        ' the set already exists.
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.Resources.con_mnuToDeskTop)
        mnuNewContract = New System.Windows.Forms.ToolStripMenuItem(conNewContract)
        mnuFind = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuSettings = New System.Windows.Forms.ToolStripMenuItem("Nustatymai")
        mnuDelete = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    ''' <summary>
    ''' Inserts the contract items at positions 0, 1, 2 and onward, so they appear ahead of whatever
    ''' mnuMain already held. The root (no row) and group rows get New, Find, a separator and
    ''' Settings. Any other row gets Desktop, New, a separator, Find, a separator and Delete. The
    ''' Enabled flags come from the CContracts permission object, except Settings, which has its own
    ''' permission key.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim MenuCount = 0
        Dim blnGroupMode As Boolean

        Dim blnIsRoot As Boolean
        Dim BCPermission = BCSecurity.CheckPermission("CContracts")
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        ' BCTreeViewNode is typed Object, so .Row is resolved late-bound at run time. A root node
        ' yields Nothing here, which is what marks root mode below.
        mvarClickedDataRow = BCTreeViewNode.Row

        blnIsRoot = (mvarClickedDataRow Is Nothing)
        ' The If(...,1,0)=1 form only yields a Boolean. Because the OType is upper-cased first,
        ' both Group and GROUP count as group mode.
        blnGroupMode = If(mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow("OType").ToString().ToUpper() = "GROUP", 1, 0) = 1

        MenuCount = 0
        If blnIsRoot OrElse blnGroupMode Then
            mnuMain.Insert(MenuCount, mnuNewContract)
            MenuCount += 1
            mnuNewContract.Enabled = BCPermission.InsertPermission

            mnuMain.Insert(MenuCount, mnuFind)
            MenuCount += 1

            ' A new separator is created on every call, while the menu items themselves are
            ' reused.
            mnuMain.Insert(MenuCount, New ToolStripSeparator())
            MenuCount += 1

            mnuMain.Insert(MenuCount, mnuSettings)
            MenuCount += 1
            ' Settings is gated by a separate permission key rather than by the CContracts
            ' permission object.
            mnuSettings.Enabled = BCSecurity.IsPermission("CContractSettings", "")
        Else
            mnuMain.Insert(MenuCount, mnuToDeskTop)
            MenuCount += 1
            mnuToDeskTop.Enabled = BCPermission.SelectPermission

            mnuMain.Insert(MenuCount, mnuNewContract)
            MenuCount += 1
            mnuNewContract.Enabled = BCPermission.InsertPermission

            mnuMain.Insert(MenuCount, New ToolStripSeparator())
            MenuCount += 1

            mnuMain.Insert(MenuCount, mnuFind)
            MenuCount += 1

            mnuMain.Insert(MenuCount, New ToolStripSeparator())
            MenuCount += 1

            mnuMain.Insert(MenuCount, mnuDelete)
            MenuCount += 1
            mnuDelete.Enabled = BCPermission.DeletePermission
        End If
        Return mnuMain
    End Function

    ''' <summary>
    ''' Opens the contract identified by the stored row's OIDR column. This relies on GetMenu having
    ''' stored a non-root row, which is the only case where this item is inserted.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(sender As Object, e As EventArgs) Handles mnuToDeskTop.Click
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {
                                                .Form = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))})
    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        ' Passes the stored tree node with True as the query flag to the base delete overload.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' Fetches a UIO by a fixed key and gives it a fixed OIDR and Preview. It is then wrapped in a
    ''' ContractSettingsView and raised to the desktop with the same OIDR, Preview and icon key.
    ''' </summary>
    Private Sub mnuSettings_Click(sender As Object, e As EventArgs) Handles mnuSettings.Click
        Dim Settings = CType(BCMainUI.GetObjectUIO("O3010100", True), BCObjectUIO)
        Settings.OIDR = "ContractSettingsView"
        Settings.Preview = "Nustatymai"
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {
                                                .Form = New ContractSettingsView With {
                                                        .BCObjectUIO = Settings
                                                      },
                                                .OIDR = "ContractSettingsView",
                                                .Preview = "Nustatymai",
                                                .IconKey = "O3010100"
                                                  })
    End Sub

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+F in the tree runs the same handler as the Find menu item, passing the tree view
        ' itself as the sender.
        If e.Control AndAlso e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub

    ''' <summary>
    ''' On OK, the search text goes into the fourth quoted parameter, with single quotes doubled:
    ''' O'Neil becomes O''Neil inside the literal. MyBase.GetBCObjectList is called directly so the
    ''' override above does not reshape these parameters. Any error code leaves silently, without
    ''' refreshing anything.
    ''' </summary>
    Private Sub mnuFind_Click(sender As Object, e As EventArgs) Handles mnuFind.Click
        Dim Find As New BCFind
        With Find
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If Not .PressOk Then Exit Sub
            Dim Result = MyBase.GetBCObjectList(String.Format("'','','','{0}'", Replace(.FindString, "'", "''")))
            If Result.ErrCode <> DalriVan.BOResult.BOFindError.OK Then
                Exit Sub
            End If
            Dim objOriginator As Object = sender
            ' Jeigu ieškome iš TREE.
            If TypeOf sender IsNot BCSideView Then objOriginator = sender.Owner.Sourcecontrol.parent
            ' The found table and the search string are handed to the originating view, which does
            ' the refresh itself.
            objOriginator.RefreshNode(Nothing, Result.Ds.Tables(0), .FindString)
        End With
    End Sub

    Private Sub mnuNewContract_Click(sender As Object, e As EventArgs) Handles mnuNewContract.Click
        ' A row whose OType equals conPlainTags has Settings used directly as the contract type
        ' id. Otherwise, the root or a Settings value of three characters or fewer gives type 0,
        ' which means no preset type. Any longer Settings drops its first three characters, so
        ' xyz7 gives type 7.
        If mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow("OType") = conPlainTags Then
            AddNewItem(mvarClickedDataRow("Settings"), conNewContract)
        Else
            If mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow("Settings").ToString().Length <= 3 Then
                AddNewItem(0, conNewContract)
            Else
                AddNewItem(mvarClickedDataRow("Settings").ToString().Substring(3), conNewContract)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds a fresh ContractUIO sharing this OID. An empty OIDR falls back to the OID itself,
    ''' which carries no record id, and Save later appends the id.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim result As ContractUIO
        result = New ContractUIO With {.OID = MyBase.OID}
        If OIDR.Length > 0 Then
            result.OIDR = OIDR
        Else
            result.OIDR = MyBase.OID
        End If
        result.Read(boolWithoutDependedSources)
        ' Returns Nothing when a specific record was requested (OIDR longer than 8) but no fields
        ' were read.
        If (result.OIDR.Length > 8 AndAlso result.Fields Is Nothing) Then Return Nothing
        ' A null ID marks a record that does not exist yet. It gets today's dates, empty texts,
        ' zero State and Fine, and the company's base currency before it is returned.
        If result.Row.IsNull("ID") Then
            With result.Row
                .Item("ContractDate") = Date.Today
                .Item("DateFrom") = Date.Today
                .Item("ContractNumber") = String.Empty
                .Item("ContractObject") = String.Empty
                .Item("State") = 0
                .Item("Fine") = 0
                .Item("CurrencyID") = BCSettings.ApplicationSettings.MyCompanyInfo("BaseCurrencyID")
            End With
            result.Preview = conNewContract
        End If
        Return result
    End Function

#Region "Bank info"
    ''' <summary>
    ''' Built on the first full Read and reused by every later Read on this instance.
    ''' </summary>
    Private colDependedSources As Microsoft.VisualBasic.Collection
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        ' Passing False to the base Read means only the main record is read, with no dependent
        ' tables.
        If boolWithoutDependedSources Then Return MyBase.Read(False)

        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
        Dim Result = MyBase.Read(colDependedSources)
        Return Result
    End Function

    Private Const conNewContract = "Nauja sutartis"
    ''' <summary>
    ''' BCSource is declared without New and its fields are set directly, so each Add stores a copy
    ''' of its current state. Fields that are not reassigned carry over to later entries:
    ''' NotCreateRelation stays True from the first entry on, and ParentTable and the keys stay set
    ''' from ContractPaymentPlans onward.
    ''' </summary>
    Private Function PrepareDependedSources() As Microsoft.VisualBasic.Collection
        Dim result As Microsoft.VisualBasic.Collection = New Microsoft.VisualBasic.Collection
        Dim Source As DalriVan.BCSource
        ' The first two sources set no ParentTable, so no parent relation is configured for them.
        Source.Table = "ContractSides"
        Source.StProcedure = "GetContractSides OIDR"
        Source.NotCreateRelation = True
        result.Add(Source)
        Source.Table = "ContractExecutionPlans"
        Source.StProcedure = "GetContractExecutionPlan OIDR"
        Source.NotCreateRelation = True
        result.Add(Source)
        Source.Table = "ContractPaymentPlans"
        Source.StProcedure = "GetContractPaymentPlan OIDR"
        ' From this entry on, each table is tied to Contracts through GUID as the parent key and
        ' ContractGUID as the child key.
        Source.ParentTable = "Contracts"
        Source.PrimaryKey = "GUID"
        Source.ForeignKey = "ContractGUID"
        result.Add(Source)

        Source.Table = "ContractDiscounts"
        Source.StProcedure = "GetContractDiscounts OIDR"
        Source.ParentTable = "Contracts"
        Source.PrimaryKey = "GUID"
        Source.ForeignKey = "ContractGUID"
        result.Add(Source)

        Source.Table = "GoodPrices"
        Source.StProcedure = "GetContractGoodPrices OIDR"
        Source.ParentTable = "Contracts"
        Source.PrimaryKey = "GUID"
        Source.ForeignKey = "ContractGUID"
        result.Add(Source)

        Source.Table = "ContractDocuments"
        Source.StProcedure = "GetContractDocuments OIDR"
        Source.ParentTable = "Contracts"
        Source.PrimaryKey = "GUID"
        Source.ForeignKey = "ContractGUID"
        result.Add(Source)

        Source.Table = "TextDocuments"
        Source.StProcedure = "GetContractContents OIDR"
        Source.ParentTable = "Contracts"
        Source.PrimaryKey = "GUID"
        Source.ForeignKey = "ContractGUID"
        result.Add(Source)

        ' ContractStatuses is the table that TagColumnConverter_Date and
        ' TagColumnConverter_Comments read later. It is loaded only by a full Read.
        Source.Table = "ContractStatuses"
        Source.StProcedure = "GetContractStatus OIDR"
        Source.ParentTable = "Contracts"
        Source.PrimaryKey = "GUID"
        Source.ForeignKey = "ContractGUID"
        result.Add(Source)

        Source.Table = "ContractImages"
        Source.StProcedure = "GetContractImages OIDR"
        Source.ParentTable = "Contracts"
        Source.PrimaryKey = "GUID"
        Source.ForeignKey = "ContractGUID"
        result.Add(Source)

        Return result
    End Function

    ''' <summary>
    ''' The ds1 argument is not forwarded; the base Save always receives Nothing. On success, OIDR
    ''' is rebuilt as OID followed by the saved ID, so OID A and ID 42 give A42, and Preview becomes
    ''' the contract number.
    ''' </summary>
    Public Overrides Function Save(Optional ByVal ds1 As DataSet = Nothing) As DalriVan.BOResult
        Dim blnNew As Boolean = (OIDR.Length = 8)
        Dim Result As DalriVan.BOResult
        Result = MyBase.Save(Nothing)
        If Result.ErrCode = 0 Then
            OIDR = OID & Fields("ID").ToString()
            Preview = Fields("ContractNumber").ToString()
        End If
        Return Result
    End Function

    Public Overrides Function DeleteBCObject(Optional boolQuery As Boolean = True) As BOResult
        ' Ar leidimas ištrinti sutartį.
        If BCSecurity.IsDelete("CContracts", "") Then Return MyBase.DeleteBCObject(Row, boolQuery)
        ' When permission is missing, the base delete is never called, and the caller gets a fresh
        ' result whose ErrCode is BadPermission.
        Dim result As DalriVan.BOResult = New DalriVan.BOResult
        result.ErrCode = DalriVan.BOResult.BOFindError.BadPermission
        Return result
    End Function
#End Region

    Public Overrides Function GetIconKey() As BCIcons
        ' Delegates with this record's fields to another overload, so the icon follows the
        ' record's own type.
        Return GetIconKey(MyBase.Fields)
    End Function

    Public Overrides Function GetIconKey(OType As String) As BCIcons
        ' The match ignores case. Group types get the base icon for an empty type, and every other
        ' type gets one fixed icon key with an empty EIcon.
        Select Case OType.ToUpper()
            Case "GROUP"
                Return MyBase.GetIconKey(String.Empty)
            Case Else
                Dim result As BCIcons = New BCIcons
                result.EIcon = String.Empty
                result.Icon = "O3010100"
                Return result
        End Select
    End Function

    Public Overrides Function GetIconKey(Row As DataRow) As BCIcons
        Return GetIconKey(Row("OType").ToString())
    End Function

    ''' <summary>
    ''' Gets a blank contract through the one-argument GetBCObject. With a type id above 0, it sets
    ''' the type and generates a number. With 0, both fields are left as GetBCObject initialised
    ''' them. Form is typed Object, so the BCObjectUIO assignment is late-bound.
    ''' </summary>
    Private Sub AddNewItem(ContractTypeId As Integer, Preview As String)
        Dim BCObjectUIO As ContractUIO
        BCObjectUIO = CType(GetBCObject(String.Empty), ContractUIO)
        Dim Form As Object = New ContractView
        With BCObjectUIO.Fields
            If ContractTypeId > 0 Then
                BCObjectUIO.Row("ContractTypeID") = ContractTypeId
                BCObjectUIO.Row("ContractNumber") = GetAutoNumber(ContractTypeId, BCObjectUIO.Row, 0)
            End If
        End With
        BCObjectUIO.Preview = Preview
        Form.BCObjectUIO = BCObjectUIO
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me,
                                                New BCMainUI.BCDeskTopEventArgs With {.Form = Form})
    End Sub

    ''' <summary>
    ''' Separates the parts of a contract type's ANMask. Each part is converted on its own in
    ''' GetAutoNumber.
    ''' </summary>
    Private Const conDelimiter = "_"
    ''' <summary>
    ''' The last number GetAutoNumber handed out. A call with mIncrease 0 reseeds it from the server
    ''' value, and a non-zero call increments it. If the server returns 100, a 0 call yields 100,
    ''' then two non-zero calls yield 101 and 102.
    ''' </summary>
    Private mLocalIncrease As Long = 0


    Public Overrides Function PrepareBCObjectForDesktop(BCObjectUIO As BCObjectUIO) As Object
        ' Returning Nothing here means no form is created for a missing object.
        If BCObjectUIO Is Nothing Then Return Nothing
        Dim Form = New ContractView With {.BCObjectUIO = BCObjectUIO}
        Return Form
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(OIDR As String) As Object
        ' A # in the OIDR marks a request to create a new contract with preset parts; anything
        ' else loads an existing record.
        If OIDR.Contains("#") Then
            Return PrepareBCObjectForDesktop(PrepareBCObjectForDesktopNewContract(OIDR))
        Else
            Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
        End If
    End Function
    ''' <summary>
    ''' The parts split on # are: first, the OIDR given to GetBCObject; second, the contract type
    ''' id; third, a party OIDR. Because OIDR is ByRef, the caller's variable is overwritten with
    ''' the first part.
    ''' </summary>
    Private Function PrepareBCObjectForDesktopNewContract(ByRef OIDR As String) As BCObjectUIO
        'O3010201§7£0£1398260#1,O0000200O00002000000381.O3010201£28
        Dim OIDRs() = OIDR.Split("#"c)
        OIDR = OIDRs(0)
        Dim ContractUIO As ContractUIO = CType(GetBCObject(OIDR), ContractUIO)
        If OIDRs IsNot Nothing Then
            If OIDRs.Length > 1 Then
                ' The type id is written before GetAutoNumber runs, because the number is
                ' generated from the type stored on the row.
                ContractUIO.Row("ContractTypeID") = OIDRs(1)
                ContractUIO.Row("ContractNumber") = GetAutoNumber(ContractUIO.Row("ContractTypeID"), ContractUIO.Row, 0)
            End If
            If OIDRs.Length > 2 Then
                ' Only a third part longer than 8 characters adds sides. Sign 1 holds the given
                ' party with a placeholder Responsible, and Sign -1 holds the own company with the
                ' current user's full name. PrepareSide later reads Sign 1 as the customer and
                ' Sign -1 as the executor.
                If OIDRs(2).Length > 8 Then
                    Dim tblContractSides = ContractUIO.Ds.Tables("ContractSides")
                    With tblContractSides.Rows.Add()
                        .Item("ContractGUID") = ContractUIO.Row("GUID")
                        .Item("Sign") = 1
                        .Item("FOIDR") = OIDRs(2)
                        .Item("Responsible") = "??"
                    End With
                    With tblContractSides.Rows.Add()
                        .Item("ContractGUID") = ContractUIO.Row("GUID")
                        .Item("Sign") = -1
                        .Item("FOIDR") = BCSettings.ApplicationSettings.MyCompanyInfo("OIDR")
                        .Item("Responsible") = BCSettings.UserSettings.FullName
                    End With
                End If
            End If
        End If
        Return ContractUIO
    End Function

    ''' <summary>
    ''' Shows a contract type picker, optionally positioned against the given control. Reading
    ''' SelectedItem inside Using returns it before the dialog is disposed. Nothing selected gives
    ''' whatever the dialog holds as its selection.
    ''' </summary>
    Public Function SelectContractType(Optional ControlToAjusting As Control = Nothing) As DataRow
        Using Select1 = New BCSelect
            Select1.BCObjectUIO = MainUI.GetObjectUI("O3010201")
            If ControlToAjusting IsNot Nothing Then
                Select1.ControlToAdjusting = ControlToAjusting
                Select1.Adjusting = 5
            End If
            ' The handler is attached only for the dialog's lifetime and removed right after
            ' ShowDialog returns.
            AddHandler Select1.BCTreeViewNodeClick, AddressOf SelectContractType_BCTreeNodeClick
            Select1.ShowDialog()
            RemoveHandler Select1.BCTreeViewNodeClick, AddressOf SelectContractType_BCTreeNodeClick
            Return Select1.SelectedItem
        End Using
    End Function
    Private Shared Sub SelectContractType_BCTreeNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Cancelling clicks on group rows leaves only concrete types selectable. The comparison
        ' here is exact-case, unlike the upper-cased check in GetMenu.
        e.Cancel = (e.Row("OType").ToString() = "Group")
    End Sub

    ''' <summary>
    ''' Returns an empty string when the type has no ANMask, when there is no user row, or when the
    ''' server returns no rows. Otherwise, each mask part split on conDelimiter is converted by
    ''' GetAutoNumberValue, and the results are joined with hyphens, so a two-part mask gives
    ''' first-second. As a side effect, the passed row receives AutoNumber and ANGroupBy.
    ''' </summary>
    Public Function GetAutoNumber(ContractTypeID As Integer, ByVal Fields As DataRow, Optional mIncrease As Integer = 0) As String
        Dim ContractType As BCObjectUIO
        Dim Count As Integer
        Dim ANMask As Object
        Dim AutoNum As Long
        Dim userID As Long
        Dim userPref As String
        Dim AutoNumberRows As DataRowCollection
        Dim Result = ""
        ContractType = BCMainUI.GetObjectUIOtemp("O3010201" & ContractTypeID.ToString, False)
        ' This check runs before any server query, so types without a mask cost only the type
        ' lookup.
        If ContractType.Fields("ANMask").ToString.Length = 0 OrElse BCSystem.BCSettings.UserSettings.Row Is Nothing Then Return ""
        With BCSystem.BCSettings.UserSettings.Row
            userID = .Item("ID")
            userPref = .Item("UserPref").ToString
        End With
        ' With type 7 and user 3, the parameter string is 7,'','<today's short date>',3. The date
        ' text follows the current culture's short date format.
        AutoNumberRows = Properties("GetAutoNumber", $"{ContractTypeID},'','{Now.ToShortDateString()}',{userID}").Ds.Tables(0).Rows
        If AutoNumberRows.Count = 0 Then Return ""
        With AutoNumberRows(0)
            ' Only zero versus non-zero matters here; the size of mIncrease is never used.
            If mIncrease = 0 Then
                AutoNum = .Item("AutoNumber")
                mLocalIncrease = AutoNum
            Else
                mLocalIncrease = mLocalIncrease + 1
                AutoNum = mLocalIncrease
            End If
        End With
        With ContractType.Fields
            ANMask = Split(.Item("ANMask"), conDelimiter)
            For Count = 0 To UBound(ANMask)
                If Result.Length > 0 Then Result = Result & "-"
                Result = Result & GetAutoNumberValue(ANMask(Count), AutoNum, .Item("ANPrefix"), Today, BCSettings.UserSettings.Row, userPref, .Item("ANTemplate"), .Item("ANDateFormat").ToString)
            Next
        End With
        ' Storing the raw counter and the grouping key on the row keeps them next to the formatted
        ' number when the record is saved.
        With Fields
            .Item("AutoNumber") = AutoNum
            .Item("ANGroupBy") = ContractType.Fields("ANGroupBy")
        End With
        Return Result
    End Function

    ''' <summary>
    ''' Shared by all instances and loaded once on success. On failure it stays Nothing after the
    ''' error is shown, so the next call retries the query.
    ''' </summary>
    Protected Shared _ContractStatusTypes As DataTable = Nothing
    Public Shared Function GetContractStatusTypes() As DataTable
        If _ContractStatusTypes IsNot Nothing Then Return _ContractStatusTypes
        Dim Result = MainUI.GetObjectUI("O3010100").Properties("GetContractStatusTypes", "NONE")
        If Result.ErrCode <> BOFindError.OK Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If
        _ContractStatusTypes = Result.Table
        Return _ContractStatusTypes
    End Function

    ''' <summary>
    ''' Serves both as the key of the plain tag set and as the OType value checked in
    ''' mnuNewContract_Click.
    ''' </summary>
    Private Const conPlainTags = "Contract"
    Private _PrintableDocumentTags As BCSystem2007.documentTags
    ''' <summary>
    ''' The base tags are fetched once per instance, using the IsOnlyDescription value of that first
    ''' call. A description-only request returns the cache as soon as the contract tags are present.
    ''' Otherwise the contract tags are added again, and for value requests the sides are rebuilt
    ''' first.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            If _PrintableDocumentTags Is Nothing Then _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags(conPlainTags) Then Return _PrintableDocumentTags

            ' This must precede AddPlaneTags, because each side tag captures rowCustomer or
            ' rowExecutor when it is constructed. In description-only mode these may still be
            ' Nothing, which TagColumnConverter_Side turns into empty text.
            If Not IsOnlyDescription Then PrepareContractSides()
            AddPlaneTags()
            AddTableTags()
            Return _PrintableDocumentTags
        End Get
    End Property

    ''' <summary>
    ''' Filled by PrepareContractSides and passed by AddPlaneTags as ConverterParams for the
    ''' customer and executor tags respectively.
    ''' </summary>
    Private rowCustomer As DataRow
    Private rowExecutor As DataRow
    Private Sub PrepareContractSides()
        rowCustomer = PrepareSide(1)
        rowExecutor = PrepareSide(-1)
    End Sub
    ''' <summary>
    ''' Uses the first ContractSides row with the given sign and returns Nothing if there is no such
    ''' row or the party object cannot be loaded. For a firm, the full-info row's table is renamed
    ''' Firms, which is how TagColumnConverter_Side picks the firm field mapping. Both branches add
    ''' four text columns for the bank and responsible values.
    ''' </summary>
    Private Function PrepareSide(SideSign As Integer) As DataRow
        Dim result As DataRow = Nothing
        Dim ContractSide As DataRow = Ds.Tables("ContractSides").Select($"sign={SideSign}").FirstOrDefault
        If ContractSide Is Nothing Then Return result
        Dim FirmOrPersOIDR As String = ContractSide("FOIDR")
        Dim FirmOrPers As BCObjectUIO = BCMainUI.GetObjectUIOtemp(FirmOrPersOIDR, False)
        If FirmOrPers Is Nothing Then Return result

        If FirmOrPersOIDR.StartsWith("O0000100") Then
            Dim FullInfoResult = FirmOrPers.Properties("GetFullInfo", FirmOrPers.OIDR)
            If FullInfoResult.ErrCode <> 0 Then Return result
            result = FullInfoResult.Row
            result.Table.TableName = "Firms"
            With result.Table
                .Columns.Add("AccountNumber", System.Type.GetType("System.String"))
                .Columns.Add("BankCode", System.Type.GetType("System.String"))
                .Columns.Add("BankName", System.Type.GetType("System.String"))
                .Columns.Add("Responsible", System.Type.GetType("System.String"))
            End With
            Dim AccountResult = FirmOrPers.Properties("GetAccounts", FirmOrPers.OIDR)
            ' The first account row fills the bank fields, and a row flagged MainAccountFlag=1, if
            ' present, overwrites them. Firm accounts use a Number column.
            If AccountResult.ErrCode = 0 AndAlso AccountResult.Row IsNot Nothing Then
                result("AccountNumber") = AccountResult.Row("Number").ToString
                result("BankCode") = AccountResult.Row("Code").ToString
                result("BankName") = AccountResult.Row("BankName").ToString
                Dim rowAccount = AccountResult.Table.Select("MainAccountFlag=1").FirstOrDefault
                If rowAccount IsNot Nothing Then
                    result("AccountNumber") = rowAccount("Number").ToString
                    result("BankCode") = rowAccount("Code").ToString
                    result("BankName") = rowAccount("BankName").ToString
                End If
            End If
            ' A ResponsibleOIDR longer than 8 characters supplies the responsible person's preview
            ' text. If that stays empty, the side row's own Responsible text is used instead.
            If ContractSide("ResponsibleOIDR").ToString.Length > 8 Then
                Dim objOIDR = BCMainUI.GetObjectUIOtemp(ContractSide("ResponsibleOIDR"), False)
                If objOIDR IsNot Nothing Then result("Responsible") = objOIDR.Preview
            End If
            If result("Responsible").ToString.Length = 0 Then
                result("Responsible") = ContractSide("Responsible")
            End If
        Else
            ' Any non-firm party uses the object's own row directly. Its account column is named
            ' AccountNumber rather than Number.
            result = FirmOrPers.Row
            With result.Table
                .Columns.Add("AccountNumber", System.Type.GetType("System.String"))
                .Columns.Add("BankCode", System.Type.GetType("System.String"))
                .Columns.Add("BankName", System.Type.GetType("System.String"))
                .Columns.Add("Responsible", System.Type.GetType("System.String"))
            End With
            result("Responsible") = ContractSide("Responsible")
            Dim PersBankResult = FirmOrPers.Properties("GetAccounts", FirmOrPers.OIDR)
            ' When the accounts lookup fails or returns no row, the party is returned with
            ' Responsible set and empty bank fields.
            If Not PersBankResult.ErrCode = 0 OrElse PersBankResult.Row Is Nothing Then Return result
            result("AccountNumber") = PersBankResult.Row("AccountNumber").ToString
            result("BankCode") = PersBankResult.Row("Code").ToString
            result("BankName") = PersBankResult.Row("BankName").ToString
            Dim rowAccount = PersBankResult.Table.Select("MainAccountFlag=1").FirstOrDefault
            If rowAccount IsNot Nothing Then
                result("AccountNumber") = rowAccount("AccountNumber").ToString
                result("BankCode") = rowAccount("Code").ToString
                result("BankName") = rowAccount("BankName").ToString
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Builds the flat contract tag list, registered under conPlainTags. Each tag either reads a
    ''' field directly with an optional format or calls a converter with ConverterParams. Format d
    ''' is the short date and D the long date. The pattern 0.00### keeps two to five decimals, so
    ''' 12.5 prints as 12.50 and 1.234567 as 1.23457.
    ''' </summary>
    Private Sub AddPlaneTags()
        ' The side tags copy the current rowCustomer and rowExecutor references at this point.
        ' Rows built later by PrepareContractSides reach the tags only when this list is rebuilt.
        Dim Tags = New Collections.ObjectModel.Collection(Of documentTag) From {
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractNumber,
                                .FieldName = "ContractNumber"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractDate,
                                .FieldName = "DateFrom",
                                .Format = "d"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractDateInWords,
                                .FieldName = "DateFrom",
                                .Format = "D"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractValidFrom,
                                .FieldName = "DateFrom",
                                .Format = "d"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractValidFromInWords,
                                .FieldName = "DateFrom",
                                .Format = "D"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractValidTo,
                                .FieldName = "DateTo",
                                .Format = "d"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractSum,
                                .FieldName = "ContractSum",
                                .Format = "0.00###"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractFine,
                                .FieldName = "Fine",
                                .Format = "0.00###"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractVAT,
                                .FieldName = "VATSum"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractTotalSum,
                                .FieldName = "TotalSum",
                                .Converter = AddressOf TagColumnConverter_TotalSum
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractTotalSumInWords,
                                .FieldName = "TotalSumInWord",
                                .Converter = AddressOf TagColumnConverter_TotalSumInWord
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractSubject,
                                .FieldName = "ContractObject"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractManager,
                                .FieldName = "ContractManagerName",
                                .Converter = AddressOf TagColumnConverter_ContractManager
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractManagerTitle,
                                .FieldName = "ContractManagerTitle",
                                .Converter = AddressOf TagColumnConverter_ContractManager
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractProjectDate,
                                .FieldName = "ProjectDate",
                                .Converter = AddressOf TagColumnConverter_Date,
                                .ConverterParams = "d"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractProjectDateInWords,
                                .FieldName = "ProjectDateInWords",
                                .Converter = AddressOf TagColumnConverter_Date,
                                .ConverterParams = "D"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractSignDate,
                                .FieldName = "SignDate",
                                .Converter = AddressOf TagColumnConverter_Date,
                                .ConverterParams = "d"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractSignDateInWords,
                                .FieldName = "SignDateInWords",
                                .Converter = AddressOf TagColumnConverter_Date,
                                .ConverterParams = "D"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractCancelDate,
                                .FieldName = "CancelDate",
                                .Converter = AddressOf TagColumnConverter_Date,
                                .ConverterParams = "d"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractCancelDateInWords,
                                .FieldName = "CancelDateInWords",
                                .Converter = AddressOf TagColumnConverter_Date,
                                .ConverterParams = "D"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractProjectComments,
                                .FieldName = "ProjectComments",
                                .Converter = AddressOf TagColumnConverter_Comments,
                                .ConverterParams = "ProjectComments"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractSignComments,
                                .FieldName = "SignComments",
                                .Converter = AddressOf TagColumnConverter_Comments,
                                .ConverterParams = "SignComments"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ContractCancelComments,
                                .FieldName = "CancelComments",
                                .Converter = AddressOf TagColumnConverter_Comments,
                                .ConverterParams = "CancelComments"
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_Customer,
                                .FieldName = "CustomerOriginalName",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerCode,
                                .FieldName = "CustomerOriginalCode",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerVATCode,
                                .FieldName = "CustomerVATCode",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerAddress,
                                .FieldName = "CustomerAddress",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerIndex,
                                .FieldName = "CustomerPostCode",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerPhone,
                                .FieldName = "CustomerTel",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerEMail,
                                .FieldName = "CustomerEmail",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerManager,
                                .FieldName = "CustomerManager",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerBankName,
                                .FieldName = "CustomerBankName",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerBankCode,
                                .FieldName = "CustomerBankCode",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_CustomerBankAccount,
                                .FieldName = "CustomerAccountNumber",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowCustomer
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_Executor,
                                .FieldName = "ExecutorOriginalName",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorCode,
                                .FieldName = "ExecutorOriginalCode",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorVATCode,
                                .FieldName = "ExecutorVATCode",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorAddress,
                                .FieldName = "ExecutorAddress",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorPhone,
                                .FieldName = "ExecutorTel",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorEMail,
                                .FieldName = "ExecutoreEmail",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorManager,
                                .FieldName = "ExecutorManager",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorBankName,
                                .FieldName = "ExecutorBankName",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorBankCode,
                                .FieldName = "ExecutorBankCode",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            },
                            New documentTag With {
                                .Description = My.Resources.conTAG_Contract_ExecutorBankAccount,
                                .FieldName = "ExecutorAccountNumber",
                                .Converter = AddressOf TagColumnConverter_Side,
                                .ConverterParams = rowExecutor
                            }
                        }
        ' Row becomes the source row for tags that read a field directly, such as ContractNumber
        ' and DateFrom.
        _PrintableDocumentTags.AddPlainTags(New documentPlainTags() With {
                                                .Key = conPlainTags,
                                                .Description = "Sutartys",
                                                .plainTags = Tags,
                                                .plainTagsRow = Row
                                                })
    End Sub
    Private Sub AddTableTags()
    End Sub

    Public Function TagColumnConverter_TotalSum(FieldName As String, Params As Object, Row As DataRow, ds As DataSet) As String
        ' Adds the two late-bound row values and formats the sum with #0.00, so 100 and 21 give
        ' 121.00 and 0.5 gives 0.50.
        Return $"{Row("ContractSum") + Row("VATSum"):#0.00}"
    End Function
    Public Function TagColumnConverter_TotalSumInWord(FieldName As String, Params As Object, Row As DataRow, ds As DataSet) As String
        ' Passes the same sum, rounded to two decimals, together with the base currency and True,
        ' to the SumByWords property, and returns its BCProperty text.
        Return BCMainUI.Properties("SumByWords",
                              {CDec(Row("ContractSum") + Row("VATSum")).RoundDecimal(2),
                               BCSystem.BCSettings.ApplicationSettings.BaseCurrency,
                               True}).BCProperty
    End Function
    ''' <summary>
    ''' The field name's prefix chooses the status: Project gives 0, Sign gives 1, Cancel gives 2,
    ''' and anything else 0. The first matching ContractStatuses row in this object's Ds is used,
    ''' not the ds argument. No matching row gives empty text, and otherwise its Date is formatted
    ''' with the tag's d or D parameter.
    ''' </summary>
    Public Function TagColumnConverter_Date(FieldName As String, DateFormat As Object, Row As DataRow, ds As DataSet) As String
        Dim StatusID = 0
        If FieldName.StartsWith("Project") Then
            StatusID = 0
        ElseIf FieldName.StartsWith("Sign") Then
            StatusID = 1
        ElseIf FieldName.StartsWith("Cancel") Then
            StatusID = 2
        End If
        Dim StatusRow = Me.Ds.Tables("ContractStatuses").Select($"StatusID={StatusID}").FirstOrDefault
        If StatusRow Is Nothing Then Return String.Empty
        Return CDate(StatusRow("Date")).ToShortDate().ToDateString(DateFormat, "HH:mm:ss")
    End Function
    ''' <summary>
    ''' Uses the same prefix-to-status mapping as TagColumnConverter_Date, but returns the status
    ''' row's Comment. A missing status gives empty text.
    ''' </summary>
    Public Function TagColumnConverter_Comments(FieldName As String, Params As Object, Row As DataRow, ds As DataSet) As String
        Dim StatusID = 0
        If FieldName.StartsWith("Project") Then
            StatusID = 0
        ElseIf FieldName.StartsWith("Sign") Then
            StatusID = 1
        ElseIf FieldName.StartsWith("Cancel") Then
            StatusID = 2
        End If
        Dim StatusRow = Me.Ds.Tables("ContractStatuses").Select($"StatusID={StatusID}").FirstOrDefault
        If StatusRow Is Nothing Then Return String.Empty
        Return StatusRow("Comment").ToString()
    End Function
    Public Function TagColumnConverter_ContractManager(FieldName As String, Params As Object, Row As DataRow, ds As DataSet) As String
        ' Both values come from the current user's settings rather than from the contract row, so
        ' they reflect whoever prints the document.
        If FieldName = "ContractManagerName" Then
            Return BCSystem.BCSettings.UserSettings.FullName
        Else
            Return BCSystem.BCSettings.UserSettings.Title
        End If
    End Function
    ''' <summary>
    ''' Params is the row from PrepareSide, and Nothing gives empty text. The EndsWith checks run in
    ''' order and the first match wins. For a firm, the address joins the non-empty Street,
    ''' NameRegion and NameCountry with commas, so Street 1, an empty region and Country give Street
    ''' 1, Country.
    ''' </summary>
    Public Function TagColumnConverter_Side(FieldName As String, Params As Object, Row As DataRow, ds As DataSet) As String
        If Params Is Nothing Then Return String.Empty
        Dim rowFirmOrPers As DataRow = Params
        If rowFirmOrPers.Table.TableName = "Firms" Then
            If FieldName.EndsWith("OriginalName") Then Return rowFirmOrPers("Name").ToString
            If FieldName.EndsWith("OriginalCode") Then Return rowFirmOrPers("Code").ToString
            If FieldName.EndsWith("VATCode") Then Return rowFirmOrPers("VATCode").ToString
            If FieldName.EndsWith("Address") Then
                Dim Address As String = rowFirmOrPers("Street").ToString
                If rowFirmOrPers("NameRegion").ToString.Length > 0 Then
                    If Address.Length > 0 Then Address += ", "
                    Address += rowFirmOrPers("NameRegion").ToString
                End If
                If rowFirmOrPers("NameCountry").ToString.Length > 0 Then
                    If Address.Length > 0 Then Address += ", "
                    Address += rowFirmOrPers("NameCountry").ToString
                End If
                Return Address
            End If
            If FieldName.EndsWith("PostCode") Then Return rowFirmOrPers("PostCode").ToString
            If FieldName.EndsWith("Tel") Then Return rowFirmOrPers("Tel").ToString
            If FieldName.EndsWith("Email") Then Return rowFirmOrPers("Email").ToString
            ' A firm row without the added account columns returns empty text for every bank and
            ' manager field.
            If Not rowFirmOrPers.Table.Columns.Contains("AccountNumber") Then Return String.Empty
            If FieldName.EndsWith("AccountNumber") Then Return rowFirmOrPers("AccountNumber").ToString
            If FieldName.EndsWith("BankCode") Then Return rowFirmOrPers("BankCode").ToString
            If FieldName.EndsWith("BankName") Then Return rowFirmOrPers("BankName").ToString
            If FieldName.EndsWith("Manager") Then Return rowFirmOrPers("Responsible").ToString
            Return String.Empty
        Else
            ' For a person, the address matches only names ending in CustomerAddress, so
            ' ExecutorAddress and either PostCode fall through to empty. ExecutoreEmail still ends
            ' with Email and maps normally.
            If FieldName.EndsWith("OriginalName") Then Return rowFirmOrPers("Preview").ToString
            If FieldName.EndsWith("VATCode") Then Return rowFirmOrPers("VATCode").ToString
            If FieldName.EndsWith("OriginalCode") Then Return rowFirmOrPers("persCode").ToString
            If FieldName.EndsWith("CustomerAddress") Then Return rowFirmOrPers("Address").ToString()
            If FieldName.EndsWith("Tel") Then Return rowFirmOrPers("Telephone").ToString
            If FieldName.EndsWith("Email") Then Return rowFirmOrPers("Email").ToString
            If FieldName.EndsWith("AccountNumber") Then Return rowFirmOrPers("AccountNumber").ToString
            If FieldName.EndsWith("BankCode") Then Return rowFirmOrPers("BankCode").ToString
            If FieldName.EndsWith("BankName") Then Return rowFirmOrPers("BankName").ToString
            If FieldName.EndsWith("Manager") Then Return rowFirmOrPers("Responsible").ToString
            Return String.Empty
        End If
    End Function

End Class
