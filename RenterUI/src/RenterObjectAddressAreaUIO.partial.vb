' Supplies the tree-view behaviour for rental address-area nodes: it builds list-query parameters
' from a clicked row, fills the node's context menu, and runs the desktop, new, change-address and
' delete actions. GetMenu stores the clicked node and row in fields that the click handlers later
' read, so a menu must be built before any handler fires. Reading an object also loads four
' dependent tables, whose source definitions are built once per instance and reused. Moving areas
' to another address goes through a selection dialog that yields a target ID; each area is then
' reloaded, given that ID and saved.
Option Strict Off
Imports DalriVan
Public Class RenterObjectAddressAreaUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements IAsyncGetObjectListParameters

    ''' <summary>
    ''' Set by GetMenu on every menu open; the click handlers use it as the row that was
    ''' right-clicked.
    ''' </summary>
    Dim mvarClickedDataRow As DataRow
    Dim mvarClickedBCNode As BCViews.BCTreeNode

    Const conRegionID As String = "RegionID"
    Const conStreetID As String = "StreetID"
    Const conMunicipalityID As String = "MunicipalityID"
    ''' <summary>
    ''' Rewrites Params through GetBCObjectListParemeters before delegating, so synchronous and
    ''' asynchronous list loads send the same parameter string.
    ''' </summary>
    Public Overloads Overrides Function GetBCObjectList(ByVal Params As String _
                    , Optional ByVal DataRow As DataRow = Nothing) As BOResult

        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params, DataRow)

    End Function

#Region "IAsyncGetObjectListParameters Members"

    ''' <summary>
    ''' Column checks run in order, so a row with both MunicipalityID and RegionID uses the
    ''' municipality branch. Example: MunicipalityID 15 gives "'','','15','M'"; a Settings row with
    ''' Params X and Settings 7 gives "'X','','7'". A null row, or one with none of these columns,
    ''' passes Params through unchanged.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String _
            , Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim con As New DalriVan.BCParameters


        If Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains(conMunicipalityID) Then
            con.Params = String.Format("'','','{0}','M'", DataRow.Item(conMunicipalityID).ToString)
        ElseIf Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains(conRegionID) Then
            con.Params = String.Format("'','','{0}','S'", DataRow.Item(conRegionID).ToString)
        ElseIf Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains(conStreetID) Then
            con.Params = String.Format("'','','{0}','A'", DataRow.Item(conStreetID).ToString)
        ElseIf Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains("Settings") Then
            con.Params = String.Format("'{0}','','{1}'", Params, DataRow.Item("Settings").ToString)
        Else
            con.Params = Params
        End If

        Return con
    End Function
#End Region

#Region "Create Menu"
    ''' <summary>
    ''' Created once by CreateMenuItems and reused on each menu open; WithEvents lets the Handles
    ''' clauses below receive their clicks.
    ''' </summary>
    Private WithEvents mnuToDeskTop, mnuNew, mnuChangeAddress, mnuDelete As Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Set once in CreateMenuItems; decides which object GetTargetAddress offers for selection.
    ''' </summary>
    Private IsRuatisExists As Boolean = False

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuToDeskTop.Click
        ' Loads the clicked row's object by its OIDR into a new form and asks the main UI to place
        ' it on the desktop.
        Dim Frm As frmRenterObjectAddressArea = CType(Me.PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR")), frmRenterObjectAddressArea)
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Frm})
    End Sub

    Private Sub CreateMenuItems()
        ' Items are built only once per instance, so the property lookup below also runs only
        ' once.
        If Not mnuToDeskTop Is Nothing Then Exit Sub
        mnuToDeskTop = New Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuToDeskTop)

        mnuNew = New Windows.Forms.ToolStripMenuItem(My.Resources.con_mnu_AddressAreaNew)
        mnuChangeAddress = New Windows.Forms.ToolStripMenuItem(My.Resources.con_mnu_ChangeAddress)

        mnuDelete = New Windows.Forms.ToolStripMenuItem(My.Resources.con_mnuDelete)
        ' An ErrCode of 0 from the lookup of "O1205000" counts as present.
        Me.IsRuatisExists = Me.BCMainUI.Properties(BCSystem2007.BCMainUI.enumProperties.PropertyTabPages, "O1205000").ErrCode = 0
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object _
, ByVal mnuMain As Windows.Forms.ToolStripItemCollection) As Windows.Forms.ToolStripItemCollection

        Dim insI As Integer

        ' One permission set decides the enabled state of each inserted item.
        Dim BCPerId As BCSystem2007.BCSecurity.BCPermission = _
            Me.BCMainUI.BCSecurity.GetPermission("CRenterRealEstate", "")

        Me.CreateMenuItems()

        mvarClickedBCNode = CType(BCTreeViewNode, BCViews.BCTreeNode)
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim boolVisible As Boolean
        ' When there is no row or its OIDR has fewer than 9 characters, nothing is added. For
        ' example, an 8-character OIDR leaves mnuMain as it came, while a 10-character one gets
        ' all items.
        boolVisible = (mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow("OIDR").ToString.Length < 9)
        insI = 0
        If boolVisible Then
        Else

            ' insI keeps the new entries at the top, ahead of the items already in mnuMain, in the
            ' order desktop, separator, new, separator, change address, separator, delete.
            mnuMain.Insert(insI, Me.mnuToDeskTop)
            insI += 1

            Me.mnuToDeskTop.Enabled = BCPerId.SelectPermission

            mnuMain.Insert(insI, New Windows.Forms.ToolStripSeparator)
            insI += 1

            mnuMain.Insert(insI, mnuNew)
            insI += 1
            Me.mnuNew.Enabled = BCPerId.InsertPermission

            mnuMain.Insert(insI, New Windows.Forms.ToolStripSeparator)
            insI += 1

            mnuMain.Insert(insI, mnuChangeAddress)
            insI += 1
            Me.mnuChangeAddress.Enabled = BCPerId.UpdatePermission


            mnuMain.Insert(insI, New Windows.Forms.ToolStripSeparator)
            insI += 1
            mnuMain.Insert(insI, mnuDelete)
            insI += 1
            mnuDelete.Enabled = BCPerId.DeletePermission


        End If
        Return mnuMain
    End Function

#End Region

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Me.AddNewItem(My.Resources.con_mnu_AddressAreaNew)
    End Sub

    Private Sub AddNewItem(ByVal Preview As String)
        ' Loads the object whose OIDR is "O1200600" followed by the clicked row's
        ' RenterAddressAreaID; if it has no rows, no form is opened.
        Dim bcO As BCSystem2007.BCObjectUIO = _
            Me.GetBCObject("O1200600" & mvarClickedDataRow("RenterAddressAreaID"), True)
        If bcO.Ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ' An empty OIDR makes GetBCObject fall back to Me.OID. The three address fields are then
        ' copied so the new area starts under the same address as the clicked one.
        Dim Frm As frmRenterObjectAddressArea = CType(Me.PrepareBCObjectForDesktop(""), frmRenterObjectAddressArea)
        With Frm.BCObjectUIO.Fields
            .Item("RenterObjectAddressID") = bcO.Fields("RenterObjectAddressID")
            .Item("AddressName") = bcO.Fields("AddressName")
            .Item("AddressOIDR") = bcO.Fields("AddressOIDR")
        End With

        Frm.BCObjectUIO.Preview = Preview

        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Frm})
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim ret As BOResult
        ret = Me.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Private Sub mnuChangeAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeAddress.Click
        Dim boolReturn As Boolean
        ' On success the node is removed from its parent, because the area now belongs under a
        ' different address.
        boolReturn = ChangeAreaAddress(mvarClickedDataRow("OIDR"))
        If boolReturn Then
            mvarClickedBCNode.Parent.Nodes.Remove(mvarClickedBCNode)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the dialog yields 0; otherwise returns the result of saving the single
    ''' area.
    ''' </summary>
    Public Function ChangeAreaAddress(ByVal OIDR As String) As Boolean
        Dim intTargetAddressID As Integer
        intTargetAddressID = Me.GetTargetAddress()
        If intTargetAddressID = 0 Then
            Return False
        Else
            ChangeAreaAddress = ChangeAddressAreaSaveAreas(OIDR, intTargetAddressID)
        End If
        Return ChangeAreaAddress
    End Function

    ''' <summary>
    ''' One dialog serves all areas. The loop stops at the first failed save, and areas saved before
    ''' it keep the new address. An empty array returns True once a non-zero target is chosen.
    ''' </summary>
    Public Function ChangeAreasAddress(ByVal arrOIDR() As String) As Boolean
        Dim intTargetAddressID As Integer
        intTargetAddressID = Me.GetTargetAddress()
        If intTargetAddressID = 0 Then
            Return False
        Else
            Dim strR As String
            For Each strR In arrOIDR
                If Not ChangeAddressAreaSaveAreas(strR, intTargetAddressID) Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reloads the area by OIDR, replaces its RenterObjectAddressID and saves it. A missing object
    ''' or row returns False without a message, while a failed save shows its error description.
    ''' </summary>
    Private Function ChangeAddressAreaSaveAreas(ByVal OIDR As String, ByVal TargetAdressID As Integer) As Boolean
        Dim bcO As BCSystem2007.BCObjectUIO = _
             Me.BCMainUI.GetObjectUIOtemp(OIDR, True)
        If bcO Is Nothing OrElse bcO.Row Is Nothing Then
            Return False
        End If

        bcO.Row.Item("RenterObjectAddressID") = TargetAdressID

        Dim boR As BOResult = bcO.Save(Nothing)
        If boR.ErrCode <> BOResult.enumErrorCode.errOK Then
            Me.BCMainUI.MessageError(boR.ErrDescription)
            Return False
        End If
        Return True
    End Function

    ''Виртуельд, защото в няколко групи е застъпено на различно място
    Public Overridable Function GetTargetAddress() As Integer
        ' The dialog lists "O1200400", or "O1205400" when IsRuatisExists is set. The node-click
        ' handler cancels clicks on rows whose OIDR does not start with "O1200400". Cancelling the
        ' dialog, or confirming with nothing selected, returns 0, which callers treat as no
        ' target.
        Using frmView As New BCViews.BCSelect()
            Dim propOname As String
            propOname = "O1200400"

            If IsRuatisExists Then
                propOname = "O1205400"
            End If
            frmView.BCObjectUIO = BCMainUI.GetObjectUIOtemp(propOname, True)
            frmView.Adjusting = 0
            frmView.boolAllowNull = False

            AddHandler frmView.BCTreeViewNodeClick, AddressOf BCSelect_BCTreeViewNodeClick
            If frmView.ShowDialog = DialogResult.OK Then

                If frmView.SelectedItem Is Nothing Then
                    Return 0
                Else
                    ' The ID is whatever follows the first eight characters of OIDR. For example,
                    ' "O120040037" gives "37", which becomes 37.
                    Return frmView.SelectedItem("OIDR").ToString.Substring(8).ToInteger()
                End If
            Else
                Return 0
            End If
        End Using
    End Function

    Protected Friend Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Also cancels when the clicked node has no row.
        e.Cancel = (e.Row Is Nothing OrElse Not e.Row("OIDR").ToString.StartsWith("O1200400"))
    End Sub

    ''' <summary>
    ''' Returns Nothing when GetBCObject returns Nothing, which happens only for an OIDR longer than
    ''' 8 characters whose read left Fields empty.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim Frm As New frmRenterObjectAddressArea
        Frm.BCObjectUIO = Me.GetBCObject(OIDR)
        If Frm.BCObjectUIO Is Nothing Then Return Nothing
        Return Frm
    End Function


    ''' <summary>
    ''' Passing True reads without the dependent tables. Otherwise the source collection is built on
    ''' the first call and reused by later reads of this instance.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult

        If boolWithoutDependedSources Then Return MyBase.Read(False)

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        Dim boR As BOResult = MyBase.Read(colDependedSources)
        If boR.ErrCode <> BOResult.enumErrorCode.errOK Then Return boR

        Return boR
    End Function

    Private colDependedSources As Collection
    ''' <summary>
    ''' Each source names a table, the stored procedure that fills it by OIDR, its parent table and
    ''' the key pair linking them, and asks for no constraint. RenterAreaRegisteredPersons hangs off
    ''' RenterAreaClients rather than off the area table, and RenterAreaTaxesGroups links through
    ''' RenterObjectAddressAreaID rather than RenterAddressAreaID.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection

        Dim col As New Collection
        Dim oSourse As New DalriVan.BCSource
        oSourse.Table = "RenterAreaTaxes"
        oSourse.StProcedure = "GetRenterAreaTaxes OIDR"
        oSourse.ParentTable = "RenterObjectAddressAreas"
        oSourse.PrimaryKey = "ID"
        oSourse.ForeignKey = "RenterAddressAreaID"
        oSourse.NotCreateConstraint = True
        col.Add(oSourse, oSourse.Table)

        oSourse.Table = "RenterAreaClients"
        oSourse.StProcedure = "GetRenterAreaClients OIDR"
        oSourse.ParentTable = "RenterObjectAddressAreas"
        oSourse.PrimaryKey = "ID"
        oSourse.ForeignKey = "RenterAddressAreaID"
        oSourse.NotCreateConstraint = True
        col.Add(oSourse, oSourse.Table)

        oSourse.Table = "RenterAreaTaxesGroups"
        oSourse.StProcedure = "GetRenterAreaTaxesGroups OIDR"
        oSourse.ParentTable = "RenterObjectAddressAreas"
        oSourse.PrimaryKey = "ID"
        oSourse.ForeignKey = "RenterObjectAddressAreaID"
        oSourse.NotCreateConstraint = True
        col.Add(oSourse, oSourse.Table)

        oSourse.Table = "RenterAreaRegisteredPersons"
        oSourse.StProcedure = "GetRenterAreaRegisteredPersons OIDR"
        oSourse.ParentTable = "RenterAreaClients"
        oSourse.PrimaryKey = "ID"
        oSourse.ForeignKey = "RenterAreaClientID"
        oSourse.NotCreateConstraint = True
        col.Add(oSourse, oSourse.Table)

        Return col
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim icon As DalriVan.BCIcons
        ' An 8-character OIDR gets the base icon for an empty key; a null row or any other OIDR
        ' length gets the fixed "O1200400" icon with an empty EIcon.
        If Not Row Is Nothing AndAlso Row("OIDR").ToString.Length = 8 Then
            Return MyBase.GetIconKey(String.Empty)
        End If
        icon = New DalriVan.BCIcons()
        icon.EIcon = ""
        icon.Icon = "O1200400"
        Return icon
    End Function

    Public Overloads Overrides Function GetBCObject(ByVal OIDR As String _
                    , ByVal OType As String _
                    , ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        ' The new instance shares this object's OID; an empty OIDR falls back to that OID.
        Dim bobject As New RenterObjectAddressAreaUIO
        With bobject
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        bobject.Read(boolWithoutDependedSources)
        ' An OIDR of 8 characters or fewer is returned even when the read filled no Fields.
        If bobject.OIDR.Length > 8 AndAlso bobject.Fields Is Nothing Then Return Nothing

        Return bobject
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return Me.GetIconKey(Me.Row)
    End Function

    Public Overloads Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As BOResult
        ' Without delete rights on "CRenterRealEstate", returns errSF without calling the base
        ' delete.
        If Not Me.BCSecurity.IsDelete("CRenterRealEstate", "") Then
            Dim bo As New BOResult
            bo.ErrCode = BOResult.enumErrorCode.errSF
            Return bo
        End If

        Return MyBase.DeleteBCObject(Row, boolQuery)
    End Function


    ''' <summary>
    ''' Calls the base overload with two empty strings and True.
    ''' </summary>
    Public Overloads Overrides Function DeleteBCObject(ByVal OIDR As String) As BOResult
        Return MyBase.DeleteBCObject(OIDR, String.Empty, String.Empty, True)
    End Function

End Class
