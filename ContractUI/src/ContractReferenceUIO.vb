' Presents contract type reference data in the tree: it loads records, lists children, picks
' icons, builds context menus and opens editing views on the desktop. An OIDR is read as an
' 8-character prefix followed by the row ID, so its length separates the root (8 characters) from
' a stored record (longer). GetMenu must run before any menu click, because it stores the clicked
' node and row that the click handlers read. New entries are set up by AddNewItem, and Save gives
' them their final OIDR and Preview once the base save succeeds.
Imports System.Windows.Forms
Imports BCViews

''' _____________________________________________________________________________
''' <summary>
''' Solve classes specifics (with and without dependedd source ...)
''' </summary>
''' <remarks>
''' </remarks>
''' _____________________________________________________________________________
Public Class ContractReferenceUIO
    Inherits BCSystem2007.BCObjectUIO

#Region "Vars declarations"
    ' Manu
    Private WithEvents mnuToDeskTop As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' CreateMenuItems creates these once per instance, and every menu from GetMenu reuses them;
    ''' WithEvents links each item's Click to the handlers below.
    ''' </summary>
    Private WithEvents mnuNewItem As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    ' Reference to clicked node used in Manu click events
    Private mvarClickedBCNode As BCTreeNode
    ' Reference to clicked data row
    ' Used when menu clicked ahd reference to created from this menu
    Private mvarClickedDataRow As DataRow

#End Region
    ''' <summary>
    ''' Builds a new instance. A non-empty OIDR is used as given, and an empty one falls back to
    ''' OID, so the object then stands for the root rather than a record.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        ' Complete data
        Dim tmpBCObjectUIO As New ContractReferenceUIO
        With tmpBCObjectUIO
            .OID = OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = OID
            End If
        End With

        ' Read BCOBject Data
        tmpBCObjectUIO.Read(boolWithoutDependedSources)
        ' An OIDR longer than 8 characters names a stored record; if Read gave it no Fields,
        ' Nothing is returned instead of an empty object.
        If tmpBCObjectUIO.OIDR.Length > 8 Then
            If tmpBCObjectUIO.Fields Is Nothing Then Return Nothing
        End If

        ' With 8 or fewer characters there is no record ID, so Fields are reset to blank defaults
        ' for a new entry.
        If tmpBCObjectUIO.OIDR.Length < 9 Then
            With tmpBCObjectUIO.Fields
                .Item("GroupFlag") = 0
                .Item("ParentID") = 0
                .Item("ParentCode") = String.Empty
                .Item("Name") = String.Empty
                .Item("ANMask") = String.Empty
                .Item("ANPrefix") = String.Empty
                .Item("ANGroupBy") = 0
                .Item("ANCycle") = 0
                .Item("ANMinimal") = 0
                .Item("ANTemplate") = String.Empty
            End With
        End If

        Return tmpBCObjectUIO
    End Function
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        ' An empty Params means the root, so OID is listed. For a record, a row with an empty
        ' OType, or one without an OType column (caught below), yields an empty result, so that
        ' node gets no children.
        If Params.Length = 0 Then
            Params = OID
        ElseIf Params.Length > 8 Then
            Try
                If DataRow IsNot Nothing Then
                    If DataRow.Item("OType").ToString.Length = 0 Then Return New DalriVan.BOResult
                End If
            Catch ex As Exception
                Return New DalriVan.BOResult
            End Try
        End If

        ' The first 8 characters choose the source, and the whole Params is passed in single
        ' quotes as the second argument; a 10-character Params is cut for the first and sent whole
        ' for the second.
        Return MyBase.GetBCObjectList(Params.Substring(0, 8), String.Format("'{0}'", Params))
    End Function
    Public Overloads Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function
    Public Overloads Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        GetIconKey = Nothing
        ' Rows whose OIDR is exactly 8 characters get the Reference icon. Rows with no OType, and
        ' rows of type "T", get ReferenceItem. Any other type, groups included, gets the base icon
        ' for an empty key.
        If Row("OIDR").ToString.Length = 8 Then
            GetIconKey.EIcon = "Reference"
            GetIconKey.Icon = "Reference"
        ElseIf Row.Item("OType") Is DBNull.Value Then
            GetIconKey.EIcon = "ReferenceItem"
            GetIconKey.Icon = "ReferenceItem"
        Else
            Select Case Row.Item("OType")
                Case "T"
                    GetIconKey.EIcon = "ReferenceItem"
                    GetIconKey.Icon = "ReferenceItem"
                Case Else
                    GetIconKey = MyBase.GetIconKey(String.Empty)
            End Select
        End If

    End Function

    ''' <summary>
    ''' Create menu
    ''' </summary>
    ''' <remarks>Most of menus are same as inInventory - but for now no
    ''' sense in remove this dependency (later)</remarks>
    Private Sub CreateMenuItems()
        ' Manu
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        ' Runs only on the first call; the guard above stops later calls from replacing items
        ' whose handlers are already wired.
        mnuToDeskTop = New Global.System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem = New Global.System.Windows.Forms.ToolStripMenuItem("Naujas sutarties tipas")
        mnuNewGroup = New Global.System.Windows.Forms.ToolStripMenuItem(My.Resources.con_MnuNewGroup)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuDelete = New Global.System.Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuDelete)

    End Sub

    ''' <summary>
    ''' Get treeview specific menu items
    ''' </summary>
    ''' <param name="BCTreeViewNode">Clicked node</param>
    ''' <param name="mnuMain">List where have to be added menu items</param>
    ''' <returns></returns>
    ''' <remarks>Have to be redeclarated in derived classes</remarks>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        CreateMenuItems()

        ' The node and row are kept for the click handlers, which run after this method returns.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim i As Integer

        ' Items are inserted from index 0 upward, so they sit above anything mnuMain already held.
        ' No row means the root, which gets only the two creation items.
        If mvarClickedDataRow Is Nothing Then
            ' Object root selected - Inventory
            ' Create folder and object creation links
            i = 0
            mnuMain.Insert(i, mnuNewGroup) : i += 1
            mnuMain.Insert(i, mnuNewItem) : i += 1
        ElseIf mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow.Item("OType").ToString.ToUpper = "GROUP" Then
            i = 0
            mnuMain.Insert(i, mnuToDeskTop) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            mnuMain.Insert(i, mnuNewGroup) : i += 1
            mnuMain.Insert(i, mnuNewItem) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            mnuMain.Insert(i, mnuFind) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            mnuMain.Insert(i, mnuDelete) : i += 1
        ElseIf mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow.Item("OType").ToString.ToUpper = "T" Then
            i = 0
            mnuMain.Insert(i, mnuToDeskTop) : i += 1
            mnuMain.Insert(i, mnuNewItem) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            mnuMain.Insert(i, mnuFind) : i += 1
            mnuMain.Insert(i, New ToolStripSeparator) : i += 1
            mnuMain.Insert(i, mnuDelete) : i += 1
        Else
            ' Any other type gets no menu: Nothing is returned, not mnuMain.
            Return Nothing
        End If

        Return mnuMain
    End Function
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim clickedObject As Object
        ' Loads the record for the clicked row's OIDR and wraps it in its view before raising the
        ' desktop event.
        clickedObject = PrepareBCObjectForDesktop(GetBCObject(CStr(mvarClickedDataRow.Item("OIDR"))))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = clickedObject})
    End Sub
    Private Sub AddNewItem(ByVal GroupFlag As Integer, ByVal ParentId As Integer, ByVal OType As String, ByVal Preview As String)
        ' Create ContractTypeView or ContractTypeGroupView formated for insert
        Dim BCViewUC As BCBaseUC
        ' GroupFlag 0 opens a contract type editor; any other value opens a group editor.
        If GroupFlag = 0 Then
            BCViewUC = New ContractTypeView
        Else
            BCViewUC = New ContractTypeGroupView
        End If

        ' An empty OIDR asks for a blank object. Its Fields are then filled with the new entry's
        ' type, its parent and empty AN values.
        Dim BCObjectUIO As ContractReferenceUIO = GetBCObject(String.Empty)

        BCViewUC.BCObjectUIO = BCObjectUIO

        With BCObjectUIO.Fields
            .Item("OType") = OType
            .Item("ParentID") = ParentId
            .Item("GroupFlag") = GroupFlag

            .Item("ANMask") = String.Empty
            .Item("ANPrefix") = String.Empty
            .Item("ANGroupBy") = 0
            .Item("ANCycle") = 0
            .Item("ANMask") = String.Empty
            .Item("ANMinimal") = 0
            .Item("ANTemplate") = 0
            .Item("Name") = String.Empty
            .Item("ParentCode") = String.Empty

        End With
        ' Preview holds the menu caption until Save replaces it with the saved Name.
        BCObjectUIO.Preview = Preview

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = BCViewUC})

    End Sub

    ''' <summary>
    ''' Save data using Save BOContract class methood
    ''' </summary>
    ''' <param name="ds1"></param>
    ''' <returns></returns>
    ''' <remarks>Preview updated for leave rows conection integrity</remarks>
    Public Overrides Function Save(Optional ByVal ds1 As DataSet = Nothing) As DalriVan.BOResult
        ' Save data to DB
        Save = MyBase.Save(Nothing)

        ' The base is given Nothing, not ds1. Only after a clean save (ErrCode 0) is the identity
        ' rebuilt: OIDR becomes OID followed by the new ID, so ID 42 appends "42", and Preview
        ' takes the saved Name.
        If Save.ErrCode = 0 Then
            OIDR = OID & Fields("ID").ToString
            Preview = Fields("Name").ToString
        End If
    End Function
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewGroup.Click
        ' New groups always start at top level: ParentId is 0 whatever node was clicked.
        AddNewItem(1, 0, "Group", mnuNewGroup.Text)
    End Sub
    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        If mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow.Item("OType").ToString.ToUpper <> "GROUP" Then
            ' Group have not to be created
            AddNewItem(0, 0, "T", mnuNewItem.Text)
        Else
            ' Under a group, the parent ID is the part of the group's OIDR after its 8-character
            ' prefix. A 10-character OIDR ending in "15" gives ParentId 15, converted implicitly
            ' to Integer.
            AddNewItem(0, mvarClickedDataRow.Item("OIDR").ToString.Substring(8), "T", mnuNewItem.Text)
        End If

    End Sub
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Uses the node stored by GetMenu.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' This method should create objects id content specified in .node reference type
    ''' </summary>
    ''' <param name="OIDR"></param>
    ''' <returns></returns>
    ''' <remarks>Have to be overriden in derived classes</remarks>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        ' Loads the object by OIDR and passes it to the overload below, which returns Nothing when
        ' given Nothing.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then Return Nothing
        Dim Form As Object
        ' Rows of type "T", in either case, open in ContractTypeView; every other row, groups
        ' included, opens in the generic reference form.
        If BCObjectUIO.Row.Item("OType").ToString.ToUpper = "T" Then
            Form = New ContractTypeView
        Else
            Form = New BCCommonUI.frmReference
        End If
        ' Form is typed Object, so this assignment is late-bound and works for both view classes.
        Form.BCObjectUIO = BCObjectUIO

        Return Form
    End Function

End Class
