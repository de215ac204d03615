''' <summary>
''' Drives the bank branch of the tree. The optional "only active" filter is appended to the list
''' parameters, both for synchronous lists and for the asynchronous parameter interface. A context
''' menu is built lazily and reused; GetMenu records the clicked node and row, and the click
''' handlers later act on them. Find, New, Delete and To Desktop open or refresh views through the
''' shared main UI. New records default to Active, and inactive rows get a distinct icon key.
''' </summary>
Public Class BankUIO
   Inherits BCSystem2007.BCObjectUIO
   Implements DalriVan.IAsyncGetObjectListParameters

   ''' <summary>
   ''' Set by each GetMenu call and read afterwards by the menu click handlers, so they act on the
   ''' node that was last right-clicked.
   ''' </summary>
   Dim mvarClickedDataRow As DataRow
   Dim mvarClickedBCNode As BCViews.BCTreeNode
   Private WithEvents mnuToDeskTop As ToolStripMenuItem
   Private WithEvents mnuNew As ToolStripMenuItem
   Private WithEvents mnuFind As ToolStripMenuItem
   Private WithEvents mnuDelete As ToolStripMenuItem
   Private WithEvents mnuPreviewOnlyActive As ToolStripMenuItem


   Public Overrides Function GetBCObjectList(ByVal Params As String, _
                                       Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
      ' Defaults to 1 when the menu has never been built. Example: Params "X" with the item
      ' unchecked gives "'X','',0".
      Dim vDoesShowActive As Integer = 1

      If Not mnuPreviewOnlyActive Is Nothing Then
         If Not mnuPreviewOnlyActive.Checked Then vDoesShowActive = 0
      End If
      Return MyBase.GetBCObjectList(String.Format("'{0}','',{1}", Params, vDoesShowActive), DataRow)
   End Function
   ''' <summary>
   ''' Builds the same parameter string as GetBCObjectList so that asynchronous loading applies the
   ''' same active filter.
   ''' </summary>
   Public Function GetBCObjectListParemeters(ByVal Params As String, _
                                       Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
      Dim vDoesShowActive As Integer = 1
      If Not mnuPreviewOnlyActive Is Nothing Then
         If Not mnuPreviewOnlyActive.Checked Then vDoesShowActive = 0
      End If
      Return New DalriVan.BCParameters With {.Params = String.Format("'{0}','',{1}", Params, vDoesShowActive)}
   End Function

   Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
      Dim tmpBankView As New BankView
      ' Opens the clicked row's record in a BankView and asks the main UI to place it on the
      ' desktop.
      tmpBankView = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
      BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = tmpBankView})
   End Sub

   Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
      Dim TmpView As New BankView
      TmpView.BCObjectUIO = GetBCObject(OIDR)
      If TmpView.BCObjectUIO Is Nothing Then Return Nothing
      Return TmpView
   End Function

   Private Sub CreateMenuItems()
      ' Items are created once per instance; a non-null mnuToDeskTop means they exist. Reusing
      ' them keeps the filter's checked state between menu openings.
      If Not mnuToDeskTop Is Nothing Then Exit Sub
      mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
      mnuNew = New ToolStripMenuItem(My.Resources.con_Bank_mnuNew)
      mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
      mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
      mnuPreviewOnlyActive = New ToolStripMenuItem(My.Resources.con_menu_Bank_ShowOnlyActive)
      ' Checked by default, so lists start out showing only active banks.
      mnuPreviewOnlyActive.Checked = True
   End Sub


   Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
      Dim vMenuIndex As Integer
      Dim IsGroup As Boolean

      CreateMenuItems()
      mvarClickedBCNode = BCTreeViewNode
      mvarClickedDataRow = BCTreeViewNode.Row

      ' A node without a Row counts as a group and gets only New, a separator and the filter item.
      ' A record node gets nine entries at positions 0 to 8: To Desktop, separator, New,
      ' separator, Find, separator, filter, separator, Delete. All are inserted ahead of whatever
      ' mnuMain already holds.
      IsGroup = mvarClickedDataRow Is Nothing
      vMenuIndex = 0
      If Not IsGroup Then
         mnuMain.Insert(vMenuIndex, mnuToDeskTop)
         vMenuIndex += 1
         mnuMain.Insert(vMenuIndex, New ToolStripSeparator)
         vMenuIndex += 1
      End If

      mnuMain.Insert(vMenuIndex, mnuNew)
      vMenuIndex += 1
      ' Enabled only when the current user has insert rights on CBanks.
      mnuNew.Enabled = BCSystem2007.BCSystem.BCSecurity.IsInsert("CBanks")
      If Not IsGroup Then
         mnuMain.Insert(vMenuIndex, New ToolStripSeparator)
         vMenuIndex += 1
         mnuMain.Insert(vMenuIndex, mnuFind)
         vMenuIndex += 1
      End If

      mnuMain.Insert(vMenuIndex, New ToolStripSeparator)
      vMenuIndex += 1

      mnuMain.Insert(vMenuIndex, mnuPreviewOnlyActive)
      vMenuIndex += 1

      If Not IsGroup Then
         mnuMain.Insert(vMenuIndex, New ToolStripSeparator)
         vMenuIndex += 1
         mnuMain.Insert(vMenuIndex, mnuDelete)
         vMenuIndex += 1
         ' Enabled only when the current user has delete rights on CBanks.
         mnuDelete.Enabled = BCSystem2007.BCSystem.BCSecurity.IsDelete("CBanks")
      End If
      Return mnuMain
   End Function

   Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
      ' Only Ctrl+F is handled, and it runs the same Find handler with the tree as sender.
      If Not e.Control Then Exit Sub

      If e.KeyCode = Keys.F Then
         mnuFind_Click(BCTreeView, e)
      End If
   End Sub
   Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
      Dim ResultParam As String
      Dim SearchRequery As DalriVan.BOResult

      With New BCViews.BCFind
         .BCObjectUIO = Me
         .ShowCheckBoxes = False
         .ShowDialog()
         If Not .PressOk Then Exit Sub
         ' Single quotes are doubled, so O'Neil becomes "'',N'O''Neil',0". The third value is 0
         ' here whatever the filter item's state.
         ResultParam = String.Format("'',N'{0}',0", Replace(.FindString, "'", "''"))
         SearchRequery = MyBase.GetBCObjectList(ResultParam)
         With SearchRequery
            If .ErrCode <> 0 Then
               Exit Sub
            End If
         End With
         Dim vSender As Object = sender
         ' When called from the menu item, the sender is not the side view, so the code walks from
         ' the item's owner to the control that showed the menu and then to its parent. That
         ' object then refreshes with the search results.
         If Not TypeOf (sender) Is BCViews.BCSideView Then vSender = sender.Owner.Sourcecontrol.parent
         vSender.RefreshNode(Nothing, SearchRequery.Ds.Tables(0), .FindString)
      End With
   End Sub

   Private Sub mnuPreviewOnlyActive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviewOnlyActive.Click
      ' Only flips the check mark; the next GetBCObjectList or parameter request picks up the new
      ' state.
      mnuPreviewOnlyActive.Checked = Not mnuPreviewOnlyActive.Checked
   End Sub

   Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
      AddNewItem()
   End Sub

   Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
      ' Deletes the node remembered from the last GetMenu call.
      DeleteBCObject(mvarClickedBCNode, True)
   End Sub

   Private Sub AddNewItem()
      Dim view As New BankView
      ' An empty OIDR makes GetBCObject fall back to this object's OID. GetBCObject then sets
      ' Active to 1 on the record if its ID is null.
      Dim vBankUIO As BankUIO = GetBCObject(String.Empty)
      view.BCObjectUIO = vBankUIO
      vBankUIO.Preview = My.Resources.con_Bank_mnuNew
      BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = view})
   End Sub

   Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
      Dim vNotActive As Integer
      ' Rows from tables without an Active column always get the normal icon.
      If Not Row.Table.Columns.Contains("Active") Then
         Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0000300"}
      End If
      If Not Row Is Nothing AndAlso Not Row.IsNull("Active") Then
         vNotActive = 0
      Else
         vNotActive = 1
      End If
      ' A null Active counts as active. Example: Active = False gives vNotActive 0 and a false
      ' test, so the NA variant key is returned.
      If vNotActive OrElse Row("Active") Then
         Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0000300"}
      Else
         Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0000300NA"}
      End If
   End Function

   Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
      Dim oBanksUIO As New BankUIO
      With oBanksUIO
         .OID = Me.OID
         If OIDR.Length > 0 Then
            .OIDR = OIDR
         Else
            .OIDR = Me.OID
         End If
      End With
      oBanksUIO.Read(boolWithoutDependedSources)
      ' The object is dropped only when a key longer than this object's own OID was requested and
      ' the read produced no Fields.
      If oBanksUIO.OIDR.Length > Me.OID.Length AndAlso oBanksUIO.Fields Is Nothing Then
         Return Nothing
      End If

      If (Not oBanksUIO.Row Is Nothing) AndAlso oBanksUIO.Row.IsNull("ID") Then
         ' Errors from the assignment are swallowed, for example when the row has no Active
         ' column; GoTo 0 then restores normal error handling.
         On Error Resume Next
         oBanksUIO.Row("Active") = 1
         On Error GoTo 0
      End If
      Return oBanksUIO

   End Function

   Public Overrides Function GetIconKey() As DalriVan.BCIcons
      Return GetIconKey(Fields)
   End Function

 End Class
