''' <summary>
''' Builds a small backup and restore tree, whose two upper levels are made locally as in-memory
''' tables while deeper levels come from the base class. A second group, with table and procedure
''' children, is listed only for the user SA. GetMenu stores the clicked row and chooses at most one
''' menu item from its OIDR. Backup runs the BackUpDB command through the main UI. Restore asks for
''' confirmation and runs a procedure in master between a single-connection request and its release,
''' then switches back to the application database.
''' </summary>
Public Class SQLRunnerUIO
   Inherits BCSystem2007.BCObjectUIO

   Dim mvarClickedDataRow As DataRow
   Dim mvarClickedBCNode As BCViews.BCTreeNode
   Private WithEvents mnuToDeskTop As ToolStripMenuItem
   Private WithEvents mnuBackUp As ToolStripMenuItem
   Private WithEvents mnuRestore As ToolStripMenuItem


   Public Overrides Function GetBCObjectList(ByVal Params As String, _
                                 Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
      Dim oResult As DalriVan.BOResult
      Dim TmpDataTable As DataTable
      ' Keys shorter than nine characters are treated as the root. The root always lists the
      ' backup group "O00013001" and adds group "O0001300", captioned with OName, only when the
      ' user name upper-cases to SA.
      If Params.Length < 9 Then
         TmpDataTable = CreateBCObjectListCustomTable()
         With TmpDataTable.Rows
            .Add("O00013001", 1, My.Resources.con_BackUp_Text, "Group")
            If BCSettings.UserSettings.Name.ToUpper = "SA" Then
               .Add("O0001300", 1, OName, "Group")
            End If
         End With
      ElseIf Params = "O0001300" Then
         TmpDataTable = CreateBCObjectListCustomTable()
         With TmpDataTable.Rows
            .Add("O0001300U", 1, "User Tables", "U")
            .Add("O0001300P", 2, "Stored Procedures", "P")
         End With
      Else
         Return MyBase.GetBCObjectList(Params)
      End If
      ' The local table is exposed both as Ds.Tables(0) and as Table.
      oResult = New DalriVan.BOResult
      With oResult
         .Ds = New DataSet
         .Ds.Tables.Add(TmpDataTable)
         .Table = TmpDataTable
      End With
      Return oResult
   End Function

   ''' <summary>
   ''' Column order matches the argument order of the Rows.Add calls above: key, ID, caption, type.
   ''' </summary>
   Private Function CreateBCObjectListCustomTable() As DataTable
      Dim oDataTable As New DataTable
      With oDataTable.Columns
         .Add("OIDR", GetType(String))
         .Add("ID", GetType(Int32))
         .Add("Preview", GetType(String))
         .Add("OType", GetType(String))
      End With
      Return oDataTable
   End Function


   Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
      Dim tmpSQLRunnerUIO As New SQLRunnerUIO
      With tmpSQLRunnerUIO
         .OID = Me.OID
         If OIDR.Length > 0 Then
            .OIDR = OIDR
         Else
            .OIDR = Me.OID
         End If
      End With
      tmpSQLRunnerUIO.Read(boolWithoutDependedSources)
      ' Nothing is returned only for a key longer than eight characters whose read left Fields
      ' unset.
      If tmpSQLRunnerUIO.OIDR.Length > 8 AndAlso tmpSQLRunnerUIO.Fields Is Nothing Then
         Return Nothing
      End If
      Return tmpSQLRunnerUIO
   End Function

   Public Overrides Function GetIconKey() As DalriVan.BCIcons
      ' Calls the base row overload directly, so the override below is not used for the current
      ' record.
      Return MyBase.GetIconKey(Fields)
   End Function

   Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
      Dim EIconString As String
      EIconString = Row("OType").ToString.ToUpper
      ' Group rows use the base icon chosen for an empty key.
      If EIconString = "GROUP" Then Return MyBase.GetIconKey(String.Empty)
      ' Only rows that carry an IsValid column with value 0 get the invalid backup icon; all
      ' others get the plain one.
      If Row.Table.Columns.Contains("IsValid") Then
         If Row("Isvalid") = 0 Then
            Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "backupNotValid"}
         End If
      End If
      Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "Backup"}
   End Function

   Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
      Dim vMenuIndex As Integer

      CreateMenuItems()
      mvarClickedBCNode = BCTreeViewNode
      mvarClickedDataRow = BCTreeViewNode.Row

      Dim IsGroup As Boolean = mvarClickedDataRow Is Nothing
      vMenuIndex = 0
      ' Checked in order. For user SA, a row under the backup group ending in U gets To Desktop.
      ' The exact group row gets Backup, and other rows starting with "O00013001" get Restore.
      ' Anything else, such as "O0001300U", gets no item.
      If mvarClickedDataRow("OIDR").ToString.StartsWith("O00013001") AndAlso BCSettings.UserSettings.Name = "SA" AndAlso _
         mvarClickedDataRow("OIDR").ToString.EndsWith("U") AndAlso Not mvarClickedDataRow("OIDR").ToString.EndsWith("P") Then
         mnuMain.Insert(vMenuIndex, mnuToDeskTop)
         vMenuIndex += 1
      ElseIf mvarClickedDataRow("OIDR").ToString = "O00013001" Then
         mnuMain.Insert(vMenuIndex, mnuBackUp)
         vMenuIndex += 1
      ElseIf mvarClickedDataRow("OIDR").ToString.StartsWith("O00013001") Then
         mnuMain.Insert(vMenuIndex, mnuRestore)
         vMenuIndex += 1
      End If
      Return mnuMain
   End Function



   Private Sub CreateMenuItems()
      If Not mnuToDeskTop Is Nothing Then Exit Sub

      mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
      mnuBackUp = New ToolStripMenuItem(My.Resources.con_BackUp_mnuText)
      mnuRestore = New ToolStripMenuItem(My.Resources.con_MNU_Restore)

   End Sub

   Private Sub mnuBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackUp.Click
      SetCursorWait()
      ' On success, the first value of the result row replaces "#" in the message. The Try also
      ' catches failures from reading that row.
      Dim oReslt As DalriVan.BOResult = BCMainUI.Properties("BackUpDB", "NONE", String.Empty, False)
      Try
         If oReslt.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageInformation(Replace(My.Resources.con_BackUp_Message, "#", oReslt.Row(0).ToString))
         Else
            BCSystem2007.BCMainUI.MessageError(oReslt.ErrDescription)
         End If
      Catch ex As Exception
         BCSystem2007.BCMainUI.MessageError(ex.Message)
      End Try
      oReslt = Nothing
      SetCursorDefault()
   End Sub

   Private Sub mnuRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestore.Click
      ' Answering No leaves before any connection or database change.
      If BCSystem2007.BCMainUI.MessageQuestionYesNo(My.Resources.con_Restore_Message1 + Environment.NewLine + My.Resources.con_restoreMessage2) = Windows.Forms.DialogResult.No Then Exit Sub
      ' The single-connection request comes before the restore and is released only after
      ' switching back.
      BCMainUI.RequestSingleConnectonToDB()
      SetCursorWait()
      ' Single quotes in the key are doubled, so a'b is sent as 'a''b'.
      Dim Result As DalriVan.BOResult = BCMainUI.Properties(String.Format("Use Master; exec master.dbo.RestoreDB '{0}';", mvarClickedDataRow("OIDR").ToString.Replace("'", "''")), "NATIVE", String.Empty, False)
      If Result.ErrCode = 0 Then
         BCSystem2007.BCMainUI.MessageInformation(My.Resources.con_RestoreDone_Message)
      Else
         BCSystem2007.BCMainUI.MessageInformation(Result.ErrDescription)
      End If
      Result = Nothing

      ' Switches back to the configured database whether or not the restore succeeded.
      BCMainUI.Properties(String.Format("Use {0};", BCSettings.ApplicationSettings.Database), "NATIVE", String.Empty, False)
      SetCursorDefault()
      BCMainUI.RefuseSingleConnectonToDB()
   End Sub

 End Class
