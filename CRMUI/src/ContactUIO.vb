' Presents contact records in a CRM tree and on the desktop: it builds the parameter strings for
' list and search queries, builds context menus from the clicked row, loads or creates contact
' objects, saves them and fills report tags for printing. The preview filter settings live in one
' Shared structure, which the constructor and GetMenu load and each preview toggle saves. GetMenu
' stores the clicked row and node in instance fields that the menu click handlers then read, so a
' menu must be opened before its handlers run. Every list query, whether from the tree or from
' Find, gets its filter values from GetBCObjectListParemeters.
Imports System.Collections.ObjectModel
Imports DalriVan

Public Class ContactUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters

    ''' <summary>
    ''' Set by GetMenu and read by the click handlers, so they always refer to the node whose menu
    ''' was opened most recently.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode

    ''' <summary>
    ''' Settings key under which SavePreviewSettings writes the five preview flags and
    ''' GetPreviewSettings reads them back.
    ''' </summary>
    Const conKeyPreviewSettings = "PreviewSettings"

#Region "Interface"
    ''' <summary>
    ''' Holds the last parameter list built by GetBCObjectListParemeters: eleven single-quoted
    ''' values joined by commas.
    ''' </summary>
    Private ParPreview As String
    ''' <summary>
    ''' Makes sure the client center is placed on the desktop at most once per instance, on the
    ''' first list load that has no row.
    ''' </summary>
    Private IsClientCenterInicialised As Boolean = False
    ''' <summary>
    ''' Builds the eleven query values in a fixed order: the row's OIDR, OType and Settings (or
    ''' three empty strings), the user's OIDR, the from and to dates, then the flags for
    ''' by-current-user, completed, non-completed, rejected and non-rejected. With no row and
    ''' default flags the result reads
    ''' '','','','&lt;user&gt;','&lt;from&gt;','&lt;to&gt;','False','True','True','True','True',
    ''' because String.Format writes Booleans as True or False.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String _
                                              , Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        '===================================
        'To Prepare param for ObjectList
        '====================================
        'Save Params
        Dim par As New DalriVan.BCParameters
        Dim dtPFrom As DateTime
        Dim dtPTo As DateTime
        ' Picks the date window. A period mode uses the chosen dates. Otherwise the window starts
        ' ViewDays before today and has no real end; for example, ViewDays 30 starts it 30 days
        ' back.
        With _CRMPreviewSettings.ViewMode
            If .boolByPeriod Then
                dtPFrom = .DateFrom
                dtPTo = .DateTo
            Else
                dtPFrom = DateAdd("d", -_CRMPreviewSettings.ViewMode.ViewDays, Today)
                ' The largest DateTime date is used as the upper bound, so the window stays open
                ' toward the future.
                dtPTo = New DateTime(9999, 12, 31)
            End If
        End With
        If DataRow Is Nothing Then
            ' Three empty placeholders keep the later values at the same positions as when a row
            ' is given.
            Me.ParPreview = String.Format("'{0}','{1}','{2}'", "", "", "")
        Else
            ' Single quotes are doubled so each value stays inside its quoted literal; a value
            ' O'Neil becomes O''Neil.
            Me.ParPreview = String.Format("'{0}','{1}','{2}'", DataRow("OIDR").ToString.Replace("'", "''"), DataRow("OType").ToString.Replace("'", "''"), DataRow("Settings").ToString.Replace("'", "''"))
        End If
        With _CRMPreviewSettings.CRMPreview
            ' These eight values are inserted without quote doubling; the dates go through
            ' ToUniversalSQLDateString first.
            Me.ParPreview += String.Format(",'{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}'" _
                                                , BCSettings.UserSettings.Row("OIDR") _
                                                , DalriVan.Extensions.ToUniversalSQLDateString(dtPFrom, "") _
                                                , DalriVan.Extensions.ToUniversalSQLDateString(dtPTo, "") _
                                                , .IsPreviewByCurremtUser _
                                                , .IsPreviewCompleted _
                                                , .IsPreviewNonCompleted _
                                                , .IsPreviewRejected _
                                                , .IsPreviewNonRejected)
        End With

        par.Params = Me.ParPreview

        ' Only a load without a row can trigger this, and the flag is set before the call, so the
        ' client center is added once even if the call re-enters this method.
        If IsClientCenterInicialised = False AndAlso DataRow Is Nothing Then
            IsClientCenterInicialised = True
            PutClientCenterToDesktop(2)
        End If
        Return par
    End Function

    ''' <summary>
    ''' Puts the fixed client center object on the desktop. isCanPut starts True and is checked
    ''' again after the event is raised, and nothing is added unless it is still True. The object is
    ''' a blank ContactUIO relabeled TASKSCentre and wrapped in a ContactCenterView.
    ''' </summary>
    Private Sub PutClientCenterToDesktop(Optional ByVal Delaing As Decimal = 0)
        Dim isCanPut As Boolean = True
        BCMainUI.RaiseEventIsCanPutToDesktop("O3000100TASKSCentre", isCanPut)
        If isCanPut Then
            Dim clientCenterView As New ContactCenterView

            Dim clientCenter As ContactUIO
            ' Gets a new object with no OIDR; the next lines give it the fixed type and identity.
            clientCenter = GetBCObject(String.Empty, True)
            ' OType TASKSCentre makes GetIconKey return the Find icon for this node.
            clientCenter.Row("OType") = "TASKSCentre"
            ' The same fixed OIDR is used for the permission event and for the desktop event.
            clientCenter.OIDR = "O3000100TASKSCentre"
            clientCenterView.BCObjectUIO = clientCenter
            clientCenter.Preview = My.Resources.con_Contact_ClientCenter
            ' Delaing goes through as Delaying: 0 when opened from the menu, 2 from the first list
            ' load.
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = clientCenterView _
                                                                                                          , .OIDR = "O3000100TASKSCentre" _
                                                                                                          , .Delaying = Delaing})

        End If
    End Sub


    ''' <summary>
    ''' Replaces the caller's Params with the preview parameter string before the base class runs
    ''' the list query.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Dim par As DalriVan.BCParameters = GetBCObjectListParemeters(Params, DataRow)
        Return MyBase.GetBCObjectList(par.Params, DataRow)

    End Function

    ''' <summary>
    ''' Without delete permission on CCRMContacts the base class is never called, and a result with
    ''' ErrCode 16 is returned instead.
    ''' </summary>
    Public Overrides Function DeleteBCObject(ByVal Row As DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        If BCSecurity.IsDelete("CCRMContacts", "") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim br As New DalriVan.BOResult
            br.ErrCode = 16 'Access denied
            Return br
        End If
    End Function

#End Region

#Region "Menu"
    ''' <summary>
    ''' Built once per instance by CreateMenuItems and reused on every GetMenu call, so the
    ''' WithEvents handlers stay attached.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewContact As ToolStripMenuItem
    Private WithEvents mnuClientCenter As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    ''' <summary>
    ''' Checked states of these toggles are copied from the shared settings each time GetMenu runs.
    ''' </summary>
    Private WithEvents mnuPreview_OnlyMy As ToolStripMenuItem
    Private WithEvents mnuPreview_Completed As ToolStripMenuItem
    Private WithEvents mnuPreview_NonCompleted As ToolStripMenuItem
    Private WithEvents mnuPreview_NonRejected As ToolStripMenuItem
    Private WithEvents mnuPreview_Rejected As ToolStripMenuItem
    Private WithEvents mnuPreview_Period As ToolStripMenuItem

    ''' <summary>
    ''' Opens the row captured by the last GetMenu call in a ContactView on the desktop.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        'Create a specific form
        Dim f As ContactView = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = f})
    End Sub

    ''' <summary>
    ''' All items are created together, so testing one field is enough to skip the whole method on
    ''' later calls.
    ''' </summary>
    Private Sub CreateMenuItems()
        If Not mnuToDeskTop Is Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewContact = New ToolStripMenuItem(My.Resources.con_mnu_Contact_New)
        mnuClientCenter = New ToolStripMenuItem(My.Resources.con_Contact_ClientCenter)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)

        mnuPreview_OnlyMy = New ToolStripMenuItem(My.Resources.con_mnu_Preview_OnlyMy)
        mnuPreview_Completed = New ToolStripMenuItem(My.Resources.con_mnu_Preview_Comleted)
        mnuPreview_NonCompleted = New ToolStripMenuItem(My.Resources.con_mnu_Preview_NonComleted)
        mnuPreview_NonRejected = New ToolStripMenuItem(My.Resources.con_mnu_Preview_NonRejected)
        mnuPreview_Rejected = New ToolStripMenuItem(My.Resources.con_mnu_Preview_Rejected)
        mnuPreview_Period = New ToolStripMenuItem(My.Resources.con_mnu_Preview_Period)

        ' Separators split the submenu into four groups: owner filter, completion filters,
        ' rejection filters and period.
        mnuPreview.DropDown.Items.Add(mnuPreview_OnlyMy)
        mnuPreview.DropDown.Items.Add(New ToolStripSeparator())
        mnuPreview.DropDown.Items.Add(mnuPreview_Completed)
        mnuPreview.DropDown.Items.Add(mnuPreview_NonCompleted)
        mnuPreview.DropDown.Items.Add(New ToolStripSeparator())
        mnuPreview.DropDown.Items.Add(mnuPreview_NonRejected)
        mnuPreview.DropDown.Items.Add(mnuPreview_Rejected)
        mnuPreview.DropDown.Items.Add(New ToolStripSeparator())
        mnuPreview.DropDown.Items.Add(mnuPreview_Period)
    End Sub

    ''' <summary>
    ''' Inserts items at the top of mnuMain, using idx to keep them in order ahead of the base
    ''' items. With no row (root) it adds client center, Find, a separator and Preview. For a row,
    ''' OType matching Contact* (for example ContactCall) adds To Desktop; a table with a ProjectID
    ''' column adds New Contact; Find and Preview always follow; and contact rows also get Delete.
    ''' BCTreeViewNode is late-bound.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object _
                                           , ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        '======================================================
        'To get menu if it is overloading 
        '======================================================

        CreateMenuItems()

        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim idx As Integer = 0
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(idx, mnuClientCenter)
            idx += 1
            mnuMain.Insert(idx, mnuFind)
            idx += 1
            mnuMain.Insert(idx, New ToolStripSeparator)
            idx += 1
            mnuMain.Insert(idx, mnuPreview)
            idx += 1
        Else
            ' A ProjectID column marks the row as a folder, and New Contact uses that value as the
            ' project.
            Dim isFolder As Boolean = mvarClickedDataRow.Table.Columns.Contains("ProjectID")
            If mvarClickedDataRow("OType") Like "Contact*" Then
                mnuMain.Insert(idx, mnuToDeskTop)
                idx += 1
                ' Items stay visible and are only disabled when the permission is missing.
                mnuToDeskTop.Enabled = BCSecurity.IsSelect("CCRMContacts", "")
                mnuMain.Insert(idx, New ToolStripSeparator)
                idx += 1
            End If
            If isFolder Then
                mnuMain.Insert(idx, mnuNewContact)
                idx += 1
                mnuNewContact.Enabled = BCSecurity.IsInsert("CCRMContacts", "")
                mnuMain.Insert(idx, New ToolStripSeparator)
                idx += 1
            End If
            mnuMain.Insert(idx, mnuFind)
            idx += 1
            mnuMain.Insert(idx, mnuPreview)
            idx += 1
            If mvarClickedDataRow("OType") Like "Contact*" Then
                mnuMain.Insert(idx, New ToolStripSeparator)
                idx += 1
                mnuMain.Insert(idx, mnuDelete)
                idx += 1
                ' Delete is enabled by either delete rights on CCRMContacts or update rights on
                ' CCRMMaster.
                mnuDelete.Enabled = BCSecurity.IsDelete("CCRMContacts", "") OrElse BCSecurity.IsUpdate("CCRMMaster", "")
            End If
        End If

        ' Reloads the shared settings so the check marks and the period caption match the stored
        ' values.
        GetPreviewSettings()
        With _CRMPreviewSettings.CRMPreview
            mnuPreview_OnlyMy.Checked = .IsPreviewByCurremtUser
            mnuPreview_Completed.Checked = .IsPreviewCompleted
            mnuPreview_NonCompleted.Checked = .IsPreviewNonCompleted
            mnuPreview_NonRejected.Checked = .IsPreviewNonRejected
            mnuPreview_Rejected.Checked = .IsPreviewRejected
            ' The caption resource serves as a format string, with DateFrom and DateTo as its
            ' arguments.
            mnuPreview_Period.Text = String.Format(My.Resources.con_mnu_Preview_Period, _CRMPreviewSettings.ViewMode.DateFrom, _CRMPreviewSettings.ViewMode.DateTo)
        End With

        Return mnuMain

    End Function

    Private Sub mnuClientCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClientCenter.Click
        PutClientCenterToDesktop()
    End Sub

    Private Sub mnuNewContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewContact.Click
        ' Uses the ProjectID of the clicked folder row as the project of the new contact.
        AddNewItem(mvarClickedDataRow("ProjectID"))
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+F runs the same search as the Find menu, with the tree view as sender.
        If e.Control AndAlso e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub

    ''' <summary>
    ''' On OK in the find dialog, it appends two values to the eleven list parameters: the escaped
    ''' search text and the clicked row's Settings as an N'' Unicode literal, thirteen in all. It
    ''' runs the base list query and refreshes the view with the result table and the search text.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        '===================================================================
        'Show standart BCObject Find Form
        '   Then
        '               Show FindBCObject form
        '===================================================================
        Using frm As New BCViews.BCFind
        With frm
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If .PressOk = False Then
                Exit Sub
            End If
        End With

        'Prepare Parameters 
        Dim Params As String
        ' Stays empty when the menu was opened on the root, where there is no row.
        Dim clientSettings As String = String.Empty

        If Not mvarClickedDataRow Is Nothing Then
            clientSettings = mvarClickedDataRow("Settings").ToString
        End If
        Dim sQuery As String = frm.FindString.ToString
        ' Passing the clicked row fills the first three values from it; a null row here can also
        ' trigger the one-time client center placement.
        Dim par As DalriVan.BCParameters = GetBCObjectListParemeters(String.Empty, mvarClickedDataRow)
        Params = par.Params + String.Format(",'{0}',N'{1}'", sQuery.Replace("'", "''"), clientSettings.Replace("'", "''"))
        ' Calls the base method directly, because the override would rebuild Params and drop the
        ' two search values.
        Dim br As DalriVan.BOResult = MyBase.GetBCObjectList(Params)
        If br.ErrCode <> 0 Then
            Exit Sub
        End If

        ' A BCSideView sender is used as it is. A menu item sender is walked up through
        ' Owner.SourceControl.Parent, all late-bound, to the control that owns the context menu.
        Dim snd As Object = sender

        If (TypeOf (sender) Is BCViews.BCSideView) = False Then
            'if sender Is from userView
            snd = snd.Owner.Sourcecontrol.parent
        End If
        snd.RefreshNode(Nothing, br.Ds.Tables(0), frm.FindString)

        End Using
    End Sub

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim f As New CRMUI.ContactView
        f.BCObjectUIO = BCObjectUIO
        ' Returns Nothing instead of an empty view when the object could not be loaded.
        If f.BCObjectUIO Is Nothing Then Return Nothing
        Return f
    End Function

    ''' <summary>
    ''' Opens a new, unsaved contact under the given project. Its preview text is the New Contact
    ''' caption with the &amp; accelerator marks removed; for example, &amp;New becomes New.
    ''' </summary>
    Protected Friend Sub AddNewItem(ByVal ProjetID As Integer)
        Dim f As New CRMUI.ContactView
        Dim pUIO As ContactUIO = GetBCObject(String.Empty)
        f.BCObjectUIO = pUIO
        With pUIO.Fields
            .Item("ProjectID") = ProjetID
        End With
        pUIO.Preview = My.Resources.con_mnu_Contact_New.RemoveString("&", CompareMethod.Binary)
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = f})

    End Sub

    ''' <summary>
    ''' Refreshes the tree only when the period dialog was confirmed, after copying the view mode
    ''' the dialog produced into the shared settings.
    ''' </summary>
    Private Sub mnuPreview_Period_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview_Period.Click
        'Show Form ViewMode Yit Period start end date 
        If BCSystem2007.ViewMode.Show(_CRMPreviewSettings.ViewMode) Then
            _CRMPreviewSettings.ViewMode = BCSystem2007.ViewMode.GetViewMode

            ' The late-bound RefreshNode on the tree's parent reloads the list, which builds its
            ' parameters from the new settings.
            CObj(mvarClickedBCNode.TreeView).Parent.RefreshNode(Nothing, Nothing, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Each toggle handler works the same way: flip one flag, save all five flags, then refresh the
    ''' tree so the next query uses them.
    ''' </summary>
    Private Sub mnuPreview_Completed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview_Completed.Click
        _CRMPreviewSettings.CRMPreview.IsPreviewCompleted = Not _CRMPreviewSettings.CRMPreview.IsPreviewCompleted
        SavePreviewSettings()
        CObj(mvarClickedBCNode.TreeView).Parent.RefreshNode(Nothing, Nothing, String.Empty)
    End Sub

    Private Sub mnuPreview_NonCompleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview_NonCompleted.Click
        _CRMPreviewSettings.CRMPreview.IsPreviewNonCompleted = Not _CRMPreviewSettings.CRMPreview.IsPreviewNonCompleted
        SavePreviewSettings()
        CObj(mvarClickedBCNode.TreeView).Parent.RefreshNode(Nothing, Nothing, String.Empty)
    End Sub

    Private Sub mnuPreview_NonRejected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview_NonRejected.Click
        _CRMPreviewSettings.CRMPreview.IsPreviewNonRejected = Not _CRMPreviewSettings.CRMPreview.IsPreviewNonRejected
        SavePreviewSettings()
        CObj(mvarClickedBCNode.TreeView).Parent.RefreshNode(Nothing, Nothing, String.Empty)
    End Sub

    Private Sub mnuPreview_Rejected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview_Rejected.Click
        _CRMPreviewSettings.CRMPreview.IsPreviewRejected = Not _CRMPreviewSettings.CRMPreview.IsPreviewRejected
        SavePreviewSettings()
        CObj(mvarClickedBCNode.TreeView).Parent.RefreshNode(Nothing, Nothing, String.Empty)
    End Sub

    Private Sub mnuPreview_OnlyMy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview_OnlyMy.Click
        _CRMPreviewSettings.CRMPreview.IsPreviewByCurremtUser = Not _CRMPreviewSettings.CRMPreview.IsPreviewByCurremtUser
        SavePreviewSettings()
        CObj(mvarClickedBCNode.TreeView).Parent.RefreshNode(Nothing, Nothing, String.Empty)
    End Sub

#End Region

    ''' <summary>
    ''' Built on the first full Read and reused on later reads by the same instance.
    ''' </summary>
    Private colDependedSources As Collection

    ''' <summary>
    ''' With boolWithoutDependedSources True it calls the base Read with False; otherwise it passes
    ''' the cached dependent-source collection.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then Return MyBase.Read(False)
        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()

        Dim br As DalriVan.BOResult = MyBase.Read(colDependedSources)
        Return br
    End Function

    ''' <summary>
    ''' Returns a new Collection with no entries, which Read then caches.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim col As New Collection

        Return col
    End Function

    ''' <summary>
    ''' Set by GetBCObject for redirected objects and used by Save, which links this document after
    ''' a successful save.
    ''' </summary>
    Private LinkedDocumentOIDR As String
    ''' <summary>
    ''' Accepts either a plain OIDR or a redirection string
    ''' OIDR#project#firm#sourceOIDR#linkedDocument. For example, X#5#O000010042 gives ProjectID 5,
    ''' and the firm part is longer than 8 characters and starts with O0000100, so Substring(8)
    ''' gives FirmID 42. A source OIDR fills in any project or firm still 0. If the project is still
    ''' 0 after that, the result is Nothing.
    ''' </summary>
    Public Overrides Overloads Function GetBCObject(ByVal OIDR As String _
                                           , ByVal OType As String _
                                           , ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim OIDRs() As String = Nothing
        Dim ProjectID As Integer
        Dim FirmID As Integer
        Dim LinkedDocumentOIDR As String = String.Empty
        ' Without # the OIDR goes straight to GetContractUIO with none of the redirection handling
        ' below.
        If OIDR.Contains("#") Then
            OIDRs = OIDR.Split("#"c)
        End If
        If Not OIDRs Is Nothing AndAlso OIDRs.Length > 1 Then
            'Redirection project#OrgOIDR#action#arhivation
            ProjectID = OIDRs(1)
            If OIDRs.Length > 2 AndAlso OIDRs(2).Length > 0 Then
                If OIDRs(2).Length > 8 Then
                    If OIDRs(2).StartsWith("O0000100") Then FirmID = OIDRs(2).Substring(8)
                Else
                    ' A firm part of up to 8 characters is taken as the firm ID itself, such as
                    ' 42.
                    FirmID = OIDRs(2)
                End If
            End If
            Dim sourceUIO As ContactUIO
            If OIDRs.Length > 3 AndAlso OIDRs(3).Length > 8 Then
                sourceUIO = BCMainUI.GetObjectUIOtemp(OIDRs(3), False)
                ' The source object's values only fill gaps; an explicit project or firm in the
                ' string takes precedence.
                If ProjectID = 0 AndAlso Not sourceUIO Is Nothing Then ProjectID = sourceUIO.Row("ProjectID")
                If FirmID = 0 AndAlso Not sourceUIO Is Nothing Then FirmID = sourceUIO.Row("FirmID")
                ' This check runs only when a source OIDR is given; with no source part a zero
                ' project is simply not written to the row.
                If ProjectID = 0 Then
                    Return Nothing
                End If
            End If
            If OIDRs.Length > 4 AndAlso OIDRs(4).Length > 8 Then
                LinkedDocumentOIDR = OIDRs(4)
            End If
            ' The first segment becomes the real OIDR; when it is empty, GetContractUIO falls back
            ' to OID and a new record results.
            OIDR = OIDRs(0)
        End If

        Dim co As ContactUIO = GetContractUIO(OIDR, boolWithoutDependedSources)
        ' Redirected objects are labeled as new contacts, and only positive project and firm
        ' values overwrite the row.
        If Not OIDRs Is Nothing AndAlso OIDRs.Length > 1 Then
            'Redirection project #OrgOIDR#action#Arhivation
            co.Preview = My.Resources.con_mnu_Contact_New.RemoveString("&", CompareMethod.Binary)
            If ProjectID > 0 Then co.Row("ProjectID") = ProjectID
            If FirmID > 0 Then co.Row("FirmID") = FirmID
            ' Copies the local value into the new object's field, where its Save will use it.
            co.LinkedDocumentOIDR = LinkedDocumentOIDR
        End If
        Return co
    End Function

    ''' <summary>
    ''' Creates and reads an instance with this object's OID, using OID as the OIDR when none is
    ''' given. An OIDR longer than 8 characters names a specific record, so a Read that leaves
    ''' Fields empty yields Nothing.
    ''' </summary>
    Private Function GetContractUIO(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As ContactUIO
        Dim co As New ContactUIO
        co.OID = OID
        If OIDR.Length > 0 Then
            co.OIDR = OIDR
        Else
            co.OIDR = OID
        End If
        co.Read(boolWithoutDependedSources)
        If (co.OIDR.Length > 8 AndAlso co.Fields Is Nothing) Then Return Nothing
        ' A null ID marks an unsaved row, which gets defaults: the current time, type Contact, not
        ' rejected, empty texts and the current user as manager.
        If co.Row.IsNull("ID") Then
            co.Row("Date") = Now
            co.Row("OType") = "Contact"
            co.Row("Rejected") = 0
            co.Row("Result") = String.Empty
            co.Row("Information") = String.Empty
            co.Row("ManagerID") = BCSettings.UserSettings.Row("ID")
        End If

        Return co
    End Function

    ''' <summary>
    ''' Sets Date only on new rows, and the modifier name and time on every save. After a successful
    ''' base save it links the pending document once, then clears it so later saves do not link it
    ''' again.
    ''' </summary>
    Public Overrides Function Save(Optional ByVal ds1 As DataSet = Nothing) As DalriVan.BOResult
        If Row.IsNull("ID") Then
            Row("Date") = Now
        End If
        Row("ModifiedByUserName") = BCSettings.UserSettings.Name
        Row("ModifyDate") = Now
        Dim br As DalriVan.BOResult = MyBase.Save(ds1)
        If br.ErrCode = 0 AndAlso Me.LinkedDocumentOIDR IsNot Nothing AndAlso LinkedDocumentOIDR.Length > 8 Then
            AddDocumentToContact(LinkedDocumentOIDR)
            LinkedDocumentOIDR = String.Empty
        End If
        Return br


    End Function

    ''' <summary>
    ''' Picks the link command from the first eight characters of the document OIDR and skips other
    ''' kinds, returning True. For contact ID 17 and document O100010055 it sends
    ''' '&lt;O3000100&gt;17',55 to AddDocumentLink. On failure it shows the error and returns False.
    ''' </summary>
    Private Function AddDocumentToContact(ByVal LinkedDocumentOIDR As String) As Boolean
        Dim DocumentOIDR As String
        Dim ProprtyName As String
        If LinkedDocumentOIDR.StartsWith("O1000100") Then
            ProprtyName = "AddDocumentLink"
        ElseIf LinkedDocumentOIDR.StartsWith("O3020100") Then
            ProprtyName = "AddRepairLink"
        Else
            Return True
        End If

        DocumentOIDR = LinkedDocumentOIDR.Substring(8)
        ' The contact's OIDR is rebuilt as the fixed prefix plus Row ID, so the contact must
        ' already be saved; Save calls this only after the base save succeeds.
        Dim br As DalriVan.BOResult = Properties(ProprtyName, String.Format("'{0}{1}',{2}", "O3000100", Me.Row("ID"), DocumentOIDR))
        If br.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(br.ErrDescription)
            Return False
        End If
        br = Nothing
        Return True
    End Function

    Public Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        ' Delegates to the string overload with the row's OType.
        Return GetIconKey(Row("OType").ToString)
    End Function

    ''' <summary>
    ''' Maps node types to icon keys. Group and Project use the base default. Types matching
    ''' Contact* use their own OType as the key, so ContactCall gives the icon ContactCall. Any
    ''' other type falls back to O3000100.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Select Case OType
            Case "Group", "Project"
                Return MyBase.GetIconKey(String.Empty)
            Case "TargetManager", "Manager"
                Dim iUser As New DalriVan.BCIcons
                With iUser
                    .EIcon = String.Empty
                    .Icon = "User"
                End With
                Return iUser
            Case "Client"
                Dim iClient As New DalriVan.BCIcons
                With iClient
                    .EIcon = String.Empty
                    .Icon = "O0000100"
                End With
                Return iClient
            Case "Date"
                Dim iDate As New DalriVan.BCIcons
                With iDate
                    .EIcon = String.Empty
                    .Icon = "folder_time"
                End With
                Return iDate
            Case "TASKSCentre"
                Dim iUser As New DalriVan.BCIcons
                With iUser
                    .EIcon = String.Empty
                    .Icon = "Find"
                End With
                Return iUser
            Case Else
                If OType Like "Contact*" Then
                    Dim iContact As New DalriVan.BCIcons
                    With iContact
                        .EIcon = String.Empty
                        .Icon = OType
                    End With
                    Return iContact
                End If
                Dim iTask As New DalriVan.BCIcons
                With iTask
                    .EIcon = String.Empty
                    .Icon = "O3000100"
                End With
                Return iTask
        End Select
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Passes this object's Fields to the icon lookup.
        Return GetIconKey(Me.Fields)
    End Function

    ''' <summary>
    ''' One shared copy holds the date view mode and the five preview filter flags used to build
    ''' list parameters.
    ''' </summary>
    Public Structure strCRMPreviewSettings
        Dim ViewMode As BCSystem2007.ViewMode.typeViewMode

        Dim CRMPreview As strCRMPreview
    End Structure

    Public Structure strCRMPreview
        Dim IsPreviewByCurremtUser As Boolean
        Dim IsPreviewCompleted As Boolean
        Dim IsPreviewNonCompleted As Boolean
        Dim IsPreviewRejected As Boolean
        Dim IsPreviewNonRejected As Boolean
    End Structure
    ''' <summary>
    ''' Shared, so a toggle made through any instance changes the next query of every ContactUIO.
    ''' </summary>
    Private Shared _CRMPreviewSettings As strCRMPreviewSettings
    Public Shared Property CRMPreviewSettings() As strCRMPreviewSettings
        Get
            Return _CRMPreviewSettings
        End Get
        Set(ByVal Value As strCRMPreviewSettings)
            _CRMPreviewSettings = Value
        End Set
    End Property


    ''' <summary>
    ''' Stores the five flags as comma-separated integers, in the same order that GetPreviewSettings
    ''' reads them back.
    ''' </summary>
    Public Shared Sub SavePreviewSettings()
        With _CRMPreviewSettings.CRMPreview
            BCSystem2007.BCSystem.BCSettings.SaveBCSettings("O3000100" _
            , conKeyPreviewSettings, String.Format("{0},{1},{2},{3},{4}",
            .IsPreviewByCurremtUser.ToInt(),
            .IsPreviewCompleted.ToInt(),
            .IsPreviewNonCompleted.ToInt(),
            .IsPreviewRejected.ToInt(),
            .IsPreviewNonRejected.ToInt()))

        End With
    End Sub
    ''' <summary>
    ''' Refreshes the shared settings: it reads the view mode, then parses the stored flags, with
    ''' "0,1,1,1,1" as the default. Any count other than five fields gives the same defaults:
    ''' only-my off and every other flag on. Callers read the results from the shared field.
    ''' </summary>
    Public Shared Function GetPreviewSettings() As strCRMPreviewSettings
        _CRMPreviewSettings.ViewMode = BCSystem2007.ViewMode.GetViewMode

        Dim Ars As String
        Dim Ar() As String
        Ars = BCSystem2007.BCSystem.BCSettings.GetBCSettings("O3000100", conKeyPreviewSettings, "0,1,1,1,1")
        Ar = Split(Ars, ",")
        With _CRMPreviewSettings.CRMPreview
            If Ar.Length = 5 Then
                ' Each field is compared with 1, so only the value 1 sets a flag; 0 or any other
                ' value clears it.
                .IsPreviewByCurremtUser = (Ar(0) = 1)
                .IsPreviewCompleted = (Ar(1) = 1)
                .IsPreviewNonCompleted = (Ar(2) = 1)
                .IsPreviewRejected = (Ar(3) = 1)
                .IsPreviewNonRejected = (Ar(4) = 1)
            Else
                .IsPreviewByCurremtUser = False
                .IsPreviewCompleted = True
                .IsPreviewNonCompleted = True
                .IsPreviewRejected = True
                .IsPreviewNonRejected = True
            End If
        End With
    End Function

    Public Sub New()
        ' Loads the settings so the first list query of a new instance sees the stored filters.
        Call GetPreviewSettings()
    End Sub


#Region "Report Building"

    ''' <summary>
    ''' Takes the base tags once and caches them. A description-only request that already has the
    ''' O3000100 plain tags returns at once. Every other call adds the plain and table tags again,
    ''' and the table tags query the tasks.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            If _PrintableDocumentTags Is Nothing Then
                'get basic tags for BCSE object
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If

            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("O3000100") Then Return _PrintableDocumentTags

            Call AddPlaneTags()
            Call AddTableTags(IsOnlyDescription)

            Return _PrintableDocumentTags
        End Get
    End Property

    ''' <summary>
    ''' ProjectUIO is kept for the life of the instance. ClientUIO is cleared on each plain-tag
    ''' build, so the customer lookups run again.
    ''' </summary>
    Dim ProjectUIO As BCSystem2007.BCObjectUIO
    Dim ClientUIO As BCSystem2007.BCObjectUIO
    Private _PrintableDocumentTags As BCSystem2007.documentTags

    ''' <summary>
    ''' Binds each report tag to a field of this contact's Row. Lookup fields get converters that
    ''' turn IDs into display text, and Date gets a format string.
    ''' </summary>
    Private Sub AddPlaneTags()
        ' Clears the cached client so the customer converters fetch the firm again on this build.
        ClientUIO = Nothing

        Dim tagsPlaneTags As New Collection(Of BCSystem2007.documentTag)
        With tagsPlaneTags
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_EntryNumber _
                                                    , .FieldName = "Number" _
                                                    , .Converter = AddressOf TagConverter_Number})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_Customer _
                                                    , .FieldName = "FirmID" _
                                                    , .Converter = AddressOf TagConverter_Customer})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_CustomerCode _
                                                    , .FieldName = "FirmID" _
                                                    , .Converter = AddressOf TagConverter_CustomerCode})

            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_CustomerAddress _
                                                    , .FieldName = "ClientAddressID" _
                                                    , .Converter = AddressOf TagConverter_ClientAddress})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_PersonForContact _
                                                    , .FieldName = "ClientContactPersonID" _
                                                    , .Converter = AddressOf TagConverter_ClientContactPerson})

            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_CRMData _
                                                    , .FieldName = "Date" _
                                                    , .Format = "yyyy.MM.dd HH:mm"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_WhoRegister _
                                                    , .FieldName = "ManagerID" _
                                                    , .Converter = AddressOf TagConverter_Manager})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_AcceptonType _
                                                    , .FieldName = "ContactSourceID" _
                                                    , .Converter = AddressOf TagConverterSource})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_IsRejected _
                                                    , .FieldName = "Rejected" _
                                                    , .Converter = AddressOf TagConverter_YesNo})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_Contract _
                                                    , .FieldName = "ContractID" _
                                                    , .Converter = AddressOf TagConverter_Contract})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_Description _
                                                    , .FieldName = "Information"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_Solution _
                                                    , .FieldName = "Result"})
            .Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_CRMContacts_Documents _
                                    , .FieldName = "Documents" _
                                    , .Converter = AddressOf TagConverter_Documents})

        End With

        _PrintableDocumentTags.AddPlainTags(New BCSystem2007.documentPlainTags With {.Key = "O3000100" _
                                            , .Description = My.Resources.con_CRM_Tasks _
                                            , .plainTags = tagsPlaneTags _
                                            , .plainTagsRow = Row})

    End Sub

    Private _tblReportTasks As DataTable

    ''' <summary>
    ''' Declares the task table columns. Rows are fetched only for a full build, not a
    ''' description-only one. The key wraps the task caption in literal braces, because {{ and }}
    ''' escape braces in String.Format, so Tasks becomes {Tasks}.
    ''' </summary>
    Private Sub AddTableTags(ByVal IsOnlyDescription As Boolean)
        Dim tags As New Collection(Of BCSystem2007.documentTag)
        With tags
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.con_ContactCenterView_lvwTasksColumn_Type _
                                                    , .FieldName = "TaskTypeName"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.con_ContactCenterView_lvwTasksColumn_Description _
                                                    , .FieldName = "Description"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.con_ContactCenterView_lvwTasksColumn_StatusTypeName _
                                                    , .FieldName = "StatusTypeName"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.con_ContactCenterView_lvwTasksColumn_PlanDate _
                                                    , .FieldName = "PlanDate" _
                                                    , .Format = "yyyy.MM.dd HH:mm"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.con_ContactCenterView_lvwTasksColumn_CompleteDate _
                                                    , .FieldName = "CompleteDate" _
                                                    , .Format = "yyyy.MM.dd HH:mm"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.con_ContactCenterView_lvwTasksColumn_TargetManagerName _
                                                     , .FieldName = "TargetManagerName"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.con_ContactCenterView_lvwTasksColumn_ManagerName _
                                                     , .FieldName = "ManagerName"})


        End With

        Dim rows() As DataRow = Nothing
        Dim ds As DataSet = Nothing
        If IsOnlyDescription = False Then
            rows = GetTableRows()
        End If
        _PrintableDocumentTags.AddTableTags(New BCSystem2007.documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.con_CRM_Tasks) _
                                            , .tableRowTags = tags _
                                            , .tableRows = rows _
                                            , .ds = ds})
    End Sub

    ''' <summary>
    ''' Returns one row per contact task in PlanDate order. Each task row is followed by rows for
    ''' its dated statuses in Date order. A status row fills TargetManagerName only when its
    ''' TargetManagerID differs from the task's, which shows where a task changed hands.
    ''' </summary>
    Private Function GetTableRows() As DataRow()
        Dim br As DalriVan.BOResult = Properties("GetContactTasks", OIDR)
        If br.ErrCode <> 0 Then Return Nothing
        ' Resets the shared report table before rows are added.
        PrepareBlankReportTasksTable()

        For Each dr As DataRow In br.Table.Select(String.Empty, "PlanDate asc")
            Dim drr As DataRow = GetNewReportTaskRow()
            drr("TaskTypeName") = dr("TaskTypeName")
            drr("Description") = dr("Description")
            drr("PlanDate") = dr("PlanDate")
            drr("CompleteDate") = dr("CompleteDate")
            drr("TargetManagerName") = dr("TargetManagerName")
            drr("ManagerName") = dr("ManagerName")

            Dim ContactTaskUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O3000400" & dr("ID"), False)
            ' If any task object fails to load, the whole result is Nothing and the table is
            ' printed with no rows.
            If ContactTaskUIO Is Nothing Then Return Nothing

            Dim dtStatuses As DataTable = ContactTaskUIO.Ds.Tables("CRMContactTaskStatuses")

            ' Statuses without a date are skipped by the filter.
            For Each drs As DataRow In dtStatuses.Select("not Date is null", "Date asc")
                drr = GetNewReportTaskRow()
                drr("Description") = drs("Description")
                drr("StatusTypeName") = drs("StatusTypeName")
                drr("CompleteDate") = drs("Date")
                If drs("TargetManagerID").ToString <> dr("TargetManagerID").ToString Then drr("TargetManagerName") = drs("ManagerName")
            Next
        Next
        ' Returns every row of the built table.
        Return _tblReportTasks.Select
    End Function

    ''' <summary>
    ''' Starts a fresh eight-column table in _tblReportTasks on each report build.
    ''' </summary>
    Private Function PrepareBlankReportTasksTable() As DataTable
        If _tblReportTasks IsNot Nothing Then
            _tblReportTasks.Rows.Clear()
        End If
        _tblReportTasks = New DataTable

        _tblReportTasks.Columns.Add("ID", GetType(Integer))
        _tblReportTasks.Columns.Add("TaskTypeName", GetType(String))
        _tblReportTasks.Columns.Add("Description", GetType(String))
        _tblReportTasks.Columns.Add("StatusTypeName", GetType(String))
        _tblReportTasks.Columns.Add("PlanDate", GetType(DateTime))
        _tblReportTasks.Columns.Add("CompleteDate", GetType(DateTime))
        _tblReportTasks.Columns.Add("TargetManagerName", GetType(String))
        _tblReportTasks.Columns.Add("ManagerName", GetType(String))
        Return _tblReportTasks
    End Function

    Private Function GetNewReportTaskRow() As DataRow
        ' The ID is the row count right after the add, so rows are numbered 1, 2, 3 in the order
        ' they were added.
        Dim dr As DataRow = _tblReportTasks.Rows.Add()
        dr("ID") = _tblReportTasks.Rows.Count
        Return dr
    End Function

    'If WordBC Tag has self logic that it needed create thisconverter 
    Public Function TagConverter_Number(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' The project is looked up once from this object's ProjectID and cached. The result joins
        ' the row's Number and the project Code, so Number 12 with Code AB gives 12AB.
        If ProjectUIO Is Nothing Then
            ProjectUIO = BCMainUI.GetObjectUIO("O3000204" & Me.Row("ProjectID"), True)
        End If
        Return Row("Number").ToString & ProjectUIO.Row("Code")
    End Function

    ''' <summary>
    ''' Loads the client from the row's FirmID on the first call and caches it, so both customer
    ''' converters use the same client until AddPlaneTags clears it.
    ''' </summary>
    Private Function GetClientUIO(ByVal Row As DataRow) As DataRow
        If ClientUIO Is Nothing Then
            ClientUIO = BCMainUI.GetObjectUIOtemp("O0000100" & Row("FirmID").ToString, True)
        End If
        If ClientUIO Is Nothing Then Return Nothing
        Return ClientUIO.Row
    End Function

    Public Function TagConverter_Customer(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' Shows the client's Preview text, or an empty string when the client cannot be loaded.
        Dim dr As DataRow = GetClientUIO(Row)
        If dr Is Nothing Then Return String.Empty
        Return dr("Preview")
    End Function

    Public Function TagConverter_CustomerCode(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' Shows the client's Code, or an empty string when the client cannot be loaded.
        Dim dr As DataRow = GetClientUIO(Row)
        If dr Is Nothing Then Return String.Empty
        Return dr("Code")
    End Function

    Public Function TagConverter_ClientAddress(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' A null address ID means the address was typed in, so the ClientAddress text is used.
        ' Otherwise the phone is appended to a non-empty FullAddress; address A with phone B gives
        ' A, B.
        If Row.IsNull("ClientAddressID") Then
            Return Row("ClientAddress").ToString
        Else
            Dim UIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0002000" & Row("ClientAddressID"), False)
            If UIO Is Nothing Then Return String.Empty
            Dim addr As String = UIO.Row("FullAddress")
            If addr.Length > 0 AndAlso UIO.Row("Phone").ToString.Length > 0 Then
                addr &= ", " & UIO.Row("Phone").ToString
            End If
            Return addr
        End If
    End Function

    Public Function TagConverter_ClientContactPerson(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' A null contact person ID means the name was typed in, so the ClientContactPerson text is
        ' used; otherwise the person's Preview is looked up.
        If Row.IsNull("ClientContactPersonID") Then
            Return Row("ClientContactPerson").ToString
        Else
            Dim UIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0002100" & Row("ClientContactPersonID"), False)
            If UIO Is Nothing Then Return String.Empty
            Return UIO.Preview
        End If
    End Function

    Public Function TagConverter_Manager(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' Shows the manager's Preview, or an empty string when the lookup returns nothing.
        Dim UIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0001401" & Row("ManagerID"), False)
        If UIO Is Nothing Then Return String.Empty
        Return UIO.Preview
    End Function


    Public Function TagConverterSource(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' Shows the contact source's Preview, or an empty string when it cannot be loaded.
        Dim UIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O3000201" & Row("ContactSourceID"), False)
        If UIO Is Nothing Then Return String.Empty
        Return UIO.Preview
    End Function

    Public Function TagConverter_YesNo(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' The Rejected value is converted to Boolean, and True prints the Yes resource text.
        If Row("Rejected") Then
            Return My.Resources.con_Text_Yes
        Else
            Return My.Resources.con_Text_No
        End If
    End Function

    Public Function TagConverter_Contract(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' A null ContractID prints an empty string without a lookup.
        If Row.IsNull("ContractID") Then Return String.Empty
        Dim UIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0001601" & Row("ContractID"), False)
        If UIO Is Nothing Then Return String.Empty
        Return UIO.Preview
    End Function

    Public Function TagConverter_Documents(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As String
        ' Joins each linked document's Preview with ", " and removes the trailing separator, so A,
        ' B, becomes A, B. With no documents, or when the query fails, the result is empty.
        Dim br As DalriVan.BOResult = Properties("GetContactDocuments", OIDR)
        If br.ErrCode <> 0 Then Return String.Empty

        Dim str As String = String.Empty
        For Each dr As DataRow In br.Table.Select
            str &= dr("Preview") & ", "
        Next

        If str.Length > 2 Then str = str.Remove(str.Length - 2)
        Return str

    End Function


#End Region

End Class
