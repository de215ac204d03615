' Implements the task-type reference object for the CRM tree. It lists task types through the
' parent's list query with a fixed three-value parameter list, adds To Desktop, New and Delete
' items to the context menu, and opens ContactTaskTypeView forms from them. GetMenu records the
' clicked node and row that the click handlers read later, so a menu must be built before its
' items are clicked. Reading an object also loads its statuses from a cached depended source
' unless told not to.
Imports System.Data
Imports System.Data.SqlClient

Public Class ContactTaskTypeUIO
    Inherits CRMReferenceUIO

#Region " Public procedures and properties "
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim paStruct As DalriVan.BCParameters
        paStruct = GetBCObjectListParemeters(Params, DataRow)
        Return MyBase.GetBCObjectList(paStruct.OID, paStruct.Params)
    End Function

    ''' <summary>
    ''' Always uses this object's OID. The parameters are the row's OIDR, OType and Settings, each
    ''' quoted, or '','','' when no row is given.
    ''' </summary>
    Public Overrides Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters
        Dim paStruct As New DalriVan.BCParameters
        If DataRow Is Nothing Then
            paStruct.Params = "'','',''"
        Else
            paStruct.Params = String.Format("'{0}','{1}','{2}'", SqlQuote(DataRow("OIDR")), SqlQuote(DataRow("OType")), SqlQuote(DataRow("Settings")))
        End If
        paStruct.OID = OID
        Return paStruct
    End Function


#End Region

#Region " Private implementation of GetMenu "
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewItem As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private mvarClickedBCNode As BCViews.BCTreeNode
    Private mvarClickedDataRow As DataRow

    Private Sub CreateMenuItems()
        ' The items are created once per instance and reused by every later menu; mnuToDeskTop
        ' serves as the marker for all three.
        If Not mnuToDeskTop Is Nothing Then Return
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.Resources.con_mnuToDeskTop)
        mnuNewItem = New ToolStripMenuItem(My.Resources.con_NewCRMType)
        mnuDelete = New ToolStripMenuItem(My.Resources.Resources.con_mnuDelete)

    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        If Not Me.BCSecurity.IsPermission("CCRMReferences") Then Return mnuMain
        CreateMenuItems()

        ' Kept for the click handlers, which run after this method has returned.
        mvarClickedBCNode = CType(BCTreeViewNode, BCViews.BCTreeNode)
        mvarClickedDataRow = BCTreeViewNode.Row

        ' A node without a row gets Nothing instead of the menu it was given.
        If mvarClickedDataRow Is Nothing Then Return Nothing

        Dim intInsert As Integer
        ' When the row's table has no ID column, only New is offered. Otherwise To Desktop, New
        ' and Delete are inserted with separators at positions 0 to 4, ahead of the existing
        ' items.
        If Not mvarClickedDataRow.Table.Columns.Contains("ID") Then
            mnuMain.Insert(intInsert, mnuNewItem)
            intInsert += 1
            Return mnuMain
        End If
        mnuMain.Insert(intInsert, mnuToDeskTop)
        intInsert += 1
        mnuMain.Insert(intInsert, New ToolStripSeparator())
        intInsert += 1
        mnuMain.Insert(intInsert, mnuNewItem)
        intInsert += 1
        mnuMain.Insert(intInsert, New ToolStripSeparator())
        intInsert += 1
        mnuMain.Insert(intInsert, mnuDelete)
        intInsert += 1
        Return mnuMain
    End Function

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim frm As New ContactTaskTypeView
        frm.BCObjectUIO = GetBCObject(CStr(mvarClickedDataRow("OIDR")))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        Dim frm As New ContactTaskTypeView
        frm.BCObjectUIO = GetBCObject(String.Empty)
        frm.BCObjectUIO.Preview = My.Resources.con_NewCRMType
        ' The new task type takes the clicked row's ProjectID.
        frm.BCObjectUIO.Row("ProjectID") = mvarClickedDataRow("ProjectID")
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Deletes the node recorded by GetMenu through the parent class.
        Call MyBase.DeleteBCObject(mvarClickedBCNode)
    End Sub

#End Region

#Region " Standart BCObjectUIO function "

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim tmpBCObjectUIO As New ContactTaskTypeUIO
        With tmpBCObjectUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        Call tmpBCObjectUIO.Read(boolWithoutDependedSources)

        ' A specific record (OIDR over eight characters) with no Fields after reading yields
        ' Nothing.
        If tmpBCObjectUIO.OIDR.Length > 8 AndAlso tmpBCObjectUIO.Fields Is Nothing Then Return Nothing

        ' Unsaved rows (ID null) start as non-group, top-level rows with an empty Code; unlike the
        ' parent, InicializeFields is not called here.
        If Not tmpBCObjectUIO.Row Is Nothing AndAlso tmpBCObjectUIO.Row.IsNull("ID") Then
            tmpBCObjectUIO.Row("GroupFlag") = 0
            tmpBCObjectUIO.Row("ParentID") = 0
            tmpBCObjectUIO.Row("Code") = String.Empty
        End If
        Return tmpBCObjectUIO
    End Function

    Private colDependedSources As Collection

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        ' Reading without depended sources skips the status table entirely.
        If boolWithoutDependedSources Then
            Return MyBase.Read()
        End If

        ' The source collection is built on first use and reused for later reads by this instance.
        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Read = MyBase.Read(colDependedSources)
    End Function

    ''' <summary>
    ''' Builds a single source: the CRMContactStatusTypes table, filled by GetStatuses with the
    ''' object's OIDR and the current culture name, as in GetStatuses OIDR,'&lt;culture&gt;'. No
    ''' relation or constraint is created for it.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        PrepareDependedSources = New Collection
        Dim BCSource As DalriVan.BCSource
        BCSource = Nothing
        BCSource.Table = "CRMContactStatusTypes"
        BCSource.StProcedure = String.Format("GetStatuses OIDR,'{0}'", BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName)
        BCSource.NotCreateRelation = True
        BCSource.NotCreateConstraint = True
        PrepareDependedSources.Add(BCSource)
    End Function

#End Region

#Region " Standart IBCObjectReference function"

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim BCIcons As New DalriVan.BCIcons
        ' A null or T OType gives ReferenceItem and anything else gives Reference; unlike the
        ' parent, there is no OIDR-length or group check.
        If Row.IsNull("OType") OrElse Row("OType") = "T" Then
            BCIcons.EIcon = "ReferenceItem"
            BCIcons.Icon = "ReferenceItem"
        Else
            BCIcons.EIcon = "Reference"
            BCIcons.Icon = "Reference"
        End If
        Return BCIcons
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function

#End Region


End Class
