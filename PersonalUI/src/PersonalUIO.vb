' Presents personnel records in the tree, loads single records with department-level permission
' checks, builds per-node context menus that open edit and settings forms on the desktop, supplies
' printable document tags, and computes holiday balances for employment contracts. List queries
' take an eight-slot parameter string built from preview settings that the constructor loads and
' the preview dialog changes. GetMenu stores the clicked node and row and recomputes permissions,
' so it must run before any menu click handler reads them. Holiday figures flow from the contract
' through non-experience periods into a working-years table, and the initial balance and holiday
' orders are applied after that.
Imports DalriVan
Imports DalriVan.Extensions
Imports BCSystem2007
Imports System.Collections.ObjectModel

''' <summary>
''' Implementing IAsyncGetObjectListParameters lets an asynchronous list loader ask for the same
''' parameter string that GetBCObjectList builds for synchronous loads.
''' </summary>
Public Class PersonalUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters

#Region "Variables declaration"

    ''' <summary>
    ''' Preview filter shared by every list query. The constructor loads it from user settings, and
    ''' the preview dialog replaces it for this instance when it closes with OK.
    ''' </summary>
    Private previewMode As String
    Private previewDateFrom As Date
    Private previewDateTo As Date
    ''' <summary>
    ''' Row of the node whose context menu was built last, or Nothing when that node is the root.
    ''' Click handlers rely on it, so it always refers to the node GetMenu saw most recently.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Tree node kept alongside the row so the delete handler can pass the node itself to
    ''' DeleteBCObject.
    ''' </summary>
    Private mvarClickedBCNode As BCViews.BCTreeNode

    Dim ParPreview As String
    ''' <summary>
    ''' Dependent sources, built once per instance on the first full Read and reused by later reads.
    ''' </summary>
    Private colDependedSources As Collection

    ''' <summary>
    ''' The menu items are created once by CreateMenuItems and inserted again into each new context
    ''' menu. The Handles clauses below bind their Click events.
    ''' </summary>
    Dim WithEvents mnuToDeskTop As ToolStripMenuItem
    Dim WithEvents mnuFind As ToolStripMenuItem
    Dim WithEvents mnuPreview As ToolStripMenuItem
    Dim WithEvents mnuAddUser As ToolStripMenuItem
    Dim WithEvents mnuBlockUpdating As ToolStripMenuItem
    Dim WithEvents mnuSFSettings As ToolStripMenuItem
    Dim WithEvents mnuDelete As ToolStripMenuItem
    Dim WithEvents mnuPersonalSettings As ToolStripMenuItem

    ''' <summary>
    ''' Department permission for the current menu. GetMenu recomputes it and uses it to enable the
    ''' add, delete and open items.
    ''' </summary>
    Dim mvarSec As BCSystem2007.BCSecurity.BCPermission
    ''' <summary>
    ''' Social funds permission, also recomputed in GetMenu. It enables only the social funds
    ''' settings item.
    ''' </summary>
    Dim mvarSFSec As BCSystem2007.BCSecurity.BCPermission

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Every new instance reads the stored preview settings, including the instances GetBCObject
    ''' creates. A fresh object therefore starts from the saved filter, not from a dialog change
    ''' made on another instance.
    ''' </summary>
    Sub New()
        'Preview mode
        previewMode = BCSystem.BCSettings.GetBCSettings("O0100100", "ViewSetup", "0")
        ' The settings values are converted to Date on assignment. The defaults give an open
        ' range, and "2999.12.31" also serves elsewhere in this class as the marker for "no
        ' preview date".
        previewDateFrom = BCSystem.BCSettings.GetBCSettings("O0100100", "DismissedDateFrom", "1900.01.01")
        previewDateTo = BCSystem.BCSettings.GetBCSettings("O0100100", "DismissedDateTo", "2999.12.31")
    End Sub

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Wraps the string from GetParameters. The Params argument is accepted for the interface but
    ''' does not enter the result.
    ''' </summary>
    Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Return New BCParameters With {.Params = GetParameters(Params, DataRow)}
    End Function

    ''' <summary>
    ''' Builds the eight quoted, comma-separated positional arguments of the list query. Slots 1 to
    ''' 3 identify the parent node, slot 4 carries a find text (only mnuFind_Click fills it), slots
    ''' 5 to 7 carry the preview mode and date range, and slot 8 carries the current user name.
    ''' </summary>
    Private Overloads Function GetParameters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As String
        If DataRow Is Nothing Then
            ' At root level there is no parent, so the first four slots are empty. With the
            ' default mode the result looks like '','','','','0','<from>','<to>','<user>', where
            ' the dates come from ToUniversalSQLDateString.
            Return String.Format("'','','','','{0}','{1}','{2}','{3}'", _
               previewMode, _
               previewDateFrom.ToUniversalSQLDateString, _
               previewDateTo.ToUniversalSQLDateString, _
               BCSettings.UserSettings.Name)
        Else
            ' At child level the expanded node's OIDR, OType and Settings fill slots 1 to 3 and
            ' the find slot stays empty, so the same preview filter applies at every depth.
            Return String.Format("'{0}','{1}','{2}','','{3}','{4}','{5}','{6}'", _
                     DataRow.Item("OIDR"), _
                     DataRow.Item("OType"), _
                     DataRow.Item("Settings"), _
                     previewMode, previewDateFrom.ToUniversalSQLDateString, previewDateTo.ToUniversalSQLDateString, _
                     BCSettings.UserSettings.Name)
        End If
    End Function
#End Region

#Region "Methods"

    ''' <summary>
    ''' Routes every list request through GetParameters, so callers pass only the parent row and
    ''' never assemble the string themselves.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(GetParameters(Params, DataRow))
    End Function

    ''' <summary>
    ''' Loads one personnel record into a new instance. It returns Nothing when OIDR is longer than
    ''' its eight-character prefix but no fields were read. It also returns Nothing when the user
    ''' fails both the department-specific and the general select permission for the record's
    ''' department. A record with a null ID gets default values instead of the check.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim _BCObjectUIO As New PersonalUIO

        With _BCObjectUIO
            .OID = OID
            ' Replace rewrites every occurrence of O0100100 in OIDR as O0001401 and keeps the
            ' rest. An input without that prefix passes on unchanged.
            .OIDR = OIDR.Replace("O0100100", "O0001401")

            _BCObjectUIO.Read(boolWithoutDependedSources)
        End With
        If _BCObjectUIO.OIDR.Length > 8 AndAlso _BCObjectUIO.Fields Is Nothing Then Return Nothing
        ' Without a row there is nothing to default or check, so the object is returned as read.
        If _BCObjectUIO.Row Is Nothing Then Return _BCObjectUIO
        With _BCObjectUIO.Row
            ' An empty OIDR stays empty through Replace. It is set back to the list prefix here so
            ' later code sees a usable identifier.
            If _BCObjectUIO.OIDR.Length = 0 Then _BCObjectUIO.OIDR = "O0100100"
            ' A null ID marks a record that has not been saved yet. It gets GroupFlag 0, ParentID
            ' 0, an empty ParentCode and the Active and residence flags set to 1.
            If .IsNull("ID") Then
                .Item("GroupFlag") = 0
                .Item("ParentID") = 0
                .Item("ParentCode") = String.Empty
                .Item("Active") = 1
                .Item("PermanentResidenceIndetification") = 1
            Else
                ' Permission keys are the base key followed by the department id, so DepartmentID
                ' 12 is checked as CPersonalDepartments12. The record is refused only when both
                ' that key and the general key fail IsSelect, which means the general permission
                ' covers every department.
                If Not _BCObjectUIO.Row.IsNull("DepartmentID") Then
                    'Department security
                    If Not BCSecurity.IsSelect(String.Format("{0}{1}", "CPersonalDepartments", _BCObjectUIO.Row.Item("DepartmentID")), "") _
                        AndAlso Not BCSecurity.IsSelect("CPersonalDepartments") Then
                        Return Nothing
                    End If
                End If
            End If
        End With
        Return _BCObjectUIO
    End Function

    ''' <summary>
    ''' Variant for callers that decide whether department permission is checked. It rebuilds OIDR
    ''' from the fixed prefix plus whatever follows the first eight characters, so any input prefix
    ''' is accepted. Defaults and checks then work on Fields. The check uses IsPermission rather
    ''' than IsSelect and is skipped entirely when CheckPermission is False.
    ''' </summary>
    Public Overloads Function GetBCObject(ByVal OIDR As String, ByVal CheckPermission As Boolean, Optional ByVal boolWithoutDependedSources As Boolean = False) As BCObjectUIO

        Dim _BCObjectUIO As New PersonalUIO

        With _BCObjectUIO
            .OID = OID
            If OIDR.Length > 8 Then
                ' Example: eight prefix characters followed by 25 become O0001401 followed by 25.
                ' An input of eight characters or fewer yields just the prefix, which reads as a
                ' new record.
                .OIDR = "O0001401" & OIDR.Substring(8)
            Else
                .OIDR = "O0001401"
            End If
            _BCObjectUIO.Read(boolWithoutDependedSources)
        End With
        ' Same not-found rule as the override: an id suffix with nothing read yields Nothing.
        If _BCObjectUIO.OIDR.Length > 8 AndAlso _BCObjectUIO.Fields Is Nothing Then Return Nothing
        If _BCObjectUIO.Fields IsNot Nothing Then
            With _BCObjectUIO.Fields
                If .IsNull("ID") Then
                    .Item("GroupFlag") = 0
                    .Item("ParentID") = 0
                    .Item("ParentCode") = String.Empty
                    .Item("Active") = 1
                    .Item("PermanentResidenceIndetification") = 1
                Else
                    If CheckPermission AndAlso Not _BCObjectUIO.Row.IsNull("DepartmentID") Then
                        'Department security
                        If Not BCSecurity.IsPermission(String.Format("{0}{1}", "CPersonalDepartments", _BCObjectUIO.Row.Item("DepartmentID")), "") _
                            AndAlso Not BCSecurity.IsPermission("CPersonalDepartments") Then
                            Return Nothing
                        End If
                    End If
                End If
            End With
        End If

        Return _BCObjectUIO
    End Function


    ''' <summary>
    ''' With boolWithoutDependedSources set, the base read runs without dependent sources. Otherwise
    ''' the cached collection is passed, so the SalaryPersonalNorms table is loaded as well. An
    ''' error result is returned to the caller unchanged.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then Return MyBase.Read(False)

        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
        Dim rsltRead As BOResult = MyBase.Read(colDependedSources)
        If rsltRead.ErrCode <> 0 Then Return rsltRead

        Return rsltRead
    End Function

    ''' <summary>
    ''' Builds a collection with one source, SalaryPersonalNorms, filled by GetPersonalNorms with
    ''' OIDR as its argument. Relation and constraint creation are switched off for that source.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim colDependedSources As New Collection
        Dim rtFuncData As New BCSource

        'Personalo normos
        With rtFuncData
            .Table = "SalaryPersonalNorms"
            .StProcedure = "GetPersonalNorms OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
        End With
        colDependedSources.Add(rtFuncData)

        Return colDependedSources

    End Function

    ''' <summary>
    ''' Reads OType from the row and delegates to the string overload.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row.Item("OType").ToString)

    End Function

    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons

        ' Matching ignores case. "C" shares the active user icon and USERD gets the deleted-user
        ' icon. Any other type, USERGROUP included, falls back to the base icon for an empty type.
        Select Case OType.ToUpper
            Case "BRANCH"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "PersonalStaff"}
            Case "DEPARTMENT"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "Department"}
            Case "USER", "C"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "UserGreen"}
            Case "USERD"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "PersonalUserDeleted"}
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select

    End Function

    ''' <summary>
    ''' Uses this object's own Fields row.
    ''' </summary>
    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Fields)
    End Function

#End Region

#Region "Menu"

    Private Sub CreateMenuItems()
        ' All eight items are created together, so testing one of them is enough to know the whole
        ' set exists.
        If mnuToDeskTop IsNot Nothing Then Return

        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuAddUser = New ToolStripMenuItem(My.Resources.con_mnuUserNew)
        mnuBlockUpdating = New ToolStripMenuItem(My.Resources.con_mnuBlockUpdating)
        mnuSFSettings = New ToolStripMenuItem(My.Resources.con_mnuSFSettings)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuPersonalSettings = New ToolStripMenuItem(My.Resources.con_mnuPersonalSettings)

    End Sub

    ''' <summary>
    ''' Inserts this class's items at the top of mnuMain, counting positions with index so they keep
    ''' their order above the items already in the collection. The set depends on the clicked node:
    ''' root, any OType starting with USER, DEPARTMENT, or anything else. Enabled is set at each
    ''' insertion because the same item objects are reused from menu to menu.
    ''' </summary>
    Public Overrides Overloads Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim fIsRootNode As Boolean
        Dim index As Integer

        CreateMenuItems()
        mvarClickedBCNode = CType(BCTreeViewNode, BCViews.BCTreeNode)
        ' BCTreeViewNode is typed Object, so Row is resolved late-bound. A root node has no row.
        mvarClickedDataRow = BCTreeViewNode.Row
        fIsRootNode = mvarClickedDataRow Is Nothing
        ' Starts from the general department permission.
        mvarSec = BCSecurity.CheckPermission("CPersonalDepartments")

        'Caharing shortcut module and department
        If Not mvarSec.SelectPermission AndAlso mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow.Item("Settings").ToString.StartsWith("O0001604") Then
            ' When the general select permission is missing and the row's Settings begins with
            ' O0001604, permission is looked up again under the key built from the characters
            ' after that prefix. For example, Settings O000160412 gives CPersonalDepartments12.
            mvarSec = BCSecurity.CheckPermission("CPersonalDepartments" & mvarClickedDataRow.Item("Settings").ToString.Substring(8))
        End If

        'Permission to social funds
        mvarSFSec = BCSecurity.CheckPermission("CPersonalSocialFunds")

        ' Positions are counted from zero, so the items land before anything mnuMain already
        ' holds.
        index = 0

        ' The root menu offers general settings, add user, find, preview, block updating and
        ' social funds settings, with separators between the groups.
        If fIsRootNode Then
            mnuMain.Insert(index, mnuPersonalSettings)
            index = index + 1
            ' Settings has its own permission key, independent of department permissions.
            mnuPersonalSettings.Enabled = BCSecurity.IsPermission("CPersonalSettings")

            mnuMain.Insert(index, mnuAddUser)
            index = index + 1
            ' Adding users needs insert permission on the department resolved above.
            mnuAddUser.Enabled = mvarSec.InsertPermission

            mnuMain.Insert(index, New ToolStripSeparator)
            index = index + 1

            mnuMain.Insert(index, mnuFind)
            index = index + 1

            mnuMain.Insert(index, mnuPreview)
            index = index + 1

            mnuMain.Insert(index, mnuBlockUpdating)
            index = index + 1

            mnuMain.Insert(index, New ToolStripSeparator)
            index = index + 1

            mnuMain.Insert(index, mnuSFSettings)
            index = index + 1
            ' Social funds settings are enabled only with select permission on the social funds
            ' key.
            mnuSFSettings.Enabled = mvarSFSec.SelectPermission

        ElseIf mvarClickedDataRow.Item("OType").ToString.ToUpper.StartsWith("USER") Then

            ' The StartsWith test covers every OType beginning with USER, so user groups and
            ' deleted users get the same open, add, find and delete items as users.
            mnuMain.Insert(index, mnuToDeskTop)
            index = index + 1
            ' Opening a record on the desktop needs select permission.
            mnuToDeskTop.Enabled = mvarSec.SelectPermission

            mnuMain.Insert(index, New ToolStripSeparator)
            index = index + 1

            mnuMain.Insert(index, mnuAddUser)
            index = index + 1
            mnuAddUser.Enabled = mvarSec.InsertPermission

            mnuMain.Insert(index, New ToolStripSeparator)
            index = index + 1

            mnuMain.Insert(index, mnuFind)
            index = index + 1

            mnuMain.Insert(index, mnuDelete)
            index = index + 1
            ' Delete needs delete permission.
            mnuDelete.Enabled = mvarSec.DeletePermission

        ElseIf mvarClickedDataRow.Item("OType").ToUpper = "DEPARTMENT" Then

            ' Department nodes offer adding a user into the department, plus Find.
            mnuMain.Insert(index, mnuAddUser)
            index = index + 1
            mnuAddUser.Enabled = mvarSec.InsertPermission

            mnuMain.Insert(index, New ToolStripSeparator)
            index = index + 1

            mnuMain.Insert(index, mnuFind)
            index = index + 1

        Else
            ' Any other node type gets Find only.
            mnuMain.Insert(index, mnuFind)
            index = index + 1
        End If

        Return mnuMain

    End Function

    Private Sub mnuPersonalSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPersonalSettings.Click
        ' Starts from an object obtained for an empty OIDR, then gives it the settings identifier
        ' and caption before the form goes to the desktop.
        Dim mvarBCForm As frmPersonalSettings = New frmPersonalSettings With {.BCObjectUIO = GetBCObject(String.Empty)}

        With mvarBCForm
            .BCObjectUIO.OIDR = "O0100100SET"
            .BCObjectUIO.Preview = My.Resources.con_mnuPersonalSettings

            ' The desktop is reached only through this event. No OIDR is passed here, unlike in
            ' the other handlers.
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = mvarBCForm})
        End With


    End Sub

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' PrepareBCObjectForDesktop returns Nothing when GetBCObject refused the record, either
        ' because it was not found or because department permission is missing. The click then
        ' does nothing.
        Dim _frmToDeskTop As frmPersonal = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR").ToString)

        If _frmToDeskTop Is Nothing Then Exit Sub

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.OIDR = mvarClickedDataRow.Item("OIDR").ToString, .Form = _frmToDeskTop})
    End Sub

    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        ' Using disposes the find dialog after the results are shown.
        Using mvarFind As BCViews.BCFind = New BCViews.BCFind With {.BCObjectUIO = Me, .ShowCheckBoxes = False}

        mvarFind.ShowDialog()

        If mvarFind.PressOK Then

            ' Only the find slot and the user name are filled, and the preview slots stay empty,
            ' so search results are not limited by the preview mode or dates. Single quotes are
            ' doubled, so a find text O'Neil is sent as O''Neil.
            Dim Params As String = String.Format("'','','','{0}','','','','{1}'", _
                                            mvarFind.FindString.Replace("'", "''"), BCSettings.UserSettings.Name)

            ' Calls the base method directly, because the override would replace these parameters
            ' with the GetParameters string.
            Dim rslt As BOResult = MyBase.GetBCObjectList(Params)
            With rslt
                ' A failed query leaves the tree unchanged and shows no message.
                If .ErrCode <> 0 Then Exit Sub 'Galimai Exception
            End With
            ' Late-bound path from the menu item's owner to the source control's parent, whose
            ' RefreshNode reloads the root with the result table and the find text.
            sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, rslt.Ds.Tables(0), mvarFind.FindString)
        End If
        End Using
    End Sub

    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview.Click
        ' The dialog is seeded with the current filter. Nothing changes unless it returns boolOK.
        Using _frmView As New frmPersonalPreviewSettings With {.ViewMode = previewMode, .DateFrom = previewDateFrom, .DateTo = previewDateTo}

            _frmView.ShowDialog()
            If _frmView.boolOK Then
                previewMode = _frmView.ViewMode
                previewDateFrom = _frmView.DateFrom
                previewDateTo = _frmView.DateTo

                ' An empty Params with no row makes GetParameters build the root string, so the
                ' reload uses the new mode and dates.
                Dim rslt As BOResult = GetBCObjectList("")
                With rslt
                    If .ErrCode <> 0 Then Exit Sub 'Galimai Exception
                End With
                ' The root is refreshed with an empty find text, which replaces any earlier search
                ' view.
                sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, rslt.Ds.Tables(0), "")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens a new user form and presets its department and parent from the clicked node. A
    ''' department-coded Settings gives DepartmentID, a clicked user group becomes the parent, and a
    ''' clicked user makes the new user its sibling.
    ''' </summary>
    Private Sub mnuAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddUser.Click

        ' The bare prefix has no id, so the form gets an unsaved record. Nothing ends the click
        ' silently.
        Dim _frmToDeskTop As frmPersonal = PrepareBCObjectForDesktop("O0100100")

        If _frmToDeskTop Is Nothing Then Exit Sub

        ' OType is set on both the object and its Fields row so the two agree before the record is
        ' saved.
        _frmToDeskTop.BCObjectUIO.OType = "User"
        _frmToDeskTop.BCObjectUIO.Preview = My.Resources.con_mnuUserNew
        _frmToDeskTop.BCObjectUIO.Fields.Item("OType") = "User"

        If mvarClickedDataRow IsNot Nothing Then
            ' Settings must have at least eight characters here, or Substring(0, 8) throws. The
            ' characters after the prefix must also parse as an integer for the CType conversion.
            If mvarClickedDataRow.Item("Settings").ToString.Substring(0, 8) = "O0001604" Then
                _frmToDeskTop.BCObjectUIO.Fields.Item("DepartmentID") = CType(mvarClickedDataRow.Item("Settings").ToString.Substring(8), Integer)
            End If
            ' Substring(0, 4) needs an OType of at least four characters. Department nodes reach
            ' this test too, with an OType long enough to pass it.
            If mvarClickedDataRow.Item("OType").ToString.ToUpper.Substring(0, 4) = "USER" Then
                ' The clicked user's record is reloaded by id to read its ID and ParentID. A
                ' refused or missing record leaves ParentID at its default.
                Dim PersonalUIO As PersonalUIO = _frmToDeskTop.BCObjectUIO.GetBCObject("O0100100" & mvarClickedDataRow.Item("ID").ToString)
                If PersonalUIO IsNot Nothing Then
                    ' Example: clicking a group with ID 7 gives ParentID 7, and clicking a user
                    ' whose ParentID is 7 also gives 7.
                    If mvarClickedDataRow.Item("OType").ToString.ToUpper = "USERGROUP" Then
                        _frmToDeskTop.BCObjectUIO.Fields.Item("ParentID") = PersonalUIO.Fields.Item("ID")
                    Else
                        _frmToDeskTop.BCObjectUIO.Fields.Item("ParentID") = PersonalUIO.Fields.Item("ParentID")
                    End If
                End If
            End If
        End If
        ' The desktop event carries the bare prefix as OIDR, the same key for every new user form.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.OIDR = "O0100100", .Form = _frmToDeskTop})

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Uses the node stored by GetMenu, which is the node whose menu was opened.
        DeleteBCObject(mvarClickedBCNode)
    End Sub

    ''' <summary>
    ''' A Nothing from GetBCObject passes through to the caller.
    ''' </summary>
    Public Overrides Overloads Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    ''' <summary>
    ''' Wraps an object that is already loaded in the personnel edit form. Callers test the result
    ''' for Nothing before raising the desktop event.
    ''' </summary>
    Public Overrides Overloads Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        Dim _frmToDeskTop As frmPersonal

        If BCObjectUIO Is Nothing Then Return Nothing
        _frmToDeskTop = New frmPersonal With {.BCObjectUIO = BCObjectUIO}

        Return _frmToDeskTop
    End Function

    Private Sub mnuSFSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSFSettings.Click
        ' Both settings handlers load the object for the bare prefix and stop silently if it is
        ' refused.
        Dim _PersonalUIO As BCObjectUIO = GetBCObject("O0100100")
        If _PersonalUIO Is Nothing Then Exit Sub

        _PersonalUIO.Preview = "Socialinių lėšų apskaitos nustaymai"
        Dim _mvarBCForm As frmPersonalSFSettings = New frmPersonalSFSettings With {.BCObjectUIO = _PersonalUIO}

        ' The desktop event gets the prefix with an SFSettings suffix as its key, not the object's
        ' own OIDR.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.OIDR = "O0100100SFSettings", .Form = _mvarBCForm})

    End Sub

    Private Sub mnuBlockUpdating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBlockUpdating.Click
        Dim _PersonalUIO As BCObjectUIO = GetBCObject("O0100100")
        If _PersonalUIO Is Nothing Then Exit Sub

        _PersonalUIO.Preview = "Pakeitimų blokavimas"
        Dim _mvarBCForm As frmPersonalBlockUpdating = New frmPersonalBlockUpdating With {.BCObjectUIO = _PersonalUIO}

        ' Same pattern as the social funds handler, with a BlockUpdating suffix on the key.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.OIDR = "O0100100BlockUpdating", .Form = _mvarBCForm})
    End Sub

#End Region

#Region "Reports"

    ''' <summary>
    ''' Dispatches named report callbacks, and par(0) must be the report's DataTable. An unknown
    ''' name returns an empty result rather than an error.
    ''' </summary>
    Public Overrides Overloads Function Properties(ByVal PropertyName As String, ByVal ParamArray par() As Object) As DalriVan.BOResultCommon
        Dim result As New BOResultCommon

        Select Case PropertyName
            Case conRefreshReportSource
                Return Report_HolidaysRest_RefreshReportSource(par(0))
            Case conRefreshReportSourceBySalaryExtra
                Return Report_PersonalExtraCharges_RefreshReportSourceBySalaryExtra(par(0))
        End Select
        Return result
    End Function


    Const conRefreshReportSource As String = "RefreshReportSource"
    ''' <summary>
    ''' Recomputes HolidaysRest in place for every report row from its ContractOIDR and DateView,
    ''' rounded to four decimals, and returns the same table. No orders table is passed, so each row
    ''' loads its contract and orders afresh.
    ''' </summary>
    Private Function Report_HolidaysRest_RefreshReportSource(ByVal tbl As DataTable) As BOResultCommon

        Dim result As New BOResultCommon
        Dim drReport As DataRow
        For Each drReport In tbl.Rows
            ' DateView becomes its short date string and is converted back to DateTime, which
            ' drops any time part.
            drReport("HolidaysRest") = Round(GetHolidaysRestByDate(drReport("ContractOIDR"), Nothing, drReport("DateView").ToShortDateString), 4)
        Next

        result.BCProperty = tbl
        Return result

    End Function

    Const conRefreshReportSourceBySalaryExtra As String = "RefreshReportSourceBySalaryExtra"
    ''' <summary>
    ''' Returns the table unchanged, so this report's source passes through as it came.
    ''' </summary>
    Private Function Report_PersonalExtraCharges_RefreshReportSourceBySalaryExtra(ByVal tbl As DataTable) As BOResultCommon

        Return New BOResultCommon With {.BCProperty = tbl}

    End Function


#End Region

    ''' <summary>
    ''' Cache of the base tag set, to which this class adds its personal card and table tags.
    ''' </summary>
    Private _PrintableDocumentTags As BCSystem2007.documentTags

    Public Overrides ReadOnly Property PrintableDocumentTags(Optional IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            ' The base set is fetched on the first read, with that read's IsOnlyDescription, and
            ' reused afterwards.
            If _PrintableDocumentTags Is Nothing Then
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If
            ' A description-only request returns early once the PersonalCardCommon key exists.
            ' Every other read runs both tag builders again against the cached set.
            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("PersonalCardCommon") Then Return _PrintableDocumentTags

            AddPlaneTags()
            AddTableTags()

            Return _PrintableDocumentTags
        End Get
    End Property

    ''' <summary>
    ''' Builds the personal card tags. Each maps a resource description to a column of the
    ''' Report_Personal row, with yyyy-MM-dd formatting on date columns and a converter for the
    ''' photo.
    ''' </summary>
    Private Sub AddPlaneTags()
        Dim plainTags As New Collection(Of BCSystem2007.documentTag)
        Dim plainTagsRow As DataRow = Nothing

        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_PersonalNumber, .FieldName = "PersonalNumber"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_Name, .FieldName = "UsrName"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_LastName, .FieldName = "LastName"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_Title, .FieldName = "UsrTitle"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_Department, .FieldName = "Department"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_FamilyStatus, .FieldName = "FamilyStatus"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Education, .FieldName = "EducationType"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Birthday, .FieldName = "GimimoData", .Format = "yyyy-MM-dd"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_BirthPlace, .FieldName = "GimimoVieta"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_UserPersonalCode, .FieldName = "UsrPersCode"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Sex, .FieldName = "Sex"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_SodraSerija, .FieldName = "SodraSerija"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_SodraNumeris, .FieldName = "SodraNumeris"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Telephone, .FieldName = "Telephone"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Email, .FieldName = "Email"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_PermanentResidenceIndication, .FieldName = "PermanentResidenceIndetification"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Municipality, .FieldName = "Municipality"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Address, .FieldName = "NamuAdresas"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_PassportSerija, .FieldName = "PasoSerija"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_PassportNumber, .FieldName = "PasoNum"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_PassportFromDate, .FieldName = "PasoisdData", .Format = "yyyy-MM-dd"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_PassportValidDate, .FieldName = "PasasGaliojaDate", .Format = "yyyy-MM-dd"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_PassportPoliceDepartment, .FieldName = "KienoIsduotas"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Nationality, .FieldName = "Nationality"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_Citizenship, .FieldName = "Citizenship"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_CitizenshipCountry, .FieldName = "CitizenshipCountry"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_AddressInForeignState, .FieldName = "AddressInForeignState"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_ServeInTheArmy, .FieldName = "ServeInTheArmy"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_UsabilityForMilitaryServe, .FieldName = "UsabilityForServe"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_MilitaryRank, .FieldName = "Rank"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_MilitaryPreparedness, .FieldName = "Preparedness"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_MilitarySpeciality, .FieldName = "Speciality"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_MilitaryCertificateNumber, .FieldName = "CertificateNumber"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_MilitaryRegistration, .FieldName = "MilitaryRegistration"} _
                    )
        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_MilitaryDutyDateTo, .FieldName = "MilitaryDutyDateTo", .Format = "yyyy-MM-dd"} _
                    )

        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_WorkBeginingDate, .FieldName = "UsrAccDate", .Format = "yyyy-MM-dd"} _
                    )

        plainTags.Add(New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Personal_Card_WorkEndingDate, .FieldName = "UsrRelDate", .Format = "yyyy-MM-dd"} _
                    )


        ' The photo tag has no column. ImageCoverter supplies the image bytes for it.
        plainTags.Add(New BCSystem2007.documentTag With {.Description = "Nuotrauka", .FieldName = "Foto", .Converter = AddressOf ImageCoverter, .IsImage = True} _
                    )

        ' The report takes named arguments, and the user id comes from this record's ID field.
        Dim result As DalriVan.BOResult = Properties("Report_Personal", "@UserID='" & Fields("ID").ToString & "',@UserName='sa'")
        ' On error the message is shown and no plain tags are added. The PersonalCardCommon key
        ' then stays absent, so a later description-only read does not return early.
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
            Return
        Else
            ' With no report rows, plainTagsRow stays Nothing and the tags are still registered,
            ' without values.
            If result.Table.Rows.Count > 0 Then plainTagsRow = result.Row
        End If

        _PrintableDocumentTags.AddPlainTags(New BCSystem2007.documentPlainTags With {.Key = "PersonalCardCommon", .Description = "Asmens duomenys", .plainTags = plainTags, .plainTagsRow = plainTagsRow})
    End Sub


    ''' <summary>
    ''' Adds two table tag sets, family members and education, each filled from its own query with
    ''' OIDR quoted as the argument. The strings {Šeima} and {Išsilavinimo duomenys} are passed as
    ''' the keys of the two tables.
    ''' </summary>
    Private Sub AddTableTags()
        Dim tableTags As New Collection(Of BCSystem2007.documentTag)
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Card_FamilyRelationship, .ConverterParams = .Description, .Converter = AddressOf Converter} _
                )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Name, .FieldName = "Name"} _
                )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_LastName, .FieldName = "LastName"} _
                )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Card_Birthday, .FieldName = "BirthDay", .Format = "yyyy-MM-dd"} _
                )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Card_Comments, .FieldName = "Comment"} _
                )

        ' A failed family query shows the message and also skips the education table.
        Dim result As DalriVan.BOResult = Properties("GetFamilyMembers", "'" & OIDR & "'")
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
            Return
        End If

        ' Select with no filter passes every row of the result, and Ds is passed as the source
        ' dataset.
        _PrintableDocumentTags.AddTableTags("{Šeima}", tableTags, result.Table.Select, Ds)

        ' A fresh collection keeps the education columns separate from the family columns already
        ' passed on.
        tableTags = New Collection(Of BCSystem2007.documentTag)
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Education_DateFrom, .FieldName = "DateFrom", .Format = "yyyy-MM-dd"} _
                         )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Education_DateTo, .FieldName = "DateTo", .Format = "yyyy-MM-dd"} _
                         )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Education_Institution, .FieldName = "Institution"} _
                         )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Education_Speciality, .FieldName = "Speciality"} _
                         )
        tableTags.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Personal_Education_Document, .FieldName = "Document"} _
                         )

        Dim result1 As DalriVan.BOResult = Properties("GetEducation", "'" & OIDR & "'")
        If result1.ErrCode <> 0 Then
            BCMainUI.MessageError(result1.ErrDescription)
            Return
        End If

        _PrintableDocumentTags.AddTableTags("{Išsilavinimo duomenys}", tableTags, result1.Table.Select, Ds)


    End Sub

    ''' <summary>
    ''' Converter for computed cells. For the family relationship tag it turns the row's
    ''' RelationshipMode into a name through Catalogue, and any other Params gives an empty string.
    ''' </summary>
    Private Function Converter(ByVal FOID As String, ByVal Params As String, ByVal Row As DataRow, ByVal sourceDataSet As DataSet) As String
        Select Case Params
            Case My.Resources.conTAG_Personal_Card_FamilyRelationship
                Return Catalogue.GetRelationshipName(Row("RelationshipMode"))
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Fetches the photo for the part of OIDR after the first eight characters and returns its
    ''' bytes, regardless of the Row argument. An error result, an empty result or any exception
    ''' gives Nothing, so the document gets no image.
    ''' </summary>
    Private Function ImageCoverter(ByVal FOID As String, ByVal Params As String, ByVal Row As DataRow, ByVal sourceDataSet As DataSet) As Object
        Try
            Dim result As DalriVan.BOResult = Properties("GetUserFoto", OIDR.Substring(8))
            If result.ErrCode <> 0 Then Return Nothing
            If result.Table.Rows.Count = 0 Then Return Nothing
            Dim b As Byte() = result.Row("Foto")
            Return b
        Catch ex As Exception

        End Try
        Return Nothing

    End Function


    ''' <summary>
    ''' Shows the contract form modally for the contract found by OIDR and returns whether it closed
    ''' with OK. An unknown contract returns False without showing a form.
    ''' </summary>
    Function ShowContract(ByVal PersonalContractOIDR As String, ByVal boolFirstContract As Boolean) As Boolean
        Dim PersonalContractUIO As PersonalContractUIO
        PersonalContractUIO = BCMainUI.GetObjectUIO(PersonalContractOIDR)

        If PersonalContractUIO Is Nothing Then Return False

        Using mvarFrmPersonalContract As New frmPersonalContract With {.PersonalUIO = Me, .PersonalContractUIO = PersonalContractUIO, .boolFirstContract = boolFirstContract}
            mvarFrmPersonalContract.ShowDialog()
            Return mvarFrmPersonalContract.boolOK
        End Using


    End Function

    ''' <summary>
    ''' Splits a contract's holiday entitlement into working years and assigns the days taken by
    ''' holiday orders to them, oldest year first. GetPirmaryHolidaysRest first spreads the initial
    ''' balance (HolidaysRest with its date) over the years and marks the days consumed before the
    ''' balance date. Passing Nothing for dtUserOrders makes the method load the orders itself. The
    ''' marker date means no preview, so the years run up to today or to the break-off date.
    ''' </summary>
    Public Function GetHolidaysByWorkYears(ByVal PersonalContractOIDR As String, ByVal dtUserOrders As DataTable) As DataTable
        'Peržiuri darbo metus 
        'Prisskatyti nuo kurios datos pradedami skaičiuoti atostogų likuciai


        Dim PersonalContractUIO As PersonalContractUIO
        Dim dtWorkingYears As DataTable
        Dim dtNotExperiencePeriods As DataTable
        Dim UsedHolidaysByOrders As Decimal
        Dim PrimaryHolidaysRestDate As DateTime
        Dim TotalUsedHolidays As Decimal = 0

        Dim HolidaysRest As Decimal = 0

        PersonalContractUIO = BCMainUI.GetObjectUIO(PersonalContractOIDR)

        dtWorkingYears = GetWorkingYearsTable()

        ' Catalogue loads the user's orders when the caller passes none. Nothing means none could
        ' be loaded, and the empty years table is returned.
        If dtUserOrders Is Nothing Then dtUserOrders = Catalogue.GetUserOrders(PersonalContractUIO, PersonalContractUIO.Fields("UserID"))
        If dtUserOrders Is Nothing Then Return dtWorkingYears

        dtNotExperiencePeriods = GetNotExperiencePeriods(PersonalContractUIO)
        If dtNotExperiencePeriods Is Nothing Then Return dtWorkingYears

        ' After this call dtWorkingYears holds one row per working year, with its norm, extra days
        ' and zeroed usage columns.
        FillWorkingYears(PersonalContractUIO, dtUserOrders, dtWorkingYears, dtNotExperiencePeriods, "2999.12.31")
        If dtWorkingYears.Rows.Count = 0 Then Return dtWorkingYears


        With PersonalContractUIO.Fields
            ' HolidaysRest is the balance recorded with the contract, and a null leaves it at
            ' zero.
            If Not .IsNull("HolidaysRest") Then TotalUsedHolidays = .Item("HolidaysRest")
            ' Dates are compared through their short date strings so the time of day does not
            ' matter. With no balance date, or one equal to the start date, the day before
            ' WorkFromDate is used, so orders starting on the first working day still count as
            ' after the balance date.
            If .IsNull("HolidaysRestDate") OrElse CDate(.Item("HolidaysRestDate").ToShortDateString) = CDate(.Item("WorkFromDate").ToShortDateString) Then
                PrimaryHolidaysRestDate = DateAdd(DateInterval.Day, -1, .Item("WorkFromDate").ToShortDateString)
            Else
                PrimaryHolidaysRestDate = .Item("HolidaysRestDate").ToShortDateString
            End If


        End With

        ' Sums the holiday days from orders starting after the balance date, with recalls
        ' subtracted.
        UsedHolidaysByOrders = GetTotalUsedHolidaysByOrders(PersonalContractUIO.Fields.Item("ID"), PrimaryHolidaysRestDate, dtUserOrders, "2999.12.31")

        ' The returned date lies in the year where the initial balance runs out. The loop below
        ' treats years ending before it as fully used.
        PrimaryHolidaysRestDate = GetPirmaryHolidaysRest(TotalUsedHolidays, dtWorkingYears, dtNotExperiencePeriods, PrimaryHolidaysRestDate)

        For Each WorkingYearRow As DataRow In dtWorkingYears.Rows
            With WorkingYearRow
                ' Years with no norm are skipped and take no order days.
                If .Item("HolidaysNorm") > 0 Then
                    ' From the balance year on, a year's free days are its norm plus extra days
                    ' plus fixed extra days, minus the days used before the balance date.
                    If PrimaryHolidaysRestDate <= .Item("DateTo_WorkYear") Then

                        HolidaysRest = .Item("HolidaysNorm") + .Item("ExtraHolidays") - .Item("UsedHolidaysUntilDateRest")
                        If Not WorkingYearRow.IsNull("ExtraHolidaysFixed") Then HolidaysRest = HolidaysRest + WorkingYearRow.Item("ExtraHolidaysFixed")

                        ' Order days fill each year up to its free days, and a filled year stores
                        ' its free days through RoundDecimal with zero digits. Example: two years
                        ' with 20 free days each and 30 order days give 20 to the first year and
                        ' 10 to the second, and then the loop stops.
                        If UsedHolidaysByOrders >= HolidaysRest Then
                            WorkingYearRow.Item("UsedHolidays") = RoundDecimal(HolidaysRest, 0)
                            UsedHolidaysByOrders = UsedHolidaysByOrders - .Item("UsedHolidays")
                        Else
                            WorkingYearRow.Item("UsedHolidays") = UsedHolidaysByOrders
                            UsedHolidaysByOrders = 0
                        End If

                        If UsedHolidaysByOrders <= 0 Then
                            Exit For
                        End If
                    Else
                        ' A year ending before the balance date counts as wholly used before that
                        ' date.
                        WorkingYearRow.Item("UsedHolidaysUntilDateRest") = .Item("HolidaysNorm") + .Item("ExtraHolidays")
                    End If
                End If
            End With
        Next

        ' Days left after the last year go to the last row. For example, 50 order days against the
        ' two 20-day years above leave 10, so the last row shows 30 used.
        If UsedHolidaysByOrders > 0 Then
            With dtWorkingYears.Rows(dtWorkingYears.Rows.Count - 1)
                .Item("UsedHolidays") = .Item("UsedHolidays") + UsedHolidaysByOrders
            End With
        End If

        Return dtWorkingYears

    End Function

    ''' <summary>
    ''' Returns the holiday balance on a given date. That is the initial balance plus the
    ''' entitlement accrued from the balance date up to DateHolidaysRestPreview, plus fixed extra
    ''' days, minus the days from orders dated after the balance date and not after the preview
    ''' date. Missing orders, periods or working years give 0. Unlike GetHolidaysByWorkYears, this
    ''' method does not move the balance date through GetPirmaryHolidaysRest.
    ''' </summary>
    Public Function GetHolidaysRestByDate(ByVal PersonalContractOIDR As String, ByVal dtUserOrders As DataTable, ByVal DateHolidaysRestPreview As DateTime) As Decimal
        Dim PersonalContractUIO As PersonalContractUIO
        Dim dtWorkingYears As DataTable
        Dim dtNotExperiencePeriods As DataTable
        Dim UsedHolidaysByOrders As Decimal
        Dim PrimaryHolidaysRestDate As DateTime
        Dim TotalUsedHolidays As Decimal = 0

        PersonalContractUIO = BCMainUI.GetObjectUIO(PersonalContractOIDR)

        dtWorkingYears = GetWorkingYearsTable()

        If dtUserOrders Is Nothing Then dtUserOrders = Catalogue.GetUserOrders(PersonalContractUIO, PersonalContractUIO.Fields("UserID"))
        If dtUserOrders Is Nothing Then Return 0

        dtNotExperiencePeriods = GetNotExperiencePeriods(PersonalContractUIO)
        If dtNotExperiencePeriods Is Nothing Then Return 0

        FillWorkingYears(PersonalContractUIO, dtUserOrders, dtWorkingYears, dtNotExperiencePeriods, DateHolidaysRestPreview)
        If dtWorkingYears.Rows.Count = 0 Then Return 0

        With PersonalContractUIO.Fields
            If Not .IsNull("HolidaysRest") Then TotalUsedHolidays = .Item("HolidaysRest")
            If .IsNull("HolidaysRestDate") OrElse CDate(.Item("HolidaysRestDate").ToShortDateString) = CDate(.Item("WorkFromDate").ToShortDateString) Then
                PrimaryHolidaysRestDate = DateAdd(DateInterval.Day, -1, .Item("WorkFromDate").ToShortDateString)
            Else
                PrimaryHolidaysRestDate = .Item("HolidaysRestDate").ToShortDateString
            End If
        End With

        UsedHolidaysByOrders = GetTotalUsedHolidaysByOrders(PersonalContractUIO.Fields.Item("ID"), PrimaryHolidaysRestDate, dtUserOrders, DateHolidaysRestPreview)

        ' Example: an initial balance of 3, an accrual of 12.5 and 5 order days give 10.5.
        Return CalculateHolidaysByDateRest(PersonalContractUIO, dtWorkingYears, dtNotExperiencePeriods, DateHolidaysRestPreview, PrimaryHolidaysRestDate, TotalUsedHolidays) - UsedHolidaysByOrders

    End Function

    ''' <summary>
    ''' Working-years table. ExtraHolidaysFixed stays DBNull unless fixed extra days fall in the
    ''' year, which is why readers test IsNull before adding it.
    ''' </summary>
    Private Function GetWorkingYearsTable() As DataTable
        Dim dt As New DataTable
        With dt.Columns
            .Add("WorkYearNumber", System.Type.GetType("System.Int32"))
            .Add("NotWorkDays", System.Type.GetType("System.Int32"))
            .Add("DateFrom_WorkYear", System.Type.GetType("System.DateTime"))
            .Add("DateTo_WorkYear", System.Type.GetType("System.DateTime"))
            .Add("HolidaysNorm", System.Type.GetType("System.Decimal"))
            .Add("ExtraHolidays", System.Type.GetType("System.Int32"))
            .Add("ExtraHolidaysGUID", System.Type.GetType("System.String"))
            .Add("ExtraHolidaysFixed", System.Type.GetType("System.Int32"))
            .Add("ExtraHolidaysFixedDate", System.Type.GetType("System.DateTime"))
            .Add("UsedHolidays", System.Type.GetType("System.Decimal"))
            .Add("UsedHolidaysUntilDateRest", System.Type.GetType("System.Decimal"))
        End With

        Return dt
    End Function

    ''' <summary>
    ''' Adds one row per working year from WorkFromDate until EndDate. Each year is one calendar
    ''' year long, lengthened by non-experience days that start inside it. A row carries seniority
    ''' and manual extra days, the fixed extra days dated inside the year, and a holiday norm from
    ''' the contract's norm table.
    ''' </summary>
    Private Sub FillWorkingYears(ByVal PersonalContractUIO As PersonalContractUIO, ByVal dtUserOrders As DataTable, ByVal dtWorkingYears As DataTable, ByVal dtNotExperiencePeriods As DataTable, ByVal DateHolidaysRestPreview As DateTime)
        Dim intIndex As Integer = 0
        Dim drsNotExperiencePeriod As DataRow
        Dim dtPersonalContractHolidays As DataTable
        Dim dtPersonalContractExtraHolidays As DataTable
        Dim arrExtraHolidays As DataRow()
        Dim EndDate As DateTime
        Dim ContractID As Integer
        Dim drWorkingYear As DataRow
        Dim ExtraHolidays As Integer
        Dim intNotWorkDays As Integer = 0
        Dim drNotExperiencePeriod As DataRow
        Dim WorkFromDate As DateTime
        Dim BreakOffDate As DateTime
        Dim YearStartDate As DateTime
        Dim YearEndDate As DateTime
        Dim HolidaysRest As Decimal = 0
        Dim HolidaysRestDate As DateTime
        Dim intCalculateExtraHolidays As Integer = 0
        Dim arrFixedExtraHolidays As DataRow()
        Dim ExtraHolidaysFixed As Integer

        ' The contract's dataset must contain these tables and PersonalContractFixedExtraHolidays.
        ' A missing table gives Nothing, and its first use throws.
        dtPersonalContractHolidays = PersonalContractUIO.Ds.Tables("PersonalContractHolidays")
        dtPersonalContractExtraHolidays = PersonalContractUIO.Ds.Tables("PersonalContractExtraHolidays")

        With PersonalContractUIO.Fields
            ContractID = .Item("ID")
            WorkFromDate = .Item("WorkFromDate").ToShortDateString

            ' A contract without a break-off date is treated as open until the marker date.
            If Not .IsNull("BreakOffDate") Then
                BreakOffDate = .Item("BreakOffDate").ToShortDateString
            Else
                BreakOffDate = "2999.12.31"
            End If

            If Not .IsNull("HolidaysRest") Then HolidaysRest = .Item("HolidaysRest")

            If .IsNull("HolidaysRestDate") OrElse .Item("HolidaysRestDate") = WorkFromDate Then
                HolidaysRestDate = DateAdd(DateInterval.Day, -1, WorkFromDate)
            Else
                HolidaysRestDate = .Item("HolidaysRestDate").ToShortDateString
            End If

            ' Only a value of 1 turns on the seniority extra days below.
            If Not .IsNull("CalculateExtraHolidays") Then intCalculateExtraHolidays = .Item("CalculateExtraHolidays")

        End With

        YearStartDate = WorkFromDate

        ' A contract broken off before today ends at its break-off date. Otherwise a given preview
        ' date ends the years, and with the marker they run to today.
        If BreakOffDate < Today Then
            EndDate = BreakOffDate
        Else
            If DateHolidaysRestPreview <> "2999.12.31" Then
                EndDate = DateHolidaysRestPreview
            Else
                EndDate = Today
            End If
        End If

        Do While YearStartDate <= EndDate
            intIndex = intIndex + 1
            ' Example: a year starting 2020-03-15 ends 2021-03-14.
            YearEndDate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, 1, YearStartDate))
            'Terminuotos sutarties nutraukimas

            intNotWorkDays = 0
            ' Periods are visited in DateFrom order, and each one starting inside the year pushes
            ' the year's end out by its days, so a period starting in the newly added tail is
            ' counted too. Example: 10 days starting in the year move 2021-03-14 to 2021-03-24.
            For Each drsNotExperiencePeriod In dtNotExperiencePeriods.Select(Nothing, "DateFrom")
                If drsNotExperiencePeriod.Item("DateFrom") >= YearStartDate AndAlso drsNotExperiencePeriod.Item("DateFrom") <= YearEndDate Then
                    intNotWorkDays = intNotWorkDays + drsNotExperiencePeriod.Item("NotWorkDays")
                    YearEndDate = DateAdd(DateInterval.Day, drsNotExperiencePeriod.Item("NotWorkDays"), YearEndDate)
                End If
            Next


            ExtraHolidays = 0
            ' Seniority extra days: years 11 to 15 give 3, and from year 16 the formula Int((n -
            ' 1) / 5) + 1 applies, so years 16 to 20 give 4 and year 21 gives 5. Years 1 to 10
            ' give none.
            If intCalculateExtraHolidays = 1 Then
                If intIndex >= 11 And intIndex <= 15 Then
                    ExtraHolidays = 3
                ElseIf intIndex >= 16 Then
                    ExtraHolidays = Int((intIndex - 1) / 5) + 1
                End If
            End If

            ' Manual extra days are matched by year number, and only the first matching row
            ' counts.
            arrExtraHolidays = dtPersonalContractExtraHolidays.Select("WorkYearNumber = " & intIndex.ToString)

            If arrExtraHolidays.Length > 0 Then
                ExtraHolidays = ExtraHolidays + arrExtraHolidays(0).Item("ExtraHolidays")
            End If

            ' Rows.Add() with no values appends a row at once. HolidaysNorm is filled last, and
            ' ExtraHolidaysFixed only when fixed days exist.
            drWorkingYear = dtWorkingYears.Rows.Add()

            With drWorkingYear
                .Item("WorkYearNumber") = intIndex
                .Item("NotWorkDays") = intNotWorkDays
                .Item("DateFrom_WorkYear") = YearStartDate
                .Item("DateTo_WorkYear") = YearEndDate
                .Item("ExtraHolidays") = ExtraHolidays
                .Item("UsedHolidays") = 0
                .Item("UsedHolidaysUntilDateRest") = 0
            End With


            ' Fixed extra days dated inside the lengthened year are summed into the row.
            arrFixedExtraHolidays = PersonalContractUIO.Ds.Tables("PersonalContractFixedExtraHolidays").Select(String.Format("Date>= '{0}' and Date<='{1}'", YearStartDate, YearEndDate), String.Empty, DataViewRowState.CurrentRows)

            If arrFixedExtraHolidays.Length > 0 Then
                ExtraHolidaysFixed = PersonalContractUIO.Ds.Tables("PersonalContractFixedExtraHolidays").Compute("Sum(ExtraHolidays)", String.Format("Date>= '{0}' and Date<='{1}'", YearStartDate, YearEndDate))
                drWorkingYear.Item("ExtraHolidaysFixed") = ExtraHolidaysFixed
            End If


            ' When the preview date lies in this year and inside a non-experience period, it is
            ' moved to the day before that period. The test counts DateFrom plus NotWorkDays as
            ' still inside the period.
            If DateHolidaysRestPreview >= YearStartDate And DateHolidaysRestPreview <= YearEndDate Then
                For Each drNotExperiencePeriod In dtNotExperiencePeriods.Rows
                    If DateHolidaysRestPreview >= drNotExperiencePeriod.Item("DateFrom") AndAlso DateHolidaysRestPreview <= DateAdd(DateInterval.Day, drNotExperiencePeriod.Item("NotWorkDays"), drNotExperiencePeriod.Item("DateFrom")) Then
                        DateHolidaysRestPreview = DateAdd(DateInterval.Day, -1, drNotExperiencePeriod.Item("DateFrom"))
                        Exit For
                    End If
                Next
            End If

            ' The norm is computed for the whole year with the marker date, so a preview date does
            ' not shorten it.
            drWorkingYear.Item("HolidaysNorm") = GetHolidaysNormByWorkYear(YearStartDate, YearEndDate, dtPersonalContractHolidays, dtNotExperiencePeriods, "2999.12.31")

            ' The next year starts the day after this one's possibly lengthened end, so pushed
            ' days shift every following year.
            YearStartDate = DateAdd(DateInterval.Day, 1, YearEndDate)

        Loop

    End Sub

    ''' <summary>
    ''' Sums MemberDays of this contract's orders with time code A that start strictly after the
    ''' balance date and, unless the marker is given, no later than DatePreview. HOLIDAY_RECALL
    ''' orders subtract their days, and null MemberDays are skipped. Example: orders of 10 and 5
    ''' days and a recall of 3 give 12.
    ''' </summary>
    Private Function GetTotalUsedHolidaysByOrders(ByVal PersonalContractID As Integer, ByVal HolidaysRestDate As DateTime, ByVal dtUserOrders As DataTable, ByVal DatePreview As DateTime) As Decimal
        Dim TotalUsedHolidays As Decimal = 0
        Dim drHolidayOrder As DataRow
        Dim drHolidayOrders As DataRow()
        Dim strSQL As String

        strSQL = "TimeIndicationCode = " & "'A'" & " AND PersonalContractID = " & PersonalContractID.ToString & " AND MemberDateFrom > '" & HolidaysRestDate.ToShortDateString & "'"

        If DatePreview <> "2999.12.31" Then
            strSQL = strSQL + " AND MemberDateFrom <= '" & DatePreview.ToShortDateString & "'"
        End If

        drHolidayOrders = dtUserOrders.Select(strSQL)

        For Each drHolidayOrder In drHolidayOrders
            If drHolidayOrder.Item("OrderCode").ToString() = "HOLIDAY_RECALL" Then
                If Not drHolidayOrder.IsNull("MemberDays") Then TotalUsedHolidays = TotalUsedHolidays - drHolidayOrder.Item("MemberDays")
            Else
                If Not drHolidayOrder.IsNull("MemberDays") Then TotalUsedHolidays = TotalUsedHolidays + drHolidayOrder.Item("MemberDays")
            End If
        Next

        Return TotalUsedHolidays

    End Function

    ''' <summary>
    ''' Spreads the initial balance backwards over the working years, starting with the year that
    ''' contains the balance date. Each year gives up the part accrued up to the balance date, or
    ''' its whole norm when the date is the year's last day. When the balance runs out inside a
    ''' year, the rest of that year's accrual is stored as UsedHolidaysUntilDateRest. Returns the
    ''' date where the balance ran out.
    ''' </summary>
    Private Function GetPirmaryHolidaysRest(ByVal PrimaryHolidaysRest As Decimal, ByVal dtWorkingYears As DataTable, _
                                            ByVal dtNotExperiencePeriods As DataTable, ByVal HolidaysRestDate As DateTime) As DateTime

        Dim drsYearHolidays As DataRow()
        Dim YearHolidaysNorm As Decimal
        Dim HolidayRestAllocatedInYear As Decimal

        'Alocates date holidays rest
        'Calculates used holidays until holidays rest date
        Do
            With dtWorkingYears
                ' Finds the working year whose range contains the current balance date.
                drsYearHolidays = .Select("DateFrom_WorkYear <= '" & HolidaysRestDate.ToShortDateString & "' AND DateTo_WorkYear >= '" & HolidaysRestDate.ToShortDateString & "'")
            End With

            If drsYearHolidays.Length > 0 Then
                YearHolidaysNorm = drsYearHolidays(0).Item("HolidaysNorm") + drsYearHolidays(0).Item("ExtraHolidays")

                ' A balance date before the year's last day takes only the part of the year
                ' accrued up to that date.
                If HolidaysRestDate < drsYearHolidays(0).Item("DateTo_WorkYear") Then
                    HolidayRestAllocatedInYear = GetYearHolidaysUntilPrimaryRestDate(PrimaryHolidaysRest, HolidaysRestDate, drsYearHolidays(0).Item("DateFrom_WorkYear"), drsYearHolidays(0).Item("DateTo_WorkYear"), YearHolidaysNorm, dtNotExperiencePeriods)

                    ' Example: a balance of 5 against 4.66667 accrued leaves 0.33333 for the
                    ' previous year. A balance of 3 instead marks 1.66667 of this year as used
                    ' before the balance date.
                    If PrimaryHolidaysRest >= HolidayRestAllocatedInYear Then
                        PrimaryHolidaysRest = Round(PrimaryHolidaysRest - HolidayRestAllocatedInYear, 5)
                    Else
                        drsYearHolidays(0).Item("UsedHolidaysUntilDateRest") = Round(HolidayRestAllocatedInYear - PrimaryHolidaysRest, 5)
                        PrimaryHolidaysRest = 0
                    End If
                Else
                    ' A balance date on the year's last day takes the whole year norm. Example: a
                    ' balance of 25 against a 20-day year leaves 5 for the year before.
                    If PrimaryHolidaysRest >= YearHolidaysNorm Then
                        If PrimaryHolidaysRest = YearHolidaysNorm Then
                            PrimaryHolidaysRest = 0
                        Else
                            PrimaryHolidaysRest = PrimaryHolidaysRest - YearHolidaysNorm
                        End If
                    Else
                        drsYearHolidays(0).Item("UsedHolidaysUntilDateRest") = YearHolidaysNorm - PrimaryHolidaysRest
                        PrimaryHolidaysRest = 0
                    End If
                End If

                'Acumulacine imanoma panaudoti atostogu likucio datos tik iki naujos acumuliacines atatogos atsiradimo datos
                If PrimaryHolidaysRest > 0 Then
                    ' With balance left over, the date moves to the day before this year's start,
                    ' the last day of the previous year, and the loop continues there.
                    HolidaysRestDate = DateAdd(DateInterval.Day, -1, drsYearHolidays(0).Item("DateFrom_WorkYear"))
                End If
            Else
                ' No year contains the date, for example once it has moved before WorkFromDate.
                ' The remaining balance is set to zero and the loop ends.
                PrimaryHolidaysRest = 0
            End If

            If PrimaryHolidaysRest <= 0 Then Exit Do
        Loop

        ' Example: a balance of 25 dated on the last day of year 2, with both years at 20 days,
        ' leaves 5 for year 1. Then 15 days of year 1 are marked used and its last day is
        ' returned.
        Return HolidaysRestDate
    End Function

    ''' <summary>
    ''' Returns the part of a year's norm accrued from the year's start through HolidaysRestDate,
    ''' rounded to five decimals. Each month period earns a twelfth of the norm. The month
    ''' containing the date earns a daily share for the days up to it, less non-experience days
    ''' starting in that span. Months starting after the date end the loop.
    ''' </summary>
    Private Function GetYearHolidaysUntilPrimaryRestDate(ByVal PrimaryHolidaysRest As Double, ByVal HolidaysRestDate As DateTime, ByVal DateFrom_WorkYear As DateTime, _
                                                        ByVal DateTo_WorkYear As DateTime, ByVal YearHolidaysNorm As Double, _
                                                        ByVal dtNotExperiencePeriods As DataTable) As Double


        'Lookups allocated holidays for period from DateFrom_WorkYear to PrimaryHolidaysRestDate
        Dim MonthHolidaysNorm As Double
        Dim MonthStartDate As DateTime
        Dim MonthEndDate As DateTime
        Dim drsMonth As DataRow
        Dim DaysCount As Integer
        Dim DayHolidaysNorm As Double
        Dim HolidayAlloated As Boolean
        Dim AlocatedDateFrom As DateTime
        Dim AlocatedDateTo As DateTime
        Dim DaysCount1 As Integer
        Dim HolidaysRestAllocated As Double = 0
        Dim dtPeriodsSplitedByMonth As DataTable

        ' Example: a norm of 24 gives 2 per month.
        MonthHolidaysNorm = Round(YearHolidaysNorm / 12, 8)
        dtPeriodsSplitedByMonth = SplitWorkYearByMonthes(DateFrom_WorkYear, DateTo_WorkYear, dtNotExperiencePeriods) '

        For Each drsMonth In dtPeriodsSplitedByMonth.Rows
            MonthStartDate = drsMonth.Item("DateFrom")
            MonthEndDate = drsMonth.Item("DateTo")

            If HolidaysRestDate >= MonthStartDate Then
                DaysCount = drsMonth.Item("DaysCount")
                ' The daily share divides the month's norm by the calendar length of that month
                ' period.
                DayHolidaysNorm = Round(MonthHolidaysNorm / DaysCount, 8)
                HolidayAlloated = True

                ' A date on the month period's last day falls to the else branch and earns the
                ' full month.
                If HolidaysRestDate >= MonthStartDate And HolidaysRestDate < MonthEndDate Then
                    AlocatedDateFrom = MonthStartDate
                    AlocatedDateTo = HolidaysRestDate
                Else
                    HolidaysRestAllocated = HolidaysRestAllocated + MonthHolidaysNorm
                    HolidayAlloated = False
                End If

                If HolidayAlloated Then
                    DaysCount1 = DateDiff(DateInterval.Day, AlocatedDateFrom, AlocatedDateTo) + 1

                    'minusuojamos dienos kurios nera traukiamos i atostogu skaiciavima
                    Dim DayCount2 As Integer = 0

                    'Netraukiamų į atostogų skaičiavimą dienų kalendorius
                    For Each drsNotExperiencePeriod As DataRow In dtNotExperiencePeriods.Select("DateFrom >= '" & AlocatedDateFrom.ToShortDateString & "' AND DateFrom <= '" & AlocatedDateTo.ToShortDateString & "'")
                        DayCount2 = DayCount2 + drsNotExperiencePeriod.Item("NotWorkDays")
                    Next

                    ' Example: with 2 per month, a date on day 10 of a 30-day third period gives 2
                    ' + 2 + 2 / 30 * 10 = 4.66667.
                    HolidaysRestAllocated = HolidaysRestAllocated + DayHolidaysNorm * (DaysCount1 - DayCount2)
                End If
            Else
                Exit For
            End If
        Next

        Return Round(HolidaysRestAllocated, 5)

    End Function

    ''' <summary>
    ''' Returns the initial balance plus the entitlement accrued up to DateHolidaysRestPreview, plus
    ''' fixed extra days dated up to the preview date. The accrual covers the partial year after the
    ''' balance date, the full years in between and the partial year containing the preview date. If
    ''' the balance date is not before the preview date, the result is 0 whatever the initial
    ''' balance.
    ''' </summary>
    Private Function CalculateHolidaysByDateRest(ByVal PersonalContractUIO As PersonalContractUIO, ByVal dtWorkingYears As DataTable, ByVal dtNotExperiencePeriods As DataTable, ByVal DateHolidaysRestPreview As DateTime, ByVal PrimaryHolidaysRestDate As DateTime, ByVal PrimaryHolidaysRest As Decimal) As Decimal
        Dim drWorkYear As DataRow
        Dim YearHolidaysNorm As Double
        Dim HolidaysUntilyearHolidaysAllocation As Double = 0
        Dim ExtraHolidaysFixed As Integer = 0
        Dim drsFixedExtraHolidays As DataRow()

        ' Fixed extra days are counted by date alone, independent of the working years.
        drsFixedExtraHolidays = PersonalContractUIO.Ds.Tables("PersonalContractFixedExtraHolidays").Select(String.Format("Date<= '{0}' ", DateHolidaysRestPreview), String.Empty, DataViewRowState.CurrentRows)

        If drsFixedExtraHolidays.Length > 0 Then
            ExtraHolidaysFixed = PersonalContractUIO.Ds.Tables("PersonalContractFixedExtraHolidays").Compute("Sum(ExtraHolidays)", String.Format("Date<= '{0}' ", DateHolidaysRestPreview))
        End If


        If PrimaryHolidaysRestDate >= DateHolidaysRestPreview Then Return 0


        ' Only years ending after the balance date take part. They are visited in table order,
        ' which FillWorkingYears builds oldest first.
        For Each drWorkYear In dtWorkingYears.Select(String.Format("DateTo_WorkYear > '{0}'", PrimaryHolidaysRestDate.ToShortDateString()))
            YearHolidaysNorm = drWorkYear.Item("HolidaysNorm") + drWorkYear.Item("ExtraHolidays")
            ' The year holding the balance date accrues from the day after that date.
            If drWorkYear.Item("DateFrom_WorkYear") <= PrimaryHolidaysRestDate Then
                'Primary holidays rest period is inside of work year
                If DateHolidaysRestPreview <= drWorkYear.Item("DateTo_WorkYear") Then
                    'Last work year period is these year. Perform additional holidays calculation
                    Return PrimaryHolidaysRest + ExtraHolidaysFixed + CalculateHolidaysByPeriodInWorkYear(DateAdd(DateInterval.Day, 1, PrimaryHolidaysRestDate), DateHolidaysRestPreview, YearHolidaysNorm, drWorkYear.Item("DateFrom_WorkYear"), drWorkYear.Item("DateTo_WorkYear"), dtNotExperiencePeriods)
                Else
                    ' The preview date lies beyond this year, so the accrual from the balance date
                    ' to the year's end is kept for the later years' result.
                    HolidaysUntilyearHolidaysAllocation = CalculateHolidaysByPeriodInWorkYear(DateAdd(DateInterval.Day, 1, PrimaryHolidaysRestDate), drWorkYear.Item("DateTo_WorkYear"), YearHolidaysNorm, drWorkYear.Item("DateFrom_WorkYear"), drWorkYear.Item("DateTo_WorkYear"), dtNotExperiencePeriods)
                End If
            Else
                'Primary holidays rest period is outside of work year
                'If Preview date is in work year
                If DateHolidaysRestPreview <= drWorkYear.Item("DateTo_WorkYear") Then
                    ' In a later year holding the preview date, the sum so far plus the accrual
                    ' from the year's start to the preview date completes the result.
                    Return PrimaryHolidaysRest + HolidaysUntilyearHolidaysAllocation + ExtraHolidaysFixed + CalculateHolidaysByPeriodInWorkYear(drWorkYear.Item("DateFrom_WorkYear"), DateHolidaysRestPreview, YearHolidaysNorm, drWorkYear.Item("DateFrom_WorkYear"), drWorkYear.Item("DateTo_WorkYear"), dtNotExperiencePeriods)
                Else
                    ' Years lying wholly between the two dates add their full norm plus extra
                    ' days.
                    HolidaysUntilyearHolidaysAllocation = HolidaysUntilyearHolidaysAllocation + YearHolidaysNorm
                End If

            End If
        Next


        ' A preview date beyond every working year gets the full sum of the years from the balance
        ' date on.
        Return PrimaryHolidaysRest + HolidaysUntilyearHolidaysAllocation + ExtraHolidaysFixed


    End Function

    ''' <summary>
    ''' Accrues a year norm over a period inside one working year. For each month period overlapping
    ''' the period, the overlapping days minus the overlapping non-experience days earn a daily
    ''' share of a twelfth of the norm. Month periods starting after the period's end stop the loop.
    ''' Example: a norm of 24 and a 30-day month with 15 overlapping days, 5 of them non-experience,
    ''' give 0.06666667 * 10, about 0.6667.
    ''' </summary>
    Private Function CalculateHolidaysByPeriodInWorkYear(ByVal PeriodDateFrom As DateTime, ByVal PeriodDateTo As DateTime, ByVal YearHolidaysNorm As Decimal, ByVal DateFrom_WorkYear As DateTime, ByVal DateTo_WorkYear As DateTime, ByVal dtNotExperiencePeriods As DataTable) As Decimal
        Dim MonthHolidaysNorm As Decimal
        Dim MonthStartDate As DateTime
        Dim MonthEndDate As DateTime
        Dim drsMonth As DataRow
        Dim DaysCount As Integer
        Dim DayHolidaysNorm As Decimal
        Dim HolidayAlloated As Boolean
        Dim AlocatedDateFrom As DateTime
        Dim AlocatedDateTo As DateTime
        Dim DaysCount1 As Integer
        Dim HolidaysRestAllocated As Decimal = 0
        Dim dtPeriodsSplitedByMonth As DataTable
        Dim DateFrom_Holiday As DateTime
        Dim DateTo_Holiday As DateTime

        MonthHolidaysNorm = Round(YearHolidaysNorm / 12, 8)
        dtPeriodsSplitedByMonth = SplitWorkYearByMonthes(DateFrom_WorkYear, DateTo_WorkYear, dtNotExperiencePeriods) '

        For Each drsMonth In dtPeriodsSplitedByMonth.Rows
            MonthStartDate = drsMonth.Item("DateFrom")
            MonthEndDate = drsMonth.Item("DateTo")

            If PeriodDateTo >= MonthStartDate Then
                DaysCount = drsMonth.Item("DaysCount")
                DayHolidaysNorm = Round(MonthHolidaysNorm / DaysCount, 8)
                HolidayAlloated = True

                ' The three overlap cases clip the period to the month: it starts inside the
                ' month, it ends inside it, or it covers the whole month. A month before the
                ' period's start has no overlap.
                If PeriodDateFrom >= MonthStartDate AndAlso PeriodDateFrom <= MonthEndDate Then
                    AlocatedDateFrom = PeriodDateFrom

                    If PeriodDateTo <= MonthEndDate Then
                        AlocatedDateTo = PeriodDateTo
                    Else
                        AlocatedDateTo = MonthEndDate
                    End If
                ElseIf PeriodDateTo >= MonthStartDate AndAlso PeriodDateTo <= MonthEndDate Then
                    AlocatedDateFrom = MonthStartDate
                    AlocatedDateTo = PeriodDateTo
                ElseIf PeriodDateFrom < MonthStartDate AndAlso PeriodDateTo > MonthEndDate Then
                    AlocatedDateFrom = MonthStartDate
                    AlocatedDateTo = MonthEndDate
                Else
                    HolidayAlloated = False
                End If

                If HolidayAlloated Then
                    DaysCount1 = DateDiff(DateInterval.Day, AlocatedDateFrom, AlocatedDateTo) + 1

                    'minusuojamos dienos kurios nera traukiamos i atostogu skaiciavima
                    Dim DayCount2 As Integer = 0

                    'Netraukiamų į atostogų skaičiavimą dienų kalendorius
                    Dim NotExperiencePeriodDateFrom As DateTime
                    Dim NotExperiencePeriodDateTo As DateTime
                    Dim drsNotExperiencePeriod As DataRow
                    ' Every non-experience period is tested against the clipped range with the
                    ' same three overlap cases, and its overlapping days, counted inclusively, are
                    ' subtracted.
                    For Each drsNotExperiencePeriod In dtNotExperiencePeriods.Select(String.Empty, "DateFrom")
                        ' The flag is reused for each period and reset here, so one miss does not
                        ' skip later periods.
                        HolidayAlloated = True
                        NotExperiencePeriodDateFrom = CDate(drsNotExperiencePeriod.Item("DateFrom")).ToShortDate
                        NotExperiencePeriodDateTo = CDate(drsNotExperiencePeriod.Item("DateTo")).ToShortDate

                        If NotExperiencePeriodDateFrom >= AlocatedDateFrom AndAlso NotExperiencePeriodDateFrom <= AlocatedDateTo Then
                            DateFrom_Holiday = NotExperiencePeriodDateFrom
                            If NotExperiencePeriodDateTo <= AlocatedDateTo Then
                                DateTo_Holiday = NotExperiencePeriodDateTo
                            Else
                                DateTo_Holiday = AlocatedDateTo
                            End If
                        ElseIf NotExperiencePeriodDateTo >= AlocatedDateFrom AndAlso NotExperiencePeriodDateTo <= AlocatedDateTo Then
                            DateFrom_Holiday = AlocatedDateFrom
                            DateTo_Holiday = NotExperiencePeriodDateTo
                        ElseIf NotExperiencePeriodDateFrom < AlocatedDateFrom AndAlso NotExperiencePeriodDateTo > AlocatedDateTo Then
                            DateFrom_Holiday = AlocatedDateFrom
                            DateTo_Holiday = AlocatedDateTo
                        Else
                            HolidayAlloated = False
                        End If

                        If HolidayAlloated Then
                            DayCount2 = DayCount2 + (DateDiff(DateInterval.Day, DateFrom_Holiday, DateTo_Holiday) + 1)
                        End If

                    Next

                    HolidaysRestAllocated = HolidaysRestAllocated + (DayHolidaysNorm * (DaysCount1 - DayCount2))
                End If
            Else
                Exit For
            End If
        Next

        Return HolidaysRestAllocated

    End Function

    ''' <summary>
    ''' Returns a working year's holiday norm from the contract's norm history. Norms starting on or
    ''' before the period end are taken newest first. When the newest one started on or before the
    ''' year start and the whole year is asked for, it applies unchanged. Otherwise each norm covers
    ''' from its start to the day before the next newer one, prorated by month through
    ''' GetHolidaysNormByPeriod, until the coverage reaches before the year start. No applicable
    ''' norm gives 0.
    ''' </summary>
    Private Function GetHolidaysNormByWorkYear(ByVal YearDateFrom As DateTime, ByVal YearDateTo As DateTime, ByVal dtHolidaysNorms As DataTable, ByVal dtNotExperiencePeriods As DataTable, ByVal DatePreview As DateTime) As Decimal
        Dim drsNorms As DataRow()
        Dim dtNorm As DataTable
        Dim drNorm As DataRow
        Dim HolidaysNorm As Decimal = 0
        Dim PeriodDateFrom As DateTime
        Dim PeriodDateTo As DateTime

        ' The marker date means the whole year, while a real date cuts the period there.
        If DatePreview = "2999.12.31" Then
            PeriodDateTo = YearDateTo
        Else
            PeriodDateTo = DatePreview
        End If

        drsNorms = dtHolidaysNorms.Select(String.Format("DateFrom <= '{0}'", PeriodDateTo.ToShortDateString), "DateFrom desc")

        If drsNorms.Length > 0 Then
            If CDate(drsNorms(0).Item("DateFrom")).ToShortDate <= YearDateFrom AndAlso PeriodDateTo = YearDateTo Then
                HolidaysNorm = drsNorms(0).Item("HolidaysNorm")
            Else
                dtNorm = SplitWorkYearByMonthes(YearDateFrom, YearDateTo, dtNotExperiencePeriods)

                If DatePreview = "2999.12.31" Then
                    PeriodDateTo = YearDateTo
                Else
                    PeriodDateTo = DatePreview
                End If

                ' Example: with a norm of 20 since before the year and 28 from the start of its
                ' seventh month period, 28 covers the last six periods (14) and 20 covers the
                ' first six (10), giving 24.
                For Each drNorm In drsNorms
                    PeriodDateFrom = drNorm.Item("DateFrom")
                    ' The norm value goes into an Integer parameter, so a fractional norm is
                    ' rounded to a whole number first.
                    HolidaysNorm = HolidaysNorm + GetHolidaysNormByPeriod(PeriodDateFrom, PeriodDateTo, drNorm.Item("HolidaysNorm"), dtNorm, dtNotExperiencePeriods)
                    ' The next older norm ends the day before this one starts.
                    PeriodDateTo = DateAdd(DateInterval.Day, -1, PeriodDateFrom)

                    If PeriodDateTo < YearDateFrom Then
                        Exit For
                    End If
                Next
            End If
        End If

        Return Round(HolidaysNorm, 8)

    End Function

    ''' <summary>
    ''' Prorates a yearly norm over a period using the year's month periods. Each month's share is
    ''' YearNorm divided by the number of month periods, not by 12. A month lying wholly inside the
    ''' period earns its share in full. A month that the period starts in, ends in or lies within
    ''' earns the share by days worked over the month's calendar length, less non-experience days.
    ''' An empty month table, or a period that ends before it starts, gives 0.
    ''' </summary>
    Private Function GetHolidaysNormByPeriod(ByVal PeriodDateFrom As DateTime, ByVal PeriodDateTo As DateTime, ByVal YearNorm As Integer, ByVal dtWorkMonthes As DataTable, ByVal dtNotExperiencePeriods As DataTable) As Decimal
        Dim drWorkMonth As DataRow
        Dim MonthDateFrom As DateTime
        Dim MonthDateTo As DateTime
        Dim MonthWorkDays As Integer
        Dim MonthHolidaysWorkDaysNorm As Decimal
        Dim DaysCount1 As Integer
        Dim DayHolidaysNorm As Decimal = 0
        Dim NotWorkDayStartDate As DateTime
        Dim NotWorkDays As Integer
        Dim NotWorkDayEndDate As DateTime
        Dim drNotExperiencePeriod As DataRow

        If dtWorkMonthes.Rows.Count = 0 Or PeriodDateTo < PeriodDateFrom Then
            Return 0
        End If

        ' Example: 12 month periods and a norm of 24 give 2 per month.
        MonthHolidaysWorkDaysNorm = Round(YearNorm / dtWorkMonthes.Rows.Count, 8)

        For Each drWorkMonth In dtWorkMonthes.Rows
            MonthDateFrom = drWorkMonth.Item("DateFrom")
            MonthDateTo = drWorkMonth.Item("DateTo")
            MonthWorkDays = drWorkMonth.Item("DaysCount")
            DaysCount1 = 0

            ' Here the period lies wholly inside this month. Only non-experience periods starting
            ' between the month start and the period end are considered, and each one is clipped
            ' to the period.
            If PeriodDateFrom >= MonthDateFrom AndAlso PeriodDateFrom <= MonthDateTo AndAlso PeriodDateTo >= MonthDateFrom AndAlso PeriodDateTo <= MonthDateTo Then
                'periodas priskiriamas 1 mėnesiui
                DaysCount1 = DateDiff(DateInterval.Day, PeriodDateFrom, PeriodDateTo) + 1

                'nagrinėjamas periodas yra viename mėnesyje
                For Each drNotExperiencePeriod In dtNotExperiencePeriods.Select("DateFrom >= '" & MonthDateFrom.ToShortDateString & "' AND DateFrom <= '" & PeriodDateTo.ToShortDateString & "'")
                    'Dienos nepatenkančios į laikotarpį kai dirbo. Negali būti dalinai priskirtinos periodui
                    NotWorkDayStartDate = drNotExperiencePeriod.Item("DateFrom")
                    NotWorkDays = drNotExperiencePeriod.Item("NotWorkDays")
                    NotWorkDayEndDate = DateAdd(DateInterval.Day, NotWorkDays - 1, NotWorkDayStartDate)

                    If NotWorkDayStartDate < PeriodDateFrom And NotWorkDayEndDate >= PeriodDateFrom Then
                        'blokuotos dienos dalinai užeina į 1 mėnesio periodą
                        DaysCount1 = DaysCount1 - (DateDiff(DateInterval.Day, PeriodDateFrom, NotWorkDayEndDate) + 1)

                    ElseIf NotWorkDayStartDate >= PeriodDateFrom And NotWorkDayEndDate <= PeriodDateTo Then
                        'blokuotas periodas netelpa į vieną mėnesio periodą.
                        DaysCount1 = DaysCount1 - NotWorkDays

                    ElseIf NotWorkDayStartDate >= PeriodDateFrom And NotWorkDayEndDate > PeriodDateTo Then
                        'blokuotos dienos dalinai užeina į 1 mėnesio periodą
                        DaysCount1 = DaysCount1 - (DateDiff(DateInterval.Day, NotWorkDayStartDate, PeriodDateTo) + 1)
                    End If

                Next

            ElseIf PeriodDateFrom >= MonthDateFrom And PeriodDateFrom <= MonthDateTo Then
                'periodas dalinai užeina į 1 mėnesi
                DaysCount1 = DateDiff(DateInterval.Day, PeriodDateFrom, MonthDateTo) + 1

                'nagrinėjamas periodas turi užleisti į kitą(ius) mėnesius
                For Each drNotExperiencePeriod In dtNotExperiencePeriods.Select("DateFrom >= '" & MonthDateFrom.ToShortDateString & "' AND DateFrom <= '" & MonthDateTo.ToShortDateString & "'")
                    'Dienos nepatenkančias į laikotarpį kai dirbo. Negali būti dalinai priskirtinos periodui
                    NotWorkDayStartDate = drNotExperiencePeriod.Item("DateFrom")
                    ' Here the period starts in this month and runs past it. Days count from the
                    ' period start to the month end, less clipped non-experience days starting in
                    ' the month.
                    NotWorkDays = drNotExperiencePeriod.Item("NotWorkDays")
                    NotWorkDayEndDate = DateAdd(DateInterval.Day, NotWorkDays - 1, NotWorkDayStartDate)

                    If NotWorkDayStartDate < PeriodDateFrom And NotWorkDayEndDate >= PeriodDateFrom Then
                        'blokuotos dienos dalinai užeina į 1 mėnesio periodą
                        DaysCount1 = DaysCount1 - (DateDiff(DateInterval.Day, PeriodDateFrom, NotWorkDayEndDate) + 1)

                    ElseIf NotWorkDayStartDate >= PeriodDateFrom And NotWorkDayEndDate <= MonthDateTo Then
                        'blokuotas periodas netelpa į vieną mėnesio periodą.
                        DaysCount1 = DaysCount1 - NotWorkDays

                    ElseIf NotWorkDayStartDate >= PeriodDateFrom And NotWorkDayEndDate > MonthDateTo Then
                        'blokuotos dienos dalinai užeina į 1 mėnesio periodą
                        DaysCount1 = DaysCount1 - (DateDiff(DateInterval.Day, NotWorkDayStartDate, MonthDateTo) + 1)

                    End If

                Next

            ElseIf PeriodDateTo >= MonthDateFrom And PeriodDateTo <= MonthDateTo Then
                'periodas dalinai užeina į 1 mėnesi           
                DaysCount1 = DateDiff(DateInterval.Day, MonthDateFrom, PeriodDateTo) + 1

                'nagrinėjamas periodas turi užleisti į praeitus mėnesius
                For Each drNotExperiencePeriod In dtNotExperiencePeriods.Select("DateFrom >= '" & MonthDateFrom.ToShortDateString & "' AND DateFrom <= '" & PeriodDateTo.ToShortDateString & "'")
                    'Dienos nepatenkančias į laikotarpį kai dirbo. Negali būti dalinai priskirtinos periodui
                    NotWorkDayStartDate = drNotExperiencePeriod.Item("DateFrom")
                    ' Here the period ends in this month. Days count from the month start to the
                    ' period end, and only non-experience periods starting in that range are
                    ' subtracted, clipped at the period end.
                    NotWorkDays = drNotExperiencePeriod.Item("NotWorkDays")
                    NotWorkDayEndDate = DateAdd(DateInterval.Day, NotWorkDays - 1, NotWorkDayStartDate)

                    If NotWorkDayStartDate >= MonthDateFrom And NotWorkDayEndDate <= PeriodDateTo Then
                        'blokuotas periodas netelpa į vieną mėnesio periodą.
                        DaysCount1 = DaysCount1 - NotWorkDays

                    ElseIf NotWorkDayStartDate >= MonthDateFrom And NotWorkDayEndDate > PeriodDateTo Then
                        'blokuotos dienos dalinai užeina į 1 mėnesio periodą
                        DaysCount1 = DaysCount1 - (DateDiff(DateInterval.Day, NotWorkDayStartDate, PeriodDateTo) + 1)

                    End If

                Next

            ElseIf MonthDateFrom > PeriodDateFrom And MonthDateTo < PeriodDateTo Then
                'termnuotos sutarties nutraukimas
                DayHolidaysNorm = DayHolidaysNorm + MonthHolidaysWorkDaysNorm

            End If

            ' A month earns days worked * share / calendar days, and the DaysCount test prevents a
            ' division by zero. Example: a period ending on day 15 of a 30-day month with a share
            ' of 2 earns 1.
            If DaysCount1 > 0 And MonthWorkDays > 0 Then
                'Ziūrėti keičiasi ar ne norma mėnesio metu
                DayHolidaysNorm = DayHolidaysNorm + ((MonthHolidaysWorkDaysNorm * DaysCount1) / MonthWorkDays)
            End If
        Next

        Return Round(DayHolidaysNorm, 8)

    End Function

    ''' <summary>
    ''' Splits a working year into month periods starting on its first day. Each period ends the day
    ''' before the same day of the next month, and start days 29 to 31 are kept across shorter
    ''' months. A final piece ending less than five days before the year end is stretched to the
    ''' year end. DaysCount holds the calendar length. Non-experience days starting in a month push
    ''' its end later without changing DaysCount, and the next period starts on the shifted day. A
    ''' year whose end is not after its start yields no rows.
    ''' </summary>
    Private Function SplitWorkYearByMonthes(ByVal YearDateFrom As DateTime, ByVal YearDateTo As DateTime, ByVal dtNotExperiencePeriods As DataTable) As DataTable
        Dim MonhtStartDateDay As Integer
        Dim drsNotexperiencePeriod As DataRow()
        Dim drNotexperiencePeriod As DataRow
        Dim NotWorkDays As Integer
        Dim DaysCount As Integer
        Dim MonthStartDate As DateTime
        Dim MonthEndDate As DateTime
        Dim dtPeriodsSplitedByMonth As DataTable

        dtPeriodsSplitedByMonth = New DataTable

        With dtPeriodsSplitedByMonth
            .Columns.Add("DateFrom", System.Type.GetType("System.DateTime"))
            .Columns.Add("DateTo", System.Type.GetType("System.DateTime"))
            .Columns.Add("DaysCount", System.Type.GetType("System.Int32"))
        End With

        MonthStartDate = YearDateFrom
        MonhtStartDateDay = YearDateFrom.Day

        ' Example: a year from 2021-01-15 to 2022-01-14 gives twelve periods running from the 15th
        ' to the 14th, the last ending exactly on the year end.
        Do While MonthStartDate < YearDateTo
            MonthEndDate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, MonthStartDate))
            Select Case MonhtStartDateDay
                Case 31
                    MonthEndDate = DateAdd(DateInterval.Day, -1, BCFunctions.DateLastDay(DateAdd(DateInterval.Month, 1, MonthStartDate)))

                Case 30
                    If BCFunctions.DateLastDay(MonthEndDate).Day <= 30 Then
                        MonthEndDate = DateAdd(DateInterval.Day, -1, BCFunctions.DateLastDay(DateAdd(DateInterval.Month, 1, MonthStartDate)))
                    Else
                        ' The date is rebuilt from the first eight characters of the short date
                        ' string plus 30 (or 29 below). This requires a short date format that
                        ' starts with year and month in eight characters, such as yyyy.MM.
                        MonthEndDate = CDate(MonthEndDate.ToShortDateString.Substring(0, 8) & "30")
                    End If

                Case 29
                    If BCFunctions.DateLastDay(MonthEndDate).Day <= 29 Then
                        MonthEndDate = DateAdd(DateInterval.Day, -1, BCFunctions.DateLastDay(DateAdd(DateInterval.Month, 1, MonthStartDate)))
                    Else
                        MonthEndDate = CDate(MonthEndDate.ToShortDateString.Substring(0, 8) & "29")
                    End If

            End Select

            ' Example: a period ending 3 days before the year end is stretched to it, so no short
            ' tail period is created.
            If MonthEndDate > YearDateTo OrElse DateDiff(DateInterval.Day, MonthEndDate, YearDateTo) < 5 Then MonthEndDate = YearDateTo
            DaysCount = DateDiff(DateInterval.Day, MonthStartDate, MonthEndDate) + 1
            'Nepadirbti laikotarpiai
            NotWorkDays = 0
            drsNotexperiencePeriod = dtNotExperiencePeriods.Select("DateFrom >= '" & MonthStartDate.ToShortDateString & "' AND DateFrom <= '" & MonthEndDate.ToShortDateString & "'")

            For Each drNotexperiencePeriod In drsNotexperiencePeriod
                NotWorkDays = NotWorkDays + drNotexperiencePeriod.Item("NotWorkDays")
            Next

            'neplituojamos dienos pridedamos i iki mėnesio periodo galo
            If NotWorkDays > 0 Then MonthEndDate = DateAdd(DateInterval.Day, NotWorkDays, MonthEndDate)

            With dtPeriodsSplitedByMonth.Rows.Add()
                .Item("DateFrom") = MonthStartDate
                .Item("DateTo") = MonthEndDate
                .Item("DaysCount") = DaysCount
            End With

            ' The next period starts the day after the possibly lengthened end.
            MonthStartDate = DateAdd(DateInterval.Day, 1, MonthEndDate)

            ' After a shift the new start day becomes the anchor day, so later months end relative
            ' to it.
            If NotWorkDays > 0 Then
                MonhtStartDateDay = MonthStartDate.Day
            End If
        Loop

        Return dtPeriodsSplitedByMonth

    End Function

    ''' <summary>
    ''' Collects the periods excluded from holiday calculation from two sources. The first is the
    ''' contract's PersonalContractNotWorkDays rows in DateFrom order, and the second is the rows
    ''' the DO0100100_GetNotExperiencePeriods query returns for the contract ID. Each period gets
    ''' DateTo = DateFrom + days - 1, so 10 days from March 1 end on March 10. The result is not
    ''' sorted again, so consumers that need order sort it with Select.
    ''' </summary>
    Private Function GetNotExperiencePeriods(ByVal PersonalContractUIO As PersonalContractUIO) As DataTable
        Dim dtPersonalNoWorkDays As DataTable
        Dim dtNotExperiencePeriods As DataTable
        Dim drPersonalNoWorkDays As DataRow
        Dim drTerminatedContract As DataRow

        dtNotExperiencePeriods = New DataTable

        With dtNotExperiencePeriods.Columns
            .Add("DateFrom", System.Type.GetType("System.DateTime"))
            .Add("DateTo", System.Type.GetType("System.DateTime"))
            .Add("NotWorkDays", System.Type.GetType("System.Int32"))
        End With

        'Blokuoti laiko peripodai
        For Each drPersonalNoWorkDays In PersonalContractUIO.Ds.Tables("PersonalContractNotWorkDays").Select(String.Empty, "DateFrom")
            With dtNotExperiencePeriods.Rows.Add()
                .Item("DateFrom") = drPersonalNoWorkDays.Item("DateFrom")
                .Item("NotWorkDays") = drPersonalNoWorkDays.Item("NotWorkDays")
                .Item("DateTo") = DateAdd(DateInterval.Day, drPersonalNoWorkDays.Item("NotWorkDays") - 1, drPersonalNoWorkDays.Item("DateFrom"))
            End With
        Next

        'Pripažinti netinkamais atostogų skaičiavimui įrašai
        Dim result As BOResult = PersonalContractUIO.BCMainUI.Properties("DO0100100_GetNotExperiencePeriods", PersonalContractUIO.Fields("ID").ToString)

        ' On a query error the message is shown and only the contract's own rows are returned, so
        ' callers still get a table.
        If result.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(result.ErrDescription)
            Return dtNotExperiencePeriods
        End If

        dtPersonalNoWorkDays = result.Table
        result = Nothing

        'Sutarties nutraukimo periodas
        For Each drTerminatedContract In dtPersonalNoWorkDays.Rows
            With dtNotExperiencePeriods.Rows.Add()
                ' Query rows use MemberDateFrom and NotInvolveInHolidays as the start date and the
                ' day count.
                .Item("DateFrom") = drTerminatedContract.Item("MemberDateFrom")
                .Item("NotWorkDays") = drTerminatedContract.Item("NotInvolveInHolidays")
                .Item("DateTo") = DateAdd(DateInterval.Day, drTerminatedContract.Item("NotInvolveInHolidays") - 1, drTerminatedContract.Item("MemberDateFrom"))
            End With

        Next

        Return dtNotExperiencePeriods

    End Function

End Class
