' Drives the goods-and-groups tree. It builds the parameter strings for list and search queries,
' fills the tree's context menu, and opens good or group editors on the desktop. GetMenu stores
' the right-clicked row, node and parent node in fields, and every menu handler reads those
' fields, so GetMenu must run before any of them. The filter string ParPreview is shared by list
' loading, Find, FindObject and Preview. The Preview dialog can replace it for this instance.
' GetBCObject fills defaults for new records, and GroupFlag decides whether a record opens in
' GoodGroupView or GoodView.
Imports System.Windows.Forms
Imports BCCommonUI.My.Resources
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports System.Collections.Generic
Imports System.Linq


Public Class GoodUIO : Inherits BCObjectUIO : Implements IAsyncGetObjectListParameters

#Region "Declarations"
    ''' <summary>
    ''' Filter values for list and search queries, read from settings when each instance is created,
    ''' with a seven-value default. GetParameters and FindGoods index values 0 to 6 directly, so a
    ''' stored string with fewer than seven comma-separated values makes them throw.
    ''' </summary>
    Dim ParPreview As String = BCSystem.BCSettings.GetBCSettings("O0000200", "Preview", "1,0,1,'',0,1,0")
    Const cobDelimeter As String = ","
#End Region
    
#Region "Contract implementation"
    ''' <summary>
    ''' Splits on commas with no trimming or unquoting, so the default yields seven elements and the
    ''' fourth is ''.
    ''' </summary>
    Public Shared Function ParametrsToArray(ByVal ParPreview As String) As String()
        Dim blnWithRest As String
        Dim arParams As String()
        '
        arParams = Split(ParPreview, ",")
        Return arParams
    End Function

    ''' <summary>
    ''' Rebuilds the filter as the trailing part of a query's parameter list. The fourth value is
    ''' put through RemoveString("'") and wrapped in single quotes again, and the others pass as
    ''' they are. An eighth value is appended only when there are exactly eight, so a ninth or later
    ''' value drops the eighth as well.
    ''' </summary>
    Public Shared Function GetParameters(ByVal ParPreview As String) As String
        Dim blnWithRest As String
        Dim arParams As String()
        '
        arParams = Split(ParPreview, ",")
        blnWithRest = String.Empty
        If arParams.Length = 8 Then blnWithRest = String.Format(",{0}", arParams(7))
        Return String.Format("{0},{1},{2},'{3}',{4},{5},{6}{7}", arParams(0), arParams(1), arParams(2), arParams(3).RemoveString("'"), arParams(4), arParams(5), arParams(6), blnWithRest)
    End Function

    ''' <summary>
    ''' Builds the full list parameter string: the search text as the first quoted value with each
    ''' single quote doubled, an empty second value, then GetParameters(ParPreview). Example: O'Neil
    ''' starts the string as 'O''Neil','', followed by the filter. DataRow is not used.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal [Params] As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim strSearchString As String
        '
        strSearchString = Replace(Params, "'", "''")
        Return New BCParameters With {.Params = String.Format("'{0}','',{1}", strSearchString, GetParameters(ParPreview))}
    End Function

    ''' <summary>
    ''' Callers pass only the search text, and it is expanded here before reaching the base class.
    ''' FindGoods and mnuPreview_Click already hold a full string, so they call
    ''' MyBase.GetBCObjectList directly to avoid expanding it twice.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal [Params] As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        '
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters([Params], DataRow).Params, DataRow)
    End Function
#End Region
    ''' <summary>
    ''' Context-menu items, created once per instance by CreateMenuItems and reused on every GetMenu
    ''' call, so their Enabled state is reassigned each time.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewGood As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private WithEvents mnuPriceChange As ToolStripMenuItem
    Private WithEvents mnuCopy As ToolStripMenuItem
    Private WithEvents mnuGarantyUpdate As ToolStripMenuItem

#Region "Custom menu"
    ''' <summary>
    ''' Set by GetMenu from the right-clicked node. It is Nothing when the click was not on a data
    ''' row.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode
    ''' <summary>
    ''' Parent of the clicked node, reloaded after a copy so the new good appears beside the
    ''' original.
    ''' </summary>
    Private mvarClickedBCNodeParent As BCTreeNode
    Private ParamString As String

    Private Sub CreateMenuItems()
        ' All items are created together, so the existence of mnuToDeskTop means every one exists.
        If mnuToDeskTop IsNot Nothing Then Exit Sub

        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewGood = New ToolStripMenuItem(con_Good_mnuNew)
        mnuNewGroup = New ToolStripMenuItem(con_mnu_GroupNew)
        mnuNewSubGroup = New ToolStripMenuItem(con_mnu_SubGroupNew)
        mnuFind = New ToolStripMenuItem(con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(con_mnuDelete)
        mnuCopy = New ToolStripMenuItem(con_mnuCopy)
        mnuPriceChange = New ToolStripMenuItem(con_mnuPriceChange)
        mnuGarantyUpdate = New ToolStripMenuItem(con_mnuGarantyUpdate)
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        Dim blnEmptyRow, blnEdit, blnInsert, blnGroup As Boolean
        Dim intIndex As Integer

        Call CreateMenuItems()
        '
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedBCNodeParent = mvarClickedBCNode.Parent
        blnEmptyRow = mvarClickedDataRow Is Nothing
        ' Price change and guarantee update are gated by the select right on CGoodsPT, not by a
        ' CGoods right.
        blnEdit = BCSecurity.IsSelect("CGoodsPT", "")
        blnInsert = BCSecurity.IsInsert("CGoods", "")
        ' Items are inserted from index 0 upward, so they appear above whatever mnuMain already
        ' holds, in insertion order.
        intIndex = 0
        ' No data row: only New group, Find and Preview are offered, and a new group then goes to
        ' the root.
        If blnEmptyRow Then
            mnuMain.Insert(intIndex, mnuNewGroup)
            intIndex += 1
            mnuNewGroup.Enabled = blnInsert
            mnuMain.Insert(intIndex, New ToolStripSeparator())
            intIndex += 1
            mnuMain.Insert(intIndex, mnuFind)
            intIndex += 1
            mnuMain.Insert(intIndex, mnuPreview)
            intIndex += 1
        Else
            blnGroup = False
            ' True only when GroupFlag is present and equals 1; a null GroupFlag counts as a good.
            If Not (mvarClickedDataRow.IsNull("GroupFlag") OrElse Not mvarClickedDataRow("GroupFlag") = 1) Then blnGroup = True
            '
            mnuMain.Insert(intIndex, mnuToDeskTop)
            intIndex += 1
            mnuToDeskTop.Enabled = BCSecurity.IsSelect("CGoods", "")
            mnuMain.Insert(intIndex, New ToolStripSeparator())
            intIndex += 1
            mnuMain.Insert(intIndex, mnuNewGood)
            intIndex += 1
            mnuNewGood.Enabled = blnInsert
            ' Groups get sub-group, price change and guarantee update; goods get Copy instead.
            If blnGroup Then
                mnuMain.Insert(intIndex, mnuNewGroup)
                intIndex += 1
                mnuMain.Insert(intIndex, mnuNewSubGroup)
                intIndex += 1
                mnuNewGroup.Enabled = blnInsert
                mnuNewSubGroup.Enabled = blnInsert
                mnuMain.Insert(intIndex, New ToolStripSeparator())
                intIndex += 1
                mnuMain.Insert(intIndex, mnuPriceChange)
                intIndex += 1
                mnuPriceChange.Enabled = blnEdit
                mnuMain.Insert(intIndex, New ToolStripSeparator())
                intIndex += 1
                mnuMain.Insert(intIndex, mnuGarantyUpdate)
                intIndex += 1
                mnuGarantyUpdate.Enabled = blnEdit
            Else
                mnuMain.Insert(intIndex, New ToolStripSeparator())
                intIndex += 1
                mnuMain.Insert(intIndex, mnuCopy)
                intIndex += 1
            End If
            mnuMain.Insert(intIndex, New ToolStripSeparator())
            intIndex += 1
            mnuMain.Insert(intIndex, mnuFind)
            intIndex += 1
            mnuMain.Insert(intIndex, mnuPreview)
            intIndex += 1
            mnuMain.Insert(intIndex, New ToolStripSeparator())
            intIndex += 1
            ' Delete is enabled by the same CGoods delete right that DeleteBCObject checks again.
            mnuMain.Insert(intIndex, mnuDelete)
            intIndex += 1
            mnuDelete.Enabled = BCSecurity.IsDelete("CGoods", "")
        End If
        '
        Return mnuMain
    End Function

    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToDeskTop.Click
        Dim BCTreeView As Object
        '
        BCTreeView = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = BCTreeView})
    End Sub

    Private Sub mnuNewGood_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewGood.Click
        ' On a group, the new good goes inside it. On a good, it goes beside it under the same
        ' ParentID, or at the root (0) when the row has no ParentID column or value.
        If Not mvarClickedDataRow.IsNull("GroupFlag") AndAlso mvarClickedDataRow("GroupFlag") = 1 Then
            AddNewItem(mvarClickedDataRow("ID"), 0, My.Resources.con_GoodNew)
        Else
            Dim BCNodeParent As BCTreeNode = mvarClickedBCNode.Parent
            If (Not mvarClickedDataRow.Table.Columns.Contains("ParentID")) OrElse mvarClickedDataRow.IsNull("ParentID") Then
                AddNewItem(0, 0, My.Resources.con_GoodNew)
            Else
                AddNewItem(mvarClickedDataRow("ParentID"), 0, My.Resources.con_GoodNew)
            End If
        End If
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
        ' Passes the clicked tree node itself, not its row, to the base class.
        Call MyBase.DeleteBCObject(CObj(mvarClickedBCNode), True)
    End Sub

    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFind.Click
        Dim boolPermission As Object
        Dim BOResult As BOResult
        '
        With New BCFind()
            .BCObjectUIO = Me
            .ShowCheckBoxes = True
            ' Cancel leaves the tree untouched.
            If Not .ShowDialog() = DialogResult.OK Then Exit Sub
            ' The two check boxes replace the first two filter values for this search only;
            ' ParPreview is not changed.
            BOResult = FindGoods(.FindString, .CheckBox1ToInt.ToString, .CheckBox2ToInt.ToString)
            ' A failed search ends the command without any message.
            If BOResult.ErrCode <> 0 Then Exit Sub
            '
            boolPermission = sender
            If Not TypeOf sender Is BCSideView Then
                boolPermission = sender.Owner.Sourcecontrol.parent
            End If
            boolPermission.RefreshNode(Nothing, BOResult.Ds.Tables(0), .FindString)
        End With
    End Sub

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes the tree view as sender, so mnuFind_Click can refresh it directly.
        If e.Control AndAlso e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub
#End Region

#Region "Custom find"
    ''' <summary>
    ''' Search without the dialog: the first two stored filter values take the place of the check
    ''' boxes.
    ''' </summary>
    Public Overrides Function FindObject(ByVal strFind As String) As BOResult
        Dim arParams As String()
        '
        arParams = ParPreview.Split(",")
        Return FindGoods(strFind, arParams(0), arParams(1))
    End Function

    ''' <summary>
    ''' Uses the same slot order as GetBCObjectListParemeters, but leaves the first value empty and
    ''' puts the search text, with quotes doubled, second as an N-prefixed literal. Example: ab with
    ''' flags 1 and 0 and the default filter begins '',N'ab',1,0,1, and continues with the quoted
    ''' fourth value and 0,1,0.
    ''' </summary>
    Private Function FindGoods(ByVal strFind As String, ByVal Par0 As String, ByVal par1 As String) As BOResult
        Dim Command As Object
        Dim arParams As String()
        Dim blnWithRest As String
        '
        arParams = ParPreview.Split(",")
        blnWithRest = String.Empty
        ' As in GetParameters, the eighth filter value is sent only when there are exactly eight.
        If arParams.Length = 8 Then blnWithRest = String.Format(",{0}", arParams(7))
        Command = String.Format("'',N'{0}',{1},{2},{3},'{4}',{5},{6},{7}{8}", Replace(strFind, "'", "''"), Par0, par1, arParams(2), arParams(3).ToString.RemoveString("'"), arParams(4), arParams(5), arParams(6), blnWithRest)
        ' MyBase is called so this class's GetBCObjectList override does not wrap the finished
        ' string again.
        Return MyBase.GetBCObjectList(Command)
    End Function
#End Region

#Region "Add item to desktop"
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewGroup.Click
        ' With no clicked row, or a row with a null ParentID, the group goes to the root (0);
        ' otherwise it goes beside the clicked row.
        If mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow.IsNull("ParentID") Then
            AddNewItem(0, 1, My.Resources.con_GoodNewGroup)
        Else
            AddNewItem(mvarClickedDataRow("ParentID"), 1, My.Resources.con_GoodNewGroup)
        End If
    End Sub

    Private Sub mnuNewSubGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewSubGroup.Click
        ' Only offered on group rows, so the clicked row's ID becomes the parent.
        AddNewItem(mvarClickedDataRow("ID"), 1, My.Resources.con_GoodNewGroup)
    End Sub

    ''' <summary>
    ''' Gets an unsaved record with defaults from GetBCObject, places it under ParentId and opens it
    ''' on the desktop captioned with Preview.
    ''' </summary>
    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String)
        Dim BCFirmUIO As GoodUIO
        Dim BCFirmBCUC As BCBaseUC
        '
        BCFirmUIO = GetBCObject(String.Empty)
        ' GroupFlag must be set before PrepareBCObjectForDesktop, which reads it to choose
        ' GoodGroupView or GoodView.
        BCFirmUIO.Row("GroupFlag") = GroupFlag
        BCFirmUIO.Row("ParentID") = ParentId
        ' New items copy the clicked row's VAT and PriceWithVAT; from the empty-space menu they
        ' keep GetBCObject's defaults.
        If mvarClickedDataRow IsNot Nothing Then
            BCFirmUIO.Row("VAT") = mvarClickedDataRow("VAT")
            BCFirmUIO.Row("PriceWithVAT") = mvarClickedDataRow("PriceWithVAT")
        End If
        BCFirmUIO.Preview = Preview
        BCFirmBCUC = PrepareBCObjectForDesktop(BCFirmUIO)
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = BCFirmBCUC})
    End Sub
#End Region

#Region "Copy good"
    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCopy.Click
        SetCursorWait()
        CopyGood()
        SetCursorDefault()
    End Sub

    Private Sub CopyGood()
        Dim BCFirmBCUC As BCBaseUC
        Dim BOResult As BOResult
        '
        BOResult = Properties("CopyGood", String.Format("'{0}','{1}','{2}'", mvarClickedDataRow("OIDR"), Replace(BCSettings.UserSettings.FullName, "'", "''"), Replace(con_TXT_Copy, "'", "''")))
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Exit Sub
        End If
        ' A successful call that returns no OIDR ends quietly without opening anything.
        If BOResult.Row Is Nothing OrElse BOResult.Row.IsNull("OIDR") Then Exit Sub
        ' The copy opens on the desktop, then the parent node reloads so the copy shows in the
        ' tree.
        BCMainUI.PutBCObjectToDesktop(CStr(BOResult.Row("OIDR")), False)
        mvarClickedBCNodeParent.NodeRefresh()
        BOResult = Nothing
    End Sub
#End Region

#Region "Has Icon"
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As BCIcons
        Return GetIconKey(Row("OType").ToString())
    End Function

    Public Overrides Function GetIconKey(ByVal OType As String) As BCIcons
        ' Group types get both an expanded and a collapsed image. Leaf types leave EIcon empty.
        ' Example: GEXIST shows GoodWithRest, and any unlisted or empty type shows Good.
        Select Case OType
            Case "Group", "Root"
                Return MyBase.GetIconKey(String.Empty)
            Case "GroupNA"
                Return New BCIcons With {.EIcon = "stdOpenNA", .Icon = "stdCloseNA"}
            Case "Service"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "Service"}
            Case "ServiceNA"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "ServiceNA"}
            Case "GEXIST"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "GoodWithRest"}
            Case "GoodNA"
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "GoodNA"}
            Case Else
                Return New BCIcons With {.EIcon = String.Empty, .Icon = "Good"}
        End Select
    End Function

    Public Overrides Function GetIconKey() As BCIcons
        ' Reads OType from the loaded record's Fields.
        Return GetIconKey(Fields)
    End Function
#End Region

#Region "Save & Delete BC Object"
    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        ' A null ParentID is stored as 0, the same root value given to new items; both Save
        ' overloads do this.
        If Me.Row.IsNull("ParentID") Then Me.Row("ParentID") = 0
        Return MyBase.Save(ds1)
    End Function

    Public Overrides Function Save(ByVal ds1 As System.Data.DataSet, ByVal ExternalTransaction As System.Data.SqlClient.SqlTransaction) As DalriVan.BOResult
        If Me.Row.IsNull("ParentID") Then Me.Row("ParentID") = 0
        Return MyBase.Save(ds1, ExternalTransaction)
    End Function

    Public Overrides Function DeleteBCObject(ByVal Row As DataRow, Optional ByVal boolQuery As Boolean = True) As BOResult
        ' Without the CGoods delete right nothing is deleted and ErrCode 16 is returned, so
        ' callers must check ErrCode.
        If Not BCSecurity.IsDelete("CGoods", "") Then Return New BOResult With {.ErrCode = 16}
        Return MyBase.DeleteBCObject(Row, boolQuery)
    End Function
#End Region

#Region "Show objects on desk top"
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        Dim UC As BCBaseUC
        '
        If BCObjectUIO Is Nothing Then Return Nothing
        ' Only GroupFlag = 1 opens the group view; a null or any other value opens the goods view.
        If Not BCObjectUIO.Row.IsNull("GroupFlag") AndAlso BCObjectUIO.Row("GroupFlag") = 1 Then
            UC = New GoodGroupView
        Else
            UC = New GoodView
        End If
        UC.BCObjectUIO = BCObjectUIO
        Return UC
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String, ByVal OType As String) As Object
        ' OType is ignored; the loaded record's GroupFlag decides the view.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function
#End Region

#Region "Get BCObject list"
    Public Overrides Function GetBCObject(ByVal OIDR As String) As BCObjectUIO
        Return GetBCObject(OIDR, String.Empty, False)
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim BCObjectUIO As GoodUIO
        '
        BCObjectUIO = New GoodUIO()
        With BCObjectUIO
            .OID = Me.OID
            ' OIDR must not be Nothing. An empty OIDR falls back to this object's OID, which is
            ' the path AddNewItem uses for new records.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        BCObjectUIO.Read(boolWithoutDependedSources)
        ' An OIDR longer than eight characters that reads no fields counts as not found; shorter
        ' ones return the object even without fields.
        If BCObjectUIO.OIDR.Length > 8 AndAlso BCObjectUIO.Fields Is Nothing Then Return Nothing
        If BCObjectUIO.Fields IsNot Nothing Then
            With BCObjectUIO.Fields
                ' A null ID marks an unsaved record, which gets these defaults: a top-level,
                ' active good with price 0 and measure 1.
                If .IsNull("ID") Then
                    .Item("GroupFlag") = 0
                    .Item("ParentID") = 0
                    .Item("Active") = 1
                    .Item("Price") = BCFunctions.Round(0D, 2)
                    .Item("AmountPrecision") = 0
                    .Item("WithRest") = 1
                    .Item("WithItems") = 0
                    .Item("MeasureID") = 1
                    ' CurrencyID is set to the company's base currency only when the table has
                    ' that column.
                    If BCObjectUIO.Row.Table.Columns.Contains("CurrencyID") Then
                        .Item("CurrencyID") = BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo("BaseCurrencyID")
                    End If
                    .Item("PriceWithVAT") = 0
                    .Item("ParentCode") = String.Empty
                    ' Errors are ignored here, so a missing VATIndication column does not stop the
                    ' defaults.
                    On Error Resume Next
                    .Item("VATIndication") = True
                    On Error GoTo 0
                End If
            End With
        End If
        Return BCObjectUIO
    End Function
#End Region

#Region "Generate Unical Structured Code (UnicalCode)"
    ''' <summary>
    ''' Proposes the next structured code under the current ParentID. It returns empty when the
    ''' StructuredCode setting is off, when the server call fails (after showing its message), or
    ''' when no case below matches.
    ''' </summary>
    Public Function GenerateUnicalStructuredCode() As String
        Dim strUnicalStructuredCode As String
        Dim BOResult As BOResult
        Dim rowResult As DataRow
        '
        If Not BCSystem.BCSettings.ApplicationSettings.Settings("O00018021", False).item("StructuredCode") Then Return String.Empty
        strUnicalStructuredCode = String.Empty
        BOResult = Properties("GetStructuredCode", Me.Fields("ParentID").ToString, False)
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Return String.Empty
        End If
        rowResult = BOResult.Row()
        ' Any exception inside is swallowed, and the method returns whatever code was assigned
        ' before it, normally empty.
        Try
            ' Both codes numeric: the result is the parent code plus the last (MAXCODE length -
            ' PARENTCODE length) digits of zero-padded MAXCODE + 1. Example: PARENTCODE 12 and
            ' MAXCODE 12005 give 0000012006, whose last 3 digits are 006, so the result is 12006.
            If IsNumeric(rowResult("PARENTCODE")) AndAlso IsNumeric(rowResult("MAXCODE")) Then
                strUnicalStructuredCode = rowResult("PARENTCODE") & Right(StrDup(Len(rowResult("MAXCODE")), "0") & (CDec(rowResult("MAXCODE")) + 1), Len(rowResult("MAXCODE")) - Len(rowResult("PARENTCODE")))
            ElseIf rowResult.IsNull("PARENTCODE") AndAlso IsNumeric(rowResult("MAXCODE")) Then
                strUnicalStructuredCode = Right(StrDup(Len(rowResult("MAXCODE")), "0") & CLng(rowResult("MAXCODE")) + 1, Len(rowResult("MAXCODE")))
            ElseIf IsNumeric(rowResult("PARENTCODE")) AndAlso rowResult.IsNull("MAXCODE") Then
                strUnicalStructuredCode = rowResult("PARENTCODE") & "???"
            ElseIf IsNumeric(rowResult("PARENTCODE")) AndAlso rowResult("MAXCODE") = String.Empty Then
                strUnicalStructuredCode = rowResult("PARENTCODE") & "???"
            End If
            If Err.Number <> 0 Then
                strUnicalStructuredCode = rowResult("PARENTCODE") & "???"
            End If
        Catch ex As Exception

        End Try
        Return strUnicalStructuredCode
    End Function
#End Region

    ''' <summary>
    ''' Lets the user edit the filter. On OK, the new ParPreview is kept in this instance's field
    ''' for later lists and searches, and the tree reloads with both search slots empty.
    ''' </summary>
    Private Sub mnuPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreview.Click
        Dim Par0, Par1 As Integer
        Dim strSearchString, Par11, Par2, par3, par4, par5, par6 As String
        Dim BOResult As BOResult
        '
        With New frmGoodPreview()
            .ParPreview = ParPreview
            .BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0001605", False)
            .ShowDialog()
            If Not .boolOK Then Exit Sub
            ParPreview = .ParPreview
            strSearchString = String.Format("'','',{0}", GetParameters(ParPreview))
            SetCursorWait()
            ' MyBase is called because strSearchString is already a full parameter string.
            BOResult = MyBase.GetBCObjectList(strSearchString)
            SetCursorDefault()
            If BOResult.ErrCode <> 0 Then Exit Sub
            ' The tree is reached late-bound through the menu item's Owner, its SourceControl and
            ' that control's parent.
            sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, BOResult.Table, String.Empty)
        End With
    End Sub

    Private Sub mnuGarantyUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGarantyUpdate.Click
        With New frmGoodGaranty()
            ' Offered only on group rows; the dialog receives the fully loaded group record.
            .BCObjectUIO = GetBCObject(mvarClickedDataRow("OIDR"))
            .ShowDialog()
        End With
    End Sub

    Private Sub mnuPriceChange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPriceChange.Click
        With New frmPriceChange()
            ' Offered only on group rows; the group record is loaded in full and the dialog opens
            ' modally.
            .BCObjectUIO = GetBCObject(mvarClickedDataRow("OIDR"))
            .ShowDialog()
        End With
    End Sub

    Public Shared Function IsDisplaySupplier() As Boolean
        ' With the SupplierDisplayingLimitation setting off, suppliers are always shown; otherwise
        ' the CDisplaySupplier permission decides.
        If Not BCSystem.BCSettings.ApplicationSettings.Settings("O00018031", False).item("SupplierDisplayingLimitation") Then Return True
        Return BCSystem.BCSecurity.IsPermission("CDisplaySupplier", "")
    End Function

    Public Shared Function GetCurrentVatTariff() As Integer
        ' Reads the VAT tariff through a temporary object and returns Row's Value, or 1 when the
        ' call reports an error.
        With BCSystem.MainUI.GetObjectUIOtemp("O0001629", False)
            With .Properties("GetVATTariffs")
                If .ErrCode = 0 Then
                    Return .Row("Value")
                Else
                    Return 1
                End If
            End With
        End With
    End Function

End Class
