' Runs the report catalogue and report generation on top of BCObjectUIO. It builds the tree
' context menu for report groups and reports, opens designer, group and preview forms on the
' desktop, creates reports from templates and copies existing ones. Columns, filters and filter
' values live in the ReportColumns3, ReportFilters3 and ReportFilterValues3 tables of Ds.
' GetReportTable sends the filter values to the stored procedure named by ReportType; the rows
' come back through the PropertyA_Completed event to AsynchronousActionForFill, which builds a
' string-typed display table with group headers, subtotals, a grand total and formatting, and
' hands it to the caller's form. GetMenu must run before the menu click handlers, because it
' stores the clicked node and row they read.
Imports BCSystem2007
Imports BCSystem2007.BCSystem
Imports ReportUI

Imports DalriVan
Imports BCReport3UI.BCReport3UIO.enumParameterType
Imports DalriVan.Extensions
Imports DataDynamics.ActiveReports
Imports BCSystem2007.BCSecurity

Partial Public Class BCReport3UIO
    Inherits BCSystem2007.BCObjectUIO
    Implements IAsyncGetObjectListParameters


    ''' <summary>
    ''' Row and tree node of the last right-clicked item. GetMenu stores them and every menu click
    ''' handler reads them, so a handler that runs without a preceding GetMenu call sees the
    ''' previous values or Nothing.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode

    ''' <summary>
    ''' Catalogue key of the clicked branch. GetMenu takes it from the row's FOID or Settings column
    ''' or from the node tag. mnuNewReport_Click and CreateNewGroup test it for an 8-character
    ''' value.
    ''' </summary>
    Private mMainNodeParameter As String
    Private mSettingsValue As String


    ''' <summary>
    ''' Holds the result of the component update call that CopyReport makes after a copy has been
    ''' saved.
    ''' </summary>
    Private ResultProperty As DalriVan.BOResult
    Private ResultErr As DalriVan.BOResult
    Private ResultMethod As DalriVan.BOResult

    ''' <summary>
    ''' Dependent source definitions, built once by PrepareDependedSources and passed to every later
    ''' Read that includes dependents.
    ''' </summary>
    Private colDependedSources As Collection

    ''' <summary>
    ''' Type-specific report object returned by GetBCReportByType. GetBCObject fills this instance
    ''' instead of a new one when it is set and a non-empty type is requested.
    ''' </summary>
    Protected ReportUIO As BCReport3UIO

    Private _AllowRowNumeration As Boolean = True
    Public Overridable Property AllowRowNumeration As Boolean
        Get
            Return _AllowRowNumeration
        End Get
        Set(value As Boolean)
            _AllowRowNumeration = value
        End Set
    End Property

    ''' <summary>
    ''' Fixes OID to "O0003000" and subscribes AsynchronousActionForFill to PropertyA_Completed.
    ''' That subscription is how the rows requested by GetReportTable come back; without it the
    ''' report form would never receive a table.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        OID = "O0003000"
        AddHandler PropertyA_Completed, New PropertyA_CompletedEventHandler(AddressOf AsynchronousActionForFill)
    End Sub

    ''' <summary>
    ''' OType passed to GetBCObject when a group form is opened.
    ''' </summary>
    Private Const conGroup As String = "Group"


    ''' <summary>
    ''' Builds the same parameter string as GetBCObjectList, wrapped in a BCParameters for callers
    ''' that load the list asynchronously.
    ''' </summary>
    Public Overridable Function GetBCObjectListParemeters(Params As String, Optional DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim a As New BCParameters
        a.Params = GetParameters(Params, DataRow)
        Return a
    End Function


    ''' <summary>
    ''' Loads the object list with the three-argument string built by GetParameters.
    ''' </summary>
    Overrides Function GetBCObjectList(ByVal Params As String, Optional DataRow As DataRow = Nothing) As BOResult
        Return MyBase.GetBCObjectList(GetParameters(Params, DataRow))
    End Function

    ''' <summary>
    ''' Builds three SQL literals, doubling single quotes. Without a row the order is empty, user,
    ''' Params; with a row it is Params, user, empty. For Params x'y and user name U: no row gives
    ''' '',N'U',N'x''y', and a row gives N'x''y',N'U',''.
    ''' </summary>
    Private Function GetParameters(Params As String, DataRow As DataRow) As String
        If DataRow Is Nothing Then
            Return String.Format("'',N'{0}',N'{1}'", Replace(BCSystem.BCSettings.UserSettings.Name, "'", "''"), Replace(Params, "'", "''"))
        Else
            Return String.Format("N'{0}',N'{1}',''", Replace(Params, "'", "''"), Replace(BCSystem.BCSettings.UserSettings.Name, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Follows one of three routes. An OIDR containing "Report" yields a fresh, unread object.
    ''' Otherwise Me.ReportUIO is filled when it is set and OType is non-empty, else a new object
    ''' is. OIDR values longer than 8 characters are used as given; shorter ones fall back to this
    ''' object's OID.
    ''' </summary>
    Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim ReportUIO As BCReport3UIO
        ' IndexOf must be above 0, so a key such as "O0003000Report" plus a GUID (match at index
        ' 8) takes this route. Only OIDR is set and nothing is read, which keeps preview objects
        ' empty.
        If OIDR.IndexOf("Report", StringComparison.OrdinalIgnoreCase) > 0 Then
            ReportUIO = New BCReport3UIO
            With ReportUIO
                .OIDR = OIDR
            End With
            Return ReportUIO
        End If

        ' An empty OType always forces a new object, so only typed requests reuse the object
        ' chosen by GetBCReportByType.
        If Me.ReportUIO Is Nothing OrElse OType.Length = 0 Then
            ReportUIO = New BCReport3UIO
        Else
            ReportUIO = Me.ReportUIO
        End If

        With ReportUIO
            .OID = OID

            ' An OIDR of 8 characters or fewer is replaced by this object's OID before reading.
            If OIDR.Length > 8 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If

            .Read(boolWithoutDependedSources)

            ' Defaults are applied after Read, so a record that was not found (ID null) becomes a
            ' ready-to-edit new report.
            InicializeRowForNewObject(.Row)

        End With
        Return ReportUIO


    End Function

    ''' <summary>
    ''' Sets layout defaults on a row whose ID is null. These are font Arial size 9, margins 1/2/1/1
    ''' (top/left/right/bottom), page numbering and both grid-line directions on, and row numbers,
    ''' grouping-only rows, creation time and signature off. Rows that already have an ID are left
    ''' untouched.
    ''' </summary>
    Protected Sub InicializeRowForNewObject(Row As DataRow)

        If Not Row.IsNull("ID") Then Return

        Row("ParentCode") = String.Empty
        Row("GroupFlag") = 0
        Row("FontSize") = 9
        Row("FontName") = "Arial"
        Row("RowNumbers") = 0
        Row("RowNumberWidth") = 1
        Row("OnlyGroupingRows") = 0
        Row("TopMargin") = 1
        Row("LeftMargin") = 2
        Row("RightMargin") = 1
        Row("BottomMargin") = 1
        Row("PageNumbering") = 1
        Row("CreationDateTime") = 0
        Row("UserSignature") = 0
        Row("GridLinesVer") = 1
        Row("GridLinesHor") = 1
        Row("RowNumbersByGroups") = 0

    End Sub

    ''' <summary>
    ''' With boolWithoutDependedSources set, the base reads only the main record (passing False).
    ''' Otherwise the cached dependent source collection is built on first use and passed to the
    ''' base Read.
    ''' </summary>
    Overrides Function Read(Optional boolWithoutDependedSources As Boolean = False) As BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Return MyBase.Read(colDependedSources)
    End Function

    ''' <summary>
    ''' Describes the dependent sources by table name, stored procedure, parent table and key
    ''' columns. ReportGUID links columns and filters to Reports3.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim cd As New Collection
        Dim s As BCSource

        '############### Columns
        s = New BCSource
        s.Table = "ReportColumns3"
        s.StProcedure = "GetBCReportColumns OIDR"
        s.ParentTable = "Reports3"
        s.PrimaryKey = "GUID"
        s.ForeignKey = "ReportGUID"
        cd.Add(s)

        '############### Filters
        s.Table = "ReportFilters3"
        s.StProcedure = "GetBCReportFilters OIDR"
        s.ParentTable = "Reports3"
        s.PrimaryKey = "GUID"
        s.ForeignKey = "ReportGUID"
        cd.Add(s)

        '############### FilterValues
        s.Table = "ReportFilterValues3"
        s.StProcedure = "GetBCReportFiltersValues OIDR"
        s.ParentTable = "ReportFilters3"
        s.PrimaryKey = "GUID"
        s.ForeignKey = String.Empty
        cd.Add(s)


        Return cd

    End Function

    ''' <summary>
    ''' Icon choice: a row with GroupFlag 1 gets the base icon, a row whose OType is "EXT" gets
    ''' "O0001900Ext", and everything else, including a Nothing row, gets "O0003000".
    ''' </summary>
    Overrides Function GetIconKey(Row As DataRow) As DalriVan.BCIcons

        If Not Row Is Nothing Then
            ' The column checks let rows from tables without these columns reach the default icon
            ' instead of failing.
            If Row.Table.Columns.Contains("GroupFlag") AndAlso Row("GroupFlag") = 1 Then
                Return MyBase.GetIconKey
            End If

            If Row.Table.Columns.Contains("OType") AndAlso Row("OType").ToString = "EXT" Then
                Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0001900Ext"}
            End If
        End If

        Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0003000"}
    End Function

    ''' <summary>
    ''' OType is ignored; the icon always comes from this object's current Row.
    ''' </summary>
    Overrides Function GetIconKey(OType As String) As DalriVan.BCIcons
        Return GetIconKey()
    End Function


    Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Row)
    End Function

#Region "if object is report we add common popup Menu mnuMain"

    Private WithEvents mnuReportToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewReport As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuDeleteReport As ToolStripMenuItem
    Private WithEvents mnuCreateReportCopy As ToolStripMenuItem

    ''' <summary>
    ''' Creates the six menu items once; later GetMenu calls reuse the same instances.
    ''' mnuReportToDeskTop also serves as the already-created flag.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuReportToDeskTop IsNot Nothing Then Return

        mnuReportToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewReport = New ToolStripMenuItem(My.Resources.con_mnuNewReport)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnuGroupNew)
        mnuNewSubGroup = New ToolStripMenuItem(My.Resources.con_mnuSubGroup)
        mnuCreateReportCopy = New ToolStripMenuItem(My.Resources.con_mnuCreateReportCopy)
        mnuDeleteReport = New ToolStripMenuItem(My.Resources.con_mnuDelete)

    End Sub


    ''' <summary>
    ''' Builds the context menu for three node kinds. The main branch (no row, or a row without
    ''' GroupFlag) gets new group and new report. A group row gets open, new group, new subgroup,
    ''' new report and delete. A report row gets open, new report, copy and delete. Items go to the
    ''' top of mnuMain, counted by contMenu. mnuMain is returned unchanged when no catalogue key is
    ''' found.
    ''' </summary>
    Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim Permission As BCPermission
        Dim ReportPermission As BCPermission
        Dim contMenu As Integer = 0
        CreateMenuItems()

        mvarClickedBCNode = BCTreeViewNode
        If Not mvarClickedBCNode Is Nothing Then
            ' A root node at index 0 is swapped for its next sibling, so the first root entry is
            ' treated like the one after it.
            If mvarClickedBCNode.Index = 0 AndAlso mvarClickedBCNode.Parent Is Nothing Then
                mvarClickedBCNode = mvarClickedBCNode.NextNode
            End If
        End If

        ' Row is read late bound from the original argument, not from the swapped node.
        mvarClickedDataRow = BCTreeViewNode.Row

        mMainNodeParameter = Nothing

        ' The catalogue key comes from the FOID column when the row has one, otherwise from the
        ' Settings column.
        If Not mvarClickedDataRow Is Nothing AndAlso mvarClickedDataRow.Table.Columns.Contains("FOID") Then
            mMainNodeParameter = mvarClickedDataRow.Item("FOID").ToString
        ElseIf Not mvarClickedDataRow Is Nothing Then
            If mMainNodeParameter Is Nothing OrElse (mvarClickedDataRow.Table.Columns.Count = 4 AndAlso mvarClickedDataRow.Table.Columns.Contains("Settings")) Then
                mMainNodeParameter = mvarClickedDataRow.Item("Settings").ToString
            End If
        End If

        Dim BCSettings As BCReport3UIO = Nothing

        ' When the row gives no key, the node tag supplies it. A catalogue description carries
        ' either a key string or a report object in Settings, or the tag itself is the key string.
        If mMainNodeParameter Is Nothing Then
            If TypeOf mvarClickedBCNode.Tag Is BCCatalogueDescription Then
                With CType(mvarClickedBCNode.Tag, BCCatalogueDescription)
                    If TypeOf (.Settings) Is String Then
                        mMainNodeParameter = CType(.Settings, String)
                    ElseIf TypeOf (.Settings) Is BCReport3UIO Then
                        BCSettings = CType(.Settings, BCReport3UIO)
                    End If
                End With
            ElseIf TypeOf mvarClickedBCNode.Tag Is String Then
                mMainNodeParameter = CType(mvarClickedBCNode.Tag, String)
            End If
        End If

        If mMainNodeParameter Is Nothing AndAlso BCSettings Is Nothing Then
            Return mnuMain
        Else
            If BCSettings Is Nothing Then
                ' The branch permission is looked up under "CBCReportLock" plus the key. A report
                ' object in Settings gets full rights from GetReportPermissionForMainNode instead.
                Permission = BCSecurity.CheckPermission("CBCReportLock" & mMainNodeParameter)
            Else
                Permission = GetReportPermissionForMainNode()
            End If
        End If

        Dim IsMainPath As Boolean
        Dim IsSubPath As Boolean

        ' A row without a GroupFlag column, or no row at all, counts as the main branch.
        If Not mvarClickedDataRow Is Nothing AndAlso mvarClickedDataRow.Table.Columns.Contains("GroupFlag") Then
            IsMainPath = False
        Else
            IsMainPath = True
        End If


        ' A non-main row with GroupFlag 1 is a group; non-main rows with any other flag are
        ' reports.
        IsSubPath = Not IsMainPath AndAlso Not mvarClickedDataRow Is Nothing AndAlso mvarClickedDataRow("GroupFlag") = 1

        If Not IsMainPath AndAlso Not mvarClickedDataRow Is Nothing Then
            mSettingsValue = mvarClickedDataRow("Settings").ToString

            ' A report row has its own rights under "CBCReport3Lock" plus the row ID. This is the
            ' same key CopyReport grants on a new copy.
            ReportPermission = BCSecurity.CheckPermission("CBCReport3Lock" & mvarClickedDataRow("ID"))
        Else
            ReportPermission = Permission
        End If

        ' On the main branch, mnuNewReport follows mnuNewGroup's enabled state, which is the
        ' branch insert right.
        If IsMainPath Then

            mnuMain.Insert(contMenu, mnuNewGroup)
            contMenu += 1
            mnuNewGroup.Enabled = Permission.InsertPermission

            mnuMain.Insert(contMenu, mnuNewReport)
            contMenu += 1
            mnuNewReport.Enabled = mnuNewGroup.Enabled

            ' Keeps the key of the last clicked main branch; on other paths mSettingsValue comes
            ' from the row's Settings column above.
            mSettingsValue = mMainNodeParameter

            Return mnuMain

        Else
            mnuMain.Insert(contMenu, mnuReportToDeskTop)
            contMenu += 1

            ' For group rows, opening needs the branch update right, and all create and delete
            ' items use the branch permission.
            If IsSubPath Then
                mnuReportToDeskTop.Enabled = Permission.UpdatePermission

                mnuMain.Insert(contMenu, New ToolStripSeparator)
                contMenu += 1

                mnuMain.Insert(contMenu, mnuNewGroup)
                contMenu += 1
                mnuMain.Insert(contMenu, mnuNewSubGroup)
                contMenu += 1
                mnuNewGroup.Enabled = Permission.InsertPermission
                mnuNewSubGroup.Enabled = Permission.InsertPermission

                mnuMain.Insert(contMenu, mnuNewReport)
                contMenu += 1
                mnuNewReport.Enabled = Permission.InsertPermission

                mnuMain.Insert(contMenu, New ToolStripSeparator)
                contMenu += 1

                mnuMain.Insert(contMenu, mnuDeleteReport)
                contMenu += 1
                mnuDeleteReport.Enabled = Permission.DeletePermission
            Else
                ' For report rows, open, copy and delete use the report's own select, update and
                ' delete rights; new report uses the branch insert right.
                mnuReportToDeskTop.Enabled = ReportPermission.SelectPermission

                mnuMain.Insert(contMenu, mnuNewReport)
                contMenu += 1
                mnuNewReport.Enabled = Permission.InsertPermission

                mnuMain.Insert(contMenu, New ToolStripSeparator)
                contMenu += 1
                mnuMain.Insert(contMenu, mnuCreateReportCopy)
                contMenu += 1
                mnuCreateReportCopy.Enabled = ReportPermission.UpdatePermission

                mnuMain.Insert(contMenu, New ToolStripSeparator)
                contMenu += 1
                mnuMain.Insert(contMenu, mnuDeleteReport)
                contMenu += 1
                mnuDeleteReport.Enabled = ReportPermission.DeletePermission
            End If
        End If


        Return mnuMain

    End Function

    ''' <summary>
    ''' Starts a new report from a template. The tag of the control that opened the context menu is
    ''' read late bound and must be a BCCatalogueDescription. An 8-character key string in Settings,
    ''' or a description list with an 8-character mMainNodeParameter, makes this object the base; a
    ''' report object in Settings becomes the base itself.
    ''' </summary>
    Private Sub mnuNewReport_Click(sender As Object, e As EventArgs) Handles mnuNewReport.Click

        Dim bcs As BCCatalogueDescription
        bcs = DirectCast(sender.owner.Sourcecontrol.tag, BCCatalogueDescription)

        Dim BaseReportUIO As BCReport3UIO = Nothing

        If TypeOf bcs.Settings Is String _
            AndAlso CType(bcs.Settings, String).Length = 8 Then
            PrepareNewReport(Me)
        End If
        If TypeOf bcs.Settings Is BCReport3UIO Then
            BaseReportUIO = CType(bcs.Settings, BCReport3UIO)
            PrepareNewReport(BaseReportUIO)
        End If
        If TypeOf bcs.Settings Is BCCatalogueDescriptions _
        AndAlso Not mMainNodeParameter Is Nothing AndAlso mMainNodeParameter.Length = 8 Then
            PrepareNewReport(Me)
        End If

    End Sub

    ''' <summary>
    ''' Asks the server for the templates of a catalogue key, the current user and the culture name,
    ''' with quotes doubled. An empty key means this object's OID. On a server error the message is
    ''' shown and Nothing is returned.
    ''' </summary>
    Public Overridable Function GetReportTemplatesList(FOID As String) As DataTable
        If FOID.Length = 0 Then FOID = Me.OID

        Dim Result As BOResult

        Result = Properties("GetTemplatesList", String.Format("'{0}','{1}','{2}'", Replace(FOID, "'", "''"), Replace(BCSettings.UserSettings.Name, "'", "''"), Replace(BCSettings.ApplicationSettings.CultureName, "'", "''")))
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If

        Return Result.Table
    End Function

    ''' <summary>
    ''' Grants select, insert, update and delete. GetMenu uses it when the branch is backed by a
    ''' report object rather than a key string; being Overridable, a derived type can return
    ''' narrower rights.
    ''' </summary>
    Public Overridable Function GetReportPermissionForMainNode() As BCSystem2007.BCSecurity.BCPermission

        Dim bcp As BCSystem2007.BCSecurity.BCPermission
        With bcp
            .DeletePermission = True
            .InsertPermission = True
            .SelectPermission = True
            .UpdatePermission = True

        End With

        Return bcp
    End Function


    ''' <summary>
    ''' FOID of the current row, or an empty string when there is no row or no FOID column.
    ''' </summary>
    Public Overridable ReadOnly Property FOID As String
        Get
            If Not Row Is Nothing AndAlso Row.Table.Columns.Contains("FOID") Then
                Return Row.Item("FOID").ToString
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Creates an unsaved report from the template the user picks. FOID comes from the template
    ''' when it has 8 characters, otherwise "O0003000". ReportUIO is assigned from GetBCReportByType
    ''' before the object is fetched; the GetBCObject override fills that instance when it is set
    ''' and a type is given. The new fields then take the parent, name, type and action settings,
    ''' and the object opens in a report form.
    ''' </summary>
    Private Sub PrepareNewReport(BaseReportUIO As BCReport3UIO)
        Dim FOID As String
        Dim frmRport3 As frmBCReport3
        Dim NewReportUIO As BCReport3UIO
        Dim ParentID As Integer

        Dim TemplateRow As DataRow = SlelectReportFromTemplates(BaseReportUIO)
        If TemplateRow Is Nothing Then Return


        FOID = TemplateRow.Item("FOID").ToString
        If FOID.Length <> 8 Then FOID = "O0003000"
        ReportUIO = BaseReportUIO.GetBCReportByType(TemplateRow.Item("ReportType").ToString)

        NewReportUIO = DirectCast(GetBCObject(String.Empty, TemplateRow.Item("ReportType").ToString), BCReport3UIO)

        With NewReportUIO.Fields
            .Item("FOID") = FOID

            ' Sets the parent of the new report: a clicked group becomes the parent, a clicked
            ' report passes on its own ParentID, and anything else gives 0.
            ParentID = 0
            If Not mvarClickedDataRow Is Nothing AndAlso mvarClickedDataRow.Table.Columns.Contains("GroupFlag") Then
                If mvarClickedDataRow("GroupFlag") = 1 Then
                    ParentID = mvarClickedDataRow.Item("ID")
                Else
                    ParentID = mvarClickedDataRow.Item("ParentID")
                End If
            End If
            .Item("ParentID") = ParentID

            .Item("Name") = TemplateRow.Item("Preview").ToString
            .Item("ReportType") = TemplateRow.Item("ReportType").ToString

            ' A null CheckUserPermissions in the template stores 0. GetParams appends the user
            ' name only when this field is 1.
            If TemplateRow.IsNull("CheckUserPermissions") Then
                .Item("CheckUserPermissions") = 0
            Else
                .Item("CheckUserPermissions") = TemplateRow.Item("CheckUserPermissions").ToString
            End If
            .Item("ActionsFOID") = TemplateRow.Item("ActionsFOID").ToString
            .Item("ActionsMethod") = TemplateRow.Item("ActionsMethod").ToString

        End With

        NewReportUIO.Preview = My.Resources.con_mnuNewReport

        frmRport3 = PrepareBCReportForDesktop(NewReportUIO, String.Empty)
        If Not frmRport3 Is Nothing Then
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frmRport3})
        End If

    End Sub

    ''' <summary>
    ''' Shows the template picker modally and returns the chosen template row, or Nothing when
    ''' cancelled. The list key is the base object's mMainNodeParameter when set, else its FOID. The
    ''' dialog is disposed in Finally even if ShowDialog throws.
    ''' </summary>
    Private Function SlelectReportFromTemplates(BaseReportUIO As BCReport3UIO) As DataRow
        Dim FOID As String

        Dim frm As New BCViews.BCGroupSelect
        frm.BCObjectUIO = GetBCObject(String.Empty)
        frm.imgListExt = BCMainUI.ImageList16
        If Not BaseReportUIO.mMainNodeParameter Is Nothing Then
            FOID = BaseReportUIO.mMainNodeParameter
        Else
            FOID = BaseReportUIO.FOID
        End If
        frm.DataTable = BaseReportUIO.GetReportTemplatesList(FOID)
        frm.sortString = "ReportName"
        frm.ShowCheckBox = False

        Try
            frm.ShowDialog()
            If frm.boolOK Then
                Return frm.SelectedItem
            Else
                Return Nothing
            End If
        Finally
            frm.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Creates a group form for GroupFlag 1, or a report form for any other value. The form gets
    ''' the object for OIDR, requested with type "Group" or "Report", and GroupFlag is written into
    ''' its fields.
    ''' </summary>
    Public Overloads Function PrepareBCObjectForDesktop(ByVal OIDR As String, GroupFlag As Integer) As Object
        Dim BCRepotrPreviewItem As Object

        Dim strType As String = String.Empty

        If GroupFlag = 1 Then
            BCRepotrPreviewItem = New frmGroup
            strType = conGroup
        Else
            BCRepotrPreviewItem = New frmBCReport3
            strType = "Report"
        End If

        BCRepotrPreviewItem.BCObjectUIO = GetBCObject(OIDR, strType)
        BCRepotrPreviewItem.BCObjectUIO.Fields.Item("GroupFlag") = GroupFlag

        If BCRepotrPreviewItem.BCObjectUIO Is Nothing Then
            Return Nothing
        Else
            Return BCRepotrPreviewItem
        End If
    End Function

    ''' <summary>
    ''' Wraps a ready report object in a report form. With no object it falls back to opening
    ''' LocalOIDR through PrepareBCObjectForDesktop. With a non-empty LocalOIDR the object is
    ''' pointed at that record and fully re-read.
    ''' </summary>
    Public Function PrepareBCReportForDesktop(ReportUIO As BCReport3UIO, LocalOIDR As String) As Object
        Dim BCReportForm As Object

        If ReportUIO Is Nothing Then Return PrepareBCObjectForDesktop(LocalOIDR)

        BCReportForm = New frmBCReport3
        BCReportForm.BCObjectUIO = ReportUIO

        If LocalOIDR.Length > 0 Then
            ReportUIO.OIDR = LocalOIDR
            ReportUIO.Read(False)
        End If

        Return BCReportForm
    End Function

    ''' <summary>
    ''' Returns Nothing here, so callers fall back to the generic form and the object loaded by
    ''' OIDR. Derived types return their own report object for a ReportType.
    ''' </summary>
    Public Overridable Function GetBCReportByType(ByVal Type As String) As BCReport3UIO
        Return Nothing
    End Function

    Private _header As System.Windows.Forms.UserControl
    ''' <summary>
    ''' Created on first read as a standard header bound to this object and its ReportFilters; a
    ''' value set from outside replaces it.
    ''' </summary>
    Public Overridable Property ReportHeader() As UserControl
        Get
            If _header Is Nothing Then
                _header = New ucStandardHeader
                CType(_header, ucStandardHeader).BCObjectUIO = Me
                CType(_header, ucStandardHeader).HeaderParameters = ReportFilters()
            End If

            Return _header
        End Get
        Set(value As UserControl)
            _header = value
        End Set
    End Property

    ''' <summary>
    ''' Template columns and the ReportType they were loaded for; a different type triggers a new
    ''' server call.
    ''' </summary>
    Private _TemplateColumns As DataTable
    Private _LocalReportType As String = ""
    ''' <summary>
    ''' Loads the column template for the current ReportType, adds GroupBy, OrderBy and
    ''' TemplateTotal columns, and caches the result. Each call returns a Copy, so callers may
    ''' change rows without touching the cache. Two calls with the same type make one server call;
    ''' switching the type reloads. Returns Nothing after a server error.
    ''' </summary>
    Public Overridable Function GetReportTemplateColumns() As DataTable
        Dim Result As BOResult

        If Not _TemplateColumns Is Nothing AndAlso _LocalReportType = Fields("ReportType").ToString Then
            Return _TemplateColumns.Copy
        End If


        _LocalReportType = Fields("ReportType")

        Result = Properties("GetTemplate", String.Format("'{0}'", Replace(_LocalReportType, "'", "''")))
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If
        _TemplateColumns = Result.Table
        _TemplateColumns.Columns.Add("GroupBy", GetType(Boolean))
        _TemplateColumns.Columns.Add("OrderBy", GetType(Boolean))
        _TemplateColumns.Columns.Add("TemplateTotal", GetType(Integer))

        Result = Nothing


        Return _TemplateColumns.Copy
    End Function

    ''' <summary>
    ''' Builds a new parameter editor on every call, bound to this object and its filters.
    ''' </summary>
    Public Overridable Function GetReportFilter() As System.Windows.Forms.UserControl
        Dim uc As ucStandardParameters
        uc = New ucStandardParameters
        uc.BCObjectUIO = Me
        uc.ReportFilters = ReportFilters

        Return uc
    End Function


    Private _ReporFilters As DataTable
    ''' <summary>
    ''' Filled on first read by GetReportFilters. After that the same table is returned until the
    ''' property is set again.
    ''' </summary>
    Public Overridable Property ReportFilters() As DataTable
        Get
            If _ReporFilters Is Nothing Then
                _ReporFilters = GetReportFilters()
            End If

            Return _ReporFilters
        End Get

        Set(value As DataTable)
            _ReporFilters = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the localized caption column, for example "FilterCaption_en-US". It is fixed when
    ''' the object is created, from the culture at that time.
    ''' </summary>
    Private FilterCaptionNameCulture As String = "FilterCaption" & "_" & BCSettings.ApplicationSettings.CultureName

    ''' <summary>
    ''' Returns the ReportFilters3 table of Ds. If it already has rows they are used as saved.
    ''' Otherwise one filter row is added per template parameter, so a new report starts with the
    ''' template's filters. Only template rows with both ParameterType and ParOrder set are used, in
    ''' ParOrder order.
    ''' </summary>
    Private Function GetReportFilters() As DataTable
        Dim dtTemplateFilters, dtFilters As DataTable
        Dim FilterCaption As String
        Dim HeaderPeriod As Integer = 0
        Dim FilterRequired As Integer = 0
        Dim ParameterTypeExt As Integer = 0
        Dim IsPeriodBegin As Boolean = False

        dtFilters = Ds.Tables("ReportFilters3")
        If dtFilters.Rows.Count > 0 Then Return dtFilters

        dtTemplateFilters = GetParameterTemplate()
        If Not dtTemplateFilters Is Nothing Then
            Dim fieldFilterCaption As String = "FilterCaption"
            If dtTemplateFilters.Columns.Contains(FilterCaptionNameCulture) Then
                fieldFilterCaption = FilterCaptionNameCulture
            End If

            For Each rTmp As DataRow In dtTemplateFilters.Select("not ParameterType is null and not ParOrder Is Null", "ParOrder")
                ' Only the first template row with HeaderPeriod 1 keeps it. Once that row is seen,
                ' every later row gets 0, so at most one filter carries 1.
                If rTmp.IsNull("HeaderPeriod") OrElse IsPeriodBegin Then
                    HeaderPeriod = 0
                Else
                    HeaderPeriod = rTmp.Item("HeaderPeriod")
                    If HeaderPeriod = 1 Then
                        IsPeriodBegin = True
                    End If
                End If
                ' Any non-null value, even 0, counts as required; StandardFlagExt below is treated
                ' the same way.
                If rTmp.IsNull("FilterRequired") Then
                    FilterRequired = 0
                Else
                    FilterRequired = 1
                End If

                If rTmp.IsNull("StandardFlagExt") Then
                    ParameterTypeExt = 0
                Else
                    ParameterTypeExt = 1
                End If

                Dim ParOrder As Integer
                If rTmp.IsNull("ParOrder") Then
                    ParOrder = 0
                Else
                    ParOrder = rTmp.Item("ParOrder")
                End If


                ' An empty localized caption falls back to the plain Caption column.
                If rTmp(fieldFilterCaption).ToString.Length = 0 Then
                    FilterCaption = rTmp.Item("Caption")
                Else
                    FilterCaption = rTmp(fieldFilterCaption)
                End If

                AddParameter(rTmp, ParOrder, FilterCaption, HeaderPeriod, FilterRequired, String.Empty, ParameterTypeExt)
            Next
        End If

        Return dtFilters
    End Function

    ''' <summary>
    ''' Appends a filter row to ReportFilters3, copied from a template row. The row gets a new GUID,
    ''' a link to this report's GUID, an empty CaptionValue and the given default Value. A null
    ''' IsCanGroupSelect stores 0. The filter's chosen values live in ReportFilterValues3, not in
    ''' this row.
    ''' </summary>
    Public Overridable Function AddParameter(r As DataRow, ParOrder As Int16, FilterCaption As String, HeaderPeriod As Int16, IsRequired As Integer, Optional DefaulValue As String = "", Optional ParameterTypeExt As Integer = 0) As DataRow
        Dim t As DataTable
        t = Ds.Tables("ReportFilters3")
        Dim pr As DataRow
        pr = t.Rows.Add
        pr.Item("Name") = r.Item("Name")
        pr.Item("GUID") = System.Guid.NewGuid
        pr.Item("ReportGUID") = Fields("GUID")
        pr.Item("ParOrder") = ParOrder
        pr.Item("ParameterType") = r.Item("ParameterType")
        pr.Item("Caption") = FilterCaption
        pr.Item("CaptionValue") = String.Empty
        pr.Item("Value") = DefaulValue
        pr.Item("HeaderPeriod") = HeaderPeriod
        pr.Item("FilterRequired") = IsRequired
        pr.Item("ParameterTypeExt") = ParameterTypeExt
        pr.Item("RelatedOID") = r.Item("RelatedOID").ToString

        If r.IsNull("IsCanGroupSelect") Then
            pr.Item("IsCanGroupSelect") = 0
        Else
            pr.Item("IsCanGroupSelect") = r.Item("IsCanGroupSelect")
        End If

        Return pr

    End Function

    ''' <summary>
    ''' Works like the row-based overload, but for filters defined in code: type, caption and
    ''' related object come from the arguments, and IsCanGroupSelect is always 0.
    ''' </summary>
    Public Overridable Function AddParameter(Name As String, ParOrder As Int16, ParameterType As enumParameterType, FilterCaption As String, HeaderPeriod As Int16, IsRequired As Integer, Optional DefaulValue As String = "", Optional ParameterTypeExt As Integer = 0, Optional RelatedOID As String = "") As DataRow
        Dim t As DataTable
        t = Ds.Tables("ReportFilters3")
        Dim pr As DataRow
        pr = t.Rows.Add
        pr.Item("Name") = Name
        pr.Item("GUID") = System.Guid.NewGuid
        pr.Item("ReportGUID") = Fields("GUID")
        pr.Item("ParOrder") = ParOrder
        pr.Item("ParameterType") = ParameterType
        pr.Item("Caption") = FilterCaption
        pr.Item("CaptionValue") = String.Empty
        pr.Item("Value") = DefaulValue
        pr.Item("HeaderPeriod") = HeaderPeriod
        pr.Item("FilterRequired") = IsRequired
        pr.Item("ParameterTypeExt") = ParameterTypeExt
        pr.Item("RelatedOID") = RelatedOID
        pr.Item("IsCanGroupSelect") = 0

        Return pr
    End Function

    ''' <summary>
    ''' Finds the filter whose ParOrder equals the number. Zero or several matches return an empty
    ''' packet rather than picking one.
    ''' </summary>
    Public Function GetParameter(ParameterNumber As Integer) As ReportParameter

        Dim aFilters() As DataRow

        aFilters = ReportFilters.Select(String.Format("ParOrder = {0}", ParameterNumber))

        Dim result As New ReportParameter With {.CaptionValue = String.Empty, .Value = String.Empty}

        If aFilters.Length > 1 OrElse aFilters.Length = 0 Then Return result

        Return GetParameterLocally(aFilters(0))
    End Function


    ''' <summary>
    ''' Looks a filter up by name, with the same exactly-one rule as the ParOrder overload.
    ''' </summary>
    Public Function GetParameter(ParameterName As String) As ReportParameter
        Dim aFilters() As DataRow

        aFilters = ReportFilters.Select(String.Format("Name = '{0}'", ParameterName))

        Dim result As New ReportParameter With {.CaptionValue = String.Empty, .Value = String.Empty}

        If aFilters.Length > 1 OrElse aFilters.Length = 0 Then Return result

        Return GetParameterLocally(aFilters(0))
    End Function

    ''' <summary>
    ''' Reads the first current value row linked by ReportFilterGUID; CurrentRows skips deleted
    ''' rows. A filter with no values yields empty strings, and any further value rows of a
    ''' multi-value filter are not included.
    ''' </summary>
    Private Function GetParameterLocally(FilterRow As DataRow) As ReportParameter

        Dim dtFilterValues As DataTable
        Dim aFilterValues() As DataRow

        Dim Packet As New ReportParameter With {.CaptionValue = String.Empty, .Value = String.Empty}

        dtFilterValues = Ds.Tables("ReportFilterValues3")

        aFilterValues = dtFilterValues.Select(String.Format("ReportFilterGUID='{0}'", FilterRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
        If aFilterValues.Length = 0 Then Return Packet

        With aFilterValues(0)
            Packet.CaptionValue = .Item("CaptionValue").ToString
            Packet.Value = .Item("Value").ToString
        End With

        Return Packet
    End Function

    ''' <summary>
    ''' Writes one value to the filter with this ParOrder. Nothing happens when zero or several
    ''' filters match.
    ''' </summary>
    Public Sub UpdateParameter(ParameterNumber As Integer, Optional Value As String = "", Optional CaptionValue As String = "")
        Dim aFilters() As DataRow

        aFilters = ReportFilters.Select(String.Format("ParOrder = {0}", ParameterNumber))

        If aFilters.Length > 1 OrElse aFilters.Length = 0 Then Return

        UpdateParameterLocally(aFilters(0), Value, CaptionValue)

    End Sub


    Public Sub UpdateParameter(ParameterName As String, Optional Value As String = "", Optional CaptionValue As String = "")
        Dim aFilters() As DataRow

        aFilters = ReportFilters.Select(String.Format("Name = '{0}'", ParameterName))

        If aFilters.Length > 1 OrElse aFilters.Length = 0 Then Return

        UpdateParameterLocally(aFilters(0), Value, CaptionValue)

    End Sub

    ''' <summary>
    ''' Overwrites the first current value row of the filter, or adds one with a new GUID linked to
    ''' the filter when none exists. Other value rows of a multi-value filter stay as they are.
    ''' </summary>
    Private Sub UpdateParameterLocally(FilterRow As DataRow, Value As String, CaptionValue As String)
        Dim dtFilterValues As DataTable
        Dim aFilterValues() As DataRow
        Dim rValues As DataRow

        dtFilterValues = Ds.Tables("ReportFilterValues3")


        aFilterValues = dtFilterValues.Select(String.Format("ReportFilterGUID='{0}'", FilterRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)

        If aFilterValues.Length > 0 Then
            rValues = aFilterValues(0)
        Else
            rValues = dtFilterValues.Rows.Add
            rValues("GUID") = Guid.NewGuid
            rValues("ReportFilterGUID") = FilterRow("GUID")
        End If

        rValues("Value") = Value
        rValues("CaptionValue") = CaptionValue


    End Sub

    ''' <summary>
    ''' Fetches the template for the current ReportType with the same server call as
    ''' GetReportTemplateColumns, but without caching. GetReportFilters uses it to create filter
    ''' rows. Returns Nothing after a server error.
    ''' </summary>
    Public Overridable Function GetParameterTemplate() As DataTable
        Dim Result As BOResult

        Result = Properties("GetTemplate", String.Format("'{0}'", Replace(Fields("ReportType").ToString, "'", "''")))
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If

        Return Result.Table


    End Function


    ''' <summary>
    ''' Codes stored in ReportFilters3.ParameterType. GetParams treats 2 (parPeriod) as a period and
    ''' sends every other code as plain text.
    ''' </summary>
    Enum enumParameterType
        parNone = 0
        parObject = 1
        parPeriod = 2
        parDate = 3
        parList = 4
        parValue = 5
        parStoredProcedure = 6
        ' Names the parameter views use for the same codes.
        parCore = parObject
        parListBox = parList
        parNumbers = parValue
        parGroupBox = parStoredProcedure
        LabelValue = parObject
    End Enum

    ''' <summary>
    ''' Only MonthCurrent is handled. The result is the first and the last day of DateForPeriod's
    ''' month, joined by "_" and formatted by Date's default ToString; for a day in a 30-day month
    ''' the second date is day 30. Any other period type returns an empty string.
    ''' </summary>
    Public Function GetParameter_PeriodForDate(DateForPeriod As Date, Optional PeriodType As BCReport3UI.PeriodType = BCReport3UI.PeriodType.MonthCurrent) As String
        Select Case PeriodType
            Case BCReport3UI.PeriodType.MonthCurrent
                Return String.Format("{0}_{1}", New Date(DateForPeriod.Year, DateForPeriod.Month, 1), New Date(DateForPeriod.Year, DateForPeriod.Month, System.DateTime.DaysInMonth(DateForPeriod.Year, DateForPeriod.Month)))

        End Select

        Return String.Empty
    End Function

    ''' <summary>
    ''' Opens the settings form modally for this report.
    ''' </summary>
    Sub ShowSettingForm()
        Dim frm As New frmReport3Settings
        With frm
            .BCObjectUIO = Me
            .ShowDialog()
        End With

    End Sub

    'Var dtColumns : DataTable ' Table with all columns wich can use in report.
    Public Overridable Function CreateColunmsTable() As DataTable
        ' Builds an empty layout table: caption (column named by a resource string), name, value,
        ' width, alignment, position, group/order/total flags and preview settings. Width and
        ' WidthInView are decimals, and Visible is Int16.
        Dim dtColumns As DataTable = New DataTable
        With dtColumns.Columns
            .Add(My.Resources.conReportCaption, GetType(String))
            .Add("Name", GetType(String))
            .Add("Value", GetType(String))
            .Add("Width", GetType(System.Decimal))
            .Add("Alignment", GetType(Integer))
            .Add("Position", GetType(Integer))
            .Add("GroupBy", GetType(String))
            .Add("OrderBy", GetType(String))
            .Add("Total", GetType(String))
            '######### Report Preview settings #########
            .Add("WidthInView", GetType(System.Decimal))
            .Add("ZeroNotPreview", GetType(String))
            .Add("Decimals", GetType(String))
            .Add("DecimalsAll", GetType(String))
            .Add("Visible", GetType(Int16))
        End With

        Return dtColumns

    End Function


    ''' <summary>
    ''' Chooses the new group's parent. It is 0 on the main branch; a clicked group passes on its
    ''' ParentID, so the new group becomes its sibling; a clicked report passes its own ID.
    ''' </summary>
    Private Sub mnuNewGroup_Click(sender As Object, e As EventArgs) Handles mnuNewGroup.Click
        Dim _ParentID As Long = 0
        If mvarClickedDataRow Is Nothing OrElse Not mvarClickedDataRow.Table.Columns.Contains("GroupFlag") Then
            _ParentID = 0
        ElseIf mvarClickedDataRow("GroupFlag") = 1 Then
            _ParentID = mvarClickedDataRow.Item("ParentID")
        Else
            _ParentID = mvarClickedDataRow.Item("ID")
        End If

        CreateNewGroup(_ParentID, sender)
    End Sub

    ''' <summary>
    ''' Chooses the new subgroup's parent: a clicked group becomes the parent, while a report row
    ''' gives its ParentID. GetMenu offers this item only on group rows.
    ''' </summary>
    Private Sub mnuNewSubGroup_Click(sender As Object, e As EventArgs) Handles mnuNewSubGroup.Click
        Dim _ParentID As Long = 0
        If mvarClickedDataRow("GroupFlag") = 1 Then
            _ParentID = mvarClickedDataRow.Item("ID")
        Else
            _ParentID = mvarClickedDataRow.Item("ParentID")
        End If

        CreateNewGroup(_ParentID, sender)

    End Sub

    ''' <summary>
    ''' Opens an unsaved group form for "O0003000" with GroupFlag 1, the given parent, and empty
    ''' type and name. Its FOID is the key from the menu source tag when CatalogueType is 0: either
    ''' a string, or the FOID of the object in Settings, read late bound. Otherwise it is
    ''' mMainNodeParameter from GetMenu.
    ''' </summary>
    Private Sub CreateNewGroup(ParentID As Integer, sender As Object)
        Dim bcs As BCCatalogueDescription = CType(sender.owner.Sourcecontrol.tag, BCCatalogueDescription)

        Dim strReportSettings As String
        Dim frmGroupUI As frmGroup

        Dim _BCObjectUIO As BCReport3UIO = Nothing

        _BCObjectUIO = DirectCast(GetBCObject(String.Empty), BCReport3UIO)

        frmGroupUI = PrepareBCObjectForDesktop("O0003000", 1)

        If bcs.CatalogueType = 0 Then
            If TypeOf bcs.Settings Is String Then
                strReportSettings = DirectCast(bcs.Settings, String)
            Else
                strReportSettings = bcs.Settings.FOID
            End If

        Else
            strReportSettings = mMainNodeParameter
        End If


        ' The fields are filled only when the form was built.
        If frmGroupUI Is Nothing Then Return

        With frmGroupUI.BCObjectUIO
            With .Fields
                .Item("ParentID") = ParentID
                .Item("GroupFlag") = 1
                .Item("FOID") = strReportSettings
                .Item("ReportType") = String.Empty
                .Item("Name") = String.Empty
            End With

            .Preview = My.Resources.con_mnuGroupNew
        End With

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frmGroupUI})


    End Sub

    ''' <summary>
    ''' Opens the clicked entry. When the source tag holds a report object, the object for the
    ''' clicked row's ReportType is pointed at this object's OIDR, re-read and shown in a report
    ''' form. If that type has no object, PrepareBCReportForDesktop falls back to opening OIDR.
    ''' Otherwise the form is chosen from the clicked row.
    ''' </summary>
    Private Sub mnuReportToDeskTop_Click(sender As Object, e As EventArgs) Handles mnuReportToDeskTop.Click
        Dim bcs As BCCatalogueDescription = CType(sender.owner.Sourcecontrol.tag, BCCatalogueDescription)
        Dim frmGroupReport As Object
        Dim ReportObjectUIO As BCReport3UIO = Nothing

        If TypeOf bcs.Settings Is BCReport3UIO Then
            ReportObjectUIO = CType(bcs.Settings, BCReport3UIO)
            ReportUIO = ReportObjectUIO.GetBCReportByType(mvarClickedDataRow.Item("ReportType").ToString)
            frmGroupReport = PrepareBCReportForDesktop(ReportUIO, OIDR)
        Else
            frmGroupReport = PrepareBCObjectForDesktop(mvarClickedDataRow)
        End If


        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frmGroupReport})

    End Sub

    ''' <summary>
    ''' Picks the form from the clicked row's GroupFlag and this object's OIDR. GroupFlag 0 with
    ''' "report" found past the second character of OIDR opens a preview form; other GroupFlag 0
    ''' rows open the designer form; groups open the group form. The object is loaded from this
    ''' object's OIDR, not from the row.
    ''' </summary>
    Public Overloads Function PrepareBCObjectForDesktop(ByVal ClickedRow As DataRow) As Object
        Dim BCRepotrPreviewItem As Object
        Dim strType As String = String.Empty

        If ClickedRow("GroupFlag") = 0 AndAlso OIDR.IndexOf("report", StringComparison.OrdinalIgnoreCase) > 1 Then
            BCRepotrPreviewItem = New frmReportPreview
            strType = "Report"
        Else
            If ClickedRow("GroupFlag") = 0 Then
                BCRepotrPreviewItem = New frmBCReport3
                strType = "Report"
            Else
                BCRepotrPreviewItem = New frmGroup
                strType = conGroup
            End If
        End If

        BCRepotrPreviewItem.BCObjectUIO = GetBCObject(OIDR, strType)
        If BCRepotrPreviewItem.BCObjectUIO Is Nothing Then
            Return Nothing
        Else
            Return BCRepotrPreviewItem
        End If

    End Function

    ''' <summary>
    ''' Loads the object first with an empty type, so the GetBCObject override builds a new object,
    ''' and then picks the form from its GroupFlag. The rules are the same as in the row-based
    ''' overload. Returns Nothing when no object is loaded.
    ''' </summary>
    Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim BCRepotrPreviewItem As Object
        Dim strType As String = String.Empty
        Dim GroupFlag As Integer

        Dim objBCObject As BCReport3UIO = CType(GetBCObject(OIDR, strType), BCReport3UIO)

        If objBCObject Is Nothing Then Return Nothing

        strType = objBCObject.OType
        GroupFlag = objBCObject.Row.Item("GroupFlag")
        If GroupFlag = 0 AndAlso OIDR.IndexOf("report", StringComparison.OrdinalIgnoreCase) > 1 Then
            BCRepotrPreviewItem = New frmReportPreview
            strType = "Report"
        Else
            If GroupFlag = 0 Then
                BCRepotrPreviewItem = New frmBCReport3
                strType = "Report"
            Else
                BCRepotrPreviewItem = New frmGroup
                strType = conGroup
            End If
        End If

        BCRepotrPreviewItem.BCObjectUIO = objBCObject
        If BCRepotrPreviewItem.BCObjectUIO Is Nothing Then
            Return Nothing
        Else
            Return BCRepotrPreviewItem
        End If


    End Function


    Private Sub mnuDeleteReport_Click(sender As Object, e As EventArgs) Handles mnuDeleteReport.Click
        ' Deletes the object behind the node stored by GetMenu.
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

#End Region

#Region "FillResoultTable"

    ''' <summary>
    ''' Returns the saved columns sorted by Position when the report has any; otherwise the
    ''' template's visible columns in template position order.
    ''' </summary>
    Public Overridable Function GetReportColumns() As DataRow()
        If Ds.Tables("ReportColumns3").Rows.Count > 0 Then
            Return Ds.Tables("ReportColumns3").Select(String.Empty, "Position")
        Else
            Return GetReportTemplateColumns.Select("Visible=1", "Position")
        End If
    End Function

    ''' <summary>
    ''' Merges template and saved columns for the column editor. All visible template columns are
    ''' copied. When the report has saved columns, each template column takes its settings from the
    ''' saved row of the same name and becomes Visible 1; template columns that were not saved
    ''' become Visible 0. With no saved columns the template rows are returned as they are.
    ''' </summary>
    Public Function GetColumns() As DataTable
        Dim dtColumns As DataTable = Nothing
        dtColumns = GetReportTemplateColumns.Clone

        Dim rCol As DataRow

        For Each rCol In GetReportTemplateColumns.Select("Visible=1")
            dtColumns.ImportRow(rCol)
        Next

        Dim r, rNew As DataRow
        Dim aFilters() As DataRow
        If Ds.Tables("ReportColumns3").Rows.Count > 0 Then
            For Each rNew In dtColumns.Rows
                ' TemplateTotal records the template's own Total flag before the saved value
                ' overwrites Total below. It is False when the table has no Total column.
                rNew.Item("TemplateTotal") = rNew.Table.Columns.Contains("Total") AndAlso rNew.Item("Total")
                aFilters = Ds.Tables("ReportColumns3").Select(String.Format("Name='{0}'", rNew.Item("Name")))

                If aFilters.Length > 0 Then
                    r = aFilters(0)

                    rNew.Item("Position") = r.Item("Position")
                    rNew.Item(My.Resources.conReportCaption) = r.Item(My.Resources.conReportCaption)
                    ' A caption already present in the template wins; only a null one is taken
                    ' from the saved row.
                    If rNew.IsNull("Caption") Then
                        rNew.Item("Caption") = r.Item("Caption")
                    End If

                    If rNew.Table.Columns.Contains("GroupBy") Then
                        rNew.Item("GroupBy") = r.Item("GroupBy")
                    End If

                    If rNew.Table.Columns.Contains("OrderBy") Then
                        rNew.Item("OrderBy") = r.Item("OrderBy")
                    End If

                    If rNew.Table.Columns.Contains("Total") Then
                        rNew.Item("Total") = r.Item("Total")
                    End If

                    rNew.Item("Width") = r.Item("Width")
                    rNew.Item("Alignment") = r.Item("Alignment")
                    rNew.Item("WidthInView") = r.Item("WidthInView")
                    If rNew.Table.Columns.Contains("ZeroNotPreview") Then
                        rNew.Item("ZeroNotPreview") = r.Item("ZeroNotPreview")
                    End If
                    If rNew.Table.Columns.Contains("Decimals") Then
                        rNew.Item("Decimals") = r.Item("Decimals")
                    End If
                    If rNew.Table.Columns.Contains("DecimalsAll") Then
                        rNew.Item("DecimalsAll") = r.Item("DecimalsAll")
                    End If

                    rNew.Item("Visible") = 1
                Else
                    rNew.Item("Visible") = 0
                End If

            Next

        End If

        Return dtColumns
    End Function

    ''' <summary>
    ''' Entry point for the report form: starts the asynchronous query, and the finished table
    ''' reaches callBackDelegate later.
    ''' </summary>
    Overridable Sub PrepareReportToPreview(CallbackObject As Object, callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)

        GetReportTable(CallbackObject, callBackDelegate)

    End Sub

    Overridable Sub PreviewReport(BCReportUIO As BCReport3UIO)
        localPreviewReport(BCReportUIO)
    End Sub

    ''' <summary>
    ''' Opens a preview form whose own object is keyed "O0003000Report" plus a new GUID. GetBCObject
    ''' returns an unread object for such keys, so the form shows BCReportUIO's rows instead of a
    ''' stored record.
    ''' </summary>
    Private Sub localPreviewReport(BCReportUIO As BCReport3UIO)
        Dim frmRPreview As frmReportPreview
        Dim guidReport As System.Guid = System.Guid.NewGuid()
        Dim strIDR As String = guidReport.ToString
        frmRPreview = New frmReportPreview

        With frmRPreview
            .BCObjectUIO = GetBCObject("O0003000" & "Report" & strIDR)
            .BCObjectUIO.Preview = BCReportUIO.Preview
            .ReportBCObjectUIO = BCReportUIO
        End With

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frmRPreview})
    End Sub

    ''' <summary>
    ''' Opens the same preview form for a prepared ActiveReport3 document, titled with reportName.
    ''' </summary>
    Overridable Sub PreviewReport(Report As DataDynamics.ActiveReports.ActiveReport3, reportName As String)
        Dim frmRPreview As frmReportPreview
        Dim guidReport As System.Guid = System.Guid.NewGuid()
        Dim strIDR As String = guidReport.ToString
        frmRPreview = New frmReportPreview

        With frmRPreview
            .BCObjectUIO = GetBCObject("O0003000" & "Report" & strIDR)
            .BCObjectUIO.Preview = reportName
            .ReportToDisplay = Report
        End With

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frmRPreview})
    End Sub

    Public Function CancelQuery() As Boolean
        ' Returns False while an external action method is processing the rows. Otherwise it asks
        ' the report form to cancel cmdCancel and sets IsCancel.
        If Not IsCanCancel Then Return False

        CancelAsynchQuery(_callbackObject, cmdCancel)
        IsCancel = True

        Return True
    End Function

    ''' <summary>
    ''' Cancelling goes through the form, and only when it is a frmBCReport3; other callback objects
    ''' are ignored.
    ''' </summary>
    Protected Sub CancelAsynchQuery(reportform As Object, Command As SqlClient.SqlCommand)
        Dim frm As frmBCReport3
        If TypeOf reportform Is frmBCReport3 Then
            frm = DirectCast(reportform, frmBCReport3)
            frm.CancelAsynchSQLCommand(Command)
        End If
    End Sub

    ''' <summary>
    ''' Last table built by AsynchronousActionForFill. AddTableTags reads it for document rows and
    ''' totals.
    ''' </summary>
    Property ReportResultTable As DataTable


    Private _ShowTotallineSettings As Boolean = True
    Public Property ShowTotallineSettings() As Boolean
        Get
            Return _ShowTotallineSettings
        End Get
        Set(value As Boolean)
            _ShowTotallineSettings = value
        End Set
    End Property

    Private _ShowSettingsTab As Boolean = False
    Public Property ShowSettingsTab() As Boolean
        Get
            Return _ShowSettingsTab
        End Get
        Set(value As Boolean)
            _ShowSettingsTab = value
        End Set
    End Property


    Private _showPrintSettingsTab As Boolean = True
    Public Property showPrintSettingsTab() As Boolean
        Get
            Return _showPrintSettingsTab
        End Get
        Set(value As Boolean)
            _showPrintSettingsTab = value
        End Set
    End Property

    Public Overridable Function GetAdditionalSettingsControl() As UserControl
        Return Nothing
    End Function

#End Region

#Region "CopyReport"
    ''' <summary>
    ''' Copies the report behind the clicked row's OIDR, then refreshes the parent node so the copy
    ''' appears in the tree.
    ''' </summary>
    Private Sub mnuCreateReportCopy_Click(sender As Object, e As EventArgs) Handles mnuCreateReportCopy.Click
        CopyReport(GetBCObject(CStr(mvarClickedDataRow("OIDR"))))

        CType(mvarClickedBCNode.Parent, BCViews.BCTreeNode).NodeRefresh()

    End Sub

    ''' <summary>
    ''' Creates a saved copy of a report. Every report field is copied, with a new GUID and a name
    ''' suffixed by the copy text in parentheses. Columns, filters and filter values get new GUIDs
    ''' and are re-linked to the new report and filter rows. After saving, it calls the component
    ''' update and grants full rights. A failed save shows the error and skips both steps.
    ''' </summary>
    Private Sub CopyReport(SourceUIO As BCObjectUIO)
        Dim RowSource As DataRow
        Dim RowTarget As DataRow

        If SourceUIO Is Nothing Then Return

        Dim NewObject As BCObjectUIO = GetBCObject("O0003000")
        If NewObject Is Nothing Then Return

        With NewObject.Fields
            .Item("ParentID") = SourceUIO.Fields.Item("ParentID")
            .Item("GroupFlag") = SourceUIO.Fields.Item("GroupFlag")

            ' The new GUID is set before the child rows are built, because they take it as their
            ' ReportGUID.
            .Item("GUID") = Guid.NewGuid
            .Item("Name") = String.Format("{0} ({1})", SourceUIO.Fields.Item("Name"), My.Resources.con_Copy)
            .Item("ReportType") = SourceUIO.Fields.Item("ReportType")
            .Item("FontSize") = SourceUIO.Fields.Item("FontSize")
            .Item("FontName") = SourceUIO.Fields.Item("FontName")
            .Item("RowNumbers") = SourceUIO.Fields.Item("RowNumbers")
            .Item("RowNumberWidth") = SourceUIO.Fields.Item("RowNumberWidth")
            .Item("OnlyGroupingRows") = SourceUIO.Fields.Item("OnlyGroupingRows")

            .Item("FOID") = SourceUIO.Fields.Item("FOID")
            .Item("TopMargin") = SourceUIO.Fields.Item("TopMargin")
            .Item("LeftMargin") = SourceUIO.Fields.Item("LeftMargin")
            .Item("RightMargin") = SourceUIO.Fields.Item("RightMargin")
            .Item("BottomMargin") = SourceUIO.Fields.Item("BottomMargin")

            .Item("PageNumbering") = SourceUIO.Fields.Item("PageNumbering")
            .Item("UserSignature") = SourceUIO.Fields.Item("UserSignature")
            .Item("GridLinesVer") = SourceUIO.Fields.Item("GridLinesVer")
            .Item("GridLinesHor") = SourceUIO.Fields.Item("GridLinesHor")
            .Item("ReportFooter") = SourceUIO.Fields.Item("ReportFooter")
            .Item("RowNumbersByGroups") = SourceUIO.Fields.Item("RowNumbersByGroups")

            .Item("CheckUserPermissions") = SourceUIO.Fields.Item("CheckUserPermissions")
            .Item("DocumentExportTemplateOIDR") = SourceUIO.Fields.Item("DocumentExportTemplateOIDR")
            .Item("ActionsFOID") = SourceUIO.Fields.Item("ActionsFOID")
            .Item("ActionsMethod") = SourceUIO.Fields.Item("ActionsMethod")

            .Item("PrintSettings") = SourceUIO.Fields.Item("PrintSettings")

            .Item("OnlyTotalRow") = SourceUIO.Fields.Item("OnlyTotalRow")
            .Item("GroupMode") = SourceUIO.Fields.Item("GroupMode")
            .Item("Name_ru") = SourceUIO.Fields.Item("Name_ru")

            .Item("CreationDateTime") = SourceUIO.Fields.Item("CreationDateTime")

        End With


        '####################################### Start Reports3Cols ###############################################
        Dim dtClmnTarget As DataTable
        dtClmnTarget = NewObject.Ds.Tables("ReportColumns3")

        For Each RowSource In SourceUIO.Ds.Tables("ReportColumns3").Rows
            RowTarget = dtClmnTarget.NewRow
            With RowTarget
                .Item("GUID") = Guid.NewGuid
                .Item("ReportGUID") = NewObject.Fields("GUID")
                .Item("Position") = RowSource.Item("Position")
                .Item("Caption") = RowSource.Item("Caption")
                .Item("Name") = RowSource.Item("Name")
                .Item("GroupBy") = RowSource.Item("GroupBy")
                .Item("Total") = RowSource.Item("Total")
                .Item("Width") = RowSource.Item("Width")
                .Item("Alignment") = RowSource.Item("Alignment")
                .Item("OrderBy") = RowSource.Item("OrderBy")
                .Item("WidthInView") = RowSource.Item("WidthInView")
                .Item("ZeroNotPreview") = RowSource.Item("ZeroNotPreview")
                .Item("Decimals") = RowSource.Item("Decimals")
                .Item("DecimalsAll") = RowSource.Item("DecimalsAll")
                .Item("Caption_ru") = RowSource.Item("Caption_ru")
            End With
            dtClmnTarget.Rows.Add(RowTarget)
        Next
        '####################################### End Reports3Cols ###############################################

        '####################################### Start Reports3Filters ###############################################
        Dim dtTrgtFilters As DataTable
        dtTrgtFilters = NewObject.Ds.Tables("ReportFilters3")

        Dim dtCopyValues As DataTable
        dtCopyValues = NewObject.Ds.Tables("ReportFilterValues3")

        Dim aFilterValues() As DataRow

        For Each RowSource In SourceUIO.Ds.Tables("ReportFilters3").Rows
            RowTarget = dtTrgtFilters.NewRow

            With RowTarget
                .Item("GUID") = Guid.NewGuid
                .Item("ReportGUID") = NewObject.Fields("GUID")

                .Item("Name") = RowSource.Item("Name")
                .Item("Value") = RowSource.Item("Value")
                .Item("Caption") = RowSource.Item("Caption")
                .Item("CaptionValue") = RowSource.Item("CaptionValue")
                .Item("ParOrder") = RowSource.Item("ParOrder")
                .Item("HeaderPeriod") = RowSource.Item("HeaderPeriod")

                .Item("Caption_ru-RU") = RowSource.Item("Caption_ru-RU")
                .Item("CaptionValue_ru-RU") = RowSource.Item("CaptionValue_ru-RU")
                .Item("ParameterType") = RowSource.Item("ParameterType")
                .Item("IsCanGroupSelect") = RowSource.Item("IsCanGroupSelect")
                .Item("FilterRequired") = RowSource.Item("FilterRequired")
                .Item("ParameterTypeExt") = RowSource.Item("ParameterTypeExt")
                .Item("RelatedOID") = RowSource.Item("RelatedOID")

            End With
            dtTrgtFilters.Rows.Add(RowTarget)

            ' Values are looked up by the source filter's GUID and attached to the target filter's
            ' new GUID, which keeps each value with its filter.
            aFilterValues = SourceUIO.Ds.Tables("ReportFilterValues3").Select(String.Format("ReportFilterGUID='{0}'", RowSource("GUID").ToString))

            Dim TrgtVal As DataRow
            For Each RowVal In aFilterValues
                TrgtVal = dtCopyValues.Rows.Add
                TrgtVal("GUID") = Guid.NewGuid
                TrgtVal("ReportFilterGUID") = RowTarget("GUID")
                TrgtVal("Value") = RowVal("Value")
                TrgtVal("CaptionValue") = RowVal("CaptionValue")

            Next

        Next
        '####################################### End Reports3Filters ###############################################

        Dim Result As BOResult = NewObject.Save

        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return
        End If
        Result = Nothing


        ' Uses the ID assigned by Save, so this call must come after a successful save.
        ResultProperty = SourceUIO.BCMainUI.Properties("DO0003000_Update_Component", "'" & "O0003000" & NewObject.Fields("ID").ToString & "'")

        '####################################### Start Permisions ###############################################
        Dim Permission As BCPermission


        With Permission
            .SelectPermission = True
            .InsertPermission = True
            .UpdatePermission = True
            .DeletePermission = True
        End With
        ' This is the key GetMenu checks for report rows, so the copy can be opened, copied and
        ' deleted right away.
        SourceUIO.BCSecurity.SetPermission("CBCReport3Lock" & NewObject.Fields("ID").ToString, Permission)

    End Sub


#End Region

#Region "PrintableDocument"

    Private _PrintableDocumentTags As BCSystem2007.documentTags
    ''' <summary>
    ''' Rows last handed to the table tags; they are replaced only when a result table exists.
    ''' </summary>
    Private arrReportRows() As DataRow = Nothing

    ''' <summary>
    ''' Supplies tags for printable documents. The base set is fetched once and cached. A
    ''' description-only request returns early once the "O0003000" plain tags exist. Otherwise the
    ''' report menu, plain tags and table tags are added to the cached set on each read.
    ''' </summary>
    Overrides ReadOnly Property PrintableDocumentTags(Optional IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            If _PrintableDocumentTags Is Nothing Then
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If

            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("O0003000") Then Return _PrintableDocumentTags


            AddCommonMenu()
            AddPlainTags(IsOnlyDescription)
            AddTableTags(IsOnlyDescription)

            Return _PrintableDocumentTags

        End Get
    End Property

    ''' <summary>
    ''' Registers one extra document menu item under the fixed caption "Ataskaitos lentelė", whose
    ''' tags are generated on demand by SelectReportAndReturnTags.
    ''' </summary>
    Private Sub AddCommonMenu()
        With _PrintableDocumentTags.AdditionalContextMenu
            Dim dcm As New DocumentContextMenu
            dcm.MenuName = "Ataskaitos lentelė"
            dcm.tagGenerator = AddressOf SelectReportAndReturnTags
            .Add(dcm)

        End With

    End Sub

    ' Tag generator of the "Ataskaitos lentelė" menu: the chosen report's tags, its table columns included.
    Private Function SelectReportAndReturnTags() As BCSystem2007.documentTags
        Dim frmSelect As New BCViews.BCSelect
        frmSelect.BCObjectUIO = Me
        frmSelect.ShowDialog()
        ' A cancelled dialog or no selection yields Nothing.
        If Not frmSelect.boolOK OrElse frmSelect.SelectedItem Is Nothing Then Return Nothing
        ' The key for GetObjectUIOtemp is this OID followed by the chosen row's ID.
        Return BCMainUI.GetObjectUIOtemp(OID & frmSelect.SelectedItem("ID").ToString).PrintableDocumentTags
    End Function

    ''' <summary>
    ''' Registers the report plain tags under key "O0003000", bound to this Row: name, footer and a
    ''' combined filter text. Unless only descriptions are wanted, one tag per filter follows,
    ''' numbered in HeaderPeriod-descending, then ParOrder order. Filters A (HeaderPeriod 1), B and
    ''' C give ReportFiltersA as number 1, B as 2 and C as 3.
    ''' </summary>
    Private Sub AddPlainTags(Optional IsOnlyDescription As Boolean = False)

        Dim plainTags As New System.Collections.ObjectModel.Collection(Of documentTag)

        With plainTags
            .Add(New documentTag With {.Description = My.Resources.conTAG_Description_Report_Name, .FieldName = "Name"})
            .Add(New documentTag With {.Description = My.Resources.conTAG_Description_Report_Footer, .FieldName = "ReportFooter"})
            .Add(New documentTag With {.Description = My.Resources.conTAG_Description_Report_Filters, .FieldName = "ReportFilters", .Converter = AddressOf tagConverter_GetReportFilters})

        End With

        With _PrintableDocumentTags

            .AddPlainTags(New documentPlainTags With {.Key = "O0003000", .Description = "Ataskaitos informacija", .plainTags = plainTags, .plainTagsRow = Row})
        End With


        If IsOnlyDescription Then Return

        ' These tags are appended to plainTags after it was handed to AddPlainTags.
        Dim i As Integer = 0
        For Each r As DataRow In GetReportFilters.Select(String.Empty, "HeaderPeriod desc, ParOrder")
            i += 1
            plainTags.Add(New documentTag With {.Description = My.Resources.conTAG_Description_Report_Filters & i.ToString, .FieldName = "ReportFilters" & r.Item("Name").ToString, .Converter = AddressOf tagConverter_GetReportFilter, .ConverterParams = r.Item("Name").ToString})
        Next

    End Sub

    ''' <summary>
    ''' Builds the {Lentelė} table tags: an optional row-number column and one tag per report
    ''' column. When a result table with a total row exists, it adds two tags per Total column: the
    ''' sum in words and its fractional digits. In description-only mode the column list stays empty
    ''' and only the table entry is registered.
    ''' </summary>
    Private Sub AddTableTags(Optional IsOnlyDescription As Boolean = False)

        Dim tableTags As New System.Collections.ObjectModel.Collection(Of documentTag)
        If Not IsOnlyDescription Then
            Dim arrReportColumns() As DataRow = GetReportColumns()
            Dim Justification As BCSystem2007.BCJustificationValues

            ' The number column's width comes from RowNumberWidth.
            If Not Row.IsNull("RowNumbers") AndAlso CBool(Row.Item("RowNumbers")) Then
                tableTags.Add(New documentTag With {.CellDescription = "Nr.", .FieldName = "RowNumber", .DefaultWith = CDec(Row.Item("RowNumberWidth"))})
            End If

            For Each rColumn As DataRow In arrReportColumns
                ' Alignment 1 maps to justify, 2 to center, and anything else to left.
                If rColumn.Item("Alignment") = 1 Then
                    Justification = BCSystem2007.BCJustificationValues.bcJusJustify
                ElseIf rColumn.Item("Alignment") = 2 Then
                    Justification = BCSystem2007.BCJustificationValues.bcJusCenter
                Else
                    Justification = BCSystem2007.BCJustificationValues.bcJusLeft
                End If


                tableTags.Add(New documentTag With {.CellDescription = CStr(rColumn.Item("Caption")), .FieldName = CStr(rColumn.Item("Name")), .Converter = AddressOf tagConverter_ReportColumn, .ConverterParams = rColumn, .DefaultWith = CDec(rColumn.Item("Width")), .Alignment = Justification})
            Next


            ' Without a result table only column tags are built, and arrReportRows keeps its
            ' previous value.
            If Not ReportResultTable Is Nothing Then
                arrReportRows = ReportResultTable.Select

                With _PrintableDocumentTags.PlainTagsItem("O0003000").plainTags
                    ' The total row is the one CreateTotalSummaryRow flagged with RowTotal True.
                    Dim rTotal As DataRow = arrReportRows.Where(Function(r) Not r.IsNull("RowTotal") AndAlso r("RowTotal")).FirstOrDefault

                    Dim mSum As Object
                    Dim decSum As Decimal
                    Dim strText As String
                    If Not rTotal Is Nothing Then
                        Dim arrWithTotalFlag() As DataRow = arrReportColumns.Where(Function(r) Not r.IsNull("Total") AndAlso r("Total")).ToArray

                        If arrWithTotalFlag.Length > 0 Then
                            ' An object loaded by key "O0002200" provides the late-bound Sum2Text
                            ' used for the sum in words.
                            Dim mObjUIO As Object = BCMainUI.GetObjectUIOtemp("O0002200", False)

                            For Each rTotalColumn As DataRow In arrWithTotalFlag
                                Try
                                    ' A missing or non-numeric total counts as 0.
                                    decSum = rTotal.Item(rTotalColumn.Item("Name"))
                                Catch ex As Exception
                                    decSum = 0
                                End Try
                                mSum = mObjUIO.Sum2Text(decSum, 0, False)
                                strText = mSum

                                .Add(New documentTag With {.Description = String.Format("{0} {1}", rTotalColumn.Item("Caption"), My.Resources.conTAG_Report_Table_TotalSumInWords), .FieldName = CStr(rTotalColumn.Item("Name")), .Converter = AddressOf tagConverter_TotalSum, .ConverterParams = strText})
                                ' The fractional part is shown as two digits after a space. For
                                ' 1234.56, (0.56)×100 = 56 gives " 56"; for 10.5 the result is "
                                ' 50".
                                .Add(New documentTag With {.Description = String.Format("{0} {1}", rTotalColumn.Item("Caption"), My.Resources.conTAG_Report_Table_TotalSumDecimalPart), .FieldName = CStr(rTotalColumn.Item("Name") & "Decimal"), .Converter = AddressOf tagConverter_TotalSum, .ConverterParams = String.Format(" {0:00}", (decSum - Decimal.Truncate(decSum)) * 100)})
                            Next
                        End If

                    End If


                End With
            End If
        End If

        With _PrintableDocumentTags
            ' The document rows are the result table's rows, including group, subtotal and total
            ' rows.
            .AddTableTags(New documentTableTags With {.Key = "{Lentelė}", .Description = "Lentelė", .tableRowTags = tableTags, .tableRows = arrReportRows, .ds = Ds})

        End With
    End Sub

    ''' <summary>
    ''' Returns the data row's value in the column named by the column row passed as the converter
    ''' parameter.
    ''' </summary>
    Private Function tagConverter_ReportColumn(FOID As String, ColumnRow As Object, Row As DataRow, dsSource As DataSet) As String
        Return Row.Item(ColumnRow.item("Name")).ToString
    End Function

    ''' <summary>
    ''' Returns the text computed when the tag was created; the row is ignored.
    ''' </summary>
    Private Function tagConverter_TotalSum(FOID As String, SumInWords As String, Row As DataRow, dsSource As DataSet) As String
        Return SumInWords

    End Function

    ''' <summary>
    ''' Text of one filter: its caption plus the CaptionValue of each value row whose Value is not
    ''' empty. Two values v1 and v2 give "Caption: v1 ,v2 ". No matching filter, no values, or any
    ''' error give an empty string.
    ''' </summary>
    Private Function tagConverter_GetReportFilter(FOID As String, Params As String, Row As DataRow, dsSource As DataSet) As String
        Dim aReportFilters() As DataRow = GetReportFilters.Select(String.Format("Name='{0}'", Params))
        If aReportFilters.Length = 0 Then Return String.Empty

        Dim rFilterRow As DataRow
        Dim CaptionValue As String
        Dim Result As String

        Dim dtFilterValues As DataTable

        dtFilterValues = Ds.Tables("ReportFilterValues3")


        Try
            Dim aFilterValues() As DataRow

            rFilterRow = aReportFilters(0)
            aFilterValues = dtFilterValues.Select(String.Format("ReportFilterGUID='{0}' and len(isnull(value,''))>0", rFilterRow("GUID").ToString))

            If aFilterValues.Length = 0 Then
                Return String.Empty
            End If

            Dim strCaptions As New Text.StringBuilder
            For Each rowFilter In aFilterValues
                CaptionValue = rowFilter.Item("CaptionValue").ToString
                strCaptions.AppendFormat("{0} ,", CaptionValue)
            Next

            ' Removes the final comma and leaves the space before it.
            If strCaptions.Length > 0 Then strCaptions.Remove(strCaptions.Length - 1, 1)

            Result = String.Format("{0}: {1}", rFilterRow.Item("Caption"), strCaptions.ToString)
        Catch ex As Exception
            Result = String.Empty
        End Try

        Return Result

    End Function


    ''' <summary>
    ''' Lists all filters that have values, in ParOrder order, as "Caption: values", each followed
    ''' by a new line and a space and separated by commas. Filters A with x and B with y, z give "A:
    ''' x " + newline + " ,B: y ,z " + newline + " ".
    ''' </summary>
    Private Function tagConverter_GetReportFilters(FOID As String, Params As String, Row As DataRow, dsSource As DataSet) As String
        Dim aReportFilters() As DataRow = GetReportFilters.Select(String.Empty, "ParOrder")
        Dim Result As New Text.StringBuilder

        Dim rFilterRow As DataRow
        Dim CaptionValue As String

        Dim dtFilterValues As DataTable
        Dim strCaptions As Text.StringBuilder
        Dim aFilterValues() As DataRow


        dtFilterValues = Ds.Tables("ReportFilterValues3")


        For Each rFilterRow In aReportFilters
            aFilterValues = dtFilterValues.Select(String.Format("ReportFilterGUID='{0}' and len(isnull(value,''))>0", rFilterRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)

            If aFilterValues.Length > 0 Then
                strCaptions = New Text.StringBuilder

                For Each rowFilter In aFilterValues
                    CaptionValue = rowFilter.Item("CaptionValue").ToString
                    strCaptions.AppendFormat("{0} ,", CaptionValue)
                Next

                If strCaptions.Length > 0 Then
                    strCaptions.Remove(strCaptions.Length - 1, 1)
                End If

                If Result.Length > 0 Then Result.Append(",")
                Result.AppendFormat("{0}: {1}{2} ", rFilterRow.Item("Caption"), strCaptions.ToString, vbNewLine.ToString)
            End If
        Next

        Return Result.ToString
    End Function

#End Region

#Region "GetReportTable"

    Protected cmdCancel As SqlClient.SqlCommand
    ''' <summary>
    ''' Form and delegate from the last GetReportTable call; AsynchronousActionForFill uses them to
    ''' return the table, so a new call replaces the target of a query that is still running.
    ''' </summary>
    Protected _callbackObject As Object
    Protected _callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate

    Protected IsCancel As Boolean
    ''' <summary>
    ''' False only while PrepareResultTableFromExternalObject runs, so CancelQuery cannot interrupt
    ''' the external method.
    ''' </summary>
    Protected IsCanCancel As Boolean = True


    ''' <summary>
    ''' Starts the report query. It remembers the callback target, builds the parameter string and
    ''' calls the stored procedure named by ReportType with square brackets removed, so
    ''' "[dbo].[MyReport]" becomes "dbo.MyReport". The call returns before the rows arrive; they
    ''' come through PropertyA_Completed to AsynchronousActionForFill. A call error is shown, and no
    ''' result follows.
    ''' </summary>
    Overridable Sub GetReportTable(ByVal CallbackObject As Object, ByVal callBackDelegate As BCSystem2007.BCObjectUIO.callbackDelegate)

        Dim Result As DalriVan.BOResultCommon
        Dim sReportProcedure As String
        Dim sParams As String

        ' Stored before the call, so the completion handler finds its target whenever the result
        ' arrives.
        _callbackObject = CallbackObject
        _callBackDelegate = callBackDelegate


        sParams = GetParams()


        sReportProcedure = Replace(Replace(Fields("ReportType"), "[", ""), "]", "")

        Result = PropertiesA_WithEvent(sReportProcedure, sParams)


        If Result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(Result.ErrDescription)
            Return
        End If

        ' Kept so CancelQuery can stop the running command. It is set only after the call returns.
        cmdCancel = CType(Result.BCProperty, SqlClient.SqlCommand)

    End Sub

    Private _originalTable As DataTable
    ''' <summary>
    ''' Raw table returned by the procedure, after any external action method; ApplyAdditionalFormat
    ''' reads its column types.
    ''' </summary>
    Public ReadOnly Property originalTable() As DataTable
        Get
            Return _originalTable
        End Get
    End Property

    ''' <summary>
    ''' Completion handler for GetReportTable. A result that is not a DataTable sends an empty table
    ''' to the form. Otherwise the raw table is kept, an optional external method reworks it,
    ''' grouping settings are read and one of three builders makes the display table. Then the grand
    ''' total and formatting are added, and the table is stored and passed to the form; exceptions
    ''' raised while calling the form are swallowed.
    ''' </summary>
    Overridable Sub AsynchronousActionForFill(ByVal Result As BOResultCommon)
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
        Else

            If TypeOf Result.BCProperty Is DataTable = False Then

                ' The callback is run on the form's thread, and skipped when this handler already
                ' runs there. As in BCBaseUC.FillAsync: Mono may answer InvokeRequired False on the
                ' worker thread (and its Invoke then runs there), so the worker thread is told by
                ' itself and BeginInvoke posts to the UI thread.
                If _callbackObject.invokerequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
                    _callbackObject.EndInvoke(_callbackObject.BeginInvoke(_callBackDelegate, New DataTable))
                End If

                Return
            End If

            _originalTable = CType(Result.BCProperty, DataTable)

            ' Without a callback target the raw table is kept, but no display table is built.
            If _callbackObject Is Nothing Then Return

            ' An 8-character ActionsFOID names an object whose ActionsMethod may replace the raw
            ' table before grouping.
            If Fields("ActionsFOID").ToString.Length = 8 Then
                PrepareResultTableFromExternalObject(_originalTable, Fields("ActionsFOID"), Fields("ActionsMethod"))
            End If

            SetGeneralSettings()

            Dim resultTable As DataTable = Nothing
            ' Chooses the builder. With group columns and not only-total, only-group-lines in
            ' Simple mode uses the header-and-summary builder; other cases keep detail rows,
            ' except only-group-lines in Complex mode. A null GroupMode is Undefined and matches
            ' neither mode. Without group columns, or with only-total, rows are copied flat, or
            ' not at all for only-total.
            If groupableColumns.Length > 0 AndAlso Not IsOnlyTotal Then
                If isOnlyGroupLinesMode AndAlso groupMode = GroupingMode.Simple Then
                    resultTable = CreateReoprtTableWithGroupsWithoutDetailsRows(_originalTable, groupableColumns)
                Else
                    resultTable = CreateReoprtTableWithGroupsAndDetailsRows(_originalTable, groupableColumns, Not (isOnlyGroupLinesMode AndAlso groupMode = GroupingMode.Complex))
                End If
            Else
                resultTable = CreateReoprtTableWithoutGroups(_originalTable, IsOnlyTotal)
            End If

            ' Runs after every builder, so only-total reports still get their grand total row.
            CreateTotalSummaryRow(_originalTable, resultTable, groupableColumns)

            ApplyAdditionalFormat(resultTable, IsOnlyTotal)

            ' Stored before the hand-off, so document tags use the same rows the form shows.
            ReportResultTable = resultTable

            If resultTable Is Nothing Then resultTable = New DataTable

            Try
                ' As above (BCBaseUC.FillAsync): on the form's thread, through BeginInvoke.
                If _callbackObject.invokerequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
                    _callbackObject.EndInvoke(_callbackObject.BeginInvoke(_callBackDelegate, resultTable))
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hands the table to ActionsMethod of the object loaded by ActionsFOID; when that method
    ''' returns a table, it replaces tbl through ByRef. Cancelling is disabled during the call and
    ''' re-enabled on both the error path and the normal path. A missing object leaves the table
    ''' unchanged.
    ''' </summary>
    Private Sub PrepareResultTableFromExternalObject(ByRef tbl As DataTable, ActionsFOID As String, ActionsMethod As String)
        Dim UserMetod = BCMainUI.GetObjectUIOtemp(ActionsFOID, False)
        If UserMetod Is Nothing Then Return

        IsCanCancel = False
        Dim res As BOResultCommon = UserMetod.Properties(ActionsMethod, tbl)

        If res.ErrCode <> 0 Then
            BCMainUI.MessageError(res.ErrDescription)
            IsCanCancel = True
            Return
        End If

        If Not res.BCProperty Is Nothing Then
            tbl = CType(res.BCProperty, DataTable)
        End If

        IsCanCancel = True
    End Sub

    ''' <summary>
    ''' Reads report fields into the shared state the table builders use, so it must run before
    ''' them. Group and order columns come only from saved ReportColumns3 rows with GroupBy or
    ''' OrderBy 1, in Position order. A (position 1, GroupBy), B (2) and C (3, GroupBy and OrderBy)
    ''' give groups A, C and ordering C.
    ''' </summary>
    Private Sub SetGeneralSettings()
        IsOnlyTotal = Not Fields.IsNull("OnlyTotalRow") AndAlso Fields("OnlyTotalRow") = 1
        isOnlyGroupLinesMode = CBool(Fields("OnlyGroupingRows"))

        If Fields.IsNull("GroupMode") Then
            groupMode = GroupingMode.Undefined
        Else
            groupMode = CType(Fields("GroupMode"), GroupingMode)
        End If

        HasRowNumbers = Not Fields.IsNull("RowNumbers") AndAlso CBool(Fields("RowNumbers"))
        ' Reset for every build.
        rowNumberForGroupableRows = 1

        ' The bold black style marks group headers and the grand total; the blue style with
        ' IsDetailRow False marks summary rows.
        RowBoldBlackStyle = New DataRowFormatInfo
        With RowBoldBlackStyle
            .StyleType = FormatStyle.FullRowFormat
            .ForeColor = Color.Black
            .Font = New Font("Arial", 9.0F, FontStyle.Bold)
            .UseSameStyleForAllItems = True
        End With
        RowBlueStyle = New DataRowFormatInfo
        With RowBlueStyle
            .StyleType = FormatStyle.FullRowFormat
            .ForeColor = Color.Blue
            .UseSameStyleForAllItems = True
            .IsDetailRow = False
        End With

        Dim groupablesList As New ArrayList
        Dim orderList As New ArrayList
        For Each rGroupBy As DataRow In Ds.Tables("ReportColumns3").Select("ISNULL(GroupBy,0)=1", "Position")
            groupablesList.Add(rGroupBy.Item("Name"))
        Next
        groupableColumns = CType(groupablesList.ToArray(GetType(String)), String())

        For Each rOrderBy As DataRow In Ds.Tables("ReportColumns3").Select("ISNULL(OrderBy,0)=1", "Position")
            orderList.Add(rOrderBy.Item("Name"))
        Next
        orderByColumns = CType(orderList.ToArray(GetType(String)), String())
    End Sub

    '############################ Report grouping and sorting issues ####################
    Dim RowBoldBlackStyle As DataRowFormatInfo
    Dim RowBlueStyle As DataRowFormatInfo
    Dim orderByColumns As String()
    Dim IsOnlyTotal As Boolean = False
    ''' <summary>
    ''' Read from the GroupMode field by SetGeneralSettings; it is Undefined when the field is null.
    ''' </summary>
    Dim groupMode As GroupingMode
    Dim isOnlyGroupLinesMode As Boolean = False
    Dim HasRowNumbers As Boolean = False
    Dim groupableColumns As String()
    Dim rowNumberForGroupableRows As Integer


    ''' <summary>
    ''' Builds the result layout: every source column becomes a nullable String column, so total
    ''' labels fit into numeric columns. It adds RowNumber when rows are numbered, Style holding a
    ''' DataRowFormatInfo, and RowTotal marking the grand total. Imported values are stored as
    ''' strings.
    ''' </summary>
    Protected Function CreateResultTableStructure(originalTable As DataTable, HasRowNumbers As Boolean) As DataTable
        '##################################### Resoult table ######################
        Dim resultTable As New DataTable
        For Each origColumn As DataColumn In originalTable.Columns
            With resultTable.Columns.Add(origColumn.ColumnName, GetType(String))
                .AllowDBNull = True
            End With
        Next
        If HasRowNumbers AndAlso Not resultTable.Columns.Contains("RowNumber") Then
            resultTable.Columns.Add("RowNumber", GetType(String))
        End If
        If Not resultTable.Columns.Contains("Style") Then
            resultTable.Columns.Add("Style", GetType(Object))
        End If

        If Not resultTable.Columns.Contains("RowTotal") Then
            resultTable.Columns.Add("RowTotal", GetType(Boolean))
        End If

        Return resultTable
        '##################################### Resoult table ######################
    End Function

    ''' <summary>
    ''' Flat build: copies all source rows, sorted by the OrderBy columns when there are any, and
    ''' numbers them 1, 2, 3… when row numbers are on. For only-total reports the table stays empty,
    ''' so the grand total is its only row.
    ''' </summary>
    Private Function CreateReoprtTableWithoutGroups(originalTable As DataTable, IsOnlyTotal As Boolean) As DataTable
        Dim resultTable As DataTable = CreateResultTableStructure(originalTable, HasRowNumbers)

        Dim colOrderBy As String = String.Empty
        If orderByColumns.Length > 0 Then
            colOrderBy = String.Join(",", orderByColumns)
        End If

        If Not IsOnlyTotal Then
            Dim rowNumber = 1
            '##################################### Resoult table ######################
            If (colOrderBy.Length > 0) Then
                Dim arrSourceRows As DataRow() = originalTable.Select(String.Empty, colOrderBy)
                For Each rowOriginal As DataRow In arrSourceRows
                    resultTable.ImportRow(rowOriginal)
                    If HasRowNumbers Then
                        resultTable.Rows(resultTable.Rows.Count - 1).Item("RowNumber") = rowNumber
                        rowNumber += 1
                    End If
                Next
            Else
                For Each rowOriginal As DataRow In originalTable.Rows
                    resultTable.ImportRow(rowOriginal)
                    If HasRowNumbers Then
                        resultTable.Rows(resultTable.Rows.Count - 1).Item("RowNumber") = rowNumber
                        rowNumber += 1
                    End If
                Next
            End If
            '##################################### Resoult table ######################

        End If
        Return resultTable
    End Function

    ''' <summary>
    ''' Sort expression shared by the builders that order source rows.
    ''' </summary>
    Dim groupableAndSortableColumnsForOrdering As String

    Private Function CreateSortedTable(original As DataTable, groupingColumns As String()) As DataTable
        Dim row As DataRow
        Dim colOrderBys As DataRow()

        groupableAndSortableColumnsForOrdering = String.Empty

        Dim sortedTable As DataTable
        sortedTable = CreateResultTableStructure(original, HasRowNumbers)

        If groupableAndSortableColumnsForOrdering.Length = 0 Then
            For Each row In original.Rows
                sortedTable.ImportRow(row)
            Next

            Return sortedTable
        End If

        groupableAndSortableColumnsForOrdering = String.Join(", ", orderByColumns)
        colOrderBys = original.Select(String.Empty, groupableAndSortableColumnsForOrdering)

        For i = 0 To colOrderBys.Length - 1
            sortedTable.ImportRow(colOrderBys(i))
        Next
        Return sortedTable
    End Function

    ''' <summary>
    ''' Values match the GroupMode field; Undefined is 10, so a null field matches neither 0 nor 1.
    ''' </summary>
    Private Enum GroupingMode
        Undefined = 10
        Complex = 0
        Simple = 1
    End Enum

    ''' <summary>
    ''' Filter templates that GetQueryString picks by column type.
    ''' </summary>
    Private Const IsNullTemplate_String As String = "IsNull({0},'')='{1}'"
    Private Const IsNullTemplate_Numeric As String = "IsNull({0},0)={1}"
    Private Const SimpleTemplate_String As String = "{0}='{1}'"
    ''' <summary>
    ''' Orders the source rows by the OrderBy columns only, not by the group columns, and builds
    ''' headers, details and subtotals from consecutive rows. Rows of one group that are not
    ''' adjacent after sorting open a new header each time.
    ''' </summary>
    Private Function CreateReoprtTableWithGroupsAndDetailsRows(originalTable As DataTable, groupColumns As String(), withDetailRows As Boolean) As DataTable
        Dim resultTable As DataTable
        Dim orderedArray As DataRow()

        groupableAndSortableColumnsForOrdering = String.Join(", ", orderByColumns)

        orderedArray = originalTable.Select(String.Empty, groupableAndSortableColumnsForOrdering)
        resultTable = CreateRowsForSubGroupsAndDetails(orderedArray, groupColumns, originalTable, withDetailRows)

        Return resultTable

    End Function

    ''' <summary>
    ''' Turns an imported row into a header for one column. Every other column, including Style,
    ''' RowNumber and RowTotal, is set to null, and then the bold style is applied.
    ''' </summary>
    Private Function FormatGroupRow(row As DataRow, column As String) As DataRow
        For Each fld As DataColumn In row.Table.Columns
            If Not fld.ColumnName = column Then
                row(fld) = DBNull.Value
            End If
        Next


        row.Item("Style") = RowBoldBlackStyle
        Return row
    End Function

    ''' <summary>
    ''' Clears every saved report column that is not a grouping column; columns not listed in
    ''' ReportColumns3 keep their values. A name missing from the row skips only that column.
    ''' </summary>
    Private Function FormatGroupRow(row As DataRow, GroupColumn As String()) As DataRow
        Dim IsItGroupField As Boolean
        Dim strGroupField As String

        ''################################### Grouping ###############################
        For i As Integer = 0 To Ds.Tables("ReportColumns3").Rows.Count - 1
            Try
                IsItGroupField = False
                For Each strGroupField In GroupColumn
                    If Ds.Tables("ReportColumns3").Rows(i).Item("Name") = strGroupField Then
                        IsItGroupField = True
                        Exit For
                    End If
                Next

                If Not IsItGroupField Then
                    row.Item(Ds.Tables("ReportColumns3").Rows(i).Item("Name")) = DBNull.Value
                End If
            Catch ex As Exception
            End Try
        Next

        Return row
    End Function

    ''' <summary>
    ''' Works like the previous overload but keeps only the group columns from startingColumnIndex
    ''' on: groups A, B, C with index 1 clear A and keep B and C.
    ''' </summary>
    Private Function FormatGroupRow(row As DataRow, GroupColumn As String(), startingColumnIndex As Integer) As DataRow
        Dim IsItGroupField As Boolean
        ''################################### Grouping ###############################
        For i As Integer = 0 To Ds.Tables("ReportColumns3").Rows.Count - 1
            Try
                IsItGroupField = False
                For j As Integer = startingColumnIndex To GroupColumn.Length - 1
                    If Ds.Tables("ReportColumns3").Rows(i).Item("Name") = GroupColumn(j) Then
                        IsItGroupField = True
                        Exit For
                    End If
                Next

                If Not IsItGroupField Then
                    row.Item(Ds.Tables("ReportColumns3").Rows(i).Item("Name")) = DBNull.Value
                End If
            Catch ex As Exception
            End Try
        Next

        Return row
    End Function

    ''' <summary>
    ''' Builds a DataTable filter matching the first colIndex grouping columns of groupRow, or all
    ''' of them when colIndex is 0, joined with AND. Nulls give "col is null", and quotes are
    ''' doubled. Groups City and Code with values A'B and null give "IsNull(City,'')='A''B' AND Code
    ''' is null".
    ''' </summary>
    Private Function GetQueryString(groupRow As DataRow, originalTable As DataTable, arrColumn As String(), Optional colIndex As Integer = 0) As String
        Dim groupColumn As DataColumn
        Dim Result As String = String.Empty
        Dim template As String = String.Empty

        If colIndex = 0 Then colIndex = arrColumn.Length
        For i = 1 To colIndex
            '###################### Select logic for generating sql query ######################
            groupColumn = originalTable.Columns(arrColumn(i - 1))

            ' DataType.Name returns CLR names such as "Int32" or "DateTime", which use
            ' SimpleTemplate_String.
            Select Case groupColumn.DataType.Name
                Case "String"
                    template = IsNullTemplate_String
                Case "Decimal", "Integer"
                    template = IsNullTemplate_Numeric
                Case Else
                    template = SimpleTemplate_String
            End Select
            '###################### Select logic for generating sql query ######################

            If Result.Length > 0 Then
                Result &= " AND "
            End If

            If groupRow.IsNull(groupColumn.ColumnName) Then
                Result &= String.Format("{0} is null", groupColumn.ColumnName)
            Else
                If groupColumn.DataType.Name = "Decimal" Then
                    Result &= String.Format(template, groupColumn.ColumnName, CDec(groupRow.Item(groupColumn.ColumnName)).ToSQLString)
                Else
                    Result &= String.Format(template, groupColumn.ColumnName, groupRow.Item(groupColumn.ColumnName).ToString.Replace("'", "''"))
                End If
            End If
        Next

        Return Result
    End Function

    ''' <summary>
    ''' Walks the sorted rows once. The first row opens one header per level. For each later row,
    ''' the first changed level j closes summaries from the deepest level up to j and opens headers
    ''' for j and all deeper levels. With groups A, B, Total columns set, and rows (a1,b1), (a1,b2),
    ''' (a2,b1), the output is: a1, b1, detail, sum b1, b2, detail, sum b2, sum a1, a2, b1, detail,
    ''' sum b1, sum a2.
    ''' </summary>
    Private Function CreateRowsForSubGroupsAndDetails(sortedTable As DataRow(), groupingColumn As String(), originalTable As DataTable, withDetailRows As Boolean) As DataTable
        Dim resultTable As DataTable

        resultTable = CreateResultTableStructure(originalTable, HasRowNumbers)

        If sortedTable.Length = 0 Then Return resultTable

        '############################## Create grouppings without details rows ######################
        For columnIndex As Integer = 0 To groupingColumn.Length - 1
            ' The first source row is imported once per grouping level, and each copy is cleared
            ' down to that level's column.
            resultTable.ImportRow(sortedTable(0))
            FormatGroupRow(resultTable.Rows(resultTable.Rows.Count - 1), groupingColumn(columnIndex))
        Next

        If withDetailRows Then
            AddDetailRowsToGroupRow(sortedTable(0), resultTable, groupingColumn)
        End If

        Dim rowNumber As Integer = 1
        If HasRowNumbers Then
            resultTable.Rows(resultTable.Rows.Count - 1).Item("RowNumber") = rowNumber
            rowNumber += 1
        End If

        Dim added As Boolean
        For i = 1 To sortedTable.Length - 1
            added = False
            For j = 0 To groupingColumn.Length - 1
                ' Once a level has changed, added forces headers for every deeper level even when
                ' their values repeat.
                If added OrElse sortedTable(i).Item(groupingColumn(j)).ToString <> sortedTable(i - 1).Item(groupingColumn(j)).ToString Then
                    If Not added Then
                        CreateSubgroupSummaryRows(originalTable, groupingColumn, j, sortedTable(i - 1), resultTable)
                    End If

                    resultTable.ImportRow(sortedTable(i))
                    FormatGroupRow(resultTable.Rows(resultTable.Rows.Count - 1), groupingColumn(j))
                    added = True
                End If
            Next

            If withDetailRows Then
                AddDetailRowsToGroupRow(sortedTable(i), resultTable, groupingColumn)
            End If

            ' Only the last row added for this source row can be numbered, and only when it has no
            ' style or its style is a detail style.
            If HasRowNumbers Then
                Dim lastRow As DataRow = resultTable.Rows(resultTable.Rows.Count - 1)
                If lastRow.IsNull("RowNumber") Then
                    If lastRow.IsNull("Style") OrElse CType(lastRow("Style"), DataRowFormatInfo).IsDetailRow Then
                        lastRow.Item("RowNumber") = rowNumber
                        rowNumber += 1
                    End If
                End If
            End If
        Next

        ' Closes every level for the last source row.
        CreateSubgroupSummaryRows(originalTable, groupingColumn, 0, sortedTable(sortedTable.Length - 1), resultTable)

        Return resultTable
    End Function

    ''' <summary>
    ''' Display total line for current subgroups.
    ''' </summary>
    Private Sub CreateSubgroupSummaryRows(originalTable As DataTable, groupingColumn As String(), colIndex As Integer, groupRow As DataRow, resultTable As DataTable)
        ' For each level from the deepest up to colIndex, adds a blue row with the group-total
        ' text in that level's column. The row holds sums of every Total column over source rows
        ' that share the first i+1 grouping values of groupRow. The filter drops nulls and zeros,
        ' which leaves the sums unchanged; an empty match or a compute error writes 0.
        Dim lstTotals As List(Of Object) = (From r As DataRow In Ds.Tables("ReportColumns3").Select("ISNULL(Total,0)=1", "Position") Select r.Item("Name")).ToList()

        If lstTotals.Count = 0 Then Return

        Dim sumResult As Object
        Dim filterString As String
        Dim summaryRow As DataRow

        For i As Integer = groupingColumn.Length - 1 To colIndex Step -1
            filterString = GetQueryString(groupRow, originalTable, groupingColumn, i + 1)

            summaryRow = resultTable.Rows.Add
            summaryRow.Item(groupingColumn(i)) = My.Resources.conGroupTotal

            If Trim(filterString).Length > 0 Then
                filterString = String.Format("({0}) and", filterString)
            End If

            For Each columnName As Object In lstTotals
                If summaryRow.Table.Columns.Contains(columnName) Then
                    Try
                        sumResult = originalTable.Compute(String.Format("SUM([{0}])", columnName), String.Format("{0} isnull({1},0)<>0 ", filterString, columnName))

                        If IsDBNull(sumResult) Then
                            summaryRow.Item(columnName) = 0
                        Else
                            summaryRow.Item(columnName) = Convert.ToDecimal(sumResult)
                        End If
                    Catch ex As Exception
                        summaryRow.Item(columnName) = 0
                    End Try
                End If
            Next

            summaryRow.Item("Style") = RowBlueStyle
        Next
    End Sub


    ''' <summary>
    ''' Adds the source row as a detail line with its grouping columns cleared, since the headers
    ''' above already show them.
    ''' </summary>
    Private Sub AddDetailRowsToGroupRow(row As DataRow, resultTable As DataTable, groupingColumn As String())
        resultTable.ImportRow(row)
        Dim resultRow = resultTable.Rows(resultTable.Rows.Count - 1)

        For Each colName As String In groupingColumn
            resultRow(colName) = DBNull.Value
        Next
    End Sub

    ''' <summary>
    ''' Builds the procedure's argument list: one N'…' literal per filter in ParOrder order, holding
    ''' its current values joined by commas. Period filters (type 2) go through Catalogue.GetPeriod;
    ''' other values have quotes doubled. CheckUserPermissions 1 appends the user name. F1 with x
    ''' and y plus F2 without values give "N'x,y',N''".
    ''' </summary>
    Private Function GetParams() As String

        Dim ParameterTable As DataTable
        Dim sParams As System.Text.StringBuilder
        Dim sVal As String
        Dim strValuesForName As System.Text.StringBuilder

        Dim rowParam As DataRow
        Dim rowVal As DataRow

        Dim arrReportParameters() As DataRow
        Dim arrReportParametersValues() As DataRow

        ParameterTable = ReportFilters
        sParams = New System.Text.StringBuilder

        Dim dtFilterValues As DataTable
        Dim tmpArr() As String

        dtFilterValues = Ds.Tables("ReportFilterValues3")

        arrReportParameters = ParameterTable.Select(String.Empty, "ParOrder")

        For Each rowParam In arrReportParameters
            ' CurrentRows leaves out value rows that were deleted in the editor.
            arrReportParametersValues = dtFilterValues.Select(String.Format("ReportFilterGUID='{0}'", rowParam("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)

            strValuesForName = New System.Text.StringBuilder

            For Each rowVal In arrReportParametersValues
                sVal = rowVal.Item("Value").ToString

                If rowParam.Item("ParameterType") = 2 Then
                    tmpArr = sVal.Split("_"c)
                    sVal = Catalogue.GetPeriod(sVal).FilterValue
                Else
                    sVal = sVal.Replace("'", "''")
                End If


                strValuesForName.Append(sVal)
                strValuesForName.Append(",")
            Next

            ' Drops the trailing comma after the last value.
            If strValuesForName.Length > 0 Then strValuesForName.Remove(strValuesForName.Length - 1, 1)

            If sParams.Length > 0 Then
                sParams.Append(",")
            End If

            sParams.AppendFormat("N'{0}'", strValuesForName.ToString)
        Next

        If Not Fields.IsNull("CheckUserPermissions") AndAlso Fields("CheckUserPermissions") = 1 Then
            sParams.AppendFormat(",N'{0}'", Replace(BCSettings.UserSettings.Name, "'", "''"))

        End If


        ' With no filters and no user argument the procedure receives "NONE" instead of an empty
        ' list.
        If sParams.Length = 0 Then
            Return "NONE"
        End If

        Return sParams.ToString
    End Function

    ''' <summary>
    ''' Appends the grand total row, flagged RowTotal, with the sum of each Total column over the
    ''' raw table, rounded to the column's Decimals when that value parses. Without grouping, the
    ''' TOTAL label goes into the first saved or visible template column; otherwise it goes into the
    ''' first group column when that cell is empty. Nothing is added for an empty raw table or when
    ''' no column has Total set.
    ''' </summary>
    Private Sub CreateTotalSummaryRow(originalTable As DataTable, result As DataTable, groupingColumns As String())
        If originalTable Is Nothing OrElse originalTable.Rows.Count = 0 Then Return

        Dim lastRow As DataRow
        Dim arrSumColumns As New List(Of DataRow)

        Dim Sum As Decimal

        For Each r As DataRow In Ds.Tables("ReportColumns3").Select("ISNULL(Total,0)=1", "Position")
            arrSumColumns.Add(r)
        Next

        If arrSumColumns.Count = 0 Then Return

        ' The total row is added before any sum is computed and gets the bold style at the end,
        ' even when every sum fails.
        lastRow = result.Rows.Add
        lastRow.Item("RowTotal") = True

        For Each r As DataRow In arrSumColumns
            Try

                Try
                    ' A column missing from the raw table, or one holding non-numbers, gives a sum
                    ' of 0.
                    Sum = Convert.ToDecimal(originalTable.Compute(String.Format("SUM([{0}])", r.Item("Name")), String.Format("Isnull([{0}],0)<>0", r.Item("Name"))))

                Catch ex As Exception
                    Sum = 0
                End Try

                If Not r.IsNull("DecimalsAll") AndAlso r.IsNull("DecimalsAll") Then
                    lastRow.Item(r.Item("Name")) = Sum
                Else
                    Dim Decimals As Integer
                    If Decimal.TryParse(r.Item("Decimals").ToString, Decimals) Then
                        lastRow.Item(r.Item("Name")) = Sum.RoundDecimal(Decimals)
                    Else
                        lastRow.Item(r.Item("Name")) = Sum
                    End If
                End If
            Catch ex As Exception
            End Try
        Next

        Try
            ' The label goes into the first group column only when that cell is still empty, so a
            ' Total column used for grouping keeps its sum.
            If groupingColumns Is Nothing OrElse groupingColumns.Length = 0 Then
                If Ds.Tables("ReportColumns3").Rows.Count > 0 Then
                    lastRow.Item(Ds.Tables("ReportColumns3").Select(String.Empty, "position")(0).Item("Name")) = My.Resources.conTOTAL
                Else
                    lastRow.Item(GetReportTemplateColumns.Select("Visible=1", "Position")(0).Item("Name")) = My.Resources.conTOTAL
                End If
            Else
                If lastRow.Item(groupingColumns(0)).ToString.Length = 0 Then
                    lastRow.Item(groupingColumns(0)) = My.Resources.conTOTAL
                End If
            End If
        Catch ex As Exception
        End Try

        lastRow.Item("Style") = RowBoldBlackStyle
    End Sub

    ''' <summary>
    ''' Formats result cells by the raw table's column types, since result columns are strings.
    ''' Midnight dates become short dates and null dates empty text. Numeric zeros become null when
    ''' ZeroNotPreview is non-zero. Decimal and Double cells use the column's Decimals, via
    ''' FormatSum when DecimalsAll &gt; 0, else FormatNumber without digit grouping; without
    ''' Decimals they get FormatSum with 2 digits, and other numbers get 0. Only-total reports are
    ''' skipped.
    ''' </summary>
    Private Sub ApplyAdditionalFormat(resultTable As DataTable, IsOnlyTotal As Boolean)
        If IsOnlyTotal Then Return

        Dim arrReportColumns() As DataRow = GetReportColumns()
        Dim ColumnName As String

        Dim originalColumn As DataColumn

        For Each rResult As DataRow In resultTable.Rows

            For Each rInfo As DataRow In arrReportColumns
                ColumnName = CStr(rInfo.Item("Name"))
                originalColumn = _originalTable.Columns(ColumnName)

                Try


                    If originalColumn.DataType.Name <> "String" Then
                        If originalColumn.DataType.Name.StartsWith("Date") Then
                            If rResult.IsNull(ColumnName) Then
                                rResult.Item(ColumnName) = String.Empty
                            Else
                                ' Only values at exactly midnight lose their time part; other
                                ' times keep the stored text.
                                If CDate(rResult.Item(ColumnName).ToString).TimeOfDay.ToString = "00:00:00" Then
                                    rResult.Item(ColumnName) = CDate(rResult.Item(ColumnName)).ToShortDateString
                                End If
                            End If
                        ElseIf IsNumeric(rResult.Item(ColumnName)) Then
                            ' Text labels in numeric columns fail IsNumeric and stay as they are,
                            ' and a failing cell is left unchanged by the empty Catch.
                            If rResult.Item(ColumnName) = 0 AndAlso Not rInfo.IsNull("ZeroNotPreview") AndAlso rInfo.Item("ZeroNotPreview") <> 0 Then
                                rResult.Item(ColumnName) = DBNull.Value
                            Else
                                If originalColumn.DataType.Name = "Decimal" OrElse originalColumn.DataType.Name = "Double" Then
                                    If Not rInfo.IsNull("Decimals") Then
                                        If Not rInfo.IsNull("DecimalsAll") AndAlso rInfo.Item("DecimalsAll") > 0 Then
                                            rResult.Item(ColumnName) = Catalogue.FormatSum(rResult.Item(ColumnName), CInt(rInfo.Item("Decimals")))
                                        Else
                                            rResult.Item(ColumnName) = FormatNumber(rResult.Item(ColumnName), CInt(rInfo.Item("Decimals")), TriState.UseDefault, TriState.UseDefault, TriState.False)
                                        End If
                                    Else
                                        rResult.Item(ColumnName) = Catalogue.FormatSum(rResult.Item(ColumnName), 2)
                                    End If
                                Else
                                    rResult.Item(ColumnName) = Catalogue.FormatSum(rResult.Item(ColumnName), 0)
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next

        Next
    End Sub

    ''' <summary>
    ''' Header-and-summary build without details. Source rows are ordered by the grouping columns. A
    ''' source row is written only when some grouping value differs from the previous row; it keeps
    ''' the group columns from the first changed level on, and its totals cover every source row
    ''' with the same full grouping key. Rows whose grouping values all repeat add nothing.
    ''' </summary>
    Private Function CreateReoprtTableWithGroupsWithoutDetailsRows(originalTable As DataTable, groupingColumns As String()) As DataTable
        Dim resultTable As DataTable
        resultTable = CreateResultTableStructure(originalTable, HasRowNumbers)
        Dim rowNumber As Integer

        If originalTable.Rows.Count = 0 Then Return resultTable

        groupableAndSortableColumnsForOrdering = String.Join(", ", groupingColumns)
        Dim orderedArray = originalTable.Select(String.Empty, groupableAndSortableColumnsForOrdering)
        ' The first ordered row always becomes a header numbered 1, with all group columns kept.
        resultTable.ImportRow(orderedArray(0))
        rowNumber = 1

        If HasRowNumbers Then
            resultTable.Rows(0).Item("RowNumber") = rowNumber
        End If

        FormatGroupRow(resultTable.Rows(resultTable.Rows.Count - 1), groupingColumns)
        AddSummaryValuesForRow(originalTable, groupingColumns, orderedArray(0), resultTable)

        Dim previousLevel As Integer = -1
        Dim currentLevel As Integer = -1

        rowNumber += 1
        For i = 1 To orderedArray.Length - 1
            previousLevel = currentLevel
            For j = 0 To groupingColumns.Length - 1
                If orderedArray(i).Item(groupingColumns(j)).ToString <> orderedArray(i - 1).Item(groupingColumns(j)).ToString Then
                    If currentLevel <> j Then
                        ' When the change is at level j and the current level is j+1, with j at
                        ' least 1, level j gets a summary row for the previous row's group.
                        If currentLevel > 1 AndAlso currentLevel - 1 = j Then
                            CreateSummaryRowForSimpleGrouping(originalTable, groupingColumns, currentLevel - 1, orderedArray(i - 1), resultTable)
                        End If

                        ' A change at the top level after a deeper one adds summaries for every
                        ' level from currentLevel-1 down to 0.
                        If j = 0 AndAlso previousLevel > 0 Then
                            For k As Integer = currentLevel - 1 To 0 Step -1
                                CreateSummaryRowForSimpleGrouping(originalTable, groupingColumns, k, orderedArray(i - 1), resultTable)
                            Next
                        End If

                        currentLevel = j
                    End If

                    resultTable.ImportRow(orderedArray(i))
                    If HasRowNumbers Then
                        resultTable.Rows(resultTable.Rows.Count - 1).Item("RowNumber") = rowNumber
                    End If
                    rowNumber += 1
                    FormatGroupRow(resultTable.Rows(resultTable.Rows.Count - 1), groupingColumns, j)
                    AddSummaryValuesForRow(originalTable, groupingColumns, orderedArray(i), resultTable)
                    Exit For
                End If
            Next
        Next

        ' After the last row, summaries close the levels from currentLevel-1 down to 0.
        If currentLevel >= 1 Then
            For i As Integer = currentLevel - 1 To 0 Step -1
                CreateSummaryRowForSimpleGrouping(originalTable, groupingColumns, i, orderedArray(orderedArray.Length - 1), resultTable)
            Next
        End If

        Return resultTable
    End Function

    ''' <summary>
    ''' Fills the Total columns of the last result row with sums over source rows that match every
    ''' grouping value of currentRowforGrouping; a compute error writes 0.
    ''' </summary>
    Private Sub AddSummaryValuesForRow(originalTable As DataTable, groupingColumn As String(), currentRowforGrouping As DataRow, resultTable As DataTable)
        Dim lstTotals As New ArrayList
        For Each r As DataRow In Ds.Tables("ReportColumns3").Select("ISNULL(Total,0)=1", "Position")
            lstTotals.Add(r.Item("Name"))
        Next
        If lstTotals.Count = 0 Then Return

        Dim resultRow As DataRow = resultTable.Rows(resultTable.Rows.Count - 1)

        Dim queryString As String = GetQueryString(currentRowforGrouping, originalTable, groupingColumn)
        If Trim(queryString).Length > 0 Then
            queryString = String.Format("({0}) and", queryString)
        End If

        For Each columnName In lstTotals
            Try
                resultRow.Item(columnName) = Convert.ToDecimal(originalTable.Compute(String.Format("SUM([{0}])", columnName), String.Format("{0} isnull({1},0)<>0 ", queryString, columnName)))
            Catch ex As Exception
                resultRow.Item(columnName) = 0
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Adds a blue summary row for level colIndex, labelled with that level's value followed by ",
    ''' " and the group-total text. Each Total column is summed over source rows that match the
    ''' first colIndex+1 grouping values.
    ''' </summary>
    Private Sub CreateSummaryRowForSimpleGrouping(originalTable As DataTable, groupingColumn As String(), colIndex As Integer, groupRow As DataRow, resultTable As DataTable)
        Dim lstTotals As New ArrayList
        For Each r As DataRow In Ds.Tables("ReportColumns3").Select("ISNULL(Total,0)=1", "Position")
            lstTotals.Add(r.Item("Name"))
        Next
        If lstTotals.Count = 0 Then Return

        Dim filterString As String = GetQueryString(groupRow, originalTable, groupingColumn, colIndex + 1)
        If Trim(filterString).Length > 0 Then
            filterString = String.Format("({0}) and", filterString)
        End If

        Dim summaryRow As DataRow = resultTable.Rows.Add
        summaryRow.Item(groupingColumn(colIndex)) = groupRow.Item(groupingColumn(colIndex)).ToString & ", " & My.Resources.conGroupTotal

        For Each columnName In lstTotals
            Try
                summaryRow.Item(columnName) = Convert.ToDecimal(originalTable.Compute(String.Format("SUM([{0}])", columnName), String.Format("{0} isnull({1},0)<>0 ", filterString, columnName)))
            Catch ex As Exception
                summaryRow.Item(columnName) = 0
            End Try
        Next

        summaryRow.Item("Style") = RowBlueStyle
    End Sub
#End Region

End Class
