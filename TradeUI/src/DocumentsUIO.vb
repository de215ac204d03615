' Trade documents are shown in the tree, opened on the desktop and derived from one another here.
' GetMenu builds the context menu from the clicked node's group permissions and stores that node
' and its row, and the click handlers read them back, so GetMenu must run before any handler. New
' documents are built through a chain of CreateNewDocument overloads: OIDRs are resolved into UI
' objects, and every path ends in the four-object overload, which copies header fields and runs
' TradeDocumentInicialization. AddDocumentItem fills detail rows with defaults, and
' AdditionalAddressee_Add keeps one addressee entry per FOIDR.
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Partial Public Class DocumentsUIO
    Inherits BCObjectUIO
    Implements DalriVan.ITradeDocument
#Region "Definition documents"

    Private ViewMode As BCSystem2007.ViewMode.typeViewMode
    Private ParPreview As String

    ''' <summary>
    ''' Written by GetMenu from the right-clicked tree node and read by the click handlers, so a
    ''' handler always acts on the node last passed to GetMenu, not on the current selection.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    Private Const conGroup As String = "Group"
    Private Const conGroupViewMode As String = "ViewMode"
    Private Const conLikeViewMode As String = "*ViewMode*"

#End Region

    ''' <summary>
    ''' Created once by CreateMenuItems and reused on every GetMenu call; being WithEvents, they are
    ''' wired to the Click handlers below.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewDocument As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    Private tblDocumentProperties As DataTable
    Private mDocumentGroupUIO As BCObjectUIO
    Private colAccessedProperyCash As Hashtable
    Private tblDocumentGroupProperties As DataTable
    Protected Friend boolNewBROper As Boolean
    Private mvarBROperGroup As BCObjectUIO
    Private mvarBROper As BookkeepUI.BROperUIO
    Private mvarTemplatesView As DataView
    Protected Friend _tblBRTemplates As DataTable
    Private Const conDelimiter As String = "_"
    Private _documentCurrencyCode As String
    Private mvarPrintableDocumentList As Collection
    Protected Friend _tblTotalVATs As DataTable
    Private _PrintableDocumentTags As BCSystem2007.documentTags
    Private sumFormat As String
    Private _tblAllSums As DataTable
    Private _rowClient As DataRow
    Private _tblDocumentProperties As DataTable
    Private _rowDocumentInfo As DataRow
    Private _totalSum As Decimal
    Private _tblPutchases As DataTable

    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult
    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
    End Function
    'Darbas su kontekstiniu meniu

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' The desktop form is built from the clicked row's OIDR and OType columns through the
        ' two-argument PrepareBCObjectForDesktop.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"), mvarClickedDataRow("OType"))})
    End Sub

    Private Sub CreateMenuItems()
        ' Guard so the items and their event wiring are made only on the first call; later calls
        ' insert the same instances again.
        If mnuToDeskTop Is Nothing = False Then
            Exit Sub
        End If
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewDocument = New ToolStripMenuItem(My.Resources.con_mnu_NewDocument)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()

        ' The node is late-bound (Object), so its Row member is resolved at run time.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row

        ' A node without a row gets only Find and Preview, and permissions are looked up only when
        ' a row exists, so GroupPermission stays Nothing on that path and is never read there.
        Dim isRowNull As Boolean = mvarClickedDataRow Is Nothing
        Dim GroupPermission As BCSecurity.BCPermission = Nothing
        If Not isRowNull Then
            ' The permission key is the fixed prefix joined to the row's Settings value, e.g.
            ' Settings "12" gives "CDocumentGroupLock12".
            GroupPermission = BCSecurity.CheckPermission("CDocumentGroupLock" & mvarClickedDataRow("Settings"))
        End If

        ' MenuIndex is the insert position, so the new items go ahead of whatever mnuMain already
        ' holds; with a row the seven entries (three separators included) take positions 0 to 6.
        Dim MenuIndex As Integer = 0

        If isRowNull Then
            mnuMain.Insert(MenuIndex, mnuFind)
            MenuIndex += 1
            mnuMain.Insert(MenuIndex, mnuPreview)
            MenuIndex += 1
        Else
            mnuMain.Insert(MenuIndex, mnuToDeskTop)
            MenuIndex += 1
            mnuToDeskTop.Enabled = GroupPermission.SelectPermission

            mnuMain.Insert(MenuIndex, New ToolStripSeparator)
            MenuIndex += 1

            mnuMain.Insert(MenuIndex, mnuNewDocument)
            MenuIndex += 1
            mnuNewDocument.Enabled = GroupPermission.InsertPermission

            mnuMain.Insert(MenuIndex, New ToolStripSeparator)
            MenuIndex += 1

            mnuMain.Insert(MenuIndex, mnuFind)
            MenuIndex += 1

            mnuMain.Insert(MenuIndex, New ToolStripSeparator)
            MenuIndex += 1

            mnuMain.Insert(MenuIndex, mnuDelete)
            MenuIndex += 1
            mnuDelete.Enabled = GroupPermission.DeletePermission
        End If

        Return mnuMain
    End Function

    'Prototype vynimui

    Public Overrides Function Methods(ByVal PropertyName As String) As DalriVan.BOResult
        ' Both sides are upper-cased, so the name matches in any case; for any other name the
        ' function ends without Return and yields Nothing.
        If PropertyName.ToUpper = "TradeDocumentInicialization".ToUpper Then
            Return TradeDocumentInicialization()
        End If
    End Function

    Private Sub mnuNewDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewDocument.Click
        ' The clicked document is loaded again by its OIDR, so its DocumentTypeCode, RestoringSign
        ' and DocumentGroupID come from the loaded object rather than from the tree row.
        Dim currentDocument As BCObjectUIO = BCMainUI.GetObjectUIO(mvarClickedDataRow("OIDR"))
        ' A fresh form with an empty OIDR is requested; e.g. DocumentTypeCode "SALE" with
        ' RestoringSign 0 asks for "R_PURCHASE", and with RestoringSign 1 for "SALE".
        Dim obj As Object = BCMainUI.GetObjectUIOtemp("O1000100", False).PrepareBCObjectForDesktop(String.Empty, GetDocumentType(currentDocument.Row("DocumentTypeCode"), currentDocument.Row("RestoringSign")))
        ' The group is set before TradeDocumentInicialization so the new document is initialized
        ' in the clicked document's group.
        obj.BCObjectUIO.Row("DocumentGroupID") = currentDocument.Row("DocumentGroupID")

        Dim NewDocumentUIO As DocumentsUIO = obj.BCObjectUIO

        Dim iRes As DalriVan.BOResult = NewDocumentUIO.TradeDocumentInicialization()
        ' On an initialization error the message is shown and the form is never put on the
        ' desktop.
        If iRes.ErrCode Then
            BCMainUI.MessageInformation(iRes.ErrDescription)
            Exit Sub
        End If
        iRes = Nothing

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = obj})
    End Sub
    ''' <summary>
    ''' RestoringSign 1 keeps the type; any other value maps "SALE" to "R_PURCHASE" and every other
    ''' type, "PURCHASE" included, to "R_SALE".
    ''' </summary>
    Private Function GetDocumentType(ByVal OType As String, ByVal RestoringSign As Integer) As Object
        If RestoringSign = 1 Then
            Return OType
        Else
            If OType = "SALE" Then
                Return "R_PURCHASE"
            Else
                Return "R_SALE"
            End If
        End If

    End Function

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Deletes the node captured by the last GetMenu call.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Comparison binds tighter than And, so this reads as Control held and key F; the tree
        ' view is passed as sender, which mnuFind_Click accepts as the side view itself.
        If e.Control And e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub

    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Using f As New BCFind
        With f
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If .PressOk Then
                ' Three quoted parameters: empty, the search text and the current user name, e.g.
                ' text "abc" and user "u1" give "'','abc','u1'".
                Dim Parms As String = String.Format("'','{0}','{1}'", .FindString, BCSettings.UserSettings.Name)
                Dim res As DalriVan.BOResult = GetBCObjectList(Parms)

                With res
                    ' On a lookup error the handler returns silently and the tree is left as it
                    ' was.
                    If .ErrCode Then
                        Exit Sub
                    End If
                End With
                ' From the shortcut the sender is the side view itself; from the menu it is the
                ' item, whose owner strip's source control has the side view as its parent.
                Dim BCSideView_Find As Object = sender
                If TypeOf sender Is BCSideView Then
                Else
                    BCSideView_Find = sender.Owner.Sourcecontrol.parent
                End If

                ' The first result table replaces the node contents, and the search text is passed
                ' along with it.
                BCSideView_Find.RefreshNode(Nothing, res.Ds.Tables(0), .FindString)
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' With boolAlone the row is only created and left detached, so the caller must add it to the
    ''' table; otherwise it is added to the main table at once, before the defaults are set.
    ''' </summary>
    Public Overridable Function AddDocumentItem(Optional ByVal boolAlone As Boolean = False) As DataRow
        If boolAlone Then
            AddDocumentItem = GetDocumentMainTable.NewRow
        Else
            AddDocumentItem = GetDocumentMainTable.Rows.Add
        End If



        With AddDocumentItem
            ' Each item gets its own GUID and is linked to the header through the header's GUID.
            .Item("GUID") = Guid.NewGuid
            .Item("DocumentGUID") = Fields("GUID")
            .Item("AmountFlag") = 0
            .Item("AmountMeasure") = 1
            .Item("Amount") = 1
            .Item("Price") = 0
            .Item("MeasureCode") = String.Empty
            .Item("DiscountFactor") = 0
            .Item("LocationID") = DBNull.Value

            ' VAT defaults come from the document group, not from the document: VATIndication true
            ' copies the group's VATFactor and sets VATFlag, otherwise the factor is 0 and the
            ' flag is False.
            Dim R As DataRow = DocumentGroup.Fields

            If R("VATIndication") Then
                AddDocumentItem.Item("VATFactor") = R("VATFactor")
                AddDocumentItem.Item("VATFlag") = True
            Else
                AddDocumentItem.Item("VATFactor") = 0
                AddDocumentItem.Item("VATFlag") = False
            End If
        End With
    End Function
    'Prideta funkcija AddDocumentItem() Detaliu irasymas bet kuria forma


    Public Overridable Function AddDocumentItem(ByVal table As DataTable) As DataRow
        ' Same defaults as the overload above, but the row always goes into the given table and
        ' also takes CurrencyRate from this document's row.
        AddDocumentItem = table.Rows.Add()

        With AddDocumentItem
            .Item("GUID") = Guid.NewGuid
            .Item("DocumentGUID") = Fields("GUID")
            .Item("AmountFlag") = 0
            .Item("AmountMeasure") = 1
            .Item("Amount") = 1
            .Item("Price") = 0
            .Item("MeasureCode") = String.Empty
            .Item("DiscountFactor") = 0
            .Item("LocationID") = DBNull.Value
            .Item("CurrencyRate") = Row("CurrencyRate")

            Dim R As DataRow = DocumentGroup.Fields

            If R("VATIndication") Then
                AddDocumentItem.Item("VATFactor") = R("VATFactor")
                AddDocumentItem.Item("VATFlag") = True
            Else
                AddDocumentItem.Item("VATFactor") = 0
                AddDocumentItem.Item("VATFlag") = False
            End If
        End With
    End Function


    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        ' The form type is chosen by this object's OType, not by that of the object passed in.
        Return GetTradeFormByOType(BCObjectUIO, OType)
    End Function

    ''' <summary>The desktop's PutBCObjectToDesktop (and group recalculation): the card of the type stored with the document.</summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(OIDR, String.Empty)
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String, ByVal OType As String) As Object
        ' The same OType both loads the object and picks its form; an empty OType comes from the
        ' single-argument overload.
        Dim BCObjectUIO As DocumentsUIO = GetBCObject(OIDR, OType)
        Return GetTradeFormByOType(BCObjectUIO, OType)
    End Function

    Private Function PrepareBCObjectForDesktopNewDocument(ByRef OIDR As String, ByVal OType As String) As Object
        ' The OIDR carries fields separated by '#': s(1) a group suffix, s(3) a source document
        ' OIDR and s(4) addressee data; only fields longer than 8 characters are used.
        Dim s() As String = OIDR.Split(CChar("#"))

        Dim BCObjectUIO As DocumentsUIO
        Dim ExistingDocument As DocumentsUIO

        If s.Length > 3 AndAlso s(3).Length > 8 Then

            If s(1).Length > 0 Then
                'Equal to GUI
                Dim iNew As DalriVan.BOResultCommon = CreateNewDocument(s(3), "O1000200" & s(1))
                If iNew.ErrCode Then
                    BCMainUI.MessageInformation(iNew.ErrDescription)
                    Return Nothing
                End If
                BCObjectUIO = iNew.BCProperty
            Else
                ' Without a group suffix, the new document gets the source's OType, and the group
                ' and location are passed as Nothing, so the four-object overload falls back to
                ' the source document's group.
                ExistingDocument = BCSystem.MainUI.GetObjectUIOtemp(s(3), False)
                BCObjectUIO = GetBCObject(String.Empty, ExistingDocument.OType)

                BCObjectUIO.CreateNewDocument(ExistingDocument, Nothing, Nothing, BCObjectUIO)

            End If
        Else
            ' Fewer than four fields, or a short s(3), means an ordinary document opened by OIDR
            ' and OType.
            BCObjectUIO = GetBCObject(OIDR, OType)
        End If

        If s.Length > 4 AndAlso s(4).Length > 8 Then
            ' The addressee field is "FOIDR|ShowString"; without '|' the whole field is the FOIDR
            ' and the shown text is empty.
            Dim addreseeData() As String = s(4).Split(CChar("|"))

            If addreseeData.Length > 1 Then
                BCObjectUIO.AdditionalAddressee_Add(addreseeData(0), addreseeData(1))
            Else
                BCObjectUIO.AdditionalAddressee_Add(addreseeData(0), String.Empty)
            End If
        End If

        Return GetTradeFormByOType(BCObjectUIO, OType)
    End Function

    Public Overridable Function CreateNewDocument(ByVal ExistingDocumentOIDR As String, _
        ByVal TargetGroupOIDR As String) As DalriVan.BOResultCommon Implements ITradeDocument.CreateNewDocument

        Dim ExistingDocumentUIO As DocumentsUIO
        Dim iResult As New DalriVan.BOResultCommon
        With iResult
            .ErrCode = DalriVan.BOResult.errCodes.NoErrors
        End With

        ExistingDocumentUIO = BCSystem.MainUI.GetObjectUIO(ExistingDocumentOIDR)
        If ExistingDocumentUIO Is Nothing Then
            With iResult
                .ErrCode = DalriVan.BOResult.errCodes.OtherError
                .ErrDescription = "Nepavyko nuskaityti pirminio dokumento!"
            End With
            Return iResult
        End If

        Dim TargetGroupUIO As DocumentGroupsUIO
        TargetGroupUIO = BCSystem.MainUI.GetObjectUIO(TargetGroupOIDR)
        If TargetGroupUIO Is Nothing Then
            With iResult
                .ErrCode = DalriVan.BOResult.errCodes.OtherError
                .ErrDescription = "Nepavyko nuskaityti naujo dokumento grupės!"
            End With
            Return iResult
        End If

        Dim LocationUIO As BCObjectUIO = Nothing

        ' AndAlso keeps the > 0 test from ever seeing DBNull; a missing or non-positive LocationID
        ' means no location, which is not an error here.
        If TargetGroupUIO.Row.IsNull("LocationID") = False AndAlso TargetGroupUIO.Row("LocationID") > 0 Then
            ' The location OIDR is the fixed prefix plus the ID, e.g. LocationID 3 gives
            ' "O00016053"; it fails only if an ID is set but cannot be loaded.
            LocationUIO = BCSystem.MainUI.GetObjectUIO("O0001605" & TargetGroupUIO.Row("LocationID"))
            If LocationUIO Is Nothing Then
                With iResult
                    .ErrCode = DalriVan.BOResult.errCodes.OtherError
                    .ErrDescription = "Nepavyko nuskaityti nurodyto sandėlio!"
                End With
                Return iResult
            End If
        End If

        ' An empty object of the group's DocumentTypeCode is both the receiver and the
        ' INewDocument argument, so the four-object overload fills it instead of creating another.
        Dim BCProperty As DocumentsUIO = GetBCObject(String.Empty, TargetGroupUIO.Row("DocumentTypeCode"))

        Return BCProperty.CreateNewDocument(ExistingDocumentUIO, TargetGroupUIO, LocationUIO, BCProperty)
    End Function


    Public Overridable Function CreateNewDocument(ByVal ExistingDocumentOIDR As String, _
                ByVal TargetGroupOIDR As String, ByVal TargetLocationOIDR As String) As DalriVan.BOResultCommon Implements ITradeDocument.CreateNewDocument

        Dim iResult As New DalriVan.BOResultCommon
        With iResult
            .ErrCode = DalriVan.BOResult.errCodes.NoErrors
        End With
        Dim ExistingDocumentUIO As DocumentsUIO = BCSystem.MainUI.GetObjectUIO(ExistingDocumentOIDR)
        If ExistingDocumentUIO Is Nothing Then
            With iResult
                .ErrCode = DalriVan.BOResult.errCodes.OtherError
                .ErrDescription = "Nepavyko nuskaityti pirminio dokumento!"
            End With
            Return iResult
        End If

        ' The CType to the interface selects the interface overload instead of calling this string
        ' overload again.
        Return CreateNewDocument(CType(ExistingDocumentUIO, DalriVan.IBCObjectUIO), TargetGroupOIDR, TargetLocationOIDR)

    End Function

    Public Overridable Function CreateNewDocument(ByVal IExistingDocumentUIO As DalriVan.IBCObjectUIO, ByVal TargetGroupOIDR As String, ByVal TargetLocationOIDR As String) As DalriVan.BOResultCommon Implements ITradeDocument.CreateNewDocument


        Dim iResult As New DalriVan.BOResultCommon
        With iResult
            .ErrCode = DalriVan.BOResult.errCodes.NoErrors
        End With


        ' The error below covers a Nothing argument.
        Dim ExistingDocumentUIO As DocumentsUIO = IExistingDocumentUIO
        If ExistingDocumentUIO Is Nothing Then
            With iResult
                .ErrCode = DalriVan.BOResult.errCodes.OtherError
                .ErrDescription = "Nenurodytas pirminis dokumentas!"
            End With
            Return iResult
        End If


        Dim TargetGroupUIO As DocumentGroupsUIO
        TargetGroupUIO = BCSystem.MainUI.GetObjectUIO(TargetGroupOIDR)
        If TargetGroupUIO Is Nothing Then
            With iResult
                .ErrCode = DalriVan.BOResult.errCodes.OtherError
                .ErrDescription = "Nepavyko nuskaityti naujo dokumento grupės!"
            End With
            Return iResult
        End If

        ' Unlike the two-OIDR overload, the location is mandatory here: an OIDR that cannot be
        ' loaded fails the whole call.
        Dim LocationUIO As BCObjectUIO = BCSystem.MainUI.GetObjectUIO(TargetLocationOIDR)
        If LocationUIO Is Nothing Then
            With iResult
                .ErrCode = DalriVan.BOResult.errCodes.OtherError
                .ErrDescription = "Nepavyko nuskaityti nurodyto sandėlio!"
            End With
            Return iResult
        End If

        Dim BCProperty As DocumentsUIO = GetBCObject(String.Empty, TargetGroupUIO.Row("DocumentTypeCode"))

        Return BCProperty.CreateNewDocument(ExistingDocumentUIO, TargetGroupUIO, LocationUIO, BCProperty)

    End Function
    ''' <summary>
    ''' Both an empty target group and an empty new document are allowed. The group falls back to
    ''' the source document's group (handed back, as the overrides read it), and the new document is
    ''' created with that group's DocumentTypeCode.
    ''' </summary>
    Public Overridable Function CreateNewDocument(ByRef IExistingDocumentUIO As DalriVan.IBCObjectUIO, ByRef ITargetGroupUIO As DalriVan.IBCObjectUIO, ByRef ITargetLocationUIO As DalriVan.IBCObjectUIO, ByRef INewDocument As DalriVan.IBCObjectUIO) As DalriVan.BOResultCommon Implements ITradeDocument.CreateNewDocument

        Dim iResult As New DalriVan.BOResultCommon

        With iResult
            .ErrCode = DalriVan.BOResult.errCodes.NoErrors
        End With


        ' This overload does not check ExistingDocumentUIO; callers above check it first, and a
        ' Nothing here would fail when its group or row is read.
        Dim ExistingDocumentUIO As DocumentsUIO = IExistingDocumentUIO
        Dim TargetGroupUIO As DocumentGroupsUIO = ITargetGroupUIO
        Dim BCProperty As DocumentsUIO = INewDocument


        'Imtas is klaidingos vietos 20090925

        If TargetGroupUIO Is Nothing Then
            ' Only the group is handed back through ITargetGroupUIO; a document created below
            ' reaches the caller through iResult.BCProperty, not through INewDocument.
            TargetGroupUIO = ExistingDocumentUIO.DocumentGroup()
            ITargetGroupUIO = TargetGroupUIO
        End If


        If BCProperty Is Nothing Then
            BCProperty = GetBCObject(String.Empty, TargetGroupUIO.Row("DocumentTypeCode"))
        End If

        ' Group and addressee are filled only when empty, so values the caller set beforehand win.
        If BCProperty.Row.IsNull("DocumentGroupID") Then
            BCProperty.Row("DocumentGroupID") = TargetGroupUIO.Row("ID")
        End If

        If BCProperty.Row.IsNull("AddresseeOIDR") Then
            BCProperty.Row("AddresseeOIDR") = ExistingDocumentUIO.Row("AddresseeOIDR")
        End If

        ' Info and the three currency fields are always overwritten from the source document.
        BCProperty.Row("Info") = ExistingDocumentUIO.Row("Info")
        BCProperty.Row("CurrencyID") = ExistingDocumentUIO.Row("CurrencyID")
        BCProperty.Row("CurrencyRate") = ExistingDocumentUIO.Row("CurrencyRate")
        BCProperty.Row("CurrencyRateEUR") = ExistingDocumentUIO.Row("CurrencyRateEUR")
        ' Initialization runs last, on the filled header; on failure its error is copied and no
        ' BCProperty is returned.
        Dim iRes As DalriVan.BOResult = BCProperty.TradeDocumentInicialization()
        If iRes.ErrCode Then
            With iResult
                .ErrCode = iRes.ErrCode
                .ErrDescription = iRes.ErrDescription
            End With
            Return iResult
        End If

        iResult.BCProperty = BCProperty
        Return iResult
    End Function

    Public Sub AdditionalAddressee_Add(ByVal FOIDR As String, ByVal ShowString As String, Optional ByVal TargetRowGUID As String = "") Implements ITradeDocument.AdditionalAddressee_Add
        ' FOIDR values shorter than 8 characters are ignored.
        If FOIDR.Length < 8 Then Exit Sub

        ' An existing addressee is matched by FOIDR alone. When there is no match, the
        ' FirstOrDefault result is Nothing, and the check below relies on that.
        Dim S As BROperTypes.structBRProperty = _AdditionalAddressee.Where(Function(X) X.FOIDR = FOIDR).Select(Function(x) x).FirstOrDefault
        ' A matching entry with an empty ShowString is kept unchanged; otherwise the old entry is
        ' removed and the new one is added at the end of the list.
        If S IsNot Nothing Then
            'ReplaceString  
            If ShowString.Length = 0 Then Exit Sub

            _AdditionalAddressee.Remove(S)

        End If

        ' TargetRowGUID is stored as given, empty by default.
        _AdditionalAddressee.Add(New BROperTypes.structBRProperty With {.FOIDR = FOIDR, .ShowString = ShowString, .TargetRowGUID = TargetRowGUID})

    End Sub

End Class
