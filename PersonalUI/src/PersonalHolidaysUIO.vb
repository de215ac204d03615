' Drives the tree view for personal holiday data: it builds list parameters from the clicked row,
' loads single objects, supplies one fixed icon, and offers a context menu to open a year, start a
' new year or delete a year's dates. GetMenu has to run first, because it stores the clicked node,
' its row, its parent and the permission set that the click handlers read later. Opening or
' creating a year goes through PrepareBCObjectForDesktop, which wraps the loaded object in a
' frmPersonalHolidays form, and the handlers then raise that form to the desktop.
Option Strict Off
Option Explicit On

Imports BCViews

Public Class PersonalHolidaysUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters

    Private colDependedSources As Collection

    Public Overloads Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim BCParams As DalriVan.BCParameters = GetBCObjectListParemeters(Params, DataRow)
        Return MyBase.GetBCObjectList(BCParams.Params)
    End Function

    ''' <summary>
    ''' The list query comes from the expanded row. A row supplies its OIDR as the only parameter,
    ''' and no row (the root) gives an empty string. The incoming Params argument is never used.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim BCParams As New DalriVan.BCParameters
        If DataRow Is Nothing Then
            BCParams.Params = String.Empty
        Else
            BCParams.Params = DataRow("OIDR")
        End If

        Return BCParams
    End Function
    ''' <summary>
    ''' Builds a fresh instance that carries this object's OID and reads it. An empty OIDR falls
    ''' back to the OID itself, so the read targets the root object.
    ''' </summary>
    Public Overloads Overrides Function GetBCObject(ByVal OIDR As String, _
        ByVal OType As String, _
        ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = New PersonalUI.PersonalHolidaysUIO
        With BCObjectUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            BCObjectUIO.Read(boolWithoutDependedSources)
        End With
        ' If an OIDR longer than 8 characters reads no Fields, the method gives Nothing so that
        ' callers can detect a missing record. A shorter OIDR, such as the 8-character code used
        ' for a new year, returns the instance even without Fields.
        If BCObjectUIO.OIDR.Length > 8 AndAlso BCObjectUIO.Fields Is Nothing Then Return Nothing
        Return BCObjectUIO
    End Function

#Region "Inherited methods to override"
    ''' <summary>
    ''' The argument is ignored and every read includes dependent sources, so the flag that
    ''' GetBCObject passes has no effect for this type.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        Return MyBase.Read(False)
    End Function

#Region "Icon information"
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row("OType").ToString)
    End Function
    ''' <summary>
    ''' Every OType maps to the same icon, so the row overload and the parameterless overload, which
    ''' both end here, always yield "PersonalHolidays".
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Dim Icons As New DalriVan.BCIcons
        Icons.EIcon = String.Empty
        Icons.Icon = "PersonalHolidays"
        Return Icons
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(MyBase.Fields)
    End Function
#End Region

#End Region

#Region "Context menu items"
#Region "Context menu declaration"

    WithEvents mnuToDeskTop As ToolStripMenuItem
    WithEvents mnuNew_YearHolidays As ToolStripMenuItem
    WithEvents mnuDeleteItem As ToolStripMenuItem

    ''' <summary>
    ''' GetMenu sets these fields and the click handlers read them, so they always describe the node
    ''' from the most recent menu opening.
    ''' </summary>
    Private mvarClickedDataRow As System.Data.DataRow
    Private mvarClickedBCNode As BCTreeNode
    Private mvarClickedBCNodeParent As BCTreeNode
    Private mvarMainBCNode As BCTreeNode
    Private mvarSec As BCSystem2007.BCSecurity.BCPermission

#End Region

    ''' <summary>
    ''' Runs on every GetMenu call, so each menu gets new items and the WithEvents fields rebind
    ''' their Click handlers to them.
    ''' </summary>
    Private Sub CreateMenuItems()
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew_YearHolidays = New ToolStripMenuItem(My.Resources.con_mnuNewYearHolidays)
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        'Create menu items
        CreateMenuItems()
        ' Discover which tree node was clicked
        mvarClickedBCNode = BCTreeViewNode
        ' Row is Nothing when the clicked node has no data row, such as the root. In that case the
        ' menu shows only the new-year item.
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarClickedBCNodeParent = mvarClickedBCNode.Parent
        mvarMainBCNode = GetMainNode()

        'Setup dataviewuio security
        mvarSec = BCSecurity.CheckPermission("CPersonalHolidays")


        'Visible buttons
        Dim lMenuCounter As Integer = 0
        ' Items go in at rising positions starting from 0, so they appear in this order ahead of
        ' anything mnuMain already holds. With a row, open goes at 0, new year at 1, the separator
        ' at 2 and delete at 3.
        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(lMenuCounter, mnuToDeskTop)
            lMenuCounter += 1
            mnuToDeskTop.Enabled = mvarSec.SelectPermission
        End If

        mnuMain.Insert(lMenuCounter, mnuNew_YearHolidays)
        lMenuCounter += 1
        mnuNew_YearHolidays.Enabled = mvarSec.InsertPermission

        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(lMenuCounter, New ToolStripSeparator)
            lMenuCounter += 1

            mnuMain.Insert(lMenuCounter, mnuDeleteItem)
            lMenuCounter += 1
            mnuDeleteItem.Enabled = mvarSec.DeletePermission

        End If


        Return mnuMain
    End Function

    ''' <summary>
    ''' Walks up Parent links to the tree root. It returns Nothing only when no node was clicked.
    ''' </summary>
    Private Function GetMainNode() As BCTreeNode
        Dim tmpNode As BCTreeNode = mvarClickedBCNode
        While tmpNode IsNot Nothing
            If tmpNode.Parent Is Nothing Then
                Exit While
            End If
            tmpNode = tmpNode.Parent
        End While
        Return tmpNode
    End Function

    Private Sub mnuNew_YearHolidays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew_YearHolidays.Click
        Dim frmPersonalHolidaysinstance As frmPersonalHolidays = PrepareBCObjectForDesktop("O0100300")
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = frmPersonalHolidaysinstance.BCObjectUIO
        BCObjectUIO.Preview = My.Resources.con_mnuNewYearHolidays

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = frmPersonalHolidaysinstance})

    End Sub


    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim frmPersonalHolidaysinstance As frmPersonalHolidays = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        If frmPersonalHolidaysinstance Is Nothing Then Exit Sub

        frmPersonalHolidaysinstance.HolidaysYear = mvarClickedDataRow("Preview")
        frmPersonalHolidaysinstance.BCObjectUIO.Preview = mvarClickedDataRow("Preview")
        ' Appends the row's Preview to the OID to form the record key, so the opened object
        ' addresses that single year.
        frmPersonalHolidaysinstance.BCObjectUIO.OIDR = frmPersonalHolidaysinstance.BCObjectUIO.OID + mvarClickedDataRow("Preview")
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = frmPersonalHolidaysinstance})
    End Sub

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim frmPersonalHolidaysinstance As New frmPersonalHolidays
        With frmPersonalHolidaysinstance
            .BCObjectUIO = BCObjectUIO
            ' When GetBCObject found no record the result is Nothing, and mnuToDeskTop checks for
            ' that before using the form.
            If .BCObjectUIO Is Nothing Then Return Nothing
            ' The object's Preview is its year, as mnuToDeskTop sets both; empty for a new year.
            .HolidaysYear = BCObjectUIO.Preview
        End With


        Return frmPersonalHolidaysinstance
    End Function

    Private Sub mnuDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        ' Asks for confirmation and names the year taken from the row's Preview. Answering No
        ' stops before anything is deleted.
        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti visas nustatytas " + mvarClickedDataRow("Preview") + "m. datas?") = DialogResult.No Then Exit Sub
        Dim objBOResult As DalriVan.BOResult

        ' The year is passed to DeleteYearData as a single argument wrapped in single quotes.
        objBOResult = Properties("DeleteYearData", String.Format("'{0}'", mvarClickedDataRow("Preview")))

        If objBOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If
        objBOResult = Nothing

        ' Refreshing the parent reloads its children, so the deleted year disappears from the
        ' tree.
        If mvarClickedBCNodeParent IsNot Nothing Then mvarClickedBCNodeParent.NodeRefresh()
    End Sub
#End Region

  
End Class
