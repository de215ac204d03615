''' <summary>
''' Supplies the tree view with everything it needs for renter object address nodes: the parameter
''' string for asynchronous list loading, the context menu of a clicked node, the actions behind
''' that menu, icons, and the loading and deleting of single objects. GetMenu stores the clicked
''' node and its row in fields that every menu click handler later reads, so GetMenu must run before
''' any of those handlers. Nodes with an OIDR of up to 8 characters are treated as address level and
''' longer ones as objects, and this split drives the menu, new-item defaults and icons. GetBCObject
''' builds and reads a fresh instance, PrepareBCObjectForDesktop wraps it in a form, and Read loads
''' two dependent child tables whose definitions are built once and cached.
''' </summary>
Public Class RenterObjectAddressUIO : Inherits BCSystem2007.BCObjectUIO : Implements DalriVan.IAsyncGetObjectListParameters
    ''' <summary>
    ''' Set on each GetMenu call and read later by the click handlers, so they always act on the
    ''' most recently right-clicked node.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode
    Private Const conRegionID As String = "RegionID"
    Private Const conMunicipalityID As String = "MunicipalityID"
    Private Const conStreetID As String = "StreetID"
    Private Const conEldershipID As String = "EldershipID"
    ''' <summary>
    ''' Checks the columns in a fixed order (MunicipalityID, RegionID, StreetID, Settings), and the
    ''' first match wins. For example, a row with MunicipalityID 12 gives "'','','12','M'". With no
    ''' row or no matching column, Params passes through unchanged.
    ''' </summary>
    Public Overridable Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim objInfo As New DalriVan.BCParameters()

        If Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains(conMunicipalityID) Then
            objInfo.Params = String.Format("'','','{0}','M'", EscapeLiteral(DataRow.Item(conMunicipalityID).ToString))
        ElseIf Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains(conRegionID) Then
            objInfo.Params = String.Format("'','','{0}','S'", EscapeLiteral(DataRow.Item(conRegionID).ToString))
        ElseIf Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains(conStreetID) Then
            objInfo.Params = String.Format("'','','{0}','A'", EscapeLiteral(DataRow.Item(conStreetID).ToString))
        ElseIf Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains("Settings") Then
            ' The caller's Params goes in unchanged as the first quoted field, and the row's
            ' escaped Settings value becomes the third field.
            objInfo.Params = String.Format("'{0}','','{1}'", Params, EscapeLiteral(DataRow.Item("Settings").ToString()))
        Else
            objInfo.Params = Params
        End If

        Return objInfo
    End Function
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private WithEvents mnuCalculate As ToolStripMenuItem
    ''' <summary>
    ''' Set once in CreateMenuItems. It is true when the jurisdiction query returns ErrCode 0, and
    ''' in that case the tax calculation item is left out of address menus.
    ''' </summary>
    Private boolRuatis As Boolean = False
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToDeskTop.Click
        Dim frmMain As frmRenterObjectAddress = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))

        Dim objArgs As New BCSystem2007.BCMainUI.BCDeskTopEventArgs
        objArgs.Form = frmMain
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, objArgs)
    End Sub
    ''' <summary>
    ''' Cache of dependent source definitions, filled on the first full Read and reused after that.
    ''' </summary>
    Dim colDependedSources As Collection
    Private Sub CreateMenuItems()
        ' The items are built only once per instance, and a non-null mnuToDeskTop marks that this
        ' has already happened.
        If Not mnuToDeskTop Is Nothing Then Exit Sub
        boolRuatis = BCMainUI.Properties(BCSystem2007.BCMainUI.enumProperties.BCOBjectJurisdiction, "O1205000").ErrCode = 0
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew = New ToolStripMenuItem(My.Resources.con_mnu_BuildingNew)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuCalculate = New ToolStripMenuItem(My.Resources.con_mnu_TaxCalculate)
    End Sub
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim boolEnabled As Boolean
        Dim intCount As Integer
        Dim boolIsAddress As Boolean
        ' Permissions are fetched again on every menu build, so enabled states follow the current
        ' rights.
        Dim CheckPermission As BCSystem2007.BCSecurity.BCPermission = BCMainUI.BCSecurity.CheckPermission("CRenterRealEstate")
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        ' Late-bound access: the node passed in must expose a Row member.
        mvarClickedDataRow = CType(BCTreeViewNode, Object).Row
        ' A missing row, or an OIDR shorter than 9 characters, counts as an address node. An
        ' 8-character OIDR gives True, and a 12-character one gives False.
        boolIsAddress = Not (Not mvarClickedDataRow Is Nothing AndAlso mvarClickedDataRow("OIDR").ToString.Length >= 9)
        ' Items are inserted at an index that rises with each insert, so they appear in this order
        ' above whatever mnuMain already held.
        intCount = 0
        If boolIsAddress Then
            boolEnabled = False
        Else
            ' On object nodes, rows that carry an AddressAreaID column get only the desktop and
            ' find items, without New or Delete.
            boolEnabled = mvarClickedDataRow.Table.Columns.Contains("AddressAreaID")
        End If
        If boolIsAddress Then
            'Address
            mnuMain.Insert(intCount, mnuNew) : intCount = intCount + 1
            mnuMain.Insert(intCount, New ToolStripSeparator()) : intCount = intCount + 1
            mnuNew.Enabled = CheckPermission.InsertPermission
            mnuMain.Insert(intCount, mnuFind) : intCount = intCount + 1
            ' Calculation is offered only when the jurisdiction query returned a non-zero ErrCode.
            If Not boolRuatis Then
                mnuMain.Insert(intCount, New ToolStripSeparator()) : intCount = intCount + 1
                mnuMain.Insert(intCount, mnuCalculate) : intCount = intCount + 1
            End If
        Else
            mnuMain.Insert(intCount, mnuToDeskTop) : intCount = intCount + 1
            mnuMain.Insert(intCount, New ToolStripSeparator()) : intCount = intCount + 1
            mnuToDeskTop.Enabled = CheckPermission.SelectPermission
            If Not boolEnabled Then
                mnuMain.Insert(intCount, mnuNew)
                intCount = intCount + 1
                mnuMain.Insert(intCount, New ToolStripSeparator()) : intCount = intCount + 1
                mnuNew.Enabled = CheckPermission.InsertPermission
            End If
            mnuMain.Insert(intCount, mnuFind) : intCount = intCount + 1
            If Not boolEnabled Then
                mnuMain.Insert(intCount, New ToolStripSeparator()) : intCount = intCount + 1
                mnuMain.Insert(intCount, mnuDelete) : intCount = intCount + 1
                mnuDelete.Enabled = CheckPermission.DeletePermission
            End If
        End If
        Return mnuMain
    End Function
    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNew.Click
        AddNewItem(My.Resources.con_mnu_BuildingNew)
    End Sub
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub
    Private Sub mnuCalculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCalculate.Click
        Dim frmMain As RenterTaxTypesUIO = BCMainUI.GetObjectUIOtemp("O1200200", False)
        frmMain.ShowFormCalculateOnDesktop()
    End Sub
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFind.Click
        ' The Find dialog is disposed through Using even when an early Exit Sub leaves the block.
        Using frmMain As New BCViews.BCFind()
        Dim objSender As Object
        Dim objResult As DalriVan.BOResult

        With frmMain
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()

            ' Cancelling the dialog leaves the tree untouched.
            If Not .PressOk Then Exit Sub
            objResult = FindClient(.FindString)
            With objResult
                If .ErrCode <> 0 Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
            End With
            objSender = sender
            ' When the click comes from a menu item rather than a side view, the chain is walked
            ' late-bound through Owner.Sourcecontrol.parent to reach the control that has
            ' RefreshNode.
            If Not TypeOf sender Is BCViews.BCSideView Then
                objSender = sender.Owner.Sourcecontrol.parent
            End If
            ' The node is refreshed with the first table of the search result and the search text.
            objSender.RefreshNode(Nothing, objResult.Ds.Tables(0), .FindString)
        End With
        End Using
    End Sub
    Private Function FindClient(ByVal strFind As String) As DalriVan.BOResult
        Dim strParams As String
        ' The search text is placed in the second quoted field. For example, O'Brien becomes
        ' "'','O''Brien'".
        strParams = String.Format("'','{0}'", EscapeLiteral(strFind))
        Return GetBCObjectList(strParams)
    End Function
    Private Shared Function EscapeLiteral(ByVal strValue As String) As String
        ' Nothing becomes an empty string, and otherwise each single quote is doubled so the value
        ' stays inside its SQL-style quotes.
        If strValue Is Nothing Then Return ""
        Return strValue.Replace("'", "''")
    End Function
    Public Overrides Function FindObject(ByVal strFind As String) As DalriVan.BOResult
        Return FindClient(strFind)
    End Function
    Private Sub AddNewItem(ByVal Preview As String)
        ' An empty OIDR makes GetBCObject fall back to this instance's OID for the new form's
        ' object.
        Dim frmMain As frmRenterObjectAddress = PrepareBCObjectForDesktop("")

        If Not mvarClickedDataRow Is Nothing Then
            ' On an object node, that object is loaded so its StreetId, RegionName and FirmId can
            ' prefill the new one. On an address node, only the row's street is copied, and only
            ' if that column exists.
            If mvarClickedDataRow("OIDR").ToString.Length > 8 Then
                'Κατάλογος
                Dim objRenterObjectAddress As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(mvarClickedDataRow("OIDR"), False)

                With frmMain.BCObjectUIO.Fields
                    .Item(conStreetID) = objRenterObjectAddress.Fields("StreetId")
                    .Item("RegionName") = objRenterObjectAddress.Fields("RegionName")
                    .Item("FirmId") = objRenterObjectAddress.Fields("FirmId")
                End With
            Else
                If mvarClickedDataRow.Table.Columns.Contains(conStreetID) Then
                    frmMain.BCObjectUIO.Fields.Item(conStreetID) = mvarClickedDataRow("StreetId")
                End If
            End If
        End If
        ' The clicked menu text becomes the form's Preview value.
        frmMain.BCObjectUIO.Preview = Preview
        Dim objArgs As New BCSystem2007.BCMainUI.BCDeskTopEventArgs
        objArgs.Form = frmMain
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, objArgs)
    End Sub
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim frmMain As New frmRenterObjectAddress
        frmMain.BCObjectUIO = GetBCObject(OIDR)
        ' If no object comes back, the caller gets Nothing instead of a form.
        If frmMain.BCObjectUIO Is Nothing Then Return Nothing
        Return frmMain
    End Function
    Public Overloads Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult

        ' Skips the dependent tables entirely and does not touch the cache.
        If boolWithoutDependedSources Then Return MyBase.Read(True)

        'Μόνο μία  φορά
        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
        Return MyBase.Read(colDependedSources)
    End Function
    Private Function PrepareDependedSources() As Collection
        Dim objColDependedSources As New Collection
        ' Because this Dim has no New and fields are set directly, BCSource must be a structure.
        ' Each Add therefore stores a copy, so reusing the variable for the second source leaves
        ' the first one intact.
        Dim objBCSource As DalriVan.BCSource
        'Οριστικό Αντικείμενο
        objBCSource.Table = "RenterAddressTaxes"
        ' Child rows come from this stored procedure and are linked to the parent's ID through
        ' ForeignKey.
        objBCSource.StProcedure = "GetRenterAddressTaxes OIDR"
        objBCSource.ParentTable = "RenterObjectAddress"
        objBCSource.PrimaryKey = "ID"
        objBCSource.ForeignKey = "RenterAddressID"
        objColDependedSources.Add(objBCSource)
        'Οριστικό Αντικείμενο
        objBCSource.Table = "RenterObjectAddressAreas"
        objBCSource.StProcedure = "GetRenterAddressAreas OIDR"
        objBCSource.ParentTable = "RenterObjectAddress"
        objBCSource.PrimaryKey = "ID"
        objBCSource.ForeignKey = "RenterObjectAddressID"
        objColDependedSources.Add(objBCSource)
        Return objColDependedSources
    End Function
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        ' Rows with an OIDR of exactly 8 characters that carry a region, municipality or eldership
        ' column use the base icon for an empty key. Every other row, including Nothing, gets the
        ' fixed O1200400 icon.
        If Not Row Is Nothing AndAlso Row("OIDR").ToString.Length = 8 Then
            If Row.Table.Columns.Contains(conRegionID) OrElse _
                Row.Table.Columns.Contains(conMunicipalityID) OrElse _
                Row.Table.Columns.Contains(conEldershipID) Then
                Return MyBase.GetIconKey("")
            End If
        End If
        Dim objIcons As DalriVan.BCIcons
        objIcons.EIcon = ""
        objIcons.Icon = "O1200400"
        Return objIcons
    End Function
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        ' The new instance takes this instance's OID, and an empty OIDR falls back to that OID.
        Dim TaxObjectAddressUIO As New RenterObjectAddressUIO

        With TaxObjectAddressUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With

        ' Read is given the caller's flag, so dependent tables load unless it is True.
        TaxObjectAddressUIO.Read(boolWithoutDependedSources)

        'O φάκελος υπάρχει αλλά οι ρυθμίσεις του έχουν διαγραφεί
        If TaxObjectAddressUIO.OIDR.Length > 8 AndAlso TaxObjectAddressUIO.Fields Is Nothing Then
            Return Nothing
        Else
            Return TaxObjectAddressUIO
        End If

    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' The object's own Fields row is passed through the same rules that decide icons for tree
        ' rows.
        Return GetIconKey(Fields)
    End Function
    Public Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        ' Without delete rights, the base delete is never called, and a result with ErrCode 16 and
        ' no description is returned.
        If BCSecurity.IsDelete("CRenterRealEstate", "") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        End If

        Dim objBOResult As New DalriVan.BOResult
        objBOResult.ErrCode = 16
        Return objBOResult

    End Function
    End Class
