' Gives work regime schedule templates and their groups their tree behaviour: list and
' single-object loading, icons, and a context menu gated by the CPersonalWorkRegimes permission.
' GetMenu stores the clicked node, row and permission in fields the click handlers read
' afterwards, so it must run before any item is clicked. New templates and groups both start from
' one fixed OIDR read through GetBCObject, which fills defaults when the record has no ID, are
' then adjusted by the handler and are wrapped in a frmPersonalScheduleTemplate for the desktop.
Imports BCSystem2007
Imports DalriVan

Public Class ScheduleTemplateUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters

    ''' <summary>
    ''' Template OType, matched case-insensitively for the icon and written into new templates.
    ''' </summary>
    Private Const conScheduleTemplateOType As String = "WORKREGIME"
    Private colDependedSources As Collection

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)
    End Function
    ''' <summary>
    ''' The query key is the given row's OIDR, or an empty string when no row is given.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim bcParams As New DalriVan.BCParameters
        If DataRow Is Nothing Then
            bcParams.Params = String.Empty
        Else
            bcParams.Params = DataRow.Item("OIDR")
        End If
        Return bcParams
    End Function

    ''' <summary>
    ''' Reads a new instance sharing this object's OID; an empty OIDR falls back to Me.OID, and a
    ''' missing Fields means failure only for OIDRs over 8 characters.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim objTemplate As New ScheduleTemplateUIO
        With objTemplate
            'First initialize the new ScheduleTemplateUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            .Read(boolWithoutDependedSources)
            'Check if read was successfully.
            If .OIDR.Length > 8 Then
                If .Fields Is Nothing Then Return Nothing
            End If
            ' A null ID marks a record not yet saved, so the fields a new template or group needs
            ' get neutral defaults; a record with an ID keeps its stored values.
            If .Fields IsNot Nothing Then
                With .Fields
                    If .IsNull("ID") = True Then
                        .Item("GroupFlag") = 0
                        .Item("ParentID") = 0
                        .Item("Name") = String.Empty
                        .Item("ParentCode") = String.Empty
                        .Item("Comment") = String.Empty
                        .Item("DefaultFlag") = 0 'By default is not default
                        .Item("ShortenWorkTime") = 0
                    End If
                End With
            End If
        End With
        Return objTemplate
    End Function

    ''' <summary>
    ''' With the flag set, delegates to the base boolean overload with False; otherwise reads with
    ''' the work regime rows source, built once and cached, and shows any nonzero ErrCode while
    ''' still returning the result.
    ''' </summary>
    Public Overloads Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources = True Then
            Return MyBase.Read(False)
        Else
            If colDependedSources Is Nothing Then
                colDependedSources = PrepareDependedSources()
            End If
            Dim mvarBOResult As DalriVan.BOResult = MyBase.Read(colDependedSources)
            With mvarBOResult
                If .ErrCode <> 0 Then BCSystem2007.BCMainUI.MessageError(.ErrDescription)
            End With
            Return mvarBOResult
        End If
    End Function

    ''' <summary>
    ''' Single depended source: the work regime rows table filled by the named stored procedure,
    ''' with relation and constraint creation turned off.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim colSources As New Collection
        Dim sourcePersonalWorkRegimeRows As New DalriVan.BCSource
        With sourcePersonalWorkRegimeRows
            .Table = "PersonalWorkRegimeRows"
            .StProcedure = "GetWorkRegimeRows OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
        End With
        colSources.Add(sourcePersonalWorkRegimeRows)

        Return colSources
    End Function


    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return Me.GetIconKey(Row.Item("OType").ToString)
    End Function

    ''' <summary>
    ''' The type is upper-cased first, so "WorkRegime" matches too; any other type, group rows
    ''' included, gets the base icon for an empty type.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Select Case OType.ToUpper
            Case conScheduleTemplateOType
                Return New DalriVan.BCIcons() With {.EIcon = String.Empty, .Icon = "ScheduleTemplates"}
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select
    End Function

    ''' <summary>
    ''' Routes through the row overload, which takes OType from the current Fields.
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return Me.GetIconKey(Me.Fields)
    End Function

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewTemplate As ToolStripMenuItem
    Private WithEvents mnuDeleteTemplate As ToolStripMenuItem

    Private mvarClickedDataRow As System.Data.DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode
    ''' <summary>
    ''' Fetched again on each GetMenu and used only to enable or disable items, never to hide them.
    ''' </summary>
    Private mvarSec As BCSystem2007.BCSecurity.BCPermission

    ''' <summary>
    ''' Items are created once per instance; assigning the WithEvents fields wires their Click
    ''' handlers.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Exit Sub

        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_GroupNew)
        mnuNewTemplate = New ToolStripMenuItem(My.Resources.con_ItemNew)
        mnuDeleteTemplate = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    ''' <summary>
    ''' Inserts at the top of mnuMain: desktop and, after the new items, a separator and delete
    ''' appear only with a clicked row. With a row the indices run 0 to 4; without one, new template
    ''' sits at 0 and new group at 1. Both new items follow InsertPermission, delete follows
    ''' DeletePermission.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarSec = BCSecurity.CheckPermission("CPersonalWorkRegimes")

        Dim mnuIndex As Integer = 0
        'mnuToDeskTop 
        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(mnuIndex, mnuToDeskTop)
            mnuIndex += 1
        End If
        'mnuNewTemplate 
        mnuMain.Insert(mnuIndex, mnuNewTemplate)
        mnuIndex += 1
        mnuNewTemplate.Enabled = mvarSec.InsertPermission
        'mnuNewGroup
        mnuMain.Insert(mnuIndex, mnuNewGroup)
        mnuIndex += 1
        mnuNewGroup.Enabled = mvarSec.InsertPermission
        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(mnuIndex, New ToolStripSeparator)
            mnuIndex += 1
            mnuMain.Insert(mnuIndex, mnuDeleteTemplate)
            mnuIndex += 1
            mnuDeleteTemplate.Enabled = mvarSec.DeletePermission
        End If
        Return mnuMain
    End Function

    ''' <summary>
    ''' Places the new group under the clicked row when that row is a group, beside it (its
    ''' ParentID) otherwise, and at the root (ParentID 0) when nothing was clicked. Example:
    ''' clicking a template whose ParentID is 5 gives the new group ParentID 5.
    ''' </summary>
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        'Call to the Personal form with the PersonalScheduleTemplate
        Dim frmSchedule As frmPersonalScheduleTemplate = _
            PrepareBCObjectForDesktop("O" & "0100400")
        If frmSchedule.BCObjectUIO Is Nothing Then Exit Sub

        frmSchedule.BCObjectUIO.Fields("GroupFlag") = 1
        frmSchedule.BCObjectUIO.Preview = My.Resources.con_GroupNew
        If mvarClickedDataRow IsNot Nothing Then
            If mvarClickedDataRow.Item("OType").ToUpper = "GROUP" Then
                frmSchedule.BCObjectUIO.Fields("ParentID") = mvarClickedDataRow.Item("ID")
            Else
                frmSchedule.BCObjectUIO.Fields("ParentID") = mvarClickedDataRow.Item("ParentID")
            End If
        Else
            frmSchedule.BCObjectUIO.Fields("ParentID") = 0
        End If
        'Calls the Main to set the dockcontents.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frmSchedule})
    End Sub

    ''' <summary>
    ''' Places the template as for a new group; with no clicked row ParentID stays as loaded, which
    ''' GetBCObject set to 0 when the record had no ID.
    ''' </summary>
    Private Sub mnuNewTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewTemplate.Click
        'Call to the Personal form with the PersonalScheduleTemplate
        Dim frmSchedule As frmPersonalScheduleTemplate = _
            PrepareBCObjectForDesktop("O" & "0100400")
        If frmSchedule.BCObjectUIO Is Nothing Then Exit Sub

        frmSchedule.BCObjectUIO.Fields("GroupFlag") = 0
        frmSchedule.BCObjectUIO.Preview = My.Resources.con_ItemNew
        frmSchedule.BCObjectUIO.Fields("OType") = conScheduleTemplateOType
        If mvarClickedDataRow IsNot Nothing Then
            If mvarClickedDataRow.Item("OType").ToUpper = "GROUP" Then
                frmSchedule.BCObjectUIO.Fields("ParentID") = mvarClickedDataRow.Item("ID")
            Else
                frmSchedule.BCObjectUIO.Fields("ParentID") = mvarClickedDataRow.Item("ParentID")
            End If
        End If
        'Calls the Main to set the dockcontents.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frmSchedule})
    End Sub
    ''' <summary>
    ''' Uses the row stored by the last GetMenu call.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        'Calls the Main to set the dockcontents.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))})
    End Sub

    Private Sub mnuDeleteTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteTemplate.Click
        'Calls the delete method
        Me.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' Loads by OIDR and wraps the result; the overload below returns Nothing when the load
    ''' returned Nothing.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        Dim frmSchedule As New frmPersonalScheduleTemplate
        frmSchedule.BCObjectUIO = BCObjectUIO
        If frmSchedule.BCObjectUIO Is Nothing Then Return Nothing

        Return frmSchedule
    End Function

End Class
