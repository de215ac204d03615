' Drives the destination catalogue in the tree. GetMenu builds a context menu whose clicks open,
' create, find or delete records, while GetBCObject, Read, Save and DeleteBCObject load and store
' one record. GetMenu stores the clicked node and row in fields that the click handlers read
' later, so it must run before any menu item is clicked. Every action checks the
' CRenterDestination permissions, and records are opened in frmDestination on the desktop.
Imports BCSystem2007

Public Class RenterDestinationUIO
    Inherits BCObjectUIO

    Public Overloads Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(Params, DataRow)
    End Function

#Region "Menu"
    ''' <summary>
    ''' Set by GetMenu; the row is Nothing for a node without data.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem

    Private WithEvents mnuDelete As ToolStripMenuItem
    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' The row's OIDR column is the key of the record to open.
        Dim tmpForm As frmDestination = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = tmpForm})
    End Sub

    Private Sub CreateMenuItems()
        ' The items are built once per instance and reused on every later menu.
        If mnuToDeskTop Is Nothing Then
            mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
            mnuNew = New ToolStripMenuItem(My.Resources.con_DestinationNew)
            mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
            mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        End If
    End Sub

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Dim tmpPermission As BCSystem2007.BCSecurity.BCPermission = BCSecurity.CheckPermission("CRenterDestination")
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim i As Integer
        ' A node without a row offers only New and Find; a record row also gets open-on-desktop,
        ' Delete and separators.
        If mvarClickedDataRow Is Nothing Then
            i = 0
            mnuMain.Insert(i, mnuNew)
            i += 1
            mnuNew.Enabled = tmpPermission.InsertPermission
            mnuMain.Insert(i, mnuFind)
            i += 1
        Else
            ' Inserting at rising indexes from 0 puts these items, in this order, above whatever
            ' mnuMain already holds.
            mnuMain.Insert(i, mnuToDeskTop)
            i += 1
            mnuMain.Insert(i, New ToolStripSeparator)
            i += 1
            mnuToDeskTop.Enabled = tmpPermission.SelectPermission
            mnuMain.Insert(i, mnuNew)
            i += 1
            mnuNew.Enabled = tmpPermission.InsertPermission

            mnuMain.Insert(i, mnuFind)
            i += 1

            mnuMain.Insert(i, New ToolStripSeparator)
            i += 1

            mnuMain.Insert(i, mnuDelete)
            i += 1
            mnuDelete.Enabled = tmpPermission.DeletePermission
        End If

        Return mnuMain
    End Function

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        AddNewItem()
    End Sub
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteBCObject(mvarClickedBCNode)
    End Sub

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+F passes the tree view as the sender, which mnuFind_Click uses directly when it is
        ' a BCSideView.
        If e.Control AndAlso e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub
    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Using frmFind As New BCViews.BCFind
        With frmFind
            .BCObjectUIO = Me
            .ShowCheckBoxes = False
            .ShowDialog()
            ' Exit Sub inside Using still disposes the find form.
            If Not .PressOk Then Exit Sub

            ' Quotes are doubled for the SQL literal, so searching for it's gives the parameter
            ' string '','it''s'.
            Dim sqlstr As String = String.Format("'','{0}'", Replace(.FindString, "'", "''"))
            Dim rez As DalriVan.BOResult
            rez = MyBase.GetBCObjectList(sqlstr)
            With rez
                ' A failed search shows its error and leaves the tree as it was.
                If .ErrCode <> 0 Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
            End With
            Dim tmp As Object = sender
            ' A menu click's sender is the item itself, so the tree is reached late-bound through
            ' the menu owner's SourceControl and its Parent.
            If Not TypeOf sender Is BCViews.BCSideView Then
                tmp = sender.Owner.Sourcecontrol.parent
            End If
            tmp.RefreshNode(Nothing, rez.Ds.Tables(0), .FindString)
        End With
        End Using
    End Sub
#End Region

    Private Sub AddNewItem()
        Dim tmpForm As New frmDestination
        ' With an empty OIDR the record starts blank, and its caption is the new-destination text
        ' until Save replaces Preview with the Name.
        Dim tmpBCObject As RenterDestinationUIO = GetBCObject(String.Empty)
        tmpBCObject.Preview = My.Resources.con_DestinationNew
        tmpForm.BCObjectUIO = tmpBCObject
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = tmpForm})

    End Sub
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult

        Return MyBase.Read(boolWithoutDependedSources)
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim tmpForm As New frmDestination
        tmpForm.BCObjectUIO = GetBCObject(OIDR)
        ' A record that cannot be loaded yields Nothing rather than an empty form.
        If tmpForm.BCObjectUIO Is Nothing Then Return Nothing
        Return tmpForm
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim tmpBCObject As New RenterDestinationUIO
        With tmpBCObject
            ' The new object takes this object's OID; an empty OIDR falls back to it, which marks
            ' an unsaved record.
            .OID = OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = OID 'eng - new document
            End If
        End With
        tmpBCObject.Read(boolWithoutDependedSources)

        ' OIDR is the OID plus the ID (see Save), so with an eight-character OID a length over 8
        ' means an existing record. That record is returned as Nothing if Read found no fields.
        ' OIDR must not be Nothing here.
        If tmpBCObject.OIDR.Length > 8 AndAlso tmpBCObject.Fields Is Nothing Then Return Nothing
        ' A new record gets an empty Name and Code so the form can show them.
        If tmpBCObject.OIDR.Length < 9 Then 'Tuscia duomenu struktura
            With tmpBCObject.Fields
                .Item("Name") = String.Empty
                .Item("Code") = String.Empty
            End With
        End If
        Return tmpBCObject
    End Function
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey()
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Dim rez As New DalriVan.BCIcons
        ' Every row gets the same icon, whether expanded or not.
        rez.Icon = "ReferenceItem"
        rez.EIcon = rez.Icon
        Return rez
    End Function
    Public Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        ' Without delete permission the base delete is never called, and error code 16 is returned
        ' instead.
        If BCSecurity.IsDelete("CRenterDestination") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim Rez As New DalriVan.BOResult
            Rez.ErrCode = 16
            Return Rez
        End If
    End Function

    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        Dim rez As DalriVan.BOResult = MyBase.Save()
        ' After a successful save, OIDR is rebuilt from the OID and the saved ID; an ID of 15
        ' appends "15", so a new record gets its full key. The tree caption becomes the Name.
        If rez.ErrCode = 0 Then
            OIDR = OID & Fields("ID").ToString
            Preview = Fields("Name").ToString
        End If
        Return rez
    End Function


End Class
