' Provides the tree, menu, desktop, numbering, delete and print-tag behaviour for personal orders
' in a hierarchical object browser. GetMenu records the clicked node and its row and builds a
' context menu gated by the user's permissions. The click handlers then use that recorded row to
' open, create, find or delete orders. Deleting an order loads it, checks its order type, works
' out which salary-norm rows to restore, and then deletes and restores inside one transaction.
' PrintableDocumentTags fetches member and business-trip tables into fields, and the converter
' functions read shared counters and the previous row while a document is filled.
Imports DalriVan.BCISecurity
Imports DalriVan
Imports System.Windows.Forms
Imports BCSystem2007
Imports BCCommonUI
Imports BCSystem2007.BCFunctions
Imports System.Collections.ObjectModel

Public Class PersonalOrderUIO
    Inherits BCSystem2007.BCObjectUIO

    Implements DalriVan.IAsyncGetObjectListParameters

    Private conOrderOType As String = "Order" 'konstanta objekto tipui
    ''' <summary>
    ''' Set by GetMenu from the clicked tree node and read by the click handlers, so a handler
    ''' always works on the node that was right-clicked last.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode
    Private mvarClickedBCNodeParent As BCViews.BCTreeNode
    Private mvarMainBCNode As BCViews.BCTreeNode
    ''' <summary>
    ''' Permissions for "CPersonalOrders", refreshed on every GetMenu call and used only to enable
    ''' or disable menu items.
    ''' </summary>
    Private mvarSec As BCSecurity.BCPermission

    ''' <summary>
    ''' Running auto-number for this instance: GetAutoNumber loads it from the server when called
    ''' with zero and adds one to it on any other call.
    ''' </summary>
    Private mLocalIncrease As Long = 0

    ''' <summary>
    ''' The four key constants name parts of an auto-number mask; conAN_KEY_DATE is also used as the
    ''' OType value of date nodes in the tree.
    ''' </summary>
    Private Const conDelimiter As String = "_"
    Private Const conAN_KEY_DATE As String = "Date"
    Private Const conAN_KEY_USERPREFIX As String = "UserPrefix"
    Private Const conAN_KEY_AUTONUMBER As String = "AutoNumber"
    Private Const conAN_KEY_PREFIX As String = "Prefix"

    ''' <summary>
    ''' Builds the four quoted list arguments: OIDR, OType and Settings of the given row, plus the
    ''' saved preview mode. A row with OIDR "X", OType "Order", Settings "S" and preview "P" gives
    ''' "'X','Order','S','P'"; with no row the first three are empty, giving "'','','','P'". Params
    ''' is not used.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, _
                           Optional ByVal DataRow As DataRow = Nothing) _
                   As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters

        Dim mReturnParameter As New DalriVan.BCParameters
        Dim mOIDR As String = String.Empty
        Dim mOType As String = String.Empty
        Dim mSettings As String = String.Empty
        Dim mPreview As String = String.Empty

        ' The preview mode is read from settings on each call and falls back to
        ' Catalogue.conPreviewByGroups when nothing is saved.
        mPreview = BCSystem.BCSettings.GetBCSettings("PersonalOrderSettings", "OrderPreview", Catalogue.conPreviewByGroups, DalriVan.IBCSettings.conSaveSettings.Settings)

        If Not DataRow Is Nothing Then
            mOIDR = DataRow.Item("OIDR")
            mOType = DataRow.Item("OType")
            mSettings = DataRow.Item("Settings")
        End If

        mReturnParameter.Params = String.Format("'{0}','{1}','{2}','{3}'", _
                                                mOIDR, _
                                                mOType, _
                                                mSettings, _
                                                mPreview)

        GetBCObjectListParemeters = mReturnParameter

    End Function

    ''' <summary>
    ''' Every list request through this override is turned into the four-argument form, so callers
    ''' needing a different argument list, such as mnuFind_Click, call MyBase.GetBCObjectList
    ''' directly.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, _
                                              Optional ByVal DataRow As DataRow = Nothing) _
                                          As DalriVan.BOResult

        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)

    End Function


    Private WithEvents mnuPreviewSettings As ToolStripMenuItem
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewItem_Order As ToolStripMenuItem
    Private WithEvents mnuDeleteItem As ToolStripMenuItem

    Private WithEvents mnuFind As ToolStripMenuItem


    ''' <summary>
    ''' Creates the shared menu items only once; mnuPreviewSettings works as the marker, so on later
    ''' calls the same items, with their WithEvents handlers, are inserted again.
    ''' </summary>
    Private Sub CreateMenuItems()

        If Not mnuPreviewSettings Is Nothing Then Exit Sub

        mnuPreviewSettings = New ToolStripMenuItem(My.Resources.con_mnuPreviewSettings)
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem_Order = New ToolStripMenuItem(My.Resources.con_mnuNewOrder)
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)

        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)

    End Sub

    ''' <summary>
    ''' Puts this class's items ahead of the existing ones by inserting at a growing index from 0.
    ''' The root node (no row) gets preview settings, a separator, new order, a separator and find.
    ''' An "Order" row gets to-desktop, new order, find, a separator and delete. Any other row, such
    ''' as an order type or date node, gets new order, a separator and find.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, _
                                      ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) _
                                  As System.Windows.Forms.ToolStripItemCollection

        CreateMenuItems()

        mvarClickedBCNode = CType(BCTreeViewNode, BCViews.BCTreeNode)
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarClickedBCNodeParent = CType(mvarClickedBCNode.Parent, BCViews.BCTreeNode)
        ' The main node is found here but is only stored; no handler in this class reads it.
        mvarMainBCNode = GetMainNode()

        mvarSec = BCSecurity.CheckPermission("CPersonalOrders")
        Dim i As Integer = 0

        ' Only a node without a data row, such as the root, gets the preview settings item.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(i, mnuPreviewSettings)
            i = i + 1

            mnuMain.Insert(i, New ToolStripSeparator)
            i = i + 1
        End If


        ' AndAlso keeps the OType lookup from running when there is no row.
        If Not mvarClickedDataRow Is Nothing AndAlso _
           mvarClickedDataRow("OType") = "Order" Then
            mnuMain.Insert(i, mnuToDeskTop)
            i = i + 1
            mnuToDeskTop.Enabled = mvarSec.SelectPermission
            mnuMain.Insert(i, mnuNewItem_Order)
            i = i + 1
            mnuNewItem_Order.Enabled = mvarSec.InsertPermission

            mnuMain.Insert(i, mnuFind)
            i = i + 1
            mnuFind.Enabled = mvarSec.SelectPermission

            mnuMain.Insert(i, New System.Windows.Forms.ToolStripSeparator())
            i = i + 1

            mnuMain.Insert(i, mnuDeleteItem)
            i = i + 1
            mnuDeleteItem.Enabled = mvarSec.DeletePermission
        Else
            mnuMain.Insert(i, mnuNewItem_Order)
            i = i + 1
            mnuNewItem_Order.Enabled = mvarSec.InsertPermission

            mnuMain.Insert(i, New System.Windows.Forms.ToolStripSeparator())
            i = i + 1

            mnuMain.Insert(i, mnuFind)
            i = i + 1
            mnuFind.Enabled = mvarSec.SelectPermission
        End If


        GetMenu = mnuMain

    End Function
    ''' <summary>
    ''' Walks Parent links from the clicked node up to the top of the tree and returns that node, or
    ''' Nothing when no node was clicked.
    ''' </summary>
    Private Function GetMainNode() As BCViews.BCTreeNode

        Dim mMainNode As BCViews.BCTreeNode
        mMainNode = mvarClickedBCNode


        While Not mMainNode Is Nothing
            If mMainNode.Parent Is Nothing Then Exit While
            mMainNode = CType(mMainNode.Parent, BCViews.BCTreeNode)
        End While
        GetMainNode = mMainNode
    End Function


    Private Sub mnuPreviewSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviewSettings.Click

        Dim form As New frmPersonalOrderPreviewSettings
        With form
            .ShowDialog()
        End With

    End Sub
    ''' <summary>
    ''' Opens an empty order form on the desktop, pre-filling OrderTypeID from the clicked node when
    ''' it can. The id is whatever follows the first eight characters, matching the prefix-plus-id
    ''' form built in PersonalOrderType. For example, a Settings value made of any eight characters
    ''' followed by "42" gives 42.
    ''' </summary>
    Private Sub mnuNewItem_Order_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem_Order.Click
        Dim form As frmPersonalOrder = CType(PrepareBCObjectForDesktop("O0100700"), frmPersonalOrder)
        With form.BCObjectUIO
            .OType = conOrderOType
            .Fields.Item("OType") = conOrderOType
            .Preview = My.Resources.con_mnuNewOrder
            If Not mvarClickedDataRow Is Nothing Then
                ' Order-type and order nodes carry the type in Settings, while date nodes carry it
                ' in OIDR; for any other node or no row, OrderTypeID is left unset.
                If mvarClickedDataRow.Item("OType") = "OrderType" OrElse mvarClickedDataRow.Item("OType") = "Order" Then
                    .Fields.Item("OrderTypeID") = CInt(mvarClickedDataRow.Item("Settings").ToString.Substring(8))
                ElseIf mvarClickedDataRow.Item("OType") = conAN_KEY_DATE Then
                    .Fields.Item("OrderTypeID") = CInt(mvarClickedDataRow.Item("OIDR").ToString.Substring(8))
                End If
            End If
        End With
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = form})

    End Sub


    ''' <summary>
    ''' Loads the clicked order by its OIDR and hands the form to the main UI to show on the
    ''' desktop.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim form As frmPersonalOrder = CType(PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR")), frmPersonalOrder)
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = form})
    End Sub

    ''' <summary>
    ''' Deletes through the base class with the clicked node, which in turn uses this class's
    ''' DeleteBCObject override.
    ''' </summary>
    Private Sub mnuDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub


    ''' <summary>
    ''' Shows the find dialog and, on OK, lists matching objects and refreshes the tree with them.
    ''' The search text goes in the fifth argument, with single quotes doubled so it stays one
    ''' quoted value: O'Neil becomes 'O''Neil'. The base list call is used directly so the
    ''' four-argument override does not replace these parameters.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Using mform As New BCViews.BCFind
        With mform
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            If Not .PressOk Then Exit Sub

            Dim mParams As String
            mParams = String.Format("'','','','','{0}'", Replace(.FindString, "'", "''"))

            Dim mResult As DalriVan.BOResult = MyBase.GetBCObjectList(mParams)
            With mResult
                ' A failed list query leaves the tree as it is.
                If .ErrCode <> 0 Then Exit Sub
            End With
            ' Late-bound call through the menu item's owner and source control to the tree
            ' control's RefreshNode, passing the result table and the search text.
            sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, _
                                                          mResult.Ds.Tables(0), _
                                                          .FindString)
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Loads the object by OIDR and wraps it in an order form.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    ''' <summary>
    ''' Returns Nothing when no object is given, so a form is only returned together with a loaded
    ''' object.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object

        Dim form As New frmPersonalOrder
        form.BCObjectUIO = BCObjectUIO
        If form.BCObjectUIO Is Nothing Then
            Return Nothing
        Else
            Return form
        End If
    End Function

    ''' <summary>
    ''' Builds a new instance that shares this object's OID and reads it. An empty OIDR falls back
    ''' to the OID, so the list root itself is read. OType is not used.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, _
                                           ByVal OType As String, _
                                           ByVal boolWithoutDependedSources As Boolean) _
                                           As BCSystem2007.BCObjectUIO

        Dim mBCPersonalOrderUIO As New PersonalOrderUIO
        With mBCPersonalOrderUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If

            mBCPersonalOrderUIO.Read(boolWithoutDependedSources)
            ' Only an OIDR longer than eight characters names a concrete record, so only then does
            ' missing data count as not found; shorter ids are returned even without Fields.
            If mBCPersonalOrderUIO.OIDR.Length > 8 Then
                If mBCPersonalOrderUIO.Fields Is Nothing Then
                    Return Nothing
                End If
            End If
            If Not .Fields Is Nothing Then
                With .Fields
                    ' A null ID marks a record not yet saved, so group and parent fields get
                    ' neutral defaults before the form binds to them.
                    If .IsNull("ID") Then
                        .Item("GroupFlag") = 0
                        .Item("ParentID") = 0
                        .Item("Name") = String.Empty
                        .Item("ParentCode") = String.Empty
                    End If
                End With
            End If

        End With

        Return mBCPersonalOrderUIO
    End Function

    Private _PersonalOrderType As PersonalOrderTypeUIO
    ''' <summary>
    ''' Loads the order's type object once, from an eight-character prefix followed by OrderTypeID.
    ''' It stays Nothing while OrderTypeID is null. Once set, it is kept for this instance even if
    ''' OrderTypeID changes later.
    ''' </summary>
    Public ReadOnly Property PersonalOrderType() As PersonalOrderTypeUIO
        Get
            If _PersonalOrderType Is Nothing AndAlso Not Row.IsNull("OrderTypeID") Then
                _PersonalOrderType = BCSystem.MainUI.GetObjectUIO("O0100600" & Row("OrderTypeID"))
            End If
            Return _PersonalOrderType
        End Get
    End Property
    ''' <summary>
    ''' Builds the next document number from the order type's mask and stores it in Fields. Called
    ''' with zero, it takes the counter from the server; with any other value it adds one to the
    ''' local counter, so only zero or not-zero matters. An empty string comes back when there is no
    ''' order type, no mask, no user settings row or no server rows.
    ''' </summary>
    Public Function GetAutoNumber(Optional ByVal mIncrease As Integer = 0) As String
        Dim i As Integer, iVal As Object, mAN As Long, iUserId As Long, iUserPref As String
        Dim mRows As DataRowCollection
        Dim mBCResult As DalriVan.BOResult
        Dim result As String = String.Empty

        If PersonalOrderType Is Nothing Then Return String.Empty

        With Fields

            If PersonalOrderType.Fields("ANMask").ToString.Length = 0 OrElse _
               BCSystem.BCSettings.UserSettings.Row Is Nothing Then Return String.Empty


            With BCSystem.BCSettings.UserSettings.Row
                iUserId = CLng(.Item("ID"))
                iUserPref = .Item("UserPref").ToString
            End With

            ' The server is asked with the order type id and the current user id, so the counter
            ' can differ per type and per user.
            mBCResult = Properties("GetAutoNumber", _
                                   String.Format("{0},{1}", _
                                                 .Item("OrderTypeID"), _
                                                 iUserId))

            mRows = mBCResult.Rows


            If mRows.Count = 0 Then

                Return String.Empty

            End If

            With mRows(0)
                If mIncrease = 0 Then
                    mLocalIncrease = CLng(.Item(conAN_KEY_AUTONUMBER))
                Else
                    mLocalIncrease += 1
                End If
                mAN = mLocalIncrease

            End With

        End With

        With PersonalOrderType.Fields


            ' The mask is split on "_" and each part is turned into text by GetAutoNumberValue,
            ' then the parts are joined with "-". For example, a mask of three parts gives
            ' "a-b-c", where each letter is that part's value.
            iVal = Split(.Item("ANMask"), conDelimiter, , CompareMethod.Binary)

            For i = 0 To UBound(iVal, 1)
                If result.Length > 0 Then result &= "-"
                result &= BCFunctions.GetAutoNumberValue(iVal(i), _
                                                         mAN, _
                                                         .Item("ANPrefix").ToString, _
                                                         Today, _
                                                         BCSettings.UserSettings.Row, _
                                                         iUserPref, _
                                                         .Item("ANTemplate").ToString, _
                                                         .Item("ANDateFormat").ToString)
            Next i
        End With


        ' Both the numeric counter and the formatted number are written back, so the counter saved
        ' with the order matches the number shown.
        With Fields
            .Item(conAN_KEY_AUTONUMBER) = mAN
            .Item("Number") = result
        End With

        Return result

    End Function

    ''' <summary>
    ''' With boolWithoutDependedSources set, only the main record is read; otherwise the child
    ''' tables are read too, from a source list built once and reused.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        Dim mBCResult As DalriVan.BOResult

        If boolWithoutDependedSources Then Return MyBase.Read

        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If

        mBCResult = MyBase.Read(colDependedSources)

        Return mBCResult

    End Function

    Private colDependedSources As Collection

    ''' <summary>
    ''' Describes three child tables read along with the order: its members, each member's
    ''' salary-norm rows and each member's business-trip extension. The two later tables name
    ''' PersonalOrderMembers as parent and give the key pairs that link them. Relations and
    ''' constraints are not created for any of them, and only the business-trip table asks for an
    ''' autoincrement constraint.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim mCol As New Collection
        Dim mBCSource As DalriVan.BCSource
        With mBCSource
            .Table = "PersonalOrderMembers"
            .StProcedure = "GetOrderMembers OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
            mCol.Add(mBCSource)
            .Table = "SalaryPersonalNorms"
            .StProcedure = "GetOrderMemberRows OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
            .ParentTable = "PersonalOrderMembers"
            .PrimaryKey = "GIUD"
            .ForeignKey = "PersonalOrderGUID"
            mCol.Add(mBCSource)
            .Table = "PersonalOrderMemberExtention_BusinessTrip"
            .StProcedure = "GetPersonalOrderMemberExtention_BusinessTrip OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
            .ParentTable = "PersonalOrderMembers"
            .PrimaryKey = "ID"
            .ForeignKey = "PersonalOrderMemberID"
            .AutoincremetCreateConstraint = True
            mCol.Add(mBCSource)
        End With

        Return mCol
    End Function

    ''' <summary>
    ''' Picks the icon from the row's OType.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row!OType.ToString)
    End Function
    ''' <summary>
    ''' Matches OType without regard to case: "date" and "DATE" both give the schedule-row icon. Any
    ''' unknown type gets the base class icon for an empty type.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Dim mIcon As DalriVan.BCIcons
        Select Case OType.ToUpper
            Case "Order".ToUpper
                mIcon = New DalriVan.BCIcons
                With mIcon
                    .EIcon = String.Empty
                    .Icon = "PersonalOrder"
                End With
            Case conAN_KEY_DATE.ToUpper
                mIcon = New DalriVan.BCIcons
                With mIcon
                    .EIcon = String.Empty
                    .Icon = "ScheduleRowType"
                End With
            Case "OrderType".ToUpper
                mIcon = New DalriVan.BCIcons
                With mIcon
                    .EIcon = String.Empty
                    .Icon = "PersonalOrderType"
                End With
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select
        Return mIcon
    End Function
    ''' <summary>
    ''' Uses this object's own Fields row.
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function

    ''' <summary>
    ''' Deletes an order and restores the salary-norm rows it had changed, all in one transaction.
    ''' If the order cannot be loaded, the result is returned with ErrCode 0 and nothing is done.
    ''' Every check runs before the transaction starts, so a failed check never opens one.
    ''' </summary>
    Public Overrides Function DeleteBCObject(ByVal OIDR As String, ByVal boolWithTransaction As Boolean) As DalriVan.BOResult
        Dim mBOResult As New DalriVan.BOResult, mBCResult As DalriVan.BOResult, mSqlTransactionResult As sqlTransactionResult
        mBOResult.ErrCode = 0
        mBOResult.ErrDescription = String.Empty

        Dim mBCObjectUIO As BCSystem2007.BCObjectUIO
        Dim dtSalaryPersonalNormToBeRestored As DataTable = Nothing

        mBCObjectUIO = GetBCObject(OIDR)
        If mBCObjectUIO Is Nothing Then Return mBOResult

        mBCResult = mBCObjectUIO.Properties("GetOrderType", mBCObjectUIO.Fields.Item("OrderTypeID").ToString)
        With mBCResult
            If .ErrCode <> 0 Then
                mBOResult.ErrCode = .ErrCode
                mBOResult.ErrDescription = .ErrDescription
                Return mBOResult
            End If
            If .Table.Rows.Count = 0 Then
                BCMainUI.MessageExclamation("Nenustatytas įsakymo tipas")
                mBOResult.ErrCode = 16
                Return mBOResult
            End If
            ' The SortOrder thresholds choose the checks. SortOrder 50 gets both the fixed-dates
            ' check and the norm restore, 1 or 200 get only the fixed-dates check, and 300 or more
            ' get neither.
            If .Row.Item("SortOrder") < 300 Then
                If Not Catalogue.CheckFixDates(mBCObjectUIO) Then
                    mBOResult.ErrCode = 16
                    Return mBOResult
                End If
            End If
            If .Row.Item("SortOrder") > 1 AndAlso .Row.Item("SortOrder") < 100 Then
                ' The rows to restore are worked out while the order and its members are still in
                ' the database, since they come from the members loaded with the order.
                dtSalaryPersonalNormToBeRestored = GetSalaryPersonalNormForRestore(mBCObjectUIO, .Row.Item("Code").ToString)
                If dtSalaryPersonalNormToBeRestored Is Nothing Then
                    mBOResult.ErrCode = 16
                    Return mBOResult
                End If
            End If
        End With

        ' From here on, every failure rolls back, so the delete and the restores succeed or fail
        ' together.
        mSqlTransactionResult = BCMainUI.BeginTransaction(0)
        If mSqlTransactionResult.ErrCode <> 0 Then
            mBOResult.ErrCode = mSqlTransactionResult.ErrCode
            mBOResult.ErrDescription = mSqlTransactionResult.ErrDescription
            Return mBOResult
        End If


        mBCResult = mBCObjectUIO.Properties("DeleteBCObject", String.Format("'{0}'", OIDR))
        With mBCResult
            If .ErrCode <> 0 Then
                mBOResult.ErrCode = .ErrCode
                mBOResult.ErrDescription = .ErrDescription
                BCMainUI.RollbackTransaction(0)
                Return mBOResult
            End If
        End With

        mBCResult = UpdateWorkData(mBCObjectUIO, dtSalaryPersonalNormToBeRestored)
        With mBCResult
            If .ErrCode <> 0 Then
                mBOResult.ErrCode = .ErrCode
                mBOResult.ErrDescription = .ErrDescription
                BCMainUI.RollbackTransaction(0)
                Return mBOResult
            End If
        End With

        BCMainUI.CommitTransaction(0)
        ' The order's window is removed from the desktop only after the commit.
        BCMainUI.RaiseEventRemoveBCObjectFromDesktop(OIDR, True)

        Return mBOResult

    End Function

    ''' <summary>
    ''' Sends each prepared row to the server, stopping at the first error and returning it so the
    ''' caller can roll back. A Nothing table means there is nothing to restore, and the result is
    ''' returned as created.
    ''' </summary>
    Private Function UpdateWorkData(ByVal PersonalOrderUIO As BCSystem2007.BCObjectUIO, _
                                    ByVal dtSalaryPersonalNormToBeRestored As DataTable) _
                                As DalriVan.BOResult
        Dim mBCResult As DalriVan.BOResult, mBOResult As New DalriVan.BOResult
        If dtSalaryPersonalNormToBeRestored Is Nothing Then Return mBOResult

        For Each dr As DataRow In dtSalaryPersonalNormToBeRestored.Rows

            ' Rows that carry a user get that user's card updated first; rows with a null UserID
            ' only get their norm restored.
            If Not dr.IsNull("UserID") Then
                mBCResult = PersonalOrderUIO.BCMainUI.Properties("DO0100100_UpdateUserCardByWorkBook", _
                                                                 String.Format("{0},{1},{2}", _
                                                                               dr("UserID").ToString, _
                                                                               dr("ContractID").ToString, _
                                                                               dr("ID").ToString))
                With mBCResult
                    If .ErrCode <> 0 Then
                        mBOResult.ErrCode = .ErrCode
                        mBOResult.ErrDescription = .ErrDescription
                        Return mBOResult
                    End If
                End With
            End If

            Dim mStatus As Integer
            ' Status 0 is sent when DateTo equals the fixed end date used in this class and 1
            ' otherwise, together with DateTo as a short date string.
            If dr!DateTo = CDate("2999.12.31") Then
                mStatus = 0
            Else
                mStatus = 1
            End If

            mBCResult = PersonalOrderUIO.BCMainUI.Properties("DO0100100_RestoreSalaryNorm", _
                                                      String.Format("{0},{1},'{2}'", _
                                                                    dr("ID").ToString, _
                                                                    mStatus.ToString, _
                                                                    CDate(dr!DateTo).ToShortDateString))
            With mBCResult
                If .ErrCode <> 0 Then
                    mBOResult.ErrCode = .ErrCode
                    mBOResult.ErrDescription = .ErrDescription
                    Return mBOResult
                End If
            End With

        Next

        Return mBOResult

    End Function

    ''' <summary>
    ''' Builds the table of salary-norm rows to restore for each current member of the order.
    ''' Deleted member rows are left out by the CurrentRows filter. A failed work-data query shows
    ''' the error and returns Nothing, which makes DeleteBCObject stop with ErrCode 16.
    ''' </summary>
    Private Function GetSalaryPersonalNormForRestore(ByVal PersonalOrderUIO As BCSystem2007.BCObjectUIO, _
                                                     ByVal Code As String) _
                                                 As DataTable
        Dim mPersonalOrderMemberRows() As DataRow, iPersonalOrderMember_GUID As Integer, iResult As Integer, iIndex As Integer
        Dim mBCResult As DalriVan.BOResult

        Dim dtSalaryPersonalNormToBeRestored As New DataTable, dtSalaryPersonalNorm As New DataTable

        With dtSalaryPersonalNormToBeRestored.Columns

            .Add("ID", Type.GetType("System.Int32"))
            .Add("DateTo", Type.GetType("System.DateTime"))
            .Add("UserID", Type.GetType("System.Int32"))
            .Add("ContractID", Type.GetType("System.Int32"))

        End With

        For Each dr As DataRow In PersonalOrderUIO.Ds.Tables("PersonalOrderMembers").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)

            'Kiekvienam asmeniui surandame jo vertinimo lenteles duomenis
            mBCResult = PersonalOrderUIO.BCMainUI.Properties("DO0100100_GetUserWorkData", _
                                                             String.Format("{0},{1},'{2}'", _
                                                                           dr!UserID.ToString, _
                                                                           dr!PersonalContractID.ToString, _
                                                                           "2999.12.31"))
            With mBCResult
                If .ErrCode <> 0 Then
                    BCMainUI.MessageExclamation(.ErrDescription)
                    Return Nothing
                End If
                dtSalaryPersonalNorm = .Table
            End With

            'Jei nagrinejamas dismiss isakymas, tai turime grazinti pries tai buvusia nutraukus ivykius eilute i busena iki nutraukimo, t.y dateTo=2999, UserID=Null, 
            ' ContractID=Null

            If Code = "DISMISS" Then
                'Gauname pilna duomenu sarasa paskutinio pagal datas ivykio pagal asmeni
                If dtSalaryPersonalNorm.Rows.Count > 0 Then

                    With dtSalaryPersonalNormToBeRestored.Rows.Add
                        .Item("ID") = dtSalaryPersonalNorm.Rows(0).Item("ID")
                        .Item("DateTo") = CDate("2999.12.31")
                        .Item("UserID") = DBNull.Value
                        .Item("ContractID") = DBNull.Value
                    End With

                End If
                ' For DISMISS each member adds one entry and the loop moves to the next member.
                ' The entry is that member's first work-data row, set back to
                ' 2999.12.31 with user and contract cleared. With no work-data rows the table
                ' comes back empty, which the caller treats as success.
                Continue For
            End If

            'Surandame esama ivyki, kuris nagrinejamas memberyje ir stulpelyje Id ieskome jo Id, 
            'nes tai galutinis duomenu reikalavimas renkant naujas esmes ivykiui

            mPersonalOrderMemberRows = PersonalOrderUIO.Ds.Tables("SalaryPersonalNorms").Select("PersonalOrderGUID = '" & dr!GUID.ToString & "'")

            ' For other order codes, the member's own norm row is located by its ID in the
            ' member's work data. A row is added only when it is found and the work data has more
            ' than one row. Found at the last position, nothing is restored.
            If mPersonalOrderMemberRows.Length > 0 Then
                iPersonalOrderMember_GUID = CInt(mPersonalOrderMemberRows(0)!ID)
                iResult = -1
                For iIndex = 0 To dtSalaryPersonalNorm.Rows.Count - 1
                    If dtSalaryPersonalNorm.Rows(iIndex)!ID = iPersonalOrderMember_GUID Then
                        iResult = iIndex
                        Exit For
                    End If
                Next

                ' With work-data IDs 10, 11 and 12, a norm ID of 10 (position 0) restores row 11
                ' with the fixed end date and the member's user and contract. A norm ID of 11
                ' (position 1) restores row 12 with user and contract cleared.
                If iResult >= 0 AndAlso dtSalaryPersonalNorm.Rows.Count > 1 Then

                    If iResult = 0 Then
                        'pirmas elementas, atstato (sequnce_no=2)
                        With dtSalaryPersonalNormToBeRestored.Rows.Add
                            .Item("ID") = dtSalaryPersonalNorm.Rows(1).Item("ID")
                            .Item("DateTo") = CDate("2999.12.31")
                            .Item("UserID") = dr!UserID
                            .Item("ContractID") = dr!PersonalContractID
                        End With
                    ElseIf iResult < dtSalaryPersonalNorm.Rows.Count - 1 Then
                        'Esamas elementas, reikia ji atstatyti
                        With dtSalaryPersonalNormToBeRestored.Rows.Add
                            .Item("ID") = dtSalaryPersonalNorm.Rows(iResult + 1).Item("ID")
                            ' The restored row ends one day before the DateFrom of the row ahead
                            ' of the found one; for example, a DateFrom on the 10th gives a DateTo
                            ' on the 9th.
                            .Item("DateTo") = DateAdd(DateInterval.Day, -1, CDate(dtSalaryPersonalNorm.Rows(iResult - 1).Item("DateFrom")))
                            .Item("UserID") = DBNull.Value
                            .Item("ContractID") = DBNull.Value
                        End With

                    End If

                End If
            End If
        Next

        Return dtSalaryPersonalNormToBeRestored

    End Function

    Private _PrintableDocumentTags As BCSystem2007.documentTags

    ''' <summary>
    ''' Returns the tag set used to fill printed documents. A description-only request that already
    ''' has the common tags returns the cached set at once. A full request reloads the base tags and
    ''' fetches the member and business-trip tables. Either fetch failing shows the error and
    ''' returns Nothing.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags

        Get

            ' Base tags are cached for description-only requests and fetched again for a
            ' full request.
            If _PrintableDocumentTags Is Nothing OrElse Not IsOnlyDescription Then

                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)

            End If

            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("PersonalOrdersCommon") Then

                Return _PrintableDocumentTags

            End If

            If Not IsOnlyDescription Then

                Dim mBCResult As DalriVan.BOResult = Properties("GetOrderUsersData", _
                                                                    String.Format("'{0}'", OIDR))
                With mBCResult

                    If .ErrCode <> 0 Then

                        BCMainUI.MessageExclamation(.ErrDescription)

                        Return Nothing

                    End If

                    ' Kept in a field because AddPlaneTags and AddTableTags read it. A
                    ' description-only request leaves the last loaded table, or Nothing, in place.
                    dtOrderMembersData = .Table

                End With

                'Komandiruociu duomenu lenteleje esantys asmenys
                mBCResult = Properties("GetPersonalOrderMemberExtention_BusinessTripFullInfo", _
                                        String.Format("'{0}'", OIDR))
                With mBCResult

                    If .ErrCode <> 0 Then

                        BCMainUI.MessageExclamation(.ErrDescription)

                        Return Nothing

                    End If

                    dtOrderExtention_BusinessTrip = .Table

                End With
            End If

            ' Plain tags go first and table tags after, both added to the same cached set.
            AddPlaneTags()
            AddTableTags()

            Return _PrintableDocumentTags

        End Get

    End Property


    ''' <summary>
    ''' Adds three plain tag groups: the order's own fields, the first member's data, and the
    ''' business-trip allowance total. The first member group is bound to row 0 of the member table,
    ''' or to no row when that table is missing or empty.
    ''' </summary>
    Private Sub AddPlaneTags()

        Dim mPlainTags As New Collection(Of documentTag), mDRFirstOrderMembersData As DataRow

        Dim mResultSumDailyAllowanceSumPerComand As String = ""

        With mPlainTags
            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_DocumentNumber, _
                                             .FieldName = "Number"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_DoсumentDate, _
                                             .FieldName = "DateD", _
                                             .Format = "d"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_DateComeIntoForce, _
                                             .FieldName = "DateFrom", _
                                             .Format = "d"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_DocumentName, _
                                             .FieldName = "Name"})

        End With

        _PrintableDocumentTags.AddPlainTags(New documentPlainTags With {.Key = "PersonalOrdersCommon", _
                                                                        .Description = My.Resources.conTAG_PersonalOrder_CommonInfo_Menu, _
                                                                        .plainTags = mPlainTags, _
                                                                        .plainTagsRow = Fields})

        mPlainTags = New Collection(Of documentTag)

        With mPlainTags

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_Name, _
                                      .FieldName = "UserName"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_LastName, _
                                      .FieldName = "UserLastName"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_Title, _
                                      .FieldName = "TitleName"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_Department, _
                                     .FieldName = "DepartmentName"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_DateFrom, _
                                       .FieldName = "DateFrom", _
                                       .Format = "d"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_DateTo, _
                                       .FieldName = "DateTo", _
                                       .Format = "d"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_DaysCount, _
                                       .FieldName = "Days", _
                                       .Format = "#0.####"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_Salary, _
                                       .FieldName = "Salary", _
                                       .Format = "#0.00"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_TimeBoardNumber, _
                                       .FieldName = "PersonalNumber"})

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalContract_ScheduleTemplateName, _
                                       .FieldName = "ScheduleTemplateName"})

            ' Inside the initializer, .Description is the new tag's own description, so
            ' ConverterParams carries the resource text that GetUserData's first case matches.
            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_User_ShortName_LastName, _
                                       .ConverterParams = .Description, _
                                       .Converter = AddressOf GetUserData})

        End With

        mDRFirstOrderMembersData = Nothing

        If Not dtOrderMembersData Is Nothing AndAlso dtOrderMembersData.Rows.Count > 0 Then

            mDRFirstOrderMembersData = dtOrderMembersData.Rows(0)

        End If

        _PrintableDocumentTags.AddPlainTags(New documentPlainTags With {.Key = "PersonalOrdersUser1", _
                                                                        .Description = My.Resources.conTAG_PersonalOrder_FirstMeberInfo_Menu, _
                                                                        .plainTags = mPlainTags, _
                                                                        .plainTagsRow = mDRFirstOrderMembersData})

        ' Cleared so the business-trip group is bound to no row; its only tag carries a fixed
        ' Value instead.
        mDRFirstOrderMembersData = Nothing

        'Bendra summa

        mPlainTags = New Collection(Of documentTag)

        'Apskaiciuojame BusinessTrip dokumento bendra dienpinigiu sumu

        If Not dtOrderExtention_BusinessTrip Is Nothing AndAlso dtOrderExtention_BusinessTrip.Select("not DailyAllowanceSum is null").Count > 0 Then

            ' Sums only non-null allowances: 10, null and 5.5 give "15.5". With no such rows the
            ' total stays an empty string.
            mResultSumDailyAllowanceSumPerComand = dtOrderExtention_BusinessTrip.Compute("Sum(DailyAllowanceSum)", "not DailyAllowanceSum is null").ToString

        End If

        With mPlainTags

            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalOrder_Table_BuisnesTrip_DailyAllowanceSum, _
                                         .FieldName = "DailyAllowanceSum", _
                                          .Value = mResultSumDailyAllowanceSumPerComand})
        End With

        _PrintableDocumentTags.AddPlainTags(New documentPlainTags With {.Key = "BusinesTripData", _
                                                                        .Description = My.Resources.conTAG_PersonalOrder_BuisnesTrip_Menu, _
                                                                        .plainTags = mPlainTags, _
                                                                        .plainTagsRow = mDRFirstOrderMembersData})
    End Sub
    ''' <summary>
    ''' Both tables are filled by PrintableDocumentTags on a full request and stay Nothing until
    ''' then.
    ''' </summary>
    Private dtOrderMembersData As DataTable
    Private dtOrderExtention_BusinessTrip As DataTable

    ''' <summary>
    ''' Adds two table tag sets, one row per member and one row per business-trip entry. RowNumber
    ''' is reset first so numbering starts at 1 for every build.
    ''' </summary>
    Private Sub AddTableTags()

        Dim mCollectionTags As New Collection(Of documentTag)

        RowNumber = 1

        'Pagrindimo asmenys
        With mCollectionTags

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_RowNumber, _
                                         .FieldName = "RowNumber", _
                                         .Converter = AddressOf GetRowNumber})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Name, .FieldName = "UserName"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_LastName, .FieldName = "UserLastName"})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_ShortName_LastName, _
                                       .ConverterParams = .CellDescription, _
                                       .Converter = AddressOf GetUserData})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Title, .FieldName = "TitleName"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Department, .FieldName = "DepartmentName"})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_DateFrom, .FieldName = "DateFrom", .Format = "d"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_DateTo, .FieldName = "DateTo", .Format = "d"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_DaysCount, .FieldName = "Days", .Format = "#0.####"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Salary, .FieldName = "Salary", .Format = "#0.00"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalContract_ScheduleTemplateName, .FieldName = "ScheduleTemplateName"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_TimeBoardNumber, .FieldName = "PersonalNumber"})

        End With

        ' Rows is left Nothing when there are no members, and then GetRowNumber has no row count
        ' to wrap against.
        Rows = Nothing
        If Not dtOrderMembersData Is Nothing AndAlso dtOrderMembersData.Rows.Count > 0 Then
            Rows = dtOrderMembersData.Select()
        End If

        _PrintableDocumentTags.AddTableTags(My.Resources.conTAG_PersonalOrder_Table_Members, mCollectionTags, Rows, Ds)

        'Pagrindimo asmenys

        mCollectionTags = New Collection(Of documentTag)

        With mCollectionTags

            ' User columns of the trip table go through GetUserDataForBusinessTrip, so repeated
            ' rows of one user can show these cells empty; dates and amounts are read straight
            ' from the row.
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Name, _
                                         .ConverterParams = "UserName", _
                                         .Converter = AddressOf GetUserDataForBusinessTrip})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_LastName, _
                                         .ConverterParams = "UserLastName", _
                                         .Converter = AddressOf GetUserDataForBusinessTrip})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_ShortName_LastName, _
                                       .ConverterParams = .CellDescription, _
                                       .Converter = AddressOf GetUserDataForBusinessTrip})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Title, _
                                         .ConverterParams = "TitleName", _
                                         .Converter = AddressOf GetUserDataForBusinessTrip})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_Department, _
                                         .ConverterParams = "DepartmentName", _
                                         .Converter = AddressOf GetUserDataForBusinessTrip})

            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_DateFrom, .FieldName = "DateFrom", .Format = "d"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_DateTo, .FieldName = "DateTo", .Format = "d"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_User_DaysCount, .FieldName = "Days", .Format = "#0.####"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_Table_BuisnesTrip_DailyAllowance, .FieldName = "DailyAllowance", .Format = "#0.00"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_Table_BuisnesTrip_DailyAllowanceSum, .FieldName = "DailyAllowanceSum", .Format = "#0.00"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_Table_BuisnesTrip_RegionName, .FieldName = "RegionName"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalOrder_Table_BuisnesTrip_CountryName, .FieldName = "CountryName"})


            ' The trip's own rows, so Rows keeps the members' rows that GetRowNumber counts.
            Dim mTripRows As DataRow() = Nothing
            ' Cleared so the repeat check in GetUserDataForBusinessTrip does not compare the first
            ' trip row with a row from an earlier fill.
            PriveousRow = Nothing
            If Not dtOrderExtention_BusinessTrip Is Nothing AndAlso dtOrderExtention_BusinessTrip.Rows.Count > 0 Then
                mTripRows = dtOrderExtention_BusinessTrip.Select()
            End If

            _PrintableDocumentTags.AddTableTags(My.Resources.conTAG_PersonalOrder_Table_BuisnesTrip, mCollectionTags, mTripRows, Ds)

        End With

    End Sub

    ''' <summary>
    ''' Next number that GetRowNumber hands out; AddTableTags resets it to 1.
    ''' </summary>
    Private RowNumber As Integer = 1
    ''' <summary>
    ''' The members table's rows, which GetRowNumber numbers when the document is filled.
    ''' </summary>
    Private Rows As DataRow() = Nothing
    ''' <summary>
    ''' Last trip row for which user data was returned; read and set by GetUserDataForBusinessTrip.
    ''' </summary>
    Private PriveousRow As DataRow

    ''' <summary>
    ''' Returns the current counter and then advances it, wrapping to 1 once it passes the member
    ''' count. With three members, calls give 1, 2, 3, and the fourth call gives 1 again, so the
    ''' next fill starts over.
    ''' </summary>
    Private Function GetRowNumber(ByVal FOID As String, ByVal Params As String, ByVal Row As DataRow, ByVal ds As DataSet) As String
        GetRowNumber = RowNumber.ToString
        RowNumber += 1
        If RowNumber > Rows.Length Then RowNumber = 1
    End Function


    ''' <summary>
    ''' Returns the first letter of UserName, a dot and UserLastName, both for the short-name
    ''' resource text and for "UserName"; any other Params gives an empty string. An empty name
    ''' makes Substring throw, and the catch then returns an empty string.
    ''' </summary>
    Private Function GetUserData(ByVal FOID As String, ByVal Params As String, ByVal Row As DataRow, ByVal ds As DataSet) As String
        Try

            With Row
                Select Case Params
                    Case My.Resources.conTAG_PersonalOrder_User_ShortName_LastName
                        Return String.Format("{0}.{1}", .Item("UserName").ToString.Substring(0, 1), .Item("UserLastName"))
                    Case "UserName"
                        Return String.Format("{0}.{1}", .Item("UserName").ToString.Substring(0, 1), .Item("UserLastName"))
                    Case Else
                        Return String.Empty
                End Select
            End With
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Leaves user cells empty on a trip row whose ID differs from the previous row's but whose
    ''' UserId is the same. For rows with ID 1 and user 5, ID 2 and user 5, and ID 3 and user 7, the
    ''' names show on rows 1 and 3 only. Calls for other columns of the same row match by ID, so
    ''' they are not blanked.
    ''' </summary>
    Private Function GetUserDataForBusinessTrip(ByVal FOID As String, ByVal Params As String, ByVal Row As DataRow, ByVal ds As DataSet) As String


        If Not PriveousRow Is Nothing Then
            If PriveousRow("ID") <> Row("ID") AndAlso _
               PriveousRow("UserId") = Row("UserId") Then

                ' PriveousRow is not updated here, so the comparison stays with that user's first
                ' shown row until a different user's row comes along.
                Return String.Empty

            End If
        End If
        ' The result depends on the order in which the document filler calls the converters, since
        ' only the last row seen is kept.
        PriveousRow = Row
        Try
            Select Case Params
                Case My.Resources.conTAG_PersonalOrder_User_ShortName_LastName
                    ' Same short form as GetUserData: first letter of UserName, a dot, then
                    ' UserLastName; an empty UserName ends in the catch below and gives an empty
                    ' string.
                    Return String.Format("{0}.{1}", Row("UserName").ToString.Substring(0, 1), Row("UserLastName"))
                Case "UserName"
                    Return Row.Item("UserName").ToString
                Case "UserLastName"
                    Return Row.Item("UserLastName").ToString
                Case "TitleName"
                    Return Row.Item("TitleName").ToString
                Case "DepartmentName"
                    Return Row.Item("DepartmentName").ToString
                Case Else
                    Return String.Empty
            End Select
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function
End Class
