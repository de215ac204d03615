' Supplies the context menus, editing views and data loading for a tree of renter tax types
' arranged into groups and subgroups. GetMenu records the clicked tree node and its row in two
' fields, and every menu click handler reads those fields, so GetMenu must run before any handler.
' New entries go through AddNewItem, which gets an empty object from GetBCObject, sets GroupFlag
' and ParentID on its row and opens a group or type view on the desktop. Read attaches a tariff
' table linked to the tax-type table through ID and RenterTaxID. Menu enabling and deletion are
' checked against the "CRenterTaxes" permission key.
Option Explicit On

Imports System.Windows.Forms
Imports BCSystem2007
Imports BCViews
Imports DalriVan
Public Class RenterTaxTypesUIO
    Inherits BCObjectUIO
    ''' <summary>
    ''' Set by GetMenu on each right-click; Nothing means the clicked node carries no row, and the
    ''' handlers treat that case as the tree root.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode
    ''' <summary>
    ''' Created once by CreateMenuItems and reused on every later menu, so each item keeps its
    ''' single WithEvents handler binding.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuSettings As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Function GetBCObjectList _
      (ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(Params, DataRow)

    End Function
    Private Sub mnuToDeskTop_Click _
(ByVal sender As System.Object, ByVal e As System.EventArgs) _
Handles mnuToDeskTop.Click
        Dim myBCBaseUC As BCBaseUC
        myBCBaseUC = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = myBCBaseUC})
    End Sub
    ''' <summary>
    ''' A GroupFlag of 1 gives a group view; any other value, including 0, gives a tax type view.
    ''' </summary>
    Private Function getTaxView(ByVal GroupFlag As Integer) As BCBaseUC
        If GroupFlag = 1 Then
            Return New RenterTaxGroupView()
        End If
        Return New RenterTaxTypeView()

    End Function
    Private Sub CreateMenuItems()

        ' Only the first item is tested because all eight are created together in this method.
        If Not mnuToDeskTop Is Nothing Then Return
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew = New ToolStripMenuItem(My.Resources.con_mnu_TaxTypeNew)
        mnuSettings = New ToolStripMenuItem(My.Resources.con_mnu_Settings)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuNewSubGroup = New ToolStripMenuItem(My.Resources.con_mnu_SubGroupNew)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub
    ''' <summary>
    ''' Items are inserted at the top of mnuMain, with intD holding the next free position so they
    ''' appear ahead of existing entries in insertion order. For a node with no row, positions 0 to
    ''' 5 become New Group, separator, Find, Preview, separator, Settings.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, _
                 ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        Dim intD As Integer
        Dim boolA As Boolean
        Dim MPermission As BCSecurity.BCPermission = _
                   BCSecurity.CheckPermission("CRenterTaxes")
        CreateMenuItems()
        ' BCTreeViewNode is typed Object, so the Row access is resolved at run time.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = _
          BCTreeViewNode.Row
        ' A node without a row gets no To Desktop, New or Delete items; only group creation,
        ' search, preview and settings are offered.
        boolA = mvarClickedDataRow Is Nothing
        intD = 0
        If boolA Then
            mnuMain.Insert(intD, mnuNewGroup)
            intD = intD + 1
            mnuMain.Insert(intD, New ToolStripSeparator)
            intD = intD + 1
            mnuNewGroup.Enabled = MPermission.InsertPermission
            mnuMain.Insert(intD, mnuFind)
            intD = intD + 1
            mnuMain.Insert(intD, mnuPreview)
            intD = intD + 1
            mnuMain.Insert(intD, New ToolStripSeparator)
            intD = intD + 1
            mnuMain.Insert(intD, mnuSettings)
            intD = intD + 1
            Return mnuMain
        End If


        mnuMain.Insert(intD, mnuToDeskTop)
        intD = intD + 1
        mnuMain.Insert(intD, New ToolStripSeparator())
        intD = intD + 1
        mnuToDeskTop.Enabled = MPermission.SelectPermission
        mnuMain.Insert(intD, mnuNew)
        intD = intD + 1
        mnuNew.Enabled = MPermission.InsertPermission

        ' A DBNull GroupFlag counts as not a group, so the group and subgroup items are only added
        ' under group rows.
        If mvarClickedDataRow("GroupFlag") IsNot DBNull.Value AndAlso mvarClickedDataRow("GroupFlag") = 1 Then
            mnuMain.Insert(intD, mnuNewGroup)
            intD = intD + 1
            mnuMain.Insert(intD, mnuNewSubGroup)
            intD = intD + 1
            mnuMain.Insert(intD, New ToolStripSeparator)
            intD = intD + 1
            mnuNewGroup.Enabled = MPermission.InsertPermission
            mnuNewSubGroup.Enabled = MPermission.InsertPermission
        End If

        mnuMain.Insert(intD, mnuFind)
        intD = intD + 1
        mnuMain.Insert(intD, mnuPreview)
        intD = intD + 1
        mnuMain.Insert(intD, New ToolStripSeparator)
        intD = intD + 1
        mnuMain.Insert(intD, mnuDelete)
        intD = intD + 1
        mnuDelete.Enabled = MPermission.DeletePermission

        Return mnuMain
    End Function
    Private Sub mnuNew_Click _
       (ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles mnuNew.Click
        ' The parent of the new type depends on the click: the root gives 0, a group gives its own
        ' ID, and a type gives its ParentID so the new type becomes a sibling.
        If mvarClickedDataRow Is Nothing Then
            AddNewItem(0, 0, My.Resources.con_mnu_TaxTypeNew)
        ElseIf mvarClickedDataRow("GroupFlag") IsNot DBNull.Value AndAlso mvarClickedDataRow("GroupFlag") = 1 Then
            AddNewItem(mvarClickedDataRow("ID"), 0, My.Resources.con_mnu_TaxTypeNew)
        Else
            AddNewItem(mvarClickedDataRow("ParentID"), 0, My.Resources.con_mnu_TaxTypeNew)
        End If
    End Sub
    Private Sub mnuDelete_Click _
       (ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles mnuDelete.Click
        ' Deletes the object behind the last clicked node, passing True for the query flag.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub
    Private Sub mnuFind_Click _
       (ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles mnuFind.Click
        Using myForm As New BCFind()
        Dim myFrmContainer As Object

        With myForm

            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If Not .PressOk Then
                Exit Sub
            End If

            ' The search text is wrapped as the second quoted argument with single quotes doubled,
            ' and a missing FindString becomes empty; for example O'Neil gives '','O''Neil'.
            Dim params As String = String.Format("'','{0}'", If(.FindString, "").Replace("'", "''"))
            Dim fd As BOResult = _
              MyBase.GetBCObjectList(params)
            With fd
                ' On a failed search the tree is left unchanged and the error is shown.
                If (.ErrCode <> 0) Then
                    BCMainUI.MessageError(.ErrDescription)
                    Exit Sub
                End If
            End With

            myFrmContainer = sender
            ' When the click did not come from a side view, sender is used as a menu item and the
            ' tree container is reached through its owner's source control, all by late binding.
            If (TypeOf sender Is BCSideView) = False Then _
              myFrmContainer = sender.Owner.Sourcecontrol.parent

            myFrmContainer.RefreshNode(Nothing, fd.Ds.Tables(0), .FindString)
        End With
        End Using
    End Sub
    Private Sub mnuSettings_Click _
       (ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles mnuSettings.Click
        ShowFormSettingsOnDesktop()
    End Sub
    Private Sub mnuNewGroup_Click _
     (ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles mnuNewGroup.Click
        ' Clicking the root or a row without ParentID creates a top-level group; otherwise the new
        ' group is placed beside the clicked row under the same parent, unlike the subgroup item,
        ' which nests inside it.
        If mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow("ParentID") Is DBNull.Value Then
            AddNewItem(0, 1, My.Resources.con_mnu_GroupNew)
        Else
            AddNewItem(mvarClickedDataRow("ParentID"), 1, My.Resources.con_mnu_GroupNew)
        End If

    End Sub
    Private Sub mnuNewSubGroup_Click _
     (ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles mnuNewSubGroup.Click
        ' Uses the clicked group's own ID as parent, so the new group is nested one level down.
        AddNewItem(mvarClickedDataRow("ID"), 1, My.Resources.con_mnu_GroupNew)
    End Sub
    ''' <summary>
    ''' A fresh instance is built with a fixed OID and an OIDR formed from this OID plus
    ''' "Calculate"; its OType makes GetIconKey pick the Calculate icon.
    ''' </summary>
    Public Sub ShowFormCalculateOnDesktop()
        Dim frm As New frmCalculateRent
        Dim calculateUIO As New RenterTaxTypesUIO
        With calculateUIO
            .OID = "O1200200"
            .OIDR = Me.OID & "Calculate"
        End With
        calculateUIO.OType = "Calculate"
        calculateUIO.Preview = My.Resources.con_mnu_TaxCalculate
        frm.BCObjectUIO = calculateUIO
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, _
                New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub
    ''' <summary>
    ''' Same pattern as the calculate form, with the suffix and OType "Settings".
    ''' </summary>
    Public Sub ShowFormSettingsOnDesktop()
        Dim frm As New frmSettings
        Dim settingsUIO As New RenterTaxTypesUIO
        With settingsUIO
            .OID = "O1200200"
            .OIDR = Me.OID & "Settings"
        End With
        settingsUIO.OType = "Settings"
        settingsUIO.Preview = My.Resources.con_mnu_Settings
        frm.BCObjectUIO = settingsUIO
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, _
                New BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub
    ''' <summary>
    ''' GetBCObject with an empty OIDR falls back to this instance's OID; the returned row is then
    ''' stamped with GroupFlag and ParentID before the view is bound to it.
    ''' </summary>
    Private Sub AddNewItem _
      (ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String)
        With Me
            Dim V As BCBaseUC = getTaxView(GroupFlag)

            Dim BC As RenterTaxTypesUIO = _
             .GetBCObject(String.Empty)
            With BC.Row
                .Item("GroupFlag") = GroupFlag
                .Item("ParentID") = ParentId
            End With
            BC.Preview = Preview
            V.BCObjectUIO = BC

            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, _
              New BCMainUI.BCDeskTopEventArgs With {.Form = V})
        End With
    End Sub
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        Dim Sources As New Collection
        Dim S As New DalriVan.BCSource

        ' With the flag set, only the base record is read and the tariff source is left out.
        If boolWithoutDependedSources Then Return MyBase.Read()

        ' Tariffs are loaded as a child table of RenterTaxTypes, each tariff's RenterTaxID
        ' matching a tax type's ID.
        With S
            .Table = "RenterTaxTariffs"
            .StProcedure = "GetTaxTariffs OIDR"
            .ParentTable = "RenterTaxTypes"
            .PrimaryKey = "ID"
            .ForeignKey = "RenterTaxID"
        End With
        Sources.Add(S)


        Dim fd As BOResult

        ' The base Read receives the collection of dependent sources and returns its BOResult
        ' unchanged to the caller.
        fd = MyBase.Read(Sources)

        With fd
            If .ErrCode <> 0 Then
                Return fd
            End If
        End With

        Return fd
    End Function
    ''' <summary>
    ''' Returns Nothing when GetBCObject finds no record, so callers must allow for an empty result.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim BC As BCObjectUIO = GetBCObject(OIDR)
        If BC Is Nothing Then Return Nothing
        ' A DBNull GroupFlag is treated as 0 and so opens a tax type view.
        Dim view As BCViews.BCBaseUC = getTaxView(If(BC.Row("GroupFlag") Is DBNull.Value, 0, BC.Row("GroupFlag")))

        view.BCObjectUIO = BC
        Return view
    End Function
    Public Overrides Function GetBCObject _
      (ByVal OIDR As String, ByVal OType As String, _
      ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BC As New RenterTaxTypesUIO

        With BC
            .OID = MyBase.OID
            ' An empty OIDR makes the new instance use this object's own OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With

        BC.Read(boolWithoutDependedSources)

        With BC
            ' An OIDR longer than eight characters whose read produced no Fields yields Nothing,
            ' which PrepareBCObjectForDesktop passes on.
            If .OIDR.Length > 8 AndAlso BC.Fields Is Nothing Then
                Return Nothing
            End If
            ' A null ID means no stored record was read, so GroupFlag defaults to 0 and the object
            ' starts as a tax type.
            If BC.Fields.IsNull("ID") Then
                BC.Fields("GroupFlag") = 0
            End If
        End With

        Return BC

    End Function
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons

        ' Group rows take the base icon; any other row, or a null row, gets an icon chosen by
        ' OType.
        If Not Row Is Nothing AndAlso Row("GroupFlag") IsNot DBNull.Value AndAlso Row("GroupFlag") = 1 Then
            Return MyBase.GetIconKey()
        End If
        Dim k As New DalriVan.BCIcons
        With k
            .EIcon = ""
            If OType = "Calculate" Then
                .Icon = "Calculate"
            Else
                .Icon = "O1200200"

            End If
        End With
        Return k

    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons

        ' Applies the row-based rule to this object's own current Fields.
        Return GetIconKey(Fields)

    End Function

    Public Overrides Function DeleteBCObject( _
    ByVal Row As System.Data.DataRow, _
    Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult

        ' The base delete runs only when IsDelete allows it; otherwise an ErrCode of 16 is
        ' returned and nothing is deleted.
        If BCSecurity.IsDelete("CRenterTaxes", "") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        End If

        Dim fd As New BOResult
        fd.ErrCode = 16
        Return fd
    End Function

End Class
