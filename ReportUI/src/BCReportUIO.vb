' Drives the report tree: it builds the parameter strings used to list reports, builds a context
' menu from permissions, and handles the menu actions for opening, creating, deleting and copying
' reports and groups. GetParameters and GetMenu store state that later calls read.
' mMainNodeParameter comes from the top-level list call. The clicked row, node, settings value and
' permissions come from GetMenu, so a menu click handler only works after GetMenu has run for the
' same node. Read and PrepareDependedSources load a report header together with its column and
' filter tables, which CopyReport clones row by row into a new saved report.
Imports BCViews, BCBaseViews
Imports BCSystem2007, BCSystem2007.BCObjectUIO, BCSystem2007.BCSecurity, BCSystem2007.BCPermission
Imports DalriVan

Public Class BCReportUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements IAsyncGetObjectListParameters

    ''' <summary>
    ''' Row of the node last passed to GetMenu, read through its Row property; Nothing marks the
    ''' top-level node. The click handlers use it to pick the parent ID and the source report.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Node last passed to GetMenu; the delete handler acts on this node.
    ''' </summary>
    Private mvarClickedBCNode As BCViews.BCTreeNode
    ''' <summary>
    ''' Permissions looked up by the last GetMenu call that got past its early returns; they decide
    ''' which menu items were inserted.
    ''' </summary>
    Private mSec As BCPermission
    ''' <summary>
    ''' Set only by GetParameters when it is called without a row. It keeps the parameter only if it
    ''' is exactly 8 characters long, otherwise it is empty, and GetMenu then shows no extra items
    ''' for the top-level node.
    ''' </summary>
    Private mMainNodeParameter As String
    ''' <summary>
    ''' Settings key chosen by GetMenu. Its first 8 characters form the permission key, and the full
    ''' value goes into a new group's FOID and into the template list query.
    ''' </summary>
    Private mSettingsValue As String

    ''' <summary>
    ''' Holds the outcome of the component update call made in CopyReport after a copy is saved.
    ''' </summary>
    Private ResultProperty As BOResult
    Private ResultErr As BOResult
    Private ResultMethod As BOResult

    Const conGroup = "Group"

    ''' <summary>
    ''' Wraps the same parameter string that GetBCObjectList sends into a BCParameters object, so
    ''' the asynchronous loader sends identical arguments.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Return New DalriVan.BCParameters With {.Params = GetParameters(Params, DataRow)}
    End Function

    ''' <param name="Params">Dalykinės srities (procesų grupės) ID</param>
    ''' <remarks>Gauti visų rodymui irašartus</remarks>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        ' The base class receives a ready parameter string rather than the raw Params.
        Return MyBase.GetBCObjectList(GetParameters(Params, DataRow))
    End Function

    ''' <summary>
    ''' Builds a three-argument list whose layout depends on the row. With no row, the arguments are
    ''' an empty string, the user name and Params; for example, Params "AB123456" gives
    ''' "'','user','AB123456'" and is also stored as the main node parameter. With a row, the
    ''' arguments are Params, the user name and an empty string. Params must not be Nothing when
    ''' there is no row, because its Length is read.
    ''' </summary>
    Private Function GetParameters(ByVal Params As String, ByVal DataRow As DataRow) As String
        If DataRow Is Nothing Then
            If Params.Length = 8 Then
                mMainNodeParameter = Params
            Else
                mMainNodeParameter = String.Empty
            End If
            Return String.Format("'','{0}','{1}'", EscapeSqlLiteral(BCSettings.UserSettings.Name), EscapeSqlLiteral(Params))
        Else
            Return String.Format("'{0}','{1}',''", EscapeSqlLiteral(Params), EscapeSqlLiteral(BCSettings.UserSettings.Name))
        End If
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted literal in the parameter
    ''' strings; for example, O'Brien becomes O''Brien. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal Value As String) As String
        If Value Is Nothing Then Return String.Empty
        Return Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Menu items are created once by CreateMenuItems and reused by every GetMenu call; WithEvents
    ''' connects them to the Click handlers below.
    ''' </summary>
    Private WithEvents mnuReportToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewReport As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuDeleteReport As ToolStripMenuItem
    Private WithEvents mnuCreateReportCopy As ToolStripMenuItem

    Private Sub mnuReportToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
   Handles mnuReportToDeskTop.Click
        ' Opens the clicked row's OIDR in a report form and asks the main UI to place it on the
        ' desktop.
        Dim Form As frmBCReport = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Form})
    End Sub

    ''' <summary>
    ''' Uses mnuReportToDeskTop as the marker that all five items already exist, so repeated GetMenu
    ''' calls do not replace the items or their handler bindings.
    ''' </summary>
    Private Sub CreateMenuItems()
        If Not mnuReportToDeskTop Is Nothing Then
            Exit Sub
        End If

        Me.mnuReportToDeskTop = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        Me.mnuNewReport = New System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuNewReport)
        Me.mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnuGroupNew)
        Me.mnuCreateReportCopy = New ToolStripMenuItem(My.Resources.con_mnuCreateReportCopy)
        Me.mnuDeleteReport = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    ''' <summary>
    ''' A node without a data row is treated as the top-level node.
    ''' </summary>
    Private Function GetMainNodeIndication() As Boolean
        Dim isMainNode As Boolean = False
        If mvarClickedDataRow Is Nothing Then
            isMainNode = True
        End If
        Return isMainNode
    End Function

    ''' <summary>
    ''' Records the clicked node, then picks the settings value. The top-level node uses the stored
    ''' main parameter, and a child node uses its Settings column. If neither has at least 8
    ''' characters, the menu is returned unchanged. Items are inserted from index 0 upward, so the
    ''' order is: desktop, new group/report, delete, copy. All of them come ahead of the items
    ''' already in mnuMain.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim IsMainNode As Boolean
        Dim i As Integer = 0

        CreateMenuItems()

        mvarClickedBCNode = BCTreeViewNode
        ' BCTreeViewNode is typed as Object, so Row is resolved at run time.
        mvarClickedDataRow = BCTreeViewNode.Row

        IsMainNode = GetMainNodeIndication()
        If IsMainNode Then
            'jei nebėra pagrindinio mazgo mainNodeid reiksmes - nėra ko rodyti
            If mMainNodeParameter.Length <> 8 Then Return mnuMain
            mSettingsValue = mMainNodeParameter
        Else
            If mvarClickedDataRow Is Nothing OrElse _
                mvarClickedDataRow("Settings") Is DBNull.Value OrElse _
                mvarClickedDataRow("Settings").ToString.Length < 8 Then

                'pasirinkto lygio neturi sub-mazgu (nėra duomenu)
                Return mnuMain
            End If
            'nustatome Settings reiksme pagal nustatymus, kurie bus paimti sub-mazguose
            mSettingsValue = mvarClickedDataRow("Settings")
        End If

        ' The key uses only the first 8 characters; for example, Settings "AB123456XYZ" gives
        ' "CBCReportLockAB123456".
        mSec = BCSecurity.CheckPermission("CBCReportLock" + mSettingsValue.Substring(0, 8))
        ' The top-level node offers only creation, and only with insert permission.
        If IsMainNode Then
            If mSec.InsertPermission Then
                mnuMain.Insert(i, mnuNewGroup) : i += 1
                mnuMain.Insert(i, mnuNewReport) : i += 1
                mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            End If
            Return mnuMain
        End If

        If mSec.SelectPermission Then
            mnuMain.Insert(i, mnuReportToDeskTop) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
        End If

        If mSec.InsertPermission Then
            mnuMain.Insert(i, mnuNewGroup) : i += 1
            mnuMain.Insert(i, mnuNewReport) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1

        End If

        If mSec.DeletePermission Then
            mnuMain.Insert(i, mnuDeleteReport) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
        End If

        ' Copy is offered only for report rows (GroupFlag 0), not for groups, and needs update
        ' permission.
        If mSec.UpdatePermission AndAlso Not mvarClickedDataRow Is Nothing AndAlso _
           mvarClickedDataRow("GroupFlag") = 0 Then

            mnuMain.Insert(i, Me.mnuCreateReportCopy) : i += 1
        End If

        Return mnuMain
    End Function

    ''' <summary>
    ''' Picks the new group's parent: the top-level node gives 0, a group row gives its own ID, and
    ''' a report row gives its ParentID, so the new group becomes a sibling of that report.
    ''' </summary>
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
   Handles mnuNewGroup.Click

        Dim parentID As Long = 0
        If mvarClickedDataRow Is Nothing Then
            parentID = 0
        ElseIf mvarClickedDataRow("GroupFlag") = 1 Then
            parentID = mvarClickedDataRow("ID")
        Else
            parentID = mvarClickedDataRow("ParentID")
        End If

        ' Opens a form on the "O0001900" object; GetBCObject seeds default fields when no stored
        ' ID is found.
        Dim Form As frmBCReport = PrepareBCObjectForDesktop("O0001900")
        ' Nothing is shown if the object could not be obtained.
        If Form Is Nothing Then Exit Sub
        With Form.BCObjectUIO
            With .Fields
                .Item("ParentID") = parentID
                .Item("GroupFlag") = 1
                ' The group inherits the settings key of the node it was created from.
                .Item("FOID") = mSettingsValue
                .Item("ReportType") = String.Empty
                .Item("Name") = String.Empty
            End With

            .Preview = My.Resources.con_mnuGroupNew
        End With

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Form})
    End Sub

    ''' <summary>
    ''' Uses the same parent rule as a new group. It lets the user pick a template in a dialog and
    ''' fills the new report from it. If the dialog is not confirmed, FOID stays empty and the
    ''' handler exits before any form is opened.
    ''' </summary>
    Private Sub mnuNewReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuNewReport.Click

        Dim FOID As String = String.Empty
        Dim ReportType As String = String.Empty
        Dim ReportName As String = String.Empty
        Dim ParentID As Long = 0

        If Not mvarClickedDataRow Is Nothing Then
            If mvarClickedDataRow("GroupFlag") = 1 Then
                ParentID = mvarClickedDataRow("ID")
            Else
                ParentID = mvarClickedDataRow("ParentID")
            End If
        End If

        ' This object only gives the dialog its object context and the user name for the template
        ' query.
        Dim Obj As BCSystem2007.BCObjectUIO = GetBCObject("O0001900")
        'este atrenkanti naują ataskaitą
        Dim frm As New BCGroupSelect
        With frm
            .BCObjectUIO = Obj
            .imgListExt = BCMainUI.ImageList16
            .SQLCommandText = "GetTemplatesList"
            .SQLCommandParameters = String.Format("'{0}','{1}'", EscapeSqlLiteral(mSettingsValue), EscapeSqlLiteral(Obj.BCSettings.UserSettings.Name))
            .ShowCheckBox = False
            .ShowDialog()
            If .boolOK Then
                With .SelectedItem
                    FOID = .Item("FOID").ToString
                    ' A template FOID that is not exactly 8 characters falls back to "O0001900".
                    If FOID.Length <> 8 Then FOID = "O0001900"
                    ReportType = .Item("ReportType").ToString
                    ReportName = .Item("ReportName").ToString
                End With
            End If
        End With
        ' The dialog is disposed after its selection has been copied into local variables.
        frm.Dispose()

        If String.IsNullOrEmpty(FOID) Then Exit Sub
        Dim Form As frmBCReport = PrepareBCObjectForDesktop("O0001900")
        If Form Is Nothing Then Exit Sub

        With Form.BCObjectUIO
            With .Fields
                .Item("ParentID") = ParentID
                .Item("GroupFlag") = 0
                .Item("FOID") = FOID
                .Item("ReportType") = ReportType
                .Item("Name") = ReportName

                ' Formatting defaults similar to those in GetBCObject, except that
                ' CreationDateTime is 1 here and 0 there.
                .Item("FontName") = "Arial"
                .Item("FontSize") = 9
                .Item("CreationDateTime") = 1
                .Item("TopMargin") = 1
                .Item("LeftMargin") = 2
                .Item("RightMargin") = 1
                .Item("BottomMargin") = 1
                .Item("PageNumbering") = 1
            End With

            .Preview = My.Resources.con_mnuNewReport
        End With

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Form})
    End Sub

    Private Sub mnuDeleteReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuDeleteReport.Click

        ' Deletes the node recorded by the last GetMenu call.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Private Sub mnuCreateReportCopy_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuCreateReportCopy.Click

        ' Loads the clicked report by its OIDR and passes it to CopyReport.
        CopyReport(GetBCObject(CStr(mvarClickedDataRow("OIDR"))))
    End Sub

    ''' <summary>
    ''' Copies the header fields into a fresh object, clones every column and filter row, and saves.
    ''' It then updates the component entry and grants full rights on the new ID. The order matters:
    ''' the header GUID must be set before the child rows copy it into ReportGUID, and the ID exists
    ''' only after Save.
    ''' </summary>
    Private Sub CopyReport(ByVal SourceUIO As BCObjectUIO)
        If SourceUIO Is Nothing Then Exit Sub

        Dim NewUIO As BCObjectUIO = GetBCObject("O0001900")
        If NewUIO Is Nothing Then Exit Sub

        Dim SourceDataTable As DataTable
        Dim SourceDataRow As DataRow
        Dim DestDataRow As DataRow
        Dim Res As BOResult
        With NewUIO.Fields
            .Item("ParentID") = SourceUIO.Fields.Item("ParentID")
            .Item("GroupFlag") = SourceUIO.Fields.Item("GroupFlag")

            ' A new GUID, so the copied child rows link to the copy and not to the source.
            .Item("GUID") = System.Guid.NewGuid
            .Item("Name") = SourceUIO.Fields.Item("Name") & " (kopija)"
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
            .Item("WordTemplate") = SourceUIO.Fields.Item("WordTemplate")
            .Item("PrintSettings") = SourceUIO.Fields.Item("PrintSettings")

            .Item("CreationDateTime") = SourceUIO.Fields.Item("CreationDateTime")
        End With

        'ataskaitos laukeliai
        SourceDataTable = NewUIO.Ds.Tables("ReportColumns2")
        ' Each column row gets a fresh GUID and points at the copy's GUID; only the listed columns
        ' are carried over.
        For Each SourceDataRow In SourceUIO.Ds.Tables("ReportColumns2").Rows
            DestDataRow = SourceDataTable.NewRow
            With DestDataRow
                .Item("GUID") = System.Guid.NewGuid
                .Item("ReportGUID") = NewUIO.Fields.Item("GUID")

                .Item("Position") = SourceDataRow.Item("Position")
                .Item("Caption") = SourceDataRow.Item("Caption")
                .Item("Name") = SourceDataRow.Item("Name")
                .Item("Width") = SourceDataRow.Item("Width")
                .Item("Alignment") = SourceDataRow.Item("Alignment")
                .Item("Total") = SourceDataRow.Item("Total")
                .Item("ZeroNotPreview") = SourceDataRow.Item("ZeroNotPreview")
                .Item("Decimals") = SourceDataRow.Item("Decimals")
                .Item("GroupBy") = SourceDataRow.Item("GroupBy")
                .Item("OrderBy") = SourceDataRow.Item("OrderBy")
                .Item("DecimalsAll") = SourceDataRow.Item("DecimalsAll")
            End With
            SourceDataTable.Rows.Add(DestDataRow)
        Next

        'ataskaitos filtrai
        SourceDataTable = NewUIO.Ds.Tables("ReportFilters2")
        ' Filter rows are cloned the same way, with a new GUID and the copy's ReportGUID.
        For Each SourceDataRow In SourceUIO.Ds.Tables("ReportFilters2").Rows
            DestDataRow = SourceDataTable.NewRow
            With DestDataRow
                .Item("GUID") = System.Guid.NewGuid
                .Item("ReportGUID") = NewUIO.Fields.Item("GUID")

                .Item("Name") = SourceDataRow.Item("Name")
                .Item("Value") = SourceDataRow.Item("Value")
                .Item("Caption") = SourceDataRow.Item("Caption")
            End With
            SourceDataTable.Rows.Add(DestDataRow)
        Next

        ' If the save fails, an error is shown and the component update and permission steps do
        ' not run.
        Res = NewUIO.Save()
        If Res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError("Klaida!" + vbNewLine + Res.ErrDescription)
            Exit Sub
        End If

        ' Uses the ID assigned by Save; for example, ID 42 gives the argument "'O000190042'".
        ResultProperty = SourceUIO.BCMainUI.Properties("DO0001900_Update_Component", "'O0001900" + NewUIO.Fields.Item("ID").ToString + "'")
        With ResultProperty
            If .ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            End If
        End With

        Dim NewPermission As BCPermission
        NewPermission.SelectPermission = True
        NewPermission.InsertPermission = True
        NewPermission.UpdatePermission = True
        NewPermission.DeletePermission = True
        ' Grants select, insert, update and delete on the key "CBCReportLock" plus the new ID, for
        ' example "CBCReportLock42".
        SourceUIO.BCSecurity.SetPermission("CBCReportLock" + NewUIO.Fields.Item("ID").ToString, NewPermission, "")

        BCSystem2007.BCMainUI.MessageInformation("Atlikta!")
    End Sub

    ''' <summary>
    ''' Returns a report form bound to the loaded object, or Nothing when GetBCObject returns
    ''' Nothing.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim frm As New frmBCReport
        frm.BCObjectUIO = Me.GetBCObject(OIDR)
        If frm.BCObjectUIO Is Nothing Then Return Nothing
        Return frm
    End Function

    ''' <summary>
    ''' Group rows use the base icon, rows with OType "EXT" use the external icon, and any other row
    ''' uses the default report icon. Each column is checked first, so rows from tables without it
    ''' fall through.
    ''' </summary>
    Public Overloads Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        If Row.Table.Columns.Contains("GroupFlag") AndAlso Row.Item("GroupFlag") = 1 Then
            Return MyBase.GetIconKey(String.Empty)
        ElseIf Row.Table.Columns.Contains("OType") AndAlso (Row.Item("OType") = "EXT") Then
            Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0001900Ext"}
        End If

        Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0001900"}
    End Function

    ''' <summary>
    ''' Creates a new instance that shares this object's OID. An empty OIDR falls back to the OID,
    ''' and OIDR must not be Nothing because its Length is read.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim obj As New BCReportUIO
        With obj
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If

            .Read(boolWithoutDependedSources)
            ' No ID after Read means no stored record was found, so the fields are seeded with
            ' new-report defaults.
            If .Fields.IsNull("ID") Then
                .Fields.Item("ParentCode") = String.Empty
                .Fields.Item("FontSize") = 9
                .Fields.Item("FontName") = "Arial"
                .Fields.Item("RowNumbers") = 0
                .Fields.Item("RowNumberWidth") = 1
                .Fields.Item("OnlyGroupingRows") = 0
                .Fields.Item("TopMargin") = 1
                .Fields.Item("LeftMargin") = 2
                .Fields.Item("RightMargin") = 1
                .Fields.Item("BottomMargin") = 1
                .Fields.Item("PageNumbering") = 1
                .Fields.Item("CreationDateTime") = 0
                .Fields.Item("UserSignature") = 0

                .Fields.Item("GridLinesVer") = 1
                .Fields.Item("GridLinesHor") = 1
                .Fields.Item("RowNumbersByGroups") = 0
            End If
        End With
        Return obj
    End Function

    ''' <summary>
    ''' Built on the first full Read and then reused by later Reads on the same instance.
    ''' </summary>
    Dim colDependedSources As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' When boolWithoutDependedSources is True, the base Read is called with False. Otherwise, the
    ''' cached source collection is passed so the column and filter tables load with the header.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Return MyBase.Read(colDependedSources)
    End Function

    ''' <summary>
    ''' Describes the two child tables of Reports2: ReportColumns2 and ReportFilters2. Each is
    ''' filled by a stored procedure that takes OIDR and is linked by GUID to ReportGUID; CopyReport
    ''' relies on both tables.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim cSources As New Collection
        Dim bcS As New BCSource
        With bcS
            .Table = "ReportColumns2"
            .StProcedure = "GetBCReportColumns OIDR"
            .ParentTable = "Reports2"
            .PrimaryKey = "GUID"
            .ForeignKey = "ReportGUID"
            cSources.Add(bcS)

            .Table = "ReportFilters2"
            .StProcedure = "GetBCReportFilters OIDR"
            .ParentTable = "Reports2"
            .PrimaryKey = "GUID"
            .ForeignKey = "ReportGUID"
            cSources.Add(bcS)
        End With

        Return cSources
    End Function

    ''' <summary>
    ''' Passes the current object's Fields to another GetIconKey overload.
    ''' </summary>
    Public Overloads Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function
End Class
