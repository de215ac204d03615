' Builds the tree-side object for document groups. It turns the current view mode, period and
' offer/order flags into the parameter string for each list request. It builds the context menu
' for the clicked node and opens forms for new groups, new documents and existing groups. GetMenu
' stores the clicked row and node in fields that the later click handlers read, so each handler
' acts on the node last right-clicked. The class also serves a per-firm view of invoices past
' their payment term for email sending: it supplies the columns, the filter control, the
' stored-procedure call and the Word template tags for the reminder attachment.
Imports System.Windows.Forms
Imports DalriVan
Imports BCSystem2007.BCSystem

Public Class DocumentGroupsUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters
    Implements DalriVan.IBCCommonExtenderView
    Implements DalriVan.IBCObjectDocument
    Implements DalriVan.IBCObjectEmail

    ''' <summary>
    ''' View settings (period or day count, grouping). GetParameters and UpdatePreviewMenuPeriod
    ''' reload them through GetViewMode before each use, so the value held here between calls is
    ''' only a cache.
    ''' </summary>
    Private ViewMode As BCSystem2007.ViewMode.typeViewMode
    ''' <summary>
    ''' Data row of the node last passed to GetMenu. Nothing means the menu was opened on the root,
    ''' and the click handlers branch on that.
    ''' </summary>
    Private mvarClickedDataRow As System.Data.DataRow
    ''' <summary>
    ''' Tree node matching mvarClickedDataRow. mnuDelete_Click needs the node itself rather than its
    ''' row.
    ''' </summary>
    Private mvarClickedBCNode As BCViews.BCTreeNode

#Region "GetBCObjectList"
    ''' <summary>
    ''' Async list path: wraps the same parameter string that GetBCObjectList builds, so both paths
    ''' query with identical filters.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim result As New DalriVan.BCParameters
        result.Params = GetParameters(Params, DataRow)
        Return result
    End Function
    ''' <summary>
    ''' Replaces the caller's Params with the string built by GetParameters before delegating to the
    ''' base list call. Anything a caller passes in Params has no effect here.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Dim boResult As DalriVan.BOResult
        boResult = MyBase.GetBCObjectList(GetParameters(Params, DataRow), DataRow)
        Return boResult


    End Function
    ''' <summary>
    ''' Builds the comma-separated argument list for the list query. The Params argument is not
    ''' read; everything comes from DataRow, the view settings, the user name and the two
    ''' offer/order flags. Example with no row, user "sa", date grouping and both flags set:
    ''' "'','','sa','Date','&lt;from&gt;','&lt;to&gt;','none','1','1'".
    ''' </summary>
    Private Function GetParameters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As String
        Dim parOIDR As String
        ViewMode = BCSystem2007.ViewMode.GetViewMode()
        Dim viewName As String
        viewName = ""
        ' The grouping name comes from menuViewMode, the field the By Date/Firm/User menu handlers
        ' set, not from the freshly loaded ViewMode. If menuViewMode matches none of the three
        ' cases, an empty name is sent.
        Select Case menuViewMode
            Case BCSystem2007.ViewMode.enumViewMode.egDATE
                viewName = "Date"
            Case BCSystem2007.ViewMode.enumViewMode.egFIRM
                viewName = "Firm"
            Case BCSystem2007.ViewMode.enumViewMode.egUSER
                viewName = "User"
        End Select
        Dim DateFrom As Date, DateTo As Date
        ' With no explicit period, the window runs from ViewDays back from today with an open end.
        ' For example, ViewDays = 30 gives today minus 30 days up to 31 Dec 9999.
        If ViewMode.boolByPeriod Then
            DateFrom = ViewMode.DateFrom
            DateTo = ViewMode.DateTo
        Else
            DateFrom = DateAdd("d", -(ViewMode.ViewDays), Date.Today)
            DateTo = New Date(9999, 12, 31)
        End If

        parOIDR = ""
        ' On the root there is no row, so the group identifier stays empty and becomes "'',''"
        ' below.
        If Not DataRow Is Nothing Then
            parOIDR = DataRow("OIDR")
        End If

        Dim stParOIDR As String
        ' A single OIDR such as "O100020015" is quoted and paired with an empty second argument
        ' ("'O100020015',''"). A value already containing a comma is taken as a ready-made pair
        ' and passed through unquoted.
        If parOIDR.IndexOf(",") < 0 Then
            stParOIDR = String.Format("'{0}',''", parOIDR)
        Else
            stParOIDR = parOIDR
        End If
        '@parDocumentGroupOIDR,
        '@parUserName,
        '@parViewMode ,
        'ViewMode,
        '@parDateFrom ,
        '@parDateTo 
        stParOIDR = String.Format("{0},'{1}','{2}','{3}','{4}'", stParOIDR, BCSettings.UserSettings.Name, viewName, DateFrom.ToUniversalSQLDateString(), DateTo.ToUniversalSQLDateString())

        ' Virtual grouping nodes (OType containing "ViewMode") pass their Settings column so the
        ' query can narrow to that bucket. Every other node passes the literal 'none'.
        If (Not DataRow Is Nothing AndAlso DataRow("OType") Like conLikeViewMode) Then
            stParOIDR = String.Format("{0},'{1}'", stParOIDR, DataRow("Settings").ToString)
        Else
            stParOIDR = String.Format("{0},'none'", stParOIDR)
        End If
        ' The two offer/order flags are always appended, completed first and then not completed,
        ' each as '1' or '0'. Their order must match the query's parameter order.
        If boolOffersOrdersCompleted Then
            stParOIDR = String.Format("{0},'1'", stParOIDR)
        Else
            stParOIDR = String.Format("{0},'0'", stParOIDR)
        End If
        If boolOffersOrdersNotCompleted Then
            stParOIDR = String.Format("{0},'1'", stParOIDR)
        Else
            stParOIDR = String.Format("{0},'0'", stParOIDR)
        End If
        Return stParOIDR
    End Function
#End Region

#Region "ToDesktop"
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach the moment CreateMenuItems assigns each
    ''' item. Until then the fields are Nothing and no handler fires.
    ''' </summary>
    Private WithEvents mnuToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuNewDocument As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPreview As System.Windows.Forms.ToolStripMenuItem
    'Grupes meniu
    Private WithEvents mnuNewGroup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuNewDocumentGroup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuRecalculate As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem

    'Išteklių apskaita
    Private WithEvents mnuBuildingObjectsCentr As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mnuEmailCenter As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mnuPreview_ByDate As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPreview_ByFirm As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPreview_ByUser As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPreview_ByPeriod As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPreview_Offers_Orders_Completed As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuPreview_Offers_Orders_NotCompleted As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Grouping chosen through the preview menu. It is read by GetParameters to name the view.
    ''' </summary>
    Private menuViewMode As BCSystem2007.ViewMode.enumViewMode
    ''' <summary>
    ''' Loaded from user settings in the constructor and toggled by the preview menu. GetParameters
    ''' sends these as the completed/not-completed filters.
    ''' </summary>
    Private boolOffersOrdersCompleted As Boolean
    Private boolOffersOrdersNotCompleted As Boolean
    ''' <summary>
    ''' Filter control for the email view. It is created on demand in GetFilterControl, and the
    ''' view's GetParameters reads its firm group and period.
    ''' </summary>
    Dim Filter As EmailFilter_InvoiceOverTerm_View

    ''' <summary>
    ''' Opens the clicked group on the desktop. It reads a fresh instance by OIDR, then picks the
    ''' common-group form when GroupFlag is 1, otherwise the form matching the group's document type
    ''' code.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim DocumentGroup As New DocumentGroupsUIO
        DocumentGroup.OIDR = mvarClickedDataRow("OIDR")
        DocumentGroup.Read(False)

        ' Left untyped because the two branches return different form classes. BCObjectUIO is
        ' resolved at run time on whichever form is created.
        Dim Document
        If DocumentGroup.Fields("GroupFlag") = 1 Then
            Document = New frmDocumentCommonGroup
        Else
            Document = GetDocumentGroupForm(DocumentGroup.Fields("DocumentTypeCode").ToString)
        End If
        Document.BCObjectUIO = DocumentGroup
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Document})
    End Sub
    ''' <summary>
    ''' Builds all menu items once per instance. The mnuToDeskTop check makes later calls from
    ''' GetMenu return at once, so items and their handlers are never duplicated.
    ''' </summary>
    Private Sub CreateMenuItems()
        If Not mnuToDeskTop Is Nothing Then
            Exit Sub
        End If
        mnuToDeskTop = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        'Bendras
        mnuNewDocument = New System.Windows.Forms.ToolStripMenuItem("Naujas dokumentas")
        mnuNewGroup = New System.Windows.Forms.ToolStripMenuItem("Nauja bendra grupė")
        mnuNewDocumentGroup = New System.Windows.Forms.ToolStripMenuItem("Nauja dokumentų grupė")
        mnuRecalculate = New System.Windows.Forms.ToolStripMenuItem("Persakčuoti")

        mnuFind = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuBuildingObjectsCentr = New ToolStripMenuItem("Išteklių apskaita")

        Me.mnuPreview_ByDate = New System.Windows.Forms.ToolStripMenuItem("Grupavimas pagal datą")
        Me.mnuPreview_ByDate.Checked = True
        Me.mnuPreview_ByFirm = New System.Windows.Forms.ToolStripMenuItem("Grupav&imas pagal įmonę")
        Me.mnuPreview_ByUser = New System.Windows.Forms.ToolStripMenuItem("Grupavimas pagal vadybininką")
        Me.mnuPreview_ByPeriod = New System.Windows.Forms.ToolStripMenuItem("Laikotarpio pasirinkimas")
        Me.mnuPreview_Offers_Orders_Completed = New System.Windows.Forms.ToolStripMenuItem("Įvykdyti užsakymai/pasiūlymai")
        ' Initial check marks mirror the flags the constructor read from settings. Because the
        ' items are built only once, later toggles update both the check mark and the flag
        ' together.
        Me.mnuPreview_Offers_Orders_Completed.Checked = boolOffersOrdersCompleted
        Me.mnuPreview_Offers_Orders_NotCompleted = New System.Windows.Forms.ToolStripMenuItem("Neįvykdyti užsakymai/pasiūlymai")
        Me.mnuPreview_Offers_Orders_NotCompleted.Checked = boolOffersOrdersNotCompleted

        Me.mnuEmailCenter = New System.Windows.Forms.ToolStripMenuItem(My.Resources.conEmailing_For_IvoiceOverTerm)

        Dim dsTypes As System.Data.DataTable

        Dim objDocumentType As BCSystem2007.BCObjectUIO
        ' One submenu item is created per document type row from the "O0001602" list. The row is
        ' kept in Tag and its Code is used as the image key, so AddNewItem can later read the
        ' type's Code and Id from sender.Tag.
        objDocumentType = BCMainUI.GetObjectUIOtemp("O0001602", False)
        dsTypes = objDocumentType.GetBCObjectList("O0001602").Ds.Tables(0)
        Dim dR As System.Data.DataRow
        Dim ToolStripMenuItem As ToolStripMenuItem
        For Each dR In dsTypes.Rows
            ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem(dR("Name").ToString)
            ToolStripMenuItem.Tag = dR
            ToolStripMenuItem.Image = BCMainUI.ImageList16.Images(dR("Code").ToString)
            mnuNewDocumentGroup.DropDownItems.Add(ToolStripMenuItem)
            ' Added with AddHandler rather than WithEvents because the number of items depends on
            ' the data. All of them share mnuNewDocumentType_Click.
            AddHandler ToolStripMenuItem.Click, AddressOf mnuNewDocumentType_Click
        Next
        dsTypes = Nothing

        With mnuPreview.DropDownItems
            .Add(mnuPreview_ByDate)
            .Add(mnuPreview_ByFirm)
            .Add(mnuPreview_ByUser)
            .Add(New System.Windows.Forms.ToolStripSeparator)
            .Add(mnuPreview_ByPeriod)
            .Add(New System.Windows.Forms.ToolStripSeparator)
            .Add(mnuPreview_Offers_Orders_Completed)
            .Add(mnuPreview_Offers_Orders_NotCompleted)
        End With



    End Sub
    ''' <summary>
    ''' Inserts this object's items at the top of the existing menu, using pos so they keep the
    ''' order written here. It returns Nothing under the legacy interface. It also records the
    ''' clicked node and row for the click handlers.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        If BCSystem2007.BCMainUI.IsLegacyBCInterface Then Return Nothing

        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode

        mvarClickedDataRow = BCTreeViewNode.Row


        Dim pos As Integer
        ' True when opened on the root, where there is no data row. The root gets the create,
        ' find, preview and email items instead of the per-group ones.
        Dim blCheck As Boolean = (mvarClickedDataRow Is Nothing)

        Dim permission As BCSystem2007.BCSecurity.BCPermission
        ' Configuration rights decide whether groups can be created or deleted. Document creation
        ' inside a group is checked separately against the group's own lock key.
        Dim permissionSettings As BCSystem2007.BCSecurity.BCPermission = BCSecurity.CheckPermission("CDocumentGroupConfiguration")
        pos = 0
        If blCheck Then
            mnuMain.Insert(pos, Me.mnuNewGroup)
            pos += 1
            mnuMain.Insert(pos, Me.mnuNewDocumentGroup)
            pos += 1
            mnuMain.Insert(pos, New System.Windows.Forms.ToolStripSeparator)
            pos += 1
            Me.mnuNewGroup.Enabled = permissionSettings.UpdatePermission
            Me.mnuNewDocumentGroup.Enabled = permissionSettings.UpdatePermission

            ' The resource accounting entry appears only with the CBuildingObjectLock permission.
            ' It is not merely disabled, so pos advances only when the item is inserted.
            If BCSecurity.IsPermission("CBuildingObjectLock", "") Then
                mnuMain.Insert(pos, Me.mnuBuildingObjectsCentr)
                pos += 1
            End If
            mnuMain.Insert(pos, Me.mnuFind)
            pos += 1
            mnuMain.Insert(pos, Me.mnuPreview)
            pos += 1
            mnuMain.Insert(pos, New System.Windows.Forms.ToolStripSeparator)
            pos += 1
            mnuMain.Insert(pos, Me.mnuEmailCenter)
            pos += 1
            mnuEmailCenter.Enabled = BCSecurity.IsPermission("CTrade_EmailSending_InvoiceOverTerm", "")
        Else
            ' Virtual grouping nodes (OType containing "ViewMode") cannot be opened on the desktop
            ' because they are not stored groups.
            If Not mvarClickedDataRow("OType").ToString.IndexOf(conGroupViewMode) >= 0 Then
                mnuMain.Insert(pos, Me.mnuToDeskTop)
                pos += 1
            End If
            ' A group of groups can hold new subgroups. Any other node is treated as a document
            ' group that can hold documents.
            If mvarClickedDataRow("OType") = conGroupOfGroup Then
                mnuMain.Insert(pos, New System.Windows.Forms.ToolStripSeparator)
                pos += 1
                mnuMain.Insert(pos, Me.mnuNewGroup)
                pos += 1
                Me.mnuNewGroup.Enabled = permissionSettings.UpdatePermission
                mnuMain.Insert(pos, Me.mnuNewDocumentGroup)
                pos += 1
                Me.mnuNewDocumentGroup.Enabled = permissionSettings.UpdatePermission
            Else

                ' The part of OIDR after the first 8 characters is the record ID. For example,
                ' "O100020015" gives "15", checked as permission "CDocumentGroupLock15", which
                ' Save grants in full to the creator of a new group.
                permission = BCSecurity.CheckPermission("CDocumentGroupLock" & mvarClickedDataRow("OIDR").ToString.Substring(8))
                mnuMain.Insert(pos, New System.Windows.Forms.ToolStripSeparator)
                pos += 1
                mnuMain.Insert(pos, Me.mnuNewDocument)
                pos += 1
                Me.mnuNewDocument.Enabled = permission.InsertPermission
                ' Recalculation is offered only to the user whose name upper-cases to "SA", and
                ' never on virtual grouping nodes.
                If BCSettings.UserSettings.Name.ToUpper = "SA" Then
                    If Not mvarClickedDataRow("OType").ToString.IndexOf(conGroupViewMode) >= 0 Then
                        mnuMain.Insert(pos, New System.Windows.Forms.ToolStripSeparator)
                        pos += 1
                        mnuMain.Insert(pos, Me.mnuRecalculate)
                        pos += 1
                    End If
                End If
            End If
            mnuMain.Insert(pos, New System.Windows.Forms.ToolStripSeparator)
            pos += 1
            mnuMain.Insert(pos, Me.mnuFind)
            pos += 1
            mnuMain.Insert(pos, Me.mnuPreview)
            pos += 1

            ' Virtual grouping nodes get no delete item. For stored groups, delete is enabled by
            ' the configuration update permission.
            If Not mvarClickedDataRow("OType") Like conLikeViewMode Then
                mnuMain.Insert(pos, New System.Windows.Forms.ToolStripSeparator)
                pos += 1
                mnuMain.Insert(pos, Me.mnuDelete)
                pos += 1

                mnuDelete.Enabled = permissionSettings.UpdatePermission
            End If
        End If
        ' Refreshes the period caption on each menu opening, so it reflects settings changed
        ' elsewhere.
        UpdatePreviewMenuPeriod()
        Return mnuMain
    End Function
    ''' <summary>
    ''' Shows the active period in the period menu caption, using the same date rules as
    ''' GetParameters. It does nothing before CreateMenuItems has run.
    ''' </summary>
    Private Sub UpdatePreviewMenuPeriod()
        If mnuPreview_ByPeriod Is Nothing Then
            Exit Sub
        End If

        mnuPreview_ByPeriod.Text = String.Empty

        ViewMode = BCSystem2007.ViewMode.GetViewMode()

        Dim DateFrom As Date, DateTo As Date
        If ViewMode.boolByPeriod Then
            DateFrom = ViewMode.DateFrom
            DateTo = ViewMode.DateTo
        Else
            DateFrom = DateAdd("d", -(ViewMode.ViewDays), Date.Today)
            ' Same open end as GetParameters, written as a date literal here.
            DateTo = #12/31/9999#
        End If

        Me.mnuPreview_ByPeriod.Text = String.Format("Laikotarpio pasirinkimas: {0} - {1}", DateFrom.ToShortDateString, DateTo.ToShortDateString)


    End Sub

#End Region

#Region "Trinimas"
    ''' <summary>
    ''' After the group itself is deleted, the object "O0201600" is asked to remove its template set
    ''' section for the same OIDR. A failure there only shows a message, and the returned result
    ''' remains the successful base result.
    ''' </summary>
    Public Overrides Function DeleteBCObject(ByVal OIDR As String) As DalriVan.BOResult
        Dim bcTemplateObjectUIO As BCSystem2007.BCObjectUIO
        Dim boResult As DalriVan.BOResult
        Dim boResultTemplate As DalriVan.BOResult

        boResult = MyBase.DeleteBCObject(OIDR)
        If boResult.ErrCode = 0 Then
            bcTemplateObjectUIO = BCMainUI.GetObjectUI("O0201600")
            boResultTemplate = bcTemplateObjectUIO.Methods("DeleteTemplateSetSection", OIDR)
            If Not boResultTemplate.ErrCode = 0 Then
                BCMainUI.MessageError(boResultTemplate.ErrDescription)
            End If
            boResultTemplate = Nothing
            bcTemplateObjectUIO = Nothing
        End If

        Return boResult
    End Function
#End Region

#Region "Procedura paspaudus Delete klavisa"
    'Sukuriam nauja objekta
    Private Sub mnuNewDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewDocument.Click
        Dim boBCObjectUIO As BCSystem2007.BCObjectUIO
        Dim objForm
        Dim DocumentType As Object

        ' The clicked group is loaded to read its document type and RestoringSign. These decide
        ' which kind of document the new form creates.
        boBCObjectUIO = BCMainUI.GetObjectUIOtemp(mvarClickedDataRow("OIDR"), False)

        DocumentType = GetDocumentType(boBCObjectUIO.Row("DocumentTypeCode"), boBCObjectUIO.Row("RestoringSign"))

        objForm = BCMainUI.GetObjectUIOtemp("O1000100", False).PrepareBCObjectForDesktop(String.Empty, DocumentType)
        If objForm Is Nothing Then Exit Sub
        ' Links the new document to the clicked group by the ID part of the group OIDR.
        objForm.BCObjectUIO.Row("DocumentGroupID") = mvarClickedDataRow("OIDR").ToString.Substring(8)

        Dim objDocument As DocumentsUIO

        objDocument = objForm.BCObjectUIO

        Dim boResult As DalriVan.BOResult
        ' Initialization is called with Date.MinValue as its date argument. On an error the
        ' message is shown and the form is not placed on the desktop.
        boResult = objDocument.TradeDocumentInicialization(Date.MinValue)
        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If
        boResult = Nothing

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = objForm})
    End Sub


    ''' <summary>
    ''' Returns the type code unchanged when RestoringSign is 1. Otherwise "SALE" maps to
    ''' "R_PURCHASE" and any other code maps to "R_SALE". For example, ("SALE", 0) gives
    ''' "R_PURCHASE", ("PURCHASE", 0) gives "R_SALE" and ("SALE", 1) gives "SALE".
    ''' </summary>
    Private Function GetDocumentType(ByVal OType As String, ByVal RestoringSign As Integer)
        If RestoringSign = 1 Then Return OType
        If OType = "SALE" Then Return "R_PURCHASE" Else Return "R_SALE"

    End Function
    ''' <summary>
    ''' Handler for the dynamic per-type items. It creates a document group under the clicked group
    ''' only when a row was clicked and its ParentID is not null. On the root, the click does
    ''' nothing. sender.Tag carries the document type row.
    ''' </summary>
    Private Sub mnuNewDocumentType_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim boBCObjectUIO As BCSystem2007.BCObjectUIO
        If Not mvarClickedDataRow Is Nothing Then boBCObjectUIO = BCMainUI.GetObjectUIOtemp(mvarClickedDataRow("OIDR"), False)

        If Not mvarClickedDataRow Is Nothing Then
            If boBCObjectUIO.Row.IsNull("ParentID") = False Then
                AddNewItem(boBCObjectUIO.Row("ID"), 0, Me.mnuNewDocumentGroup.Text, sender.Tag)
            End If
        End If
    End Sub
#End Region

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' Searches by free text. The parameters go straight to the base list call, so the view mode
    ''' and offer/order filters of GetParameters are not applied to search results.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Using bcFind As New BCViews.BCFind
        With bcFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If .PressOk = False Then
                Exit Sub
            End If
            Dim Params As String
            Dim boResult As DalriVan.BOResult
            ' Single quotes in the search text are doubled so it stays one quoted argument. For
            ' example, O'Neil becomes 'O''Neil', giving "'','O''Neil','sa'" for user "sa".
            Params = String.Format("'','{0}','{1}'", .FindString.Replace("'", "''"), BCSettings.UserSettings.Name)
            boResult = MyBase.GetBCObjectList(Params)
            With boResult
                If Not .ErrCode = 0 Then
                    Exit Sub
                End If
            End With
            ' On an error the search ends silently. On success the found rows and the search text
            ' are handed to the tree refresh event.
            BCMainUI.RaiseEventRefreshNode(Nothing, boResult.Ds.Tables(0), .FindString)

        End With
        End Using
    End Sub
#Region "Naujo elemento irasymas i saraša"
    ''' <summary>
    ''' Creates a common group (GroupFlag 1). On the root, or under a top-level node whose ParentID
    ''' is null, the parent is 0. Otherwise the new group is placed under the clicked group's ID.
    ''' </summary>
    Private Sub mnuNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        Dim objBCObjectUIO As BCSystem2007.BCObjectUIO

        If Not mvarClickedDataRow Is Nothing Then objBCObjectUIO = BCMainUI.GetObjectUIOtemp(mvarClickedDataRow("OIDR"), False)

        If mvarClickedDataRow Is Nothing OrElse objBCObjectUIO.Fields.IsNull("ParentID") Then
            AddNewItem(0, 1, Me.mnuNewGroup.Text, Nothing)
            Exit Sub
        Else
            AddNewItem(objBCObjectUIO.Fields("ID"), 1, Me.mnuNewGroup.Text, Nothing)
        End If
    End Sub
#End Region


#Region "BuildingObjectLock"
    ''' <summary>
    ''' Opens the resource accounting form on a fresh "O1000100" object, with its preview caption
    ''' set to the same text as the menu item.
    ''' </summary>
    Private Sub mnuBuildingObjectsCentr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBuildingObjectsCentr.Click
        Dim obj As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIO("O1000100")
        Dim objf
        objf = New frmBuildingObjects
        objf.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O1000100", False)
        objf.bcobjectuio.preview = "Išteklių apskaita"

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = objf})
    End Sub
#End Region

#Region "Private Function GetDocumentGroupForm"
    ''' <summary>
    ''' Prepares an unsaved group record with defaults and places its form on the desktop. GroupFlag
    ''' 1 makes a group of groups with VAT off. Any other value makes a document group of the type
    ''' in DataRow (Code picks the form, Id is stored) with VATIndication 1 and VATFactor 18.
    ''' </summary>
    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String, ByVal DataRow As Object)
        Dim objDocumentGroupUIO As DocumentGroupsUIO
        Dim frm
        Dim Row As System.Data.DataRow
        objDocumentGroupUIO = GetBCObject("")
        Row = objDocumentGroupUIO.Row
        Row("GroupFlag") = GroupFlag
        Row("ParentID") = ParentId
        Row("ParentCode") = ""
        If GroupFlag = 1 Then
            frm = New frmDocumentCommonGroup
            Row("OType") = conGroupOfGroup
            Row("VATIndication") = 0
            Row("VATFactor") = 0
        Else
            ' DataRow must be the document type row from the dynamic menu's Tag. It is Nothing
            ' only on the GroupFlag 1 path.
            frm = GetDocumentGroupForm(DataRow.Item("Code").ToString)
            Row("OType") = "Group"
            Row("VATIndication") = 1
            Row("DocumentTypeId") = DataRow.item("Id")
            Row("VATFactor") = 18
        End If

        ' Numbering, series, VAT register and restoring settings start at empty or zero, the same
        ' values GetBCObject gives a new record.
        Row("ANMask") = ""
        Row("ANPrefix") = ""
        Row("ANGroupBy") = 0
        Row("ANCycle") = 0
        Row("ANMinimal") = 0
        Row("SerijaIndication") = 0
        Row("Serija") = ""
        Row("ANTemplate") = 0
        Row("VATRegisterIndication") = 0
        Row("RestoringSign") = 0
        Row("ANUserPrefInSN") = 0

        Row = Nothing
        ' Preview becomes the menu text that started the action, used as the caption of the new
        ' form's object.
        objDocumentGroupUIO.Preview = Preview
        frm.BCObjectUIO = objDocumentGroupUIO
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    ''' <summary>
    ''' Maps a document type code to its group form. Any code not listed, including an empty one,
    ''' gets the base form.
    ''' </summary>
    Private Function GetDocumentGroupForm(ByVal Code As String)

        Select Case Code
            Case "OFFER"
                Return New frmDocumentGroupOffer
            Case "PURCHASE"
                Return New frmDocumentGroupPurchase
            Case "TRANSFER"
                Return New frmDocumentGroupTransfer
            Case "WRITEOFF"
                Return New frmDocumentGroupWriteOff
            Case "SALE"
                Return New frmDocumentGroupSale
            Case "PRODUCTION"
                Return New frmDocumentGroupProduction
            Case Else
                Return New frmDocumentGroupBase
        End Select

    End Function
#End Region
    ''' <summary>
    ''' Compares OType in upper case on both sides, so "groupviewmode_date" still gets folder_time.
    ''' An unlisted OType falls back to GroupFlag: 0 gives the document group icon, anything else
    ''' gives the base icon.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim icons As New DalriVan.BCIcons
        Select Case Row("OType").ToString.ToUpper
            Case conGroupOfGroup.ToUpper
                icons = MyBase.GetIconKey(String.Empty)
            Case "Group".ToUpper
                icons = New DalriVan.BCIcons : icons.EIcon = String.Empty : icons.Icon = "DocumentGroup"
            Case "GroupViewMode_Date".ToUpper
                icons = New DalriVan.BCIcons : icons.EIcon = String.Empty : icons.Icon = "folder_time"
            Case "GroupViewMode_Firm".ToUpper
                icons = New DalriVan.BCIcons : icons.EIcon = String.Empty : icons.Icon = "O0000100"
            Case "GroupViewMode_User".ToUpper
                icons = New DalriVan.BCIcons : icons.EIcon = String.Empty : icons.Icon = "User"
            Case Else
                icons = New DalriVan.BCIcons
                'Nurodo, kad tai yra dokumentiu grupe (bendra grupe su meniu)
                If Row("GroupFlag") = 0 Then
                    icons.EIcon = String.Empty : icons.Icon = "DocumentGroup"
                Else
                    icons = MyBase.GetIconKey(String.Empty)
                End If
        End Select
        Return icons
    End Function
    ''' <summary>
    ''' Uses the same rules for this object's own loaded row.
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function

    ''' <summary>
    ''' Both flags are first set to True, then replaced by the stored user settings. The settings
    ''' call receives "True" as its default, and the returned text is converted to Boolean.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        boolOffersOrdersCompleted = True
        boolOffersOrdersNotCompleted = True
        'Turi buti reiksme, kad sutaupytu galimybe. Iš duomenų bazes straktūros gali liktie tušti
        boolOffersOrdersCompleted = BCSystem2007.BCSystem.BCSettings.GetBCSettings(conReg_Key, _
                        conReg_Key_Completed, _
                        True.ToString, _
                        DalriVan.IBCSettings.conSaveSettings.DoNotSave)
        boolOffersOrdersNotCompleted = BCSystem2007.BCSystem.BCSettings.GetBCSettings(conReg_Key, _
                        conReg_Key_NotCompleted, _
                        True.ToString, _
                        DalriVan.IBCSettings.conSaveSettings.DoNotSave)
    End Sub


    ''' <summary>
    ''' OID of this object type. It is passed to the email view so that view can call back into this
    ''' class.
    ''' </summary>
    Private Const conMyOID As String = "O1000200"
    Private Const conGroupOfGroup As String = "GroupGROUP"
    Private Const conGroupViewMode As String = "ViewMode"
    ''' <summary>
    ''' Like pattern matching any OType that contains "ViewMode", used for the virtual grouping
    ''' nodes.
    ''' </summary>
    Private Const conLikeViewMode As String = "*ViewMode*"
    Private Const conReg_Key As String = "Trade_OffersOrders"
    Private Const conReg_Key_Completed As String = "OffersOrdersCompleted"
    Private Const conReg_Key_NotCompleted As String = "OffersOrdersNotCompleted"
    ''' <summary>
    ''' Creates and reads an instance for OIDR, or for the bare OID when OIDR is empty. An OIDR
    ''' longer than 8 characters names an existing record and yields Nothing if no fields were read.
    ''' The 8-character form is a new record whose fields are given defaults.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim objBcObjectUIO As New DocumentGroupsUIO
        With objBcObjectUIO
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
        End With

        objBcObjectUIO.Read(boolWithoutDependedSources)

        If objBcObjectUIO.OIDR.Length > 8 Then
            If objBcObjectUIO.Fields Is Nothing Then
                Return Nothing

            End If
        Else
            Dim fieldsRow As System.Data.DataRow

            fieldsRow = objBcObjectUIO.Fields
            fieldsRow("GroupFlag") = 0
            fieldsRow("ParentID") = 0
            fieldsRow("ParentCode") = String.Empty
            fieldsRow("OType") = String.Empty
            fieldsRow("ANMask") = String.Empty
            fieldsRow("ANPrefix") = String.Empty
            fieldsRow("ANGroupBy") = 0
            fieldsRow("ANCycle") = 0
            fieldsRow("ANMinimal") = 0
            fieldsRow("SerijaIndication") = 0
            fieldsRow("Serija") = String.Empty
            fieldsRow("ANGroupBy") = 0
            fieldsRow("ANGroupBy") = 0
            fieldsRow("ANTemplate") = 0
            fieldsRow("VATRegisterIndication") = 0
            fieldsRow("RestoringSign") = 0
            fieldsRow("ANUserPrefInSN") = 0
            fieldsRow = Nothing
        End If

        Return objBcObjectUIO
    End Function
#Region "Dokumentu grupavimas pagal vadybinikus"
    ''' <summary>
    ''' Opens and saves again every document in the selected date buckets. It lists the clicked
    ''' group's child rows, asks for a start and end date, and for each child whose Preview is a
    ''' date within that range (both ends inclusive) opens each listed document, saves it and closes
    ''' its form.
    ''' </summary>
    Private Sub mnuRecalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecalculate.Click
        Dim dsR As System.Data.DataSet

        Dim dtpFrom As DateTime
        Dim dtpTo As DateTime
        Dim value As String

        Dim objDocumentGroupUIO As BCSystem2007.BCObjectUIO
        ' Reloading confirms the group still exists before any work starts.
        objDocumentGroupUIO = BCMainUI.GetObjectUIOtemp(mvarClickedDataRow("OIDR"), False)
        If objDocumentGroupUIO Is Nothing Then
            BCMainUI.MessageError("Grupė panaikinta!")
            Exit Sub

        End If

        Dim dr As System.Data.DataRow
        Dim drs As System.Data.DataRowCollection
        Dim drs1 As System.Data.DataRow
        Dim templateDR As Object
        Dim objDocumentUIO As BCSystem2007.BCObjectUIO

        ' The parameters are built from the clicked row, because GetParameters ignores the Params
        ' argument.
        With GetBCObjectList(mvarClickedDataRow("OIDR"), mvarClickedDataRow)

            If Not .ErrCode = 0 Then
                BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            End If

            dsR = .Ds
        End With

        value = InputBox("Laikotarpio pradžios data:", , Date.Today.ToShortDateString)
        ' Cancelling either prompt, or typing a non-date, ends the run before anything is saved.
        If Not IsDate(value) Then Exit Sub
        dtpFrom = value

        value = InputBox("Laikotarpio pabaigos data (pradžia " & dtpFrom & "):", , Date.Today.ToShortDateString)
        If Not IsDate(value) Then Exit Sub
        dtpTo = value

        For Each dr In dsR.Tables(0).Rows
            ' Child rows whose Preview is not a date are skipped.
            If Not IsDate(dr("Preview")) Then Continue For
            If (dtpFrom <= CDate(dr("Preview")) AndAlso CDate(dr("Preview")) <= dtpTo) Then
                With GetBCObjectList("", dr)
                    drs = .Ds.Tables(0).Rows
                End With
                For Each drs1 In drs
                    templateDR = BCMainUI.PutBCObjectToDesktop(drs1("OIDR"), True)

                    ' Lets the UI process pending messages between opening, saving and closing
                    ' forms, because each document is handled through a real desktop form.
                    System.Windows.Forms.Application.DoEvents()
                    If Not templateDR Is Nothing Then
                        objDocumentUIO = templateDR.BCObjectUIO
                        objDocumentUIO.Save()
                        templateDR.btnClose_Click(Nothing, Nothing)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next

            End If
        Next
    End Sub
#End Region

#Region " Save "
    ''' <summary>
    ''' The record is new when OIDR holds only the 8-character OID with no ID, and this must be
    ''' checked before the base save assigns the ID. After a successful save, OIDR and Preview are
    ''' rebuilt from the stored ID and Name, and the component update is run.
    ''' </summary>
    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        Dim boolNew As Boolean
        boolNew = (Me.OIDR.Length = 8)

        Dim boResult As DalriVan.BOResult
        boResult = MyBase.Save(Nothing)
        If boResult.ErrCode = 0 Then
            Me.OIDR = Me.OID & Me.Fields("ID").ToString
            Me.Preview = Me.Fields("Name").ToString
            Me.Methods("Update_Component", Me.OIDR)
            ' A new group's creator gets all four rights on its lock key. Without this, GetMenu
            ' would check an unknown key for mnuNewDocument.
            If boolNew Then
                Dim permission As BCSystem2007.BCSecurity.BCPermission
                With permission
                    .SelectPermission = True
                    .InsertPermission = True
                    .UpdatePermission = True
                    .DeletePermission = True
                End With

                Me.BCSecurity.SetPermission("CDocumentGroupLock" & Me.Fields("ID"), permission, "")
            End If
        End If
        Return boResult
    End Function
#End Region
    ''' <summary>
    ''' Returns when the period dialog is cancelled. Otherwise it takes the returned settings and
    ''' refreshes the whole tree, and GetParameters reloads the settings for the new lists.
    ''' </summary>
    Private Sub mnuPreview_ByPeriod_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreview_ByPeriod.Click
        If Not BCSystem2007.ViewMode.Show(ViewMode) Then Return

        ViewMode = BCSystem2007.ViewMode.ReturnTypeViewMode

        BCMainUI.RaiseEventRefreshNode(Nothing, Nothing, "")
    End Sub
    ''' <summary>
    ''' The three grouping handlers behave like radio buttons. Each one checks its own item,
    ''' unchecks the other two, sets menuViewMode for GetParameters and refreshes the tree.
    ''' </summary>
    Private Sub mnuPreview_ByDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreview_ByDate.Click

        ViewMode.ViewMode = BCSystem2007.ViewMode.enumViewMode.egDATE
        Me.mnuPreview_ByUser.Checked = False
        Me.mnuPreview_ByFirm.Checked = False
        Me.mnuPreview_ByDate.Checked = True
        menuViewMode = BCSystem2007.ViewMode.enumViewMode.egDATE

        BCMainUI.RaiseEventRefreshNode(Nothing, Nothing, "")
    End Sub

    Private Sub mnuPreview_ByFirm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreview_ByFirm.Click
        ViewMode.ViewMode = BCSystem2007.ViewMode.enumViewMode.egFIRM
        Me.mnuPreview_ByUser.Checked = False
        Me.mnuPreview_ByFirm.Checked = True
        Me.mnuPreview_ByDate.Checked = False
        menuViewMode = BCSystem2007.ViewMode.enumViewMode.egFIRM

        BCMainUI.RaiseEventRefreshNode(Nothing, Nothing, "")
    End Sub
    Private Sub mnuPreview_ByUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreview_ByUser.Click
        ViewMode.ViewMode = BCSystem2007.ViewMode.enumViewMode.egUSER

        Me.mnuPreview_ByUser.Checked = True
        Me.mnuPreview_ByFirm.Checked = False
        Me.mnuPreview_ByDate.Checked = False
        menuViewMode = BCSystem2007.ViewMode.enumViewMode.egUSER

        BCMainUI.RaiseEventRefreshNode(Nothing, Nothing, "")
    End Sub


    ''' <summary>
    ''' Toggles the flag, keeps the check mark and the field in step, and stores the value in
    ''' settings. No refresh is raised here, so the new filter applies on the next list request.
    ''' </summary>
    Private Sub mnuPreview_Offers_Orders_Completed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreview_Offers_Orders_Completed.Click

        Me.mnuPreview_Offers_Orders_Completed.Checked = Not Me.mnuPreview_Offers_Orders_Completed.Checked
        Me.boolOffersOrdersCompleted = Me.mnuPreview_Offers_Orders_Completed.Checked
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings(conReg_Key, _
                       conReg_Key_Completed, _
                       boolOffersOrdersCompleted.ToString, _
                       DalriVan.IBCSettings.conSaveSettings.DoNotSave)

    End Sub
    Private Sub mnuPreview_Offers_Orders_NotCompleted_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreview_Offers_Orders_NotCompleted.Click
        Me.mnuPreview_Offers_Orders_NotCompleted.Checked = Not Me.mnuPreview_Offers_Orders_NotCompleted.Checked
        Me.boolOffersOrdersNotCompleted = Me.mnuPreview_Offers_Orders_NotCompleted.Checked

        BCSystem2007.BCSystem.BCSettings.SaveBCSettings(conReg_Key, _
                       conReg_Key_NotCompleted, _
                       boolOffersOrdersNotCompleted.ToString, _
                       DalriVan.IBCSettings.conSaveSettings.DoNotSave)
    End Sub
    ''' <summary>
    ''' Opens the common view "O0002700", passing this class's OID so that view uses the
    ''' IBCCommonExtenderView members below.
    ''' </summary>
    Private Sub mnuEmailCenter_Click(sender As Object, e As EventArgs) Handles mnuEmailCenter.Click
        DalriVan.BCCommonViews.PutViewToDeskTop("O0002700", "O0002700", conMyOID)
    End Sub
    Private Const conInvoiceOverTermEmailingTags As String = "InvoiceOverTermEmailingTags"
    Private Const conInvoiceOverTermEmailingTags_Plain As String = "InvoiceOverTermEmailingTags_Plain"
    ''' <summary>
    ''' Defines a two-level list: each firm row, keyed by FirmID, expands into its rows from the
    ''' "Details" table. For each column, DependentItemName names the field shown on detail rows.
    ''' </summary>
    Public Sub AddColumns(ByVal ViewName As String, ByVal ListView As Object) Implements DalriVan.IBCCommonExtenderView.AddColumns
        Dim listView1 As BCBaseViews.BCListView = ListView
        Dim bccol As BCBaseViews.BCColumn

        listView1.Items.Clear()
        listView1.Columns.Clear()

        bccol = listView1.AddColumn("FirmName", "Įmonė", HorizontalAlignment.Left, 250, False, "")
        bccol.DependentItemName = "EmptyFirmName"

        bccol = listView1.AddColumn("EmptyNumber", _
                                                    "Dokumento Nr.", _
                                                    HorizontalAlignment.Left, _
                                                    100)
        bccol.DependentItemName = "Number"

        bccol = listView1.AddColumn("DocSuma", _
                                                    "Suma", _
                                                    HorizontalAlignment.Right, _
                                                    80, _
                                                    False, _
                                                    False, _
                                                   "#0.00", _
                                                   Nothing)
        bccol.DependentItemName = "DocSuma"


        bccol = listView1.AddColumn("EmptyPaymentDate", _
                                                    "Mokėjimo terminas", _
                                                    HorizontalAlignment.Center, _
                                                    130, _
                                                    False, _
                                                    "")
        bccol.DependentItemName = "PaymentDate"
        bccol.DependentItemFormat = "d"

        bccol = listView1.AddColumn("EmptyDays", _
                                                    "Pradelsta dienų", _
                                                    HorizontalAlignment.Right, _
                                                    100, _
                                                    False, _
                                                    "")
        bccol.DependentItemName = "Days"


        bccol = listView1.AddColumn("SumA", _
                                                "Skola", _
                                                HorizontalAlignment.Right, _
                                                80, _
                                                False, _
                                                False, _
                                               "#0.00", _
                                               Nothing)
        bccol.DependentItemName = "Debt"



        listView1.RowKey = "FirmID"
        listView1.DependentRowForingKey = "FirmID"
        listView1.DependentTableName = "Details"
    End Sub


    ''' <summary>
    ''' Renames the second table to "Details" to match DependentTableName set in AddColumns. Firms
    ''' are sorted by name, and detail rows by firm name and date.
    ''' </summary>
    Public Sub FillViewSending(ByVal View As Object, ByVal ds As System.Data.DataSet)
        Dim listView1 As BCBaseViews.BCListView = View

        ds.Tables(1).TableName = "Details"

        listView1.FillRows(ds.Tables(0).Select(String.Empty, "FirmName"), ds.Tables(1).Select(String.Empty, "FirmName,date"))
    End Sub

    Public Function GetFillingDelegate(ByVal ViewName As String) As Object Implements DalriVan.IBCCommonExtenderView.GetFillingDelegate
        Dim d As New DalriVan.BCCommonView.callbackViewDelegateDS(AddressOf FillViewSending)
        Return d
    End Function

    ''' <summary>
    ''' Keeps one filter control per instance, but under the legacy interface a new control is
    ''' created on every call.
    ''' </summary>
    Public Function GetFilterControl(ByVal ViewName As String) As UserControl Implements DalriVan.IBCCommonExtenderView.GetFilterControl
        If Filter Is Nothing OrElse BCSystem2007.BCMainUI.IsLegacyBCInterface() Then
            Filter = New EmailFilter_InvoiceOverTerm_View
        End If
        Return Filter
    End Function

    ''' <summary>
    ''' Builds the stored-procedure call for the email view. The firm group is 0 when none is
    ''' selected. The sent-email mode is 0 for only not sent, 1 for only sent and 2 for all, and the
    ''' not-sent flag wins if both flags are set.
    ''' </summary>
    Public Function GetParameters(ByVal ViewName As String, ByVal ViewFilters As Object) As String Implements DalriVan.IBCCommonExtenderView.GetParameters
        Dim viewFilter As DalriVan.BCCommonView.ViewEmailSendingFilters = ViewFilters
        Dim intGroup As Integer = 0
        If Me.Filter.TxtSFirmGroup.SelectedRow IsNot Nothing Then
            intGroup = Me.Filter.TxtSFirmGroup.BCObjectUIO.Row("ID")
        End If
        Dim intSentEmails As Integer
        If viewFilter.booOnlyNotSentEmails Then
            intSentEmails = 0
        ElseIf viewFilter.booOnlySentEmails Then
            intSentEmails = 1
        Else
            intSentEmails = 2
        End If
        Return String.Format("DO1000200_GetListForEmailSending_InvoiceOverTerm {0},'{1}','{2}',{3},{4}" _
                             , intGroup _
                             , Me.Filter.Period.DateFrom.Value.ToUniversalSQLDateString _
                             , Me.Filter.Period.DateTo.Value.ToUniversalSQLDateString _
                             , intSentEmails _
                             , viewFilter.ShowOnlyWithDeliveryByEmail.ToInt)
    End Function

    Public Sub RemoveColumns(ByVal ViewName As String, ByVal ListView As Object) Implements DalriVan.IBCCommonExtenderView.RemoveColumns

    End Sub
    ''' <summary>
    ''' The overload without a data set produces no image.
    ''' </summary>
    Public Function GetDocumentImage(ByVal Row As System.Data.DataRow, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object Implements DalriVan.IBCObjectDocument.GetDocumentImage
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the chosen Word template with the firm's plain tags and invoice table tags. It can
    ''' convert the result to PDF and returns the file image. An empty template OIDR or an empty
    ''' output path gives Nothing.
    ''' </summary>
    Public Function GetDocumentImage(ByVal Row As System.Data.DataRow, ByVal DS As System.Data.DataSet, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object Implements DalriVan.IBCObjectDocument.GetDocumentImage
        Dim filePath As String
        Dim tags As BCSystem2007.documentTags
        If TemplateOIDR.Length = 0 Then Return Nothing

        tags = GetPrintableTags(Row, DS)

        Dim bcTemplateObjectUIO As DalriVan.IExportUIO
        bcTemplateObjectUIO = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)
        If bcTemplateObjectUIO Is Nothing Then Return String.Empty

        filePath = bcTemplateObjectUIO.Word_OpenXML_FillTags(tags, ConvertToPDF)
        If filePath.Length = 0 Then Return Nothing
        Return BCSystem2007.BCFunctions.GetFileImage(filePath)
    End Function

    ''' <summary>
    ''' Adds the tags for this invoice row to the shared _PrintableDocumentTags and returns that
    ''' same object, so every call works on one tag set.
    ''' </summary>
    Private Function GetPrintableTags(ByVal Row As System.Data.DataRow, ByVal DS As System.Data.DataSet) As BCSystem2007.documentTags

        AddPlaneTags(Row, DS)
        AddTableTags(Row, DS)

        Return _PrintableDocumentTags
    End Function

    ''' <summary>
    ''' Lazily creates the tag set. A description-only request returns early once plain tags are
    ''' stored under conInvoiceOverTermEmailingTags. Otherwise the tag definitions are added without
    ''' a row, so their values stay empty.
    ''' </summary>
    Public Function GetPrintableDocumentTags(ByRef PrintableDocumentTags As Object, Optional ByVal IsOnlyDescription As Boolean = False) As Object Implements DalriVan.IBCObjectDocument.GetPrintableDocumentTags
        If _PrintableDocumentTags Is Nothing Then
            _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
        End If
        If IsOnlyDescription = True AndAlso _PrintableDocumentTags.ContainsPlainTags(conInvoiceOverTermEmailingTags) = True Then
            Return _PrintableDocumentTags
        End If
        AddPlaneTags()
        AddTableTags()
        Return _PrintableDocumentTags
    End Function

    ''' <summary>
    ''' Firm tags are filled by field name from firmRow, taken from the invoice firm's GetFullInfo.
    ''' Without an invoice row, or if that call fails, firmRow stays Nothing.
    ''' </summary>
    Private Sub AddPlaneTags(Optional ByVal rowInvoice As System.Data.DataRow = Nothing, Optional ByVal DS As System.Data.DataSet = Nothing)
        If _PrintableDocumentTags Is Nothing Then
            _PrintableDocumentTags = MyBase.PrintableDocumentTags(False)
        End If
        'Įmonės plokščios žymos
        Dim documentTags As New System.Collections.ObjectModel.Collection(Of BCSystem2007.documentTag)
        With documentTags
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones pavadinimas", .FieldName = "Name"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones kodas", .FieldName = "Code"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones PVM kodas", .FieldName = "VATCode"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones adresas", .FieldName = "Address"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones pilnas adresas", .FieldName = "FullAddress"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones telefonas", .FieldName = "Tel"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones faksas", .FieldName = "fax"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones el.paštas", .FieldName = "Email"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones vadovas", .FieldName = "Director"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones dokumentu pristatimo adresas", .FieldName = "DeliveryAddress"})
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones pilnas dokumentu pristatimo adresas ", .FieldName = "DeliveryFullAddress"}) 'pilnas dokumentu pristatimo adresas 
            .Add(New BCSystem2007.documentTag() With {.Description = "Imones dokumentu pristatimo el.paštas", .FieldName = "DeliveryEmail"}) 'el. pasto adresas dokumentu pristatymui 

            Dim strSumA As String = String.Empty
            If Not rowInvoice Is Nothing Then
                ' The debt is formatted with two decimals, so 1234.5 becomes "1234.50". Its
                ' wording comes from the SumByWords property in the base currency.
                strSumA = String.Format("{0:#0.00}", rowInvoice("SumA"))
            End If
            .Add(New BCSystem2007.documentTag() With {.Description = "Skola", .FieldName = "SumA", .Value = strSumA}) 'skola


            Dim stSumInWords As String = String.Empty
            If Not rowInvoice Is Nothing Then
                stSumInWords = BCMainUI.Properties("SumByWords", rowInvoice("SumA"), BCSettings.ApplicationSettings.BaseCurrency, True).BCProperty
            End If
            .Add(New BCSystem2007.documentTag() With {.Description = "Skola zodziais", .FieldName = "SumInWords", .Value = stSumInWords}) 'skola žodžiais

        End With
        Dim firmRow As System.Data.DataRow = Nothing
        If Not rowInvoice Is Nothing Then
            Dim BCMainObject As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(rowInvoice("FirmOIDR"), True)
            If Not BCMainObject Is Nothing Then
                With BCMainObject.Properties("GetFullInfo", BCMainObject.OIDR)
                    If .ErrCode = 0 Then
                        firmRow = .Row
                    End If
                End With
            End If
        End If
        _PrintableDocumentTags.AddPlainTags(New BCSystem2007.documentPlainTags() With {.Key = conInvoiceOverTermEmailingTags_Plain, .Description = "Įmonės duomenys", .plainTags = documentTags, .plainTagsRow = firmRow})

    End Sub

    ''' <summary>
    ''' The invoice table for one firm takes the detail rows from the second table whose FirmID
    ''' matches the invoice row, sorted by date. For example, FirmID 42 gives the filter
    ''' "FirmID=42". A data set is needed whenever a row is passed.
    ''' </summary>
    Private Sub AddTableTags(Optional ByVal rowInvoice As System.Data.DataRow = Nothing, Optional ByVal DS As System.Data.DataSet = Nothing)
        If _PrintableDocumentTags Is Nothing Then
            _PrintableDocumentTags = MyBase.PrintableDocumentTags(False)
        End If

        Dim tableRows As System.Data.DataRow()
        'Įmonės lentelės žymos
        Const conViewCode_Items As String = "{Saskaitu-Fakturu sarasas}"

        Dim documentTags As New System.Collections.ObjectModel.Collection(Of BCSystem2007.documentTag)
        With documentTags
            .Add(New BCSystem2007.documentTag() With {.CellDescription = "Data", .FieldName = "Date", .Format = "d"})
            .Add(New BCSystem2007.documentTag() With {.CellDescription = "Numeris", .FieldName = "Number"})
            .Add(New BCSystem2007.documentTag() With {.CellDescription = "Suma", .FieldName = "DocSumA", .Format = "#0.00"})
            .Add(New BCSystem2007.documentTag() With {.CellDescription = "Mokejimo terminas", .FieldName = "PaymentDate", .Format = "d"})
            .Add(New BCSystem2007.documentTag() With {.CellDescription = "Pradelsta dienų", .FieldName = "Days", .Format = "#0"})
            .Add(New BCSystem2007.documentTag() With {.CellDescription = "Skola", .FieldName = "Debt", .Format = "#0.00"})
        End With

        tableRows = Nothing
        If Not rowInvoice Is Nothing Then
            tableRows = DS.Tables(1).Select(String.Format("FirmID={0}", rowInvoice("FirmID")), "date")
        End If
        _PrintableDocumentTags.AddTableTags(conViewCode_Items, documentTags, tableRows, DS)


    End Sub
    ''' <summary>
    ''' Converts ContractSum plus VATSum, rounded to two decimals, into words in the base currency.
    ''' For example, 100 + 21 gives 121.
    ''' </summary>
    Public Function TagColumnConverter_TotalSumInWord(ByVal FieldName As String, _
                                                      ByVal Params As Object, _
                                                      ByVal Row As System.Data.DataRow, _
                                                      ByVal ds As System.Data.DataSet) As String
        Return BCMainUI.Properties("SumByWords", DalriVan.Extensions.RoundDecimal(CDec(Row("ContractSum") + Row("VATSum")), 2), BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency, True).BCProperty
    End Function
    ''' <summary>
    ''' The file extension follows the PDF flag, so the reminder is sent as .pdf or .docx.
    ''' </summary>
    Public Function GetEMailAttachmentName(ByVal Row As System.Data.DataRow, ByVal ConvertToPDF As Boolean) As String Implements DalriVan.IBCObjectEmail.GetEMailAttachmentName
        If ConvertToPDF Then Return "Priminimas.pdf"
        Return "Priminimas.docx"
    End Function

    ''' <summary>
    ''' Body and subject both carry only the sending time.
    ''' </summary>
    Public Function GetEMailBody(ByVal Row As System.Data.DataRow) As String Implements DalriVan.IBCObjectEmail.GetEMailBody
        Return String.Format("išsiuntimo data:{0}", Now)
    End Function

    Public Function GetEMailSubject(ByVal Row As System.Data.DataRow) As String Implements DalriVan.IBCObjectEmail.GetEMailSubject
        Return String.Format("išsiuntimo data:{0}", Now)
    End Function

    ''' <summary>
    ''' Tag set shared by GetPrintableDocumentTags and the tag builders. It is created on first use
    ''' from the base class's printable tags, and later calls add to the same object.
    ''' </summary>
    Private _PrintableDocumentTags As BCSystem2007.documentTags
    Public ReadOnly Property IsAttachmentTemplateAvailable() As Boolean Implements DalriVan.IBCObjectEmail.IsAttachmentTemplateAvailable
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsAttachmentConvertibleToPDF() As Boolean Implements DalriVan.IBCObjectEmail.IsAttachmentConvertibleToPDF
        Get
            Return True
        End Get
    End Property

End Class
