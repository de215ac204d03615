' Provides the tree, menu, list and e-mail behaviour for debt adjustment groups on top of
' BCObjectUIO. GetMenu records the clicked node and row, then inserts menu items whose click
' handlers open views on the desktop, search, delete, or start e-mail sending, so every handler
' depends on GetMenu having run first. GetBCObject and Read load a group row together with its
' dependent account settings table. The IBCCommonExtenderView members drive the e-mail sending
' list: GetFilterControl creates the filter control, GetParameters reads it to build the stored
' procedure call, and AddColumns with the filling delegate lay out and fill the rows. The
' IBCObjectDocument and IBCObjectEmail members supply the attachment file, its name, and the mail
' subject and body.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports System.ComponentModel
Imports BCMessages
Imports DalriVan.Extensions
Imports System.Collections.ObjectModel
Imports ActiveReports.Document

Public Class BROperDebtAdjustmentGroupUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters, IBCCommonExtenderView, IBCObjectDocument, IBCObjectEmail

    ''' <summary>
    ''' Row of the node last passed to GetMenu, or Nothing when the click was on empty tree space;
    ''' every click handler reads it.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Node last passed to GetMenu; only delete uses it, handing it to DeleteBCObject.
    ''' </summary>
    Private mvarClickedBCNode As BCTreeNode

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BOResult
        ' Wraps the whole parameter text in single quotes before passing it to the base, so "abc"
        ' becomes "'abc'".
        Return MyBase.GetBCObjectList(String.Format("'{0}'", Params), DataRow)
    End Function

    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim ret As New BCParameters
        ' Rows carrying a "Mode" column get a four-part parameter list, e.g. Params "abc" with
        ' Mode m and Settings s gives "'abc','','m','s'"; any other row, or no row, gives just
        ' "'abc'".
        If Not DataRow Is Nothing AndAlso DataRow.Table.Columns.Contains("Mode") Then
            ret.Params = String.Format("'{0}','','{1}','{2}'", Params, DataRow("Mode"), DataRow("Settings"))
        Else
            ret.Params = String.Format("'{0}'", Params)
        End If
        Return ret
    End Function

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuNewItem As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private WithEvents mnuDebtList As ToolStripMenuItem
    Private WithEvents mnuEmailCenter As ToolStripMenuItem

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim objForm As New BROperDebtAdjustmentGroupView
        ' Loads the object by the clicked row's OIDR; PrepareBCObjectForDesktop returns Nothing
        ' when no object is read.
        objForm = Me.PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = objForm})
    End Sub

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim objForm As New BROperDebtAdjustmentGroupView
        objForm.BCObjectUIO = Me.GetBCObject(OIDR)
        If objForm.BCObjectUIO Is Nothing Then
            Return Nothing
        End If

        Return objForm
    End Function

    Private Sub CreateMenuItems()
        ' The items are built once and reused on every later menu; because the fields are
        ' WithEvents, assigning them attaches the Handles clauses below.
        If Not mnuToDeskTop Is Nothing Then Return
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuNewItem = New ToolStripMenuItem(My.Resources.BROper_DebtAdjustment_mnu_New)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuDebtList = New ToolStripMenuItem(My.Resources.BROper_DebtAdjustment_mnu_DebtList)
        mnuEmailCenter = New ToolStripMenuItem(My.Resources.BROper_DebtAdjustment_mnu_Emailing)
    End Sub

    ''' <summary>
    ''' Inserts items at the top of mnuMain by a running index. For a clicked row the order is:
    ''' desktop, separator, new group, new item, separator, find, separator, debt list, e-mail,
    ''' separator, delete (indexes 0 to 10). For empty space it starts at new group, with find at
    ''' index 2.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        Me.mvarClickedBCNode = BCTreeViewNode
        Me.mvarClickedDataRow = BCTreeViewNode.Row
        Dim iMenuIndex As Integer
        ' Under a Nothing row the branch still starts the index at 0, so the first item inserted
        ' is the new group item.
        If mvarClickedDataRow Is Nothing Then
            'only when user clicks on empty space below last item or completely empty tree view
            iMenuIndex = 0
        Else
            iMenuIndex = 0
            mnuMain.Insert(iMenuIndex, mnuToDeskTop)
            iMenuIndex = iMenuIndex + 1
            mnuToDeskTop.Enabled = BCSystem.BCSecurity.IsSelect("CBROperDebtAdjustmentGroups", "")

            mnuMain.Insert(iMenuIndex, New ToolStripSeparator)
            iMenuIndex = iMenuIndex + 1
        End If
        mnuMain.Insert(iMenuIndex, mnuNew)
        iMenuIndex = iMenuIndex + 1
        ' New group is disabled both without insert rights and when the clicked row has a "Mode"
        ' column.
        mnuNew.Enabled = BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustmentGroups", "") AndAlso _
                        Not (mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow.Table.Columns.Contains("Mode"))

        If Not mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(iMenuIndex, mnuNewItem)
            iMenuIndex = iMenuIndex + 1
            mnuNewItem.Enabled = BCSystem.BCSecurity.IsInsert("CBROperDebtAdjustments", "")
        End If

        mnuMain.Insert(iMenuIndex, New ToolStripSeparator)
        iMenuIndex = iMenuIndex + 1
        mnuMain.Insert(iMenuIndex, mnuFind)
        iMenuIndex = iMenuIndex + 1

        mnuMain.Insert(iMenuIndex, New ToolStripSeparator)
        iMenuIndex = iMenuIndex + 1
        mnuMain.Insert(iMenuIndex, mnuDebtList)
        iMenuIndex = iMenuIndex + 1
        mnuMain.Insert(iMenuIndex, mnuEmailCenter)
        iMenuIndex = iMenuIndex + 1
        mnuEmailCenter.Enabled = BCSecurity.IsPermission("BROperDebtAdjustments_EmailSending", "")

        If Not mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(iMenuIndex, New ToolStripSeparator)
            iMenuIndex = iMenuIndex + 1
            mnuMain.Insert(iMenuIndex, mnuDelete)
            iMenuIndex = iMenuIndex + 1
            ' Delete follows the same rule as new group: it needs delete rights and is turned off
            ' for rows with a "Mode" column.
            mnuDelete.Enabled = BCSystem.BCSecurity.IsDelete("CBROperDebtAdjustmentGroups", "") AndAlso _
                                Not mvarClickedDataRow Is Nothing AndAlso Not (mvarClickedDataRow.Table.Columns.Contains("Mode"))
        End If

        Return mnuMain
    End Function

    Public Overrides Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control Then
            ' Ctrl+F runs the same handler as the Find menu item, passing the tree view as sender.
            If e.KeyCode = Keys.F Then
                Me.mnuFind_Click(BCTreeView, e)
            End If
        End If
    End Sub

    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFind.Click
        Using objFind As New BCFind
            objFind.BCObjectUIO = Me
            objFind.ShowCheckBoxes = False
            If objFind.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim BCResult As BOResult
                ' Single quotes in the search text are doubled before it goes into the N''
                ' literal, e.g. O'Brien becomes "'',N'O''Brien',0". A non-zero error code ends the
                ' search without refreshing anything.
                BCResult = MyBase.GetBCObjectList(String.Format("'',N'{0}',0", Replace(objFind.FindString, "'", "''")))
                If BCResult.ErrCode <> 0 Then
                    Return
                End If
                Dim ParentSourceControl As Object = sender
                ' From Ctrl+F the sender is the side view itself; from the menu it is the item, so
                ' the target is the parent of the owning menu's source control.
                If Not TypeOf sender Is BCViews.BCSideView Then
                    ParentSourceControl = sender.Owner.Sourcecontrol.parent
                End If
                ParentSourceControl.RefreshNode(Nothing, BCResult.Table, objFind.FindString)
            End If
        End Using
    End Sub

    Private Sub mnuDebtList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDebtList.Click
        Dim objForm As New BROperDebtAdjustmentListView
        Dim obj As BCObjectUIO
        ' A fresh object whose OIDR gets "DebetList" appended, so the list view has its own object
        ' key apart from the group.
        obj = Me.GetBCObject(String.Empty, String.Empty, True)
        obj.OIDR &= "DebetList"
        obj.Preview = My.Resources.BROper_DebtAdjustment_mnu_DebtList
        objForm.BCObjectUIO = obj
        If Not Me.mvarClickedDataRow Is Nothing Then
            Dim lngID As Long = 0
            ' The group ID comes from the row's own "ID" when its OIDR contains the group prefix,
            ' otherwise from a "BROperDebtAdjustmentGroupID" column if the row has one. A positive
            ' ID then filters the list, e.g. ID 15 gives GroupOIDR "O020250015"; with no usable ID
            ' the list opens unfiltered.
            If Me.mvarClickedDataRow("OIDR").ToString.Contains("O0202500") Then
                lngID = Me.mvarClickedDataRow("ID")
            ElseIf Me.mvarClickedDataRow.Table.Columns.Contains("BROperDebtAdjustmentGroupID") Then
                lngID = Me.mvarClickedDataRow("BROperDebtAdjustmentGroupID")
            End If

            If lngID > 0 Then
                objForm.GroupOIDR = "O0202500" & lngID
            End If
        End If
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = objForm})
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Me.AddNewItem()
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewItem.Click
        Dim objForm As New BROperDebtAdjustmentView
        Dim objBcObjectUIO As BROperDebtAdjustmentUIO = BCMainUI.GetObjectUIO("O0202600", False)
        ' The new item is tied to the clicked group through its "BROperDebtAdjustmentGroupID"
        ' field. The menu offers this item only when a row was clicked.
        objBcObjectUIO.Row("BROperDebtAdjustmentGroupID") = mvarClickedDataRow("ID")
        objForm.BCObjectUIO = objBcObjectUIO
        objBcObjectUIO.Preview = My.Resources.BROper_DebtAdjustment_mnu_New
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = objForm})
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' The question joins the group-delete warning, a newline and the generic delete text
        ' filled with the row's Preview; anything but OK stops the delete.
        If BCMainUI.MessageExclamationQuery(String.Format("{0}{1}{2}", My.Resources.BROper_DebtAdjustment_question_DeleteGroup, vbNewLine, String.Format(My.Resources.con_Q_Delete, vbNewLine, mvarClickedDataRow("Preview"))), MessageBoxButtons.OKCancel) <> DialogResult.OK Then
            Exit Sub
        End If
        MyBase.DeleteBCObject(mvarClickedBCNode, False)

    End Sub

    Private Sub AddNewItem()
        Dim objForm As New BROperDebtAdjustmentGroupView
        ' An empty OIDR makes GetBCObject fall back to this object's OID, which yields the blank
        ' object that the new group form edits.
        Dim objBcObjectUIO As BROperDebtAdjustmentGroupUIO = Me.GetBCObject(String.Empty)
        objForm.BCObjectUIO = objBcObjectUIO
        objBcObjectUIO.Preview = My.Resources.BROper_DebtAdjustmentGroup_obj_Name
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = objForm})
    End Sub
    Public Overrides Function GetBCObject( _
                                        ByVal OIDR As String, _
                                        ByVal OType As String, _
                                        ByVal boolWithoutDependedSources As Boolean _
                                            ) As BCObjectUIO
        Dim objBCObjectUIO As New BROperDebtAdjustmentGroupUIO
        With objBCObjectUIO
            .OID = Me.OID
            ' An empty OIDR falls back to OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        Call objBCObjectUIO.Read(boolWithoutDependedSources)
        ' An OIDR longer than 8 characters that reads no row yields Nothing; a shorter key still
        ' returns the object even without a row.
        If objBCObjectUIO.OIDR.Length > 8 AndAlso objBCObjectUIO.Row Is Nothing Then
            Return Nothing
        End If

        If Not objBCObjectUIO.Row Is Nothing Then
            ' A row with a null or negative ID gets blank or zero defaults in the AN* numbering
            ' fields, and IsFirms is set to True.
            If objBCObjectUIO.Row.IsNull("ID") OrElse objBCObjectUIO.Row("ID") < 0 Then
                objBCObjectUIO.Row.Item("ANMask") = String.Empty
                objBCObjectUIO.Row.Item("ANPrefix") = String.Empty
                objBCObjectUIO.Row.Item("ANGroupBy") = 0
                objBCObjectUIO.Row.Item("ANCycle") = 0
                objBCObjectUIO.Row.Item("ANMask") = String.Empty
                objBCObjectUIO.Row.Item("ANMinimal") = 0
                objBCObjectUIO.Row.Item("ANTemplate") = 0
                objBCObjectUIO.Row.Item("ANMask") = String.Empty
                objBCObjectUIO.Row.Item("IsFirms") = True
            End If
        End If

        Return objBCObjectUIO
    End Function
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        ' With boolWithoutDependedSources set, the base read runs with False and the account
        ' settings source is skipped.
        If boolWithoutDependedSources = True Then
            Return MyBase.Read(False)
        End If
        ' The dependent source list is built on the first full read and cached in
        ' colDependedSources for later reads by this instance.
        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If
        Dim br As BOResult = MyBase.Read(colDependedSources)
        If br.ErrCode = 0 Then
        End If
        Return br
    End Function
    Private colDependedSources As Collection(Of BCSource)
    Private Function PrepareDependedSources() As Collection(Of DalriVan.BCSource)
        Dim sources As New Collection(Of BCSource)
        With sources
            ' The one dependent source loads account settings rows by stored procedure for this
            ' OIDR and keys them to the group's ID through BROperDebtAdjustmentGroupID.
            ' NotCreateRelation is set for it.
            .Add(New BCSource With { _
                       .Table = "BROperDebtAdjustmentGroupAccountSettings", _
                       .ParentTable = "BROperDebtAdjustmentGroups", _
                       .PrimaryKey = "ID", _
                       .ForeignKey = "BROperDebtAdjustmentGroupID", _
                       .AutoincremetCreateConstraint = True, _
                       .StProcedure = "GetBROperDebtAdjustmentGroupAccountSettings OIDR", _
                       .NotCreateRelation = True _
                        })

        End With
        Return sources

    End Function

    Public Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        ' The same open and closed icon pair is returned whatever the row holds.
        Dim obj As New BCIcons
        With obj
            .EIcon = "stdOpen"
            .Icon = "stdClose"
        End With
        Return obj

    End Function
    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Me.Row)
    End Function


    Private Sub mnuEmailCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmailCenter.Click
        ' Opens the shared e-mail sending view for this object type; its callbacks are the
        ' IBCCommonExtenderView members below.
        BCCommonViews.PutViewToDeskTop("O0002700", "O0002700", "O0202500")
    End Sub

    Public Sub AddColumns(ByVal ViewName As String, ByVal ListView As Object) Implements DalriVan.IBCCommonExtenderView.AddColumns
        Dim listV As BCBaseViews.BCListView = ListView
        listV.EnableColumnAutoResize = True
        ' Existing items and columns are cleared first, so calling this again rebuilds the list
        ' instead of adding columns twice.
        DirectCast(listV, System.Windows.Forms.ListView).Items.Clear()
        listV.Columns.Clear()

        With listV.AddColumn("ClientName", My.Resources.BROper_DebtAdjustment_List_caption_Client, HorizontalAlignment.Left, 300, True, "")
        End With
        With listV.AddColumn("Number", My.Resources.BROper_DebtAdjustment_Detail_caption_Document, HorizontalAlignment.Left, 150, False, "")
        End With
        ' The date column uses the "d" format string, which is the short date pattern.
        listV.AddColumn("Date", My.Resources.BROper_DebtAdjustment_Detail_caption_Date, HorizontalAlignment.Left, 80, False, "d")
    End Sub

    Public Sub FillViewSending(ByVal View As Object, ByVal ds As System.Data.DataSet)
        Dim listV As BCBaseViews.BCListView = View
        ' All rows of the first table, unfiltered, sorted by ClientName.
        listV.FillRows(ds.Tables(0).Select(String.Empty, "ClientName"))
    End Sub

    Public Function GetFillingDelegate(ByVal ViewName As String) As Object Implements DalriVan.IBCCommonExtenderView.GetFillingDelegate
        Dim callback As New BCCommonView.callbackViewDelegateDS(AddressOf FillViewSending)
        Return callback
    End Function

    Private Filter As EmailFilter_View

    Public Function GetFilterControl(ByVal ViewName As String) As System.Windows.Forms.UserControl Implements DalriVan.IBCCommonExtenderView.GetFilterControl
        ' One filter control is reused across calls, except under the legacy interface, where each
        ' call creates a new one.
        If Filter Is Nothing OrElse BCMainUI.IsLegacyBCInterface Then Filter = New EmailFilter_View
        Return Filter
    End Function

    ''' <summary>
    ''' Reads from the control made by GetFilterControl, so that must have been called before this.
    ''' </summary>
    Public Function GetParameters(ByVal ViewName As String, ByVal ViewFilters As Object) As String Implements DalriVan.IBCCommonExtenderView.GetParameters
        Dim objFilters As BCCommonView.ViewEmailSendingFilters = ViewFilters

        Dim GroupID As Integer = 0
        ' GroupID stays 0 when no group is selected in the filter.
        If Not Filter.txtSGroup.SelectedRow Is Nothing Then GroupID = Filter.txtSGroup.BCObjectUIO.Row("ID")
        Dim showSent As Integer
        ' The sent filter maps to 0 for only unsent, 1 for only sent and 2 for both. If both flags
        ' are set, only unsent wins.
        If objFilters.booOnlyNotSentEmails Then
            showSent = 0
        ElseIf objFilters.booOnlySentEmails Then
            showSent = 1
        Else
            showSent = 2
        End If

        ' The client group OIDR has its single quotes doubled, and the two dates are formatted
        ' with ToUniversalSQLDateString. The last argument is the delivery-by-email flag turned
        ' into an integer.
        Return String.Format("DO0202600_GetListForEmailSending {0},'{1}','{2}','{3}',{4},{5}", GroupID, Replace(Filter.txtSClientGroup.SelectedOIDR, "'", "''"), Filter.Period.DateFrom.Value.ToUniversalSQLDateString(""), Filter.Period.DateTo.Value.ToUniversalSQLDateString(""), showSent, objFilters.ShowOnlyWithDeliveryByEmail.ToInt)
    End Function

    Public Sub RemoveColumns(ByVal ViewName As String, ByVal ListView As Object) Implements DalriVan.IBCCommonExtenderView.RemoveColumns
        With DirectCast(ListView, System.Windows.Forms.ListView)
            .Columns.RemoveByKey("LastSentSumA")
        End With
    End Sub
#Region "IBCObjectDocument"
    ''' <summary>
    ''' This overload has no DataSet and returns Nothing for every row; the overload below builds
    ''' the image.
    ''' </summary>
    Public Function GetDocumentImage(ByVal Row As System.Data.DataRow, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object Implements IBCObjectDocument.GetDocumentImage
        Return Nothing
    End Function

    ''' <summary>
    ''' The act of the row (O0202600), filled into the chosen template.
    ''' </summary>
    Public Function GetDocumentImage(ByVal Row As System.Data.DataRow, ByVal DS As System.Data.DataSet, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object Implements IBCObjectDocument.GetDocumentImage
        ' An empty template OIDR, a failed load of the row's object or the template, or an empty
        ' file path returned after filling all give Nothing.
        If TemplateOIDR.Length = 0 Then Return Nothing
        Dim act As BCObjectUIO = BCMainUI.GetObjectUIO(Row("OIDR").ToString, False)
        Dim template As IExportUIO = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)
        If act Is Nothing OrElse template Is Nothing Then Return Nothing
        ' The row object's printable tags are filled into the Word template, converted to PDF if
        ' asked, and the resulting file path is read back as an image.
        Dim filePath As String = template.Word_OpenXML_FillTags(act.PrintableDocumentTags, ConvertToPDF)
        If filePath.Length = 0 Then Return Nothing
        Return BCSystem2007.BCFunctions.GetFileImage(filePath)
    End Function

    ''' <summary>
    ''' The e-mail tags are left as they are.
    ''' </summary>
    Public Function GetPrintableDocumentTags(ByRef PrintableDocumentTags As Object, Optional ByVal IsOnlyDescription As Boolean = False) As Object Implements IBCObjectDocument.GetPrintableDocumentTags
        Return Nothing
    End Function
#End Region

#Region "IBCObjectEmail"
    Public Function GetEMailAttachmentName(ByVal Row As System.Data.DataRow, ByVal ConvertToPDF As Boolean) As String Implements IBCObjectEmail.GetEMailAttachmentName
        ' The file extension follows ConvertToPDF, which matches the format GetDocumentImage
        ' produces for the same flag.
        If ConvertToPDF Then
            Return "SkoluSuderinimoAktas.pdf"
        End If
        Return "SkoluSuderinimoAktas.docx"
    End Function
    Public Function GetEMailBody(ByVal Row As System.Data.DataRow) As String Implements IBCObjectEmail.GetEMailBody
        ' The subject and body are the same fixed label followed by the current date and time.
        Return String.Format("išsiuntimo data:{0}", Now)
    End Function
    Public Function GetEMailSubject(ByVal Row As System.Data.DataRow) As String Implements IBCObjectEmail.GetEMailSubject
        Return String.Format("išsiuntimo data:{0}", Now)
    End Function
    Public ReadOnly Property IsAttachmentTemplateAvailable() As Boolean Implements IBCObjectEmail.IsAttachmentTemplateAvailable
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property IsAttachmentConvertibleToPDF() As Boolean Implements DalriVan.IBCObjectEmail.IsAttachmentConvertibleToPDF
        Get
            Return True
        End Get
    End Property
#End Region

End Class
