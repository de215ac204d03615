' Provides the tree-view behaviour for personal work time norms: it loads a norm record with its
' month rows, picks icons by object type, builds a context menu for a clicked tree node and opens
' edit forms on the desktop. GetMenu must run before any menu click, because it stores the clicked
' node, its row, its parent, the root node and the permission set in fields that the click
' handlers read later. Every opening path goes through PrepareBCObjectForDesktop, which resolves
' an OIDR to an object and wraps it in a frmPersonalWorkTimeNorms form. The handler then raises
' the event that adds that form to the desktop.
Imports System.Windows.Forms


Public Class PersonalWorkTimeNormsUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters

    ''' <summary>
    ''' GetIconKey maps this type code to the norms icon, and new year entries are created with the
    ''' same code.
    ''' </summary>
    Const conPersonalWorkTimeNormsOType As String = "T"

    ''' <summary>
    ''' Built once on the first full Read and reused by every later full Read of this instance.
    ''' </summary>
    Dim colDependedSources As Collection
    Dim WithEvents mnuToDeskTop As ToolStripMenuItem
    Dim WithEvents mnuNewItem_Group As ToolStripMenuItem
    Dim WithEvents mnuNewItem As ToolStripMenuItem
    Dim WithEvents mnuDeleteItem As ToolStripMenuItem

    ''' <summary>
    ''' These values are filled by GetMenu and hold the state of the most recent menu opening, which
    ''' the click handlers rely on.
    ''' </summary>
    Dim mvarClickedDataRow As DataRow
    Dim mvarClickedBCNode As BCViews.BCTreeNode
    Dim mvarClickedBCNodeParent As BCViews.BCTreeNode
    Dim mvarMainBCNode As BCViews.BCTreeNode
    Dim mvarSec As BCSystem2007.BCSecurity.BCPermission

    ''' <summary>
    ''' Only the parameter string is passed to the base list query, so a row's OIDR becomes the
    ''' filter, and calling without a row sends an empty string.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim BOResult As DalriVan.BOResult
        BOResult = MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, [DataRow]).Params)

        Return BOResult
    End Function

    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim BCParameters As DalriVan.BCParameters
        BCParameters = New DalriVan.BCParameters

        ' For example, a row whose OIDR column holds X gives Params = X, while no row gives empty
        ' Params.
        If DataRow Is Nothing Then
            BCParameters.Params = String.Empty
        Else
            BCParameters.Params = CStr(DataRow("OIDR"))
        End If

        Return BCParameters

    End Function

    ''' <summary>
    ''' Returns a new instance rather than Me, carrying over this instance's OID; an empty OIDR
    ''' falls back to that OID.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO

        Dim PersonalWorkTimeNorms As New PersonalWorkTimeNormsUIO
        With PersonalWorkTimeNorms
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If

            .Read(boolWithoutDependedSources)
            ' When the OIDR is longer than 8 characters, missing Fields means the record was not
            ' found and Nothing is returned. Shorter keys with no Fields return the unfilled
            ' instance instead.
            If .OIDR.Length > 8 Then
                If .Fields Is Nothing Then
                    Return Nothing
                End If
            End If
            If .Fields Is Nothing Then
                Return PersonalWorkTimeNorms
            End If
        End With

        With PersonalWorkTimeNorms.Fields
            ' A null ID marks a record that is not yet saved. It gets default values and exactly
            ' 12 month rows numbered 1 to 12, each linked to the record through its GUID.
            If .IsNull("ID") Then 'Новая запись
                .Item("GroupFlag") = 0
                .Item("ParentID") = 0
                .Item("Name") = String.Empty
                .Item("ParentCode") = String.Empty
                .Item("MainGroupFlag") = 0
                For i As Integer = 1 To 12
                    With PersonalWorkTimeNorms.Ds.Tables("PersonalWorkTimeNormRows").Rows.Add()
                        .Item("PersonalWorkTimeNormGUID") = PersonalWorkTimeNorms.Fields("GUID")
                        .Item("MonthNumber") = i
                    End With
                Next

            End If
        End With


        Return PersonalWorkTimeNorms

    End Function

    ''' <summary>
    ''' When True, the base read runs with no dependent sources, so no month rows are loaded and no
    ''' error message is shown here.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult

        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim BOResult As DalriVan.BOResult
        ' Reads the record together with its month-row source. An error is shown to the user, but
        ' the result is still returned so the caller can check ErrCode.
        BOResult = MyBase.Read(colDependedSources)
        With BOResult
            If .ErrCode Then
                BCSystem2007.BCMainUI.MessageError(.ErrDescription)
            End If
        End With

        Return BOResult

    End Function

    Private Function PrepareDependedSources() As Collection
        Dim Sources As New Collection
        Dim Source As DalriVan.BCSource

        'Строки норм рабочего времени
        Source = New DalriVan.BCSource
        Source.Table = "PersonalWorkTimeNormRows"
        ' The rows come from a stored procedure called with OIDR. Relation and constraint creation
        ' are turned off, so the rows table is loaded without being tied to the main table.
        Source.StProcedure = "GetPersonalWorkTimeNormRows OIDR"
        Source.NotCreateRelation = True
        Source.NotCreateConstraint = True

        Sources.Add(Source)

        Return Sources
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row("OType").ToString())
    End Function

    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        ' The comparison ignores case, so "t" and "T" both get the norms icon. Any other type,
        ' including "Group", gets the base default icon for an empty type.
        Select Case OType.ToUpper
            Case conPersonalWorkTimeNormsOType
                ' Filling the fields of the function's own return value is what returns this icon
                ' pair.
                With GetIconKey
                    .EIcon = String.Empty
                    .Icon = "PersonalWorkTimeNorms"
                End With
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Uses the current record's Fields row, so that row must have an OType column.
        Return GetIconKey(MyBase.Fields)
    End Function

    ''' <summary>
    ''' Creates new item instances on every call. Because the fields are WithEvents, reassigning
    ''' them moves the Click handlers onto the new items.
    ''' </summary>
    Private Sub CreateMenuItems()
        'Создаем новые пункты меню
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem_Group = New ToolStripMenuItem(My.Resources.conNewWorkTimeNormVariant)
        mnuNewItem = New ToolStripMenuItem(My.Resources.conNewWorkTimeNormYear)
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    ''' <summary>
    ''' Items are inserted at the top of mnuMain, and i holds the next free position. With no row
    ''' (the root) only "new variant" is added. A group row (GroupFlag = 1) gets open, new year,
    ''' separator and delete. Any other row gets open, separator and delete. Each item is enabled by
    ''' its matching permission.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim i As Integer

        CreateMenuItems()

        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarClickedBCNodeParent = mvarClickedBCNode.Parent
        mvarMainBCNode = GetMainNode()
        mvarSec = GetTimeNormPermission()

        i = 0
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(i, mnuNewItem_Group)
            i += 1

            mnuNewItem_Group.Enabled = mvarSec.InsertPermission
        Else
            If mvarClickedDataRow.Item("GroupFlag") = 1 Then
                mnuMain.Insert(i, mnuToDeskTop)
                i += 1
                mnuToDeskTop.Enabled = mvarSec.UpdatePermission

                mnuMain.Insert(i, mnuNewItem)
                i += 1
                mnuNewItem.Enabled = mvarSec.InsertPermission

                mnuMain.Insert(i, New ToolStripSeparator())
                i += 1

                mnuMain.Insert(i, mnuDeleteItem)
                i += 1
                mnuDeleteItem.Enabled = mvarSec.DeletePermission
            Else
                mnuMain.Insert(i, mnuToDeskTop)
                i += 1
                mnuToDeskTop.Enabled = mvarSec.UpdatePermission

                mnuMain.Insert(i, New ToolStripSeparator())
                i += 1

                mnuMain.Insert(i, mnuDeleteItem)
                i += 1
                mnuDeleteItem.Enabled = mvarSec.DeletePermission

            End If
        End If

        Return mnuMain

    End Function

    Public Function GetTimeNormPermission() As BCSystem2007.BCSecurity.BCPermission
        Dim FuncID As String = "0101"
        Dim UserID As String = "0001"
        ' If the authorization check with these fixed codes fails, all four permission flags come
        ' back False, so every menu item is disabled.
        If BCMainUI.CheckAuthorization(FuncID, UserID) Then
            Return BCSecurity.CheckPermission("CPersonalWorkTimeNorms")
        Else
            With GetTimeNormPermission
                .InsertPermission = False
                .SelectPermission = False
                .DeletePermission = False
                .UpdatePermission = False
            End With
        End If
    End Function

    ''' <summary>
    ''' Follows Parent links upward until it reaches a node with no parent and returns that root. It
    ''' returns Nothing when no node was clicked.
    ''' </summary>
    Private Function GetMainNode() As BCViews.BCTreeNode
        Dim Node As BCViews.BCTreeNode
        Node = mvarClickedBCNode

        Do Until Node Is Nothing

            If Node.Parent Is Nothing Then
                Exit Do
            End If

            Node = Node.Parent

        Loop

        Return Node

    End Function

    Private Sub mnuNewItem_Group_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem_Group.Click
        Dim PersonalWorkTimeNormsForm As New frmPersonalWorkTimeNorms
        PersonalWorkTimeNormsForm = PrepareBCObjectForDesktop("O0100900")
        If PersonalWorkTimeNormsForm.BCObjectUIO Is Nothing Then
            Exit Sub
        End If

        ' A new variant is a group (GroupFlag 1, OType "Group") attached to the root node, so it
        ' appears at the top level.
        With PersonalWorkTimeNormsForm
            .BCObjectUIO.Fields("OType") = "Group"
            .BCObjectUIO.Fields("GroupFlag") = 1
            .BCObjectUIO.Preview = My.Resources.conNewWorkTimeNormVariant
            .ClickedBCNode = mvarMainBCNode
        End With

        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = PersonalWorkTimeNormsForm})
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        Dim PersonalWorkTimeNormsForm As New frmPersonalWorkTimeNorms
        PersonalWorkTimeNormsForm = PrepareBCObjectForDesktop("O0100900")
        If PersonalWorkTimeNormsForm.BCObjectUIO Is Nothing Then
            Exit Sub
        End If

        ' A new year entry becomes a child of the clicked group through ParentID = the group's ID.
        ' It copies the group's Name and is attached to the clicked node.
        With PersonalWorkTimeNormsForm
            .BCObjectUIO.Fields("OType") = "T"
            .BCObjectUIO.Fields("GroupFlag") = 0
            .BCObjectUIO.Fields("ParentID") = mvarClickedDataRow.Item("ID")
            .BCObjectUIO.Fields("Name") = mvarClickedDataRow.Item("Name")
            .BCObjectUIO.Preview = My.Resources.conNewWorkTimeNormYear
            .ClickedBCNode = mvarClickedBCNode
        End With

        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = PersonalWorkTimeNormsForm})
    End Sub

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim PersonalWorkTimeNormsForm As New frmPersonalWorkTimeNorms
        ' Opens the existing record by its OIDR and shows the row's stored Preview text; the form
        ' is attached to the clicked node's parent.
        PersonalWorkTimeNormsForm = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))
        If PersonalWorkTimeNormsForm Is Nothing Then
            Exit Sub
        End If

        PersonalWorkTimeNormsForm.BCObjectUIO.Preview = mvarClickedDataRow.Item("Preview")
        If Not mvarClickedDataRow Is Nothing Then
            PersonalWorkTimeNormsForm.ClickedBCNode = mvarClickedBCNodeParent
        Else
            PersonalWorkTimeNormsForm.ClickedBCNode = mvarMainBCNode
        End If
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = PersonalWorkTimeNormsForm})
    End Sub

    Private Sub mnuDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        ' Deletes the object behind the clicked node through the base class, passing True.
        Me.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        ' Resolves the OIDR to an object through GetBCObject, then wraps it with the form overload
        ' below.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim PersonalWorkTimeNormsForm As New frmPersonalWorkTimeNorms
        PersonalWorkTimeNormsForm.BCObjectUIO = BCObjectUIO
        ' Returns Nothing when there is no object, so callers can test the result before using the
        ' form.
        If PersonalWorkTimeNormsForm.BCObjectUIO Is Nothing Then
            Return Nothing
        End If
        Return PersonalWorkTimeNormsForm
    End Function

End Class
