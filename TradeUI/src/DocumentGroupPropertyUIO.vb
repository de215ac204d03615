''' <summary>
''' Serves document-property objects in the tree. It lists them, builds and reads a fresh instance
''' for a given OIDR, supplies icons, and opens frmDocumentGroupProperty on the desktop to view or
''' create an item. GetMenu stores the clicked node and row in fields, and the menu click handlers
''' read those fields later. GetMenu must therefore run before any handler fires. The menu depends
''' on the clicked row's OIDR: a bare 8-character OIDR only allows a new item, while a longer one
''' also allows opening and deleting.
''' </summary>
Public Class DocumentGroupPropertyUIO
    Inherits BCSystem2007.BCObjectUIO


#Region "Private variables"
    ''' <summary>
    ''' Set by GetMenu. Used later by the desktop and delete handlers.
    ''' </summary>
    Dim mvarClickedBCNode As BCViews.BCTreeNode
    Dim mvarClickedDataRow As DataRow


    Dim boolGroupsDisabled As Boolean
    Dim boolReadOnly As Boolean

#End Region

#Region "OVERRIDED BCObjectUIO METHODS"
    ''' <summary>
    ''' An empty Params lists with an empty string. Otherwise DataRow must be supplied, because its
    ''' Settings column is read. For example, Params "O1000500" with Settings "A" passes
    ''' "O1000500,A" as the second argument.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        If Params.Length = 0 Then
            Params = OID
            Return MyBase.GetBCObjectList("")
        Else

            Return MyBase.GetBCObjectList(Params, String.Format("{0},{1}", Params, DataRow("Settings").ToString))
        End If
    End Function

    ''' <summary>
    ''' Builds a new instance that shares this OID. It uses the given OIDR, or the OID when OIDR is
    ''' empty, and then reads it.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim m_DocumentGroupPropertyUIO As New DocumentGroupPropertyUIO
        With m_DocumentGroupPropertyUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        m_DocumentGroupPropertyUIO.Read(boolWithoutDependedSources)
        ' An OIDR longer than 8 characters names a single item, as in OID plus ID. If such an item
        ' reads no Fields, the method returns Nothing. A bare 8-character OIDR is returned even
        ' without Fields.
        If m_DocumentGroupPropertyUIO.OIDR.Length > 8 Then
            If m_DocumentGroupPropertyUIO.Fields Is Nothing Then Return Nothing
        End If
        Return m_DocumentGroupPropertyUIO
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        ' Rows with an empty OType get the O1000500 icon registered in the header for both image
        ' sizes. All other rows fall back to the base icon.
        If Row("OType").ToString.Length = 0 Then
            Dim lIcons As New DalriVan.BCIcons
            lIcons.EIcon = "O1000500"
            lIcons.Icon = "O1000500"
            Return lIcons
        Else
            Return MyBase.GetIconKey("")
        End If

    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function
#End Region

#Region "Conextus meniu"


#Region "Menu item definition"

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewItem As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

#End Region

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim l_frmDocumentGroupProperty As New frmDocumentGroupProperty
        ' Builds the form from the clicked row's OIDR and hands it to the desktop.
        l_frmDocumentGroupProperty = Me.PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))
        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = l_frmDocumentGroupProperty})
    End Sub
    Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim frm As New frmDocumentGroupProperty
        frm.BCObjectUIO = GetBCObject(OIDR)
        ' Returns Nothing when GetBCObject finds no item, so the caller receives no form.
        If frm.BCObjectUIO Is Nothing Then Return Nothing
        Return frm
    End Function
    Private Sub CreateMenuItems()
        ' The three items are created together on first use and reused afterwards. Checking only
        ' one of them is enough.
        If mnuToDeskTop Is Nothing Then
            mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
            mnuNewItem = New ToolStripMenuItem(My.Resources.con_mnuNewProperty)
            mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)

        End If

    End Sub
    Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        Dim i As Integer
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row

        ' With no row, the function exits and returns Nothing.
        If mvarClickedDataRow Is Nothing Then Exit Function

        ' Items are inserted from the top, in order. For example, OIDR "O1000500" (8 characters)
        ' gets only the new-item entry, while "O10005003" gets open, new and delete.
        If (mvarClickedDataRow("OIDR").ToString.Length = 8) Then
            mnuMain.Insert(i, mnuNewItem)
            i = i + 1
            Return mnuMain

        End If
        mnuMain.Insert(i, mnuToDeskTop)
        i = i + 1

        mnuMain.Insert(i, mnuNewItem)
        i = i + 1
        mnuMain.Insert(i, mnuDelete)
        i = i + 1
        Return mnuMain

    End Function

    Private Sub mnuNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        ' The clicked row's ID is passed as the parent ID for the new item.
        AddNewItem(mvarClickedDataRow.Item("ID"), 0, My.Resources.con_mnuNewProperty)

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        MyBase.DeleteBCObject(mvarClickedBCNode, True)

    End Sub
    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal Preview As String)

        Dim frm As New frmDocumentGroupProperty

        Dim lDocumentGroupPropertyUIO As New DocumentGroupPropertyUIO
        ' The first 8 characters of the clicked OIDR are taken as the OID, so that OIDR must be at
        ' least 8 characters long. OIDR is set to the bare OID so the read is not tied to an
        ' existing item.
        If Not mvarClickedDataRow.Item("OIDR") Is Nothing AndAlso mvarClickedDataRow.Item("OIDR").ToString.Length > 0 Then
            lDocumentGroupPropertyUIO.OID = mvarClickedDataRow.Item("OIDR").ToString.Substring(0, 8)
            lDocumentGroupPropertyUIO.OIDR = lDocumentGroupPropertyUIO.OID
        Else
            lDocumentGroupPropertyUIO.OIDR = lDocumentGroupPropertyUIO.OID
        End If
        lDocumentGroupPropertyUIO.Read(False)
        With frm
            .BCObjectUIO = lDocumentGroupPropertyUIO
        End With
        ' Links the new item to the clicked row's ID by setting DocumentPropertyTypeID.
        If Not boolReadOnly Then lDocumentGroupPropertyUIO.Fields("DocumentPropertyTypeID") = ParentId
        lDocumentGroupPropertyUIO.Preview = Preview
        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})

    End Sub


#End Region



End Class
