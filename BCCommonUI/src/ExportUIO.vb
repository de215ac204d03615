' Serves as the tree-view handler for document templates and documents. It builds the context menu
' for a clicked node, opens rows in editor forms on the desktop, creates new templates, groups and
' documents, and fills template tags into Word or Excel files. GetMenu stores the clicked row and
' node in mvarClickedDataRow and mvarClickedBCNode, and every menu click handler reads those two
' fields, so GetMenu must run before any handler fires. New records go through GetBCObject, then
' AddNewItem or the import dialog, then putNewObjectToDeskTop, which picks the editor form from
' GroupFlag and TYPE. Detection of installed office programs is shared static state, probed once,
' either lazily or by a background worker that the constructor starts. Tag filling writes the
' stored template content to a temporary file with PrepareContent, then fills it through the
' shared ExportToWord/ExportToExcel helpers or, under the legacy interface, through a late-bound
' COM server.
Imports System.ComponentModel
Imports BCSystem2007.BCFunctions
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Imports System.Windows
Imports System.IO
Imports BCCommonUI.My.Resources

Public Class ExportUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters
    Implements DalriVan.IExportUIO
    Implements DalriVan.IBCObjectContextMENU

    ''' <summary>
    ''' TYPE values are built from a prefix plus a kind, so a Word template is "TEMPLWORD" and an
    ''' Excel template is "TEMPLEXCEL". CreateDocumentFromTemplate swaps the prefix to get the
    ''' matching document type, such as "DOCWORD". Type checks elsewhere use EndsWith on the kind,
    ''' so they match both templates and documents.
    ''' </summary>
    Public Const conTypeTemplate As String = "TEMPL"
    Public Const conTypeDocument As String = "DOC"
    Public Const conTypeWord As String = "WORD"
    Public Const conTypeRTF As String = "RTF"
    Public Const conTypeEXCEL As String = "EXCEL"
    Public Const conTypeWordTemplate As String = conTypeTemplate & conTypeWord
    Public Const conTypeExcelTemplate As String = conTypeTemplate & conTypeEXCEL
    ''' <summary>
    ''' Shared across all instances and set only once checkForAvailablePrograms has finished both
    ''' probes. Until then, the constructor keeps starting background probes.
    ''' </summary>
    Private Shared _IsCheckedAvailablePrograms As Boolean = False

    ''' <summary>
    ''' Builds the quoted parameter string for the list query. If the row has a BaseType column, it
    ''' passes three values: Params, the row's Settings and its BaseType. Otherwise it passes an
    ''' empty string followed by Params, so Params "X" with no row gives "'','X'". Quotes inside
    ''' Params are not doubled here.
    ''' </summary>
    Public Function GetBCObjectListParemeters(Params As String, Optional ByVal DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim enmGetBCObjectListParemeters As New BCParameters
        If DataRow IsNot Nothing AndAlso DataRow.Table.Columns.Contains("BaseType") Then
            enmGetBCObjectListParemeters.Params = String.Format("'{0}','{1}','{2}'", Params, DataRow("Settings"), DataRow("BaseType"))
        Else
            enmGetBCObjectListParemeters.Params = String.Format("'','{0}'", Params)
        End If
        Return enmGetBCObjectListParemeters
    End Function

    ''' <summary>
    ''' Routes every list load through GetBCObjectListParemeters, so callers pass only the raw
    ''' Params and the clicked row.
    ''' </summary>
    Public Overrides Function GetBCObjectList(Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim res As DalriVan.BOResult
        res = MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)
        Return res
    End Function

    ''' <summary>
    ''' Set by GetMenu on each right-click and read by all menu click handlers. A handler therefore
    ''' always acts on the most recently right-clicked node.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewTemplateWord As ToolStripMenuItem
    Private WithEvents mnuNewTemplateDocumentFromOld As ToolStripMenuItem
    Private WithEvents mnuNewTemplateOpenOfficeWriter As ToolStripMenuItem
    Private WithEvents mnuNewTemplateExcel As ToolStripMenuItem
    Private WithEvents mnuNewTemplateOpenOfficeExcel As ToolStripMenuItem
    Private WithEvents mnuNewTemplateImport As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    Private WithEvents mnuSettings As ToolStripMenuItem
    Private WithEvents mnuSaveAsInsert As ToolStripMenuItem

    Private StyleParts As DocumentFormat.OpenXml.Packaging.WorkbookStylesPart
    ''' <summary>
    ''' Shared helpers, created on the first non-legacy fill and then reused by every instance.
    ''' </summary>
    Private Shared ExportToExcel As ExportToExcel
    Private Shared ExportToWord As ExportToWord

    ''' <summary>
    ''' Opens the clicked row by its OIDR. A Nothing result means the row was shown as an external
    ''' file or could not be built, so no desktop event is raised.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToDeskTop.Click
        Dim oObj As Object

        oObj = Me.PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        If oObj Is Nothing Then Exit Sub

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = oObj})
    End Sub

    ''' <summary>
    ''' The mnuToDeskTop check makes the items get created once per instance. Because of this, text
    ''' changes such as the "not installed" suffix stay on the items, which is why GetMenu checks
    ''' EndsWith before appending.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(con_mnuToDeskTop)
        mnuNewTemplateWord = New ToolStripMenuItem(con_Text_mnuNewTemplateWORD)
        mnuNewTemplateDocumentFromOld = New ToolStripMenuItem("Naujas dokumento šablonas seno pagrindu")
        mnuNewTemplateOpenOfficeWriter = New ToolStripMenuItem(con_Text_mnuNewTemplateWRITER)
        mnuNewTemplateExcel = New ToolStripMenuItem("Naujas dokumento šablonas(Excel)")
        mnuNewTemplateOpenOfficeExcel = New ToolStripMenuItem("Naujas dokumento šablonas(OOoExcel)")
        mnuNewGroup = New ToolStripMenuItem(con_mnu_GroupNew)
        mnuNewTemplateImport = New ToolStripMenuItem(con_mnu_TemplateImport)
        mnuFind = New ToolStripMenuItem(con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(con_mnuDelete)
        mnuSettings = New ToolStripMenuItem(con_mnuSettings)
        mnuSaveAsInsert = New ToolStripMenuItem("Save as insert SQL")
    End Sub

    ''' <summary>
    ''' Adds the save-as-insert item and a separator at the very top, but only when Ctrl is held and
    ''' GetMenu included the to-desktop item. That item is present only for rows that are not T/D
    ''' category nodes.
    ''' </summary>
    Public Function GetContextMenu(ByVal BCTreeViewNode As Object, _
                                   ByVal mnuMain As ToolStripItemCollection, _
                                   ByVal e As System.Windows.Forms.MouseEventArgs, _
                                   ByVal ModifierKeys As System.Windows.Forms.Keys) As System.Windows.Forms.ToolStripItemCollection Implements DalriVan.IBCObjectContextMENU.GetContextMenu
        CreateMenuItems()
        Dim res As ToolStripItemCollection = Me.GetMenu(BCTreeViewNode, mnuMain)
        If res IsNot Nothing AndAlso (ModifierKeys And Keys.Control) = Keys.Control AndAlso res.Contains(mnuToDeskTop) Then
            res.Insert(0, mnuSaveAsInsert)
            res.Insert(1, New ToolStripSeparator)
        End If
        Return res
    End Function

    ''' <summary>
    ''' Inserts this handler's items at the top of mnuMain, using a running Index so they keep their
    ''' order ahead of the caller's items. It returns Nothing for rows without a BaseType column,
    ''' which GetContextMenu passes on unchanged.
    ''' </summary>
    Public Overrides Function GetMenu( _
                 ByVal BCTreeViewNode As Object, _
                 ByVal mnuMain As ToolStripItemCollection _
                 ) As ToolStripItemCollection
        Dim Index As Integer

        CreateMenuItems()

        mvarClickedBCNode = CType(BCTreeViewNode, BCTreeNode)
        mvarClickedDataRow = BCTreeViewNode.Row

        If mvarClickedDataRow Is Nothing OrElse _
            Not mvarClickedDataRow.Table.Columns.Contains("BaseType") Then
            Return Nothing
        End If
        Index = 0
        ' Rows that have BaseType but no Settings column only offer group creation.
        If Not (mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow.Table.Columns.Contains("Settings")) Then
            mnuMain.Insert(Index, mnuNewGroup)
            Index += 1
            mnuMain.Insert(Index, New ToolStripSeparator)
            Index += 1
        Else
            ' Looks at the character right after the first eight characters of OIDR. If it is "T"
            ' or "D", the row counts as a template or document category node. For example, an OIDR
            ' whose ninth character is "T" gives True.
            Dim isTemplateOrDocument As Boolean = Not (mvarClickedDataRow("OIDR").ToString.Substring(8, 1) <> "T" AndAlso mvarClickedDataRow("OIDR").ToString.Substring(8, 1) <> "D")
            ' Category nodes get Settings instead of to-desktop. Ordinary rows get to-desktop
            ' followed by a separator.
            If Not isTemplateOrDocument Then
                mnuMain.Insert(Index, mnuToDeskTop)
                Index += 1

                mnuToDeskTop.Enabled = True

                mnuMain.Insert(Index, New ToolStripSeparator)
                Index += 1
            Else
                mnuMain.Insert(Index, mnuSettings)
                Index += 1
            End If
            Dim allowParentID As Boolean = False
            ' Only group rows (GroupFlag 1) offer a new subgroup.
            If mvarClickedDataRow("GroupFlag") = 1 Then
                mnuMain.Insert(Index, mnuNewGroup)
                Index += 1
                allowParentID = True
            End If
            ' Template branches offer new Word and Excel templates and import. Without the Word
            ' automation class, the two "new" items stay in the menu but are disabled and labelled
            ' as not installed.
            If mvarClickedDataRow("BaseType") = conTypeTemplate Then

                mnuMain.Insert(Index, mnuNewTemplateWord)
                Index += 1

                mnuMain.Insert(Index, mnuNewTemplateExcel)
                Index += 1

                If Not IsAvailableMSOffice Then
                    mnuNewTemplateWord.Enabled = False
                    mnuNewTemplateExcel.Enabled = False
                    If Not mnuNewTemplateWord.Text.EndsWith(con_TXT_ProgrammNotInstalled) Then
                        mnuNewTemplateWord.Text &= con_TXT_ProgrammNotInstalled
                        mnuNewTemplateExcel.Text &= con_TXT_ProgrammNotInstalled
                    End If
                Else
                    mnuMain.Insert(Index, mnuNewTemplateDocumentFromOld)
                    Index += 1
                    ' Creating a new template from an existing one needs a concrete template, so
                    ' the item is hidden for group rows.
                    mnuNewTemplateDocumentFromOld.Visible = mvarClickedDataRow("GroupFlag") = 0
                End If

                mnuMain.Insert(Index, mnuNewTemplateImport)
                Index += 1
                allowParentID = True
            End If
            ' Category nodes get no delete item.
            If Not isTemplateOrDocument Then
                mnuMain.Insert(Index, New ToolStripSeparator)
                Index += 1
                mnuMain.Insert(Index, mnuDelete)
                Index += 1
            End If
        End If
        Return mnuMain
    End Function

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' Runs a search from the find dialog and reloads the tree with the results. The search text
    ''' has single quotes doubled, and Nothing becomes empty. For example, "O'Neil" with boxes 1 and
    ''' 0 gives "'','O''Neil',1,0".
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFind.Click
        Dim frmBCFind As New BCFind With {.BCObjectUIO = Me, .ShowCheckBoxes = True}
        Dim strParams As String
        Dim objLoadResult As DalriVan.BOResult
        Dim Sender1 As Object

        frmBCFind.ShowDialog()

        If Not frmBCFind.PressOk Then Exit Sub
        strParams = String.Format("'','{0}',{1},{2}", If(frmBCFind.FindString, String.Empty).Replace("'", "''"), frmBCFind.CheckBox1ToInt.ToString, frmBCFind.CheckBox2ToInt.ToString)
        objLoadResult = MyBase.GetBCObjectList(strParams)

        With objLoadResult
            ' A failed query leaves the tree as it was.
            If .ErrCode <> 0 Then Exit Sub

        End With
        Sender1 = sender
        ' When the click came from a menu item rather than a side view, it climbs late-bound from
        ' the item to its owning strip, then to the control the strip was opened on, then to that
        ' control's parent, and calls RefreshNode there.
        If TypeOf sender Is BCSideView = False Then
            Sender1 = sender.Owner.Sourcecontrol.parent
        End If

        Sender1.RefreshNode(Nothing, objLoadResult.Ds.Tables(0), frmBCFind.FindString)
        frmBCFind = Nothing

    End Sub

    ''' <summary>
    ''' Creates a group as a sibling of the clicked row, using the same ParentID, or at root level
    ''' (ParentID 0) when ParentID is null. FOID is the first eight characters of the row's
    ''' Settings.
    ''' </summary>
    Private Sub mnuNewGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewGroup.Click
        If Me.mvarClickedDataRow Is Nothing OrElse Me.mvarClickedDataRow.IsNull("ParentID") Then
            AddNewItem(0, 1, mvarClickedDataRow("BaseType"), con_Text_NewGroup, mvarClickedDataRow("Settings").ToString.Substring(0, 8))
        Else
            AddNewItem(Me.mvarClickedDataRow("ParentID"), 1, mvarClickedDataRow("BaseType"), con_Text_NewGroup, mvarClickedDataRow("Settings").ToString.Substring(0, 8))
        End If
    End Sub

    ''' <summary>
    ''' The OIDR may carry '#'-separated parts. GetBCObject uses part 0, part 2 names the source
    ''' object set as DocumentFUIO, and part 4 is appended to "O0005000" to load TemplateUIO. For
    ''' example, "A#B#C#D#E" sets DocumentFUIO from "C" and TemplateUIO from "O0005000E". These
    ''' properties are set late-bound on whatever form comes back.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim oParams() As String
        Dim obj As Object
        obj = PrepareBCObjectForDesktop(GetBCObject(OIDR))

        oParams = Nothing
        If OIDR.Contains("#") Then oParams = OIDR.Split(CChar("#"))
        If Not oParams Is Nothing AndAlso obj IsNot Nothing Then
            If oParams.Length > 2 AndAlso oParams(2).Length > 0 Then obj.DocumentFUIO = BCMainUI.GetObjectUIO(oParams(2))
            If oParams.Length > 4 AndAlso oParams(4).Length > 0 Then obj.TemplateUIO = BCMainUI.GetObjectUIO("O0005000" & oParams(4))
        End If

        Return obj
    End Function

    ''' <summary>
    ''' Returns Nothing for Nothing input. For leaf rows with no editor form, it writes the content
    ''' to a file, opens it through ShowFileImage, and returns Nothing so callers raise no desktop
    ''' event. Group rows always get frmExportGroup.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then Return Nothing

        Dim Form As Object
        If BCObjectUIO.Row("GroupFlag") = 0 Then
            Form = Me.GetExistingDocumentForm(BCObjectUIO.Row)
            If Form Is Nothing Then
                ' Binary ImageContent takes precedence. The text Content column is used only when
                ' ImageContent is null.
                If Not BCObjectUIO.Row.IsNull("ImageContent") Then
                    ShowFileImage(BCObjectUIO.Row("ImageContent"), String.Format("{0}{1}", BCObjectUIO.Row("Name"), Me.GetExistingDocumentExtension(BCObjectUIO.Row)), False)
                Else
                    ShowFileImage(BCObjectUIO.Row("Content").ToString, String.Format("{0}{1}", BCObjectUIO.Row("Name"), Me.GetExistingDocumentExtension(BCObjectUIO.Row)), False)
                End If
                Return Nothing
            Else
                ' The template check reads mvarClickedDataRow, not the loaded object's row, so it
                ' relies on GetMenu having set the clicked row. A Writer form opened on a template
                ' gets CanSave False.
                If TypeOf Form Is frmSWriterDocument AndAlso mvarClickedDataRow("TYPE").ToString.StartsWith(conTypeTemplate) Then
                    Form.CanSave = False
                End If
            End If
        Else
            Form = New frmExportGroup
        End If

        Form.BCObjectUIO = BCObjectUIO
        ' If assigning the object leaves the form's BCObjectUIO as Nothing, no form is returned.
        If Form.BCObjectUIO Is Nothing Then Return Nothing

        Return Form

    End Function

    ''' <summary>
    ''' Returns Nothing when the IsPosLegacy setting is "1", for unknown types, when no matching
    ''' program is present, or when anything throws. Callers treat Nothing as "open as an external
    ''' file".
    ''' </summary>
    Private Function GetExistingDocumentForm(ByVal Row As DataRow) As Object
        Try
            If BCSystem2007.BCSystem.BCSettings.ApplicationSettings.Settings("IsPosLegacy") = "1" Then Return Nothing
            If Row("Type").ToString.EndsWith(conTypeWord) OrElse Row("Type").ToString.EndsWith(conTypeRTF) Then
                ' For Word and RTF, the saved program choice wins when that program is available:
                ' 1 gives the Word form and 2 gives the Writer form. Otherwise the Word form is
                ' preferred, then the Writer form.
                If IsAvailableMSOffice AndAlso SelectedProgramID() = 1 Then Return New frmWordDocument
                If IsAvailableOpenOffice AndAlso SelectedProgramID() = 2 Then Return New frmSWriterDocument
                If IsAvailableMSOffice Then Return New frmWordDocument
                If IsAvailableOpenOffice Then Return New frmSWriterDocument
                Return Nothing
            End If
            ' Excel rows only have a Word-automation-backed form, so without it the result is
            ' Nothing.
            If Row("Type").ToString.EndsWith(conTypeEXCEL) Then
                If IsAvailableMSOffice AndAlso SelectedProgramID() = 1 Then Return New frmExcelDocument
                If IsAvailableMSOffice Then Return New frmExcelDocument
                Return Nothing
            End If
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches the TYPE suffix. "TEMPLEXCEL" gives ".xlsx", and "DOCWRITER" matches nothing and
    ''' gives an empty extension.
    ''' </summary>
    Private Function GetExistingDocumentExtension(ByVal dataRow As DataRow) As String
        If dataRow("Type").ToString.EndsWith(conTypeWord) Then Return ".docx"
        If dataRow("Type").ToString.EndsWith(conTypeEXCEL) Then Return ".xlsx"
        If dataRow("Type").ToString.EndsWith(conTypeRTF) Then Return ".rtf"
        Return String.Empty
    End Function

    Private Sub mnuNewTemplateWord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewTemplateWord.Click
        NewWordTemplate(conTypeWordTemplate, con_Text_mnuNewTemplateWORD)
    End Sub

#Region " Sukurkime nauja sena pagrindu "
    ''' <summary>
    ''' Opens the clicked template in its normal editor form with MakeAsNew set, so the form starts
    ''' a new record from the existing content.
    ''' </summary>
    Private Sub mnuNewTemplateWordFromOld_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewTemplateDocumentFromOld.Click
        Dim obj As Object
        obj = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        If obj Is Nothing Then Exit Sub
        obj.MakeAsNew = True
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = obj})
    End Sub
#End Region

    Private Sub mnuNewTemplateWriter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewTemplateOpenOfficeWriter.Click

    End Sub

#Region " Importuojame Šablonus"

    ''' <summary>
    ''' Imports a template file into a new record. The parent is the clicked row's ID when that row
    ''' is a group, otherwise the row's own ParentID, so a leaf gets a sibling. The GroupFlag value
    ''' is read as a Boolean, so any non-zero value counts as a group.
    ''' </summary>
    Private Sub mnuNewTemplateImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewTemplateImport.Click
        If mvarClickedDataRow Is Nothing Then Exit Sub

        Dim objNew As ExportUIO = Me.GetBCObject(String.Empty)

        With objNew.Row
            .Item("ParentID") = 0
            .Item("GroupFlag") = 0
            .Item("FOID") = mvarClickedDataRow("Settings").ToString.Substring(0, 8)
        End With
        If mvarClickedDataRow.Item("GroupFlag") Then
            objNew.Row("ParentID") = mvarClickedDataRow("ID")
        Else
            objNew.Row("ParentID") = mvarClickedDataRow("ParentID")
        End If
        ' Using disposes the dialog on both the cancel exit and the success path. The object
        ' passed to the desktop is whatever the dialog holds after OK.
        Using frmImportTemplate As New ImportTemplateView
            With frmImportTemplate
                .ParentNode = mvarClickedBCNode
                .BCObjectUIO = objNew
                If .ShowDialog <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                putNewObjectToDeskTop(.BCObjectUIO)
            End With
        End Using
    End Sub


#End Region


    ''' <summary>
    ''' Follows the same path as a new Word template, only with the Excel template type.
    ''' </summary>
    Private Sub mnuNewTemplateExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewTemplateExcel.Click
        NewWordTemplate(conTypeExcelTemplate, con_Text_mnuNewTemplateEXCEL)
    End Sub

    ''' <summary>
    ''' Loads the object by the bare prefix, then gives it an OIDR of prefix plus "N" before showing
    ''' the settings form on the desktop.
    ''' </summary>
    Private Sub mnuSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSettings.Click
        Dim frmSetting As New frmExportSettings

        frmSetting.BCObjectUIO = GetBCObject("O0005000")
        frmSetting.BCObjectUIO.OIDR = "O0005000" & "N"
        frmSetting.BCObjectUIO.Preview = con_mnuSettings

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = frmSetting})
    End Sub

    ''' <summary>
    ''' The new leaf goes inside the clicked group, or next to the clicked leaf under its ParentID.
    ''' It always has GroupFlag 0.
    ''' </summary>
    Private Sub NewWordTemplate(ByVal TemplateType As String, ByVal PreviewName As String)
        If mvarClickedDataRow("GroupFlag") Then
            AddNewItem(mvarClickedDataRow("ID"), 0, TemplateType, PreviewName, mvarClickedDataRow("Settings").ToString.Substring(0, 8))
        Else
            AddNewItem(mvarClickedDataRow("ParentID"), 0, TemplateType, PreviewName, mvarClickedDataRow("Settings").ToString.Substring(0, 8))
        End If
    End Sub

    ''' <summary>
    ''' GetBCObject with an empty OIDR yields an unsaved object under the base OID. Its row is
    ''' filled here, and Preview becomes the caption shown for it.
    ''' </summary>
    Private Sub AddNewItem(ByVal ParentId As Integer, ByVal GroupFlag As Integer, ByVal TemplType As String, ByVal Preview As String, ByVal FOID As String)
        Dim objNew As ExportUIO = Me.GetBCObject(String.Empty)
        objNew.Preview = Preview

        With objNew.Row
            .Item("ParentID") = ParentId
            .Item("GroupFlag") = GroupFlag
            .Item("FOID") = FOID
            .Item("TYPE") = TemplType
        End With

        putNewObjectToDeskTop(objNew)
    End Sub

    ''' <summary>
    ''' Picks the editor from the row. Groups get the group form, and the two template types get the
    ''' Word or Excel form. Every other TYPE, including document types, opens in the Writer form.
    ''' </summary>
    Private Sub putNewObjectToDeskTop(ByVal BCObjectUIO As BCObjectUIO)
        Dim Form As Object = Nothing
        If BCObjectUIO.Row("GroupFlag") = 1 Then
            Form = New frmExportGroup
        Else
            Select Case CStr(BCObjectUIO.Row("TYPE"))
                Case conTypeWordTemplate
                    Form = New frmWordDocument
                Case conTypeExcelTemplate
                    Form = New frmExcelDocument
                Case Else
                    Form = New frmSWriterDocument
            End Select

        End If

        Form.BCObjectUIO = BCObjectUIO

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs() With {.Form = Form})
    End Sub

    ''' <summary>
    ''' Takes part 0 of a '#'-separated OIDR as the real OIDR, and an empty OIDR means a new object
    ''' under the base OID. For an existing OIDR longer than eight characters, it returns Nothing
    ''' when Read finds no fields.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim objNew As New ExportUIO
        Dim oParams() As String

        oParams = Nothing
        If OIDR.Contains("#") Then oParams = OIDR.Split(CChar("#"))

        If Not oParams Is Nothing AndAlso oParams.Length > 1 Then
            OIDR = oParams(0)
        End If

        With objNew
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If

            objNew.Read(boolWithoutDependedSources)
            If objNew.OIDR.Length > 8 AndAlso objNew.Fields Is Nothing Then
                Return Nothing
            End If
            ' A null ID marks a new row. It gets root and leaf defaults, then optional overrides
            ' from the OIDR parts: [1] TYPE, [2] FOIDR with its first eight characters as FOID,
            ' [3] ParentID when non-empty, and [5] Name. For example, "X#DOCWORD#ABCDEFGH12#7"
            ' gives TYPE DOCWORD, FOID "ABCDEFGH", FOIDR "ABCDEFGH12" and ParentID 7.
            If .Row.IsNull("ID") Then
                .Row("GroupFlag") = 0
                .Row("ParentID") = 0
                .Row("ParentCode") = String.Empty

                If Not oParams Is Nothing AndAlso oParams.Length > 1 Then
                    .Row("TYPE") = oParams(1)
                    If oParams.Length > 2 Then
                        .Row("FOID") = oParams(2).Substring(0, 8)
                        .Row("FOIDR") = oParams(2)
                    End If
                    If oParams.Length > 3 AndAlso oParams(3).Length > 0 Then .Row("ParentID") = oParams(3)
                    If oParams.Length > 5 Then .Row("Name") = oParams(5)
                End If
            End If
        End With

        Return objNew

    End Function

    ''' <summary>
    ''' Groups use the base icon for an empty key. Templates and documents of the same kind share
    ''' one icon, and any other type falls back to the base default.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        If Row("GroupFlag") = 1 Then Return MyBase.GetIconKey(String.Empty)
        Dim Icon As DalriVan.BCIcons
        Select Case Row("Type").ToString
            Case "DOCWORD", conTypeWordTemplate
                Icon.EIcon = String.Empty
                Icon.Icon = conTypeWordTemplate
            Case "DOCRTF", "TEMPLRTF"
                Icon.EIcon = String.Empty
                Icon.Icon = conTypeRTF
            Case "DOCEXCEL", conTypeExcelTemplate
                Icon.EIcon = String.Empty
                Icon.Icon = conTypeEXCEL
            Case "DOCWRITER", "TEMPLWRITER"
                Icon.EIcon = String.Empty
                Icon.Icon = "OOWRITER"
            Case Else
                Icon = MyBase.GetIconKey()
        End Select
        Return Icon
    End Function

    ''' <summary>
    ''' Uses this object's own Fields row.
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return Me.GetIconKey(Fields)
    End Function

    Private Shared _IsAvailableOpenOffice As Boolean
    ''' <summary>
    ''' The first read triggers the one-time probe, which can be slow because it starts external
    ''' programs.
    ''' </summary>
    Public Shared ReadOnly Property IsAvailableOpenOffice() As Boolean
        Get
            checkForAvailablePrograms()
            Return _IsAvailableOpenOffice
        End Get
    End Property

    Private Shared _IsAvailableMSOffice As Boolean
    Public Shared ReadOnly Property IsAvailableMSOffice() As Boolean
        Get
            checkForAvailablePrograms()
            Return _IsAvailableMSOffice
        End Get
    End Property

    ''' <summary>
    ''' Each probe treats a successful COM creation as "installed" and any exception as "not
    ''' installed". The Word probe starts the application and quits it straight away. The results
    ''' are cached for the rest of the process.
    ''' </summary>
    Private Shared Sub checkForAvailablePrograms()
        If _IsCheckedAvailablePrograms Then Exit Sub
        Try
            Dim obj As Object
            obj = CreateObject("com.sun.star.ServiceManager")
            obj = Nothing
            _IsAvailableOpenOffice = True
        Catch ex As Exception
            _IsAvailableOpenOffice = False
        End Try

        Try
            Dim word As New Microsoft.Office.Interop.Word.ApplicationClass
            word.Quit()
            word = Nothing
            _IsAvailableMSOffice = True
        Catch ex As Exception
            _IsAvailableMSOffice = False
        End Try
        _IsCheckedAvailablePrograms = True
    End Sub

    ''' <summary>
    ''' Reads the saved program choice without saving anything back. A missing or non-numeric value
    ''' gives 0, which means no preference in GetExistingDocumentForm.
    ''' </summary>
    Public Shared Function SelectedProgramID() As Integer
        Dim ProgramID As Integer = 0
        Integer.TryParse(BCSystem2007.BCSystem.BCSettings.GetBCSettings("ExportDocument", "SelectedlProgram", "0", DalriVan.IBCSettings.conSaveSettings.None), ProgramID)
        Return ProgramID
    End Function


    ''' <summary>
    ''' Writes template content to a fresh file in the user data folder and returns its path. A byte
    ''' array is written as binary and a string through the text overload. Any other value, such as
    ''' DBNull, returns an empty string. The True flag first deletes every file with the same
    ''' extension in that folder.
    ''' </summary>
    Public Shared Function PrepareContent(ByVal FileImage As Object, Optional ByVal Extension As String = "docx", Optional ByVal Name As String = "") As String
        Dim bteImage As Byte()
        Dim strFileAddress As String
        Dim strContent As String
        bteImage = TryCast(FileImage, Byte())
        If bteImage Is Nothing Then
            strContent = TryCast(FileImage, String)
            If strContent Is Nothing Then
                Return String.Empty
            End If
            Try
                strFileAddress = ExportUIO.GetFileUniqueName(Extension, Name, True)
                If SaveImageToDisk(strFileAddress, strContent) Then
                    Return strFileAddress
                Else
                    Return String.Empty
                End If

            Catch ex As Exception
                Return String.Empty
            End Try
        End If
        Try
            ' Double quotes in the name become apostrophes, since quotes cannot appear in file
            ' names.
            strFileAddress = ExportUIO.GetFileUniqueName(Extension, Name.Replace("""", "'"), True)
            If SaveImageToDisk(strFileAddress, bteImage) Then
                Return strFileAddress
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Builds UserApplicationDataPath plus Name plus the extension by plain concatenation, so the
    ''' folder path must end with a separator. An existing file is deleted and its name reused. If
    ''' it is locked, numbered names are tried: a locked "tmp.docx" leads to "tmp0.docx", then
    ''' "tmp1.docx".
    ''' </summary>
    Public Shared Function GetFileUniqueName(Optional ByVal Extension As String = "docx", Optional ByVal Name As String = "tmp", Optional ByVal IsDeleteAllDocument As Boolean = False) As String
        Dim strFilePath As String, strFName As String, intInc As Integer
        intInc = 0
        If Name.Length = 0 Then Name = "tmp"

        strFilePath = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.UserApplicationDataPath
        strFName = String.Format("{0}{1}.{2}", strFilePath, Name.Replace("""", "'"), Extension)

        If IsDeleteAllDocument Then DeleteUnusedFiles(strFilePath, Extension)

        Do While IO.File.Exists(strFName)
            Try
                IO.File.Delete(strFName)
                Return strFName
            Catch ex As Exception
            End Try

            strFName = String.Format("{0}{1}{2}.{3}", strFilePath, Name, intInc, Extension)
            intInc += 1
        Loop
        Return strFName

    End Function

    ''' <summary>
    ''' Clears every "*.ext" file in the folder. Files that cannot be deleted, for example because
    ''' they are open, are skipped silently.
    ''' </summary>
    Private Shared Sub DeleteUnusedFiles(ByVal FPath As String, ByVal Extension As String)
        Dim strFName As String = String.Format("*.{0}", Extension), Docs() As String, D As String

        Docs = Directory.GetFiles(FPath, strFName)
        For Each D In Docs
            Try
                System.IO.File.Delete(D)
            Catch ex As Exception

            End Try

        Next
    End Sub

#Region "   TEMPLAITE Functions "

    ''' <summary>
    ''' Set by TemplateSelect and read by the BeforeRefresh handler to build the list query, so it
    ''' must be assigned before the dialog opens.
    ''' </summary>
    Private TemplateFOIDR As String

    ''' <summary>
    ''' True when the caller wants a template group rather than a single template. It drives both
    ''' the add and click filters.
    ''' </summary>
    Private _IsSelectTemplateGroup As Boolean = False

    ''' <summary>
    ''' Shows a hierarchical picker limited to templates of the given type. The hierarchy opens at
    ''' the selected template if one is given, otherwise at the group. It returns the chosen OIDR,
    ''' or an empty string on cancel or when nothing is selected.
    ''' </summary>
    Public Function TemplateSelect(ByVal TemlateTypeOIDR As String, _
                                   Optional ByVal SelectedTemplateOIDR As String = "", _
                                   Optional ByVal TemplateGroupOIDR As String = "", _
                                   Optional ByVal IsTemplateGroup As Boolean = False _
                                   ) As String Implements DalriVan.IExportUIO.TemplateSelect

        TemplateFOIDR = TemlateTypeOIDR
        _IsSelectTemplateGroup = IsTemplateGroup
        Dim bcSelect As New BCSelect With {.BCObjectUIO = Me}
        With bcSelect
            .HierarchyShow = SelectedTemplateOIDR.Length > 0 OrElse TemplateGroupOIDR.Length > 0
            .HierarchyStartOIDR = TemplateGroupOIDR
            If SelectedTemplateOIDR.Length > 0 Then .HierarchyStartOIDR = SelectedTemplateOIDR
            .Adjusting = BCSelect.enumBCSelectAdjusting.enuHierarchy

            AddHandler bcSelect.BCTreeViewBeforeRefresh, AddressOf BCSelect_BCTreeViewBeforeRefresh
            AddHandler bcSelect.BCTreeViewNodeAdd, AddressOf BCSelect_BCTreeViewNodeAdd
            AddHandler bcSelect.BCTreeViewNodeClick, AddressOf BCSelect_BCTreeViewNodeClick

            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return String.Empty
            End If

            If .SelectedItem Is Nothing Then Return String.Empty

            Return .SelectedItem("OIDR").ToString

        End With
    End Function

    ''' <summary>
    ''' Only the main node load is filtered. Its parameters become the type OIDR plus "TEMPL".
    ''' </summary>
    Private Sub BCSelect_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs)
        If e.IsMainNodeRefresh Then
            e.Params = Me.TemplateFOIDR & conTypeTemplate
        End If
    End Sub

    Private Sub BCSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)

        ' In group mode, leaf rows are cancelled as they are added, so only groups appear.
        If _IsSelectTemplateGroup Then
            If e.Row Is Nothing Then Exit Sub
            e.Cancel = e.Row("GroupFlag") = 0
        End If
    End Sub

    ''' <summary>
    ''' Clicking a group is cancelled unless groups are what is being selected.
    ''' </summary>
    Private Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        If e.Row Is Nothing Then Exit Sub
        e.Cancel = e.Row("GroupFlag") = 1 AndAlso Not _IsSelectTemplateGroup
    End Sub

    Public Sub TemplateFillAndShow(ByVal TemplateOIDR As String, ByVal DocumentFUIO As IBCObjectUIO) Implements DalriVan.IExportUIO.TemplateFillAndShow

    End Sub

    ''' <summary>
    ''' Looks up the stored document's OIDR by the source object's FOIDR. An error or an empty
    ''' result gives Nothing, otherwise the first row's object is loaded.
    ''' </summary>
    Public Function GetObjectUIOByFOIDR(ByVal DocumentFOIDR As String) As DalriVan.IBCObjectUIO Implements DalriVan.IExportUIO.GetObjectUIOByFOIDR
        Dim res As DalriVan.BOResult
        res = Properties("GetBCObjectOIDRByFOIDR", DocumentFOIDR)
        If res.ErrCode <> 0 OrElse res.Rows.Count = 0 Then Return Nothing
        Return Me.GetBCObject(res.Row("OIDR"))
    End Function

    ''' <summary>
    ''' Returns False only when no stored document exists. In legacy mode, or when no editor form
    ''' fits, it opens the stored ImageContent as a file and still returns True.
    ''' </summary>
    Public Function ShowExistingDocument(ByVal DocumentFOIDR As String) As Boolean Implements DalriVan.IExportUIO.ShowExistingDocument
        Dim bcoDocument As ExportUIO = Me.GetObjectUIOByFOIDR(DocumentFOIDR)
        Dim Form As Object
        If bcoDocument Is Nothing OrElse bcoDocument.Row Is Nothing Then
            Return False
        End If
        If CStr(DalriVan.RootBCSystem.BCSettings.ApplicationSettings.Settings("IsPosLegacy")) = "1" Then
            ShowFileImage(bcoDocument.Row("ImageContent"), bcoDocument.Row("Name") & Me.GetExistingDocumentExtension(bcoDocument.Row))
            Return True
        End If
        Form = Me.GetExistingDocumentForm(bcoDocument.Row)
        If Form Is Nothing Then
            ShowFileImage(bcoDocument.Row("ImageContent"), bcoDocument.Row("Name") & Me.GetExistingDocumentExtension(bcoDocument.Row))
            Return True
        End If

        With Form
            .BCObjectUIO = bcoDocument
        End With

        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = Form})

        Return True
    End Function

    ''' <summary>
    ''' Creates an unsaved document from a template for a source object and shows it. A TemplateOIDR
    ''' shorter than nine characters cannot name a concrete template, so an error message is shown
    ''' instead. The document's TYPE is the template's with TEMPL replaced by DOC, so "TEMPLEXCEL"
    ''' becomes "DOCEXCEL".
    ''' </summary>
    Public Sub CreateDocumentFromTemplate(ByVal TemplateOIDR As String, _
            ByVal DocumentsGroupOIDR As String, _
            ByVal IDocumentFUIO As DalriVan.IBCObjectUIO, _
            Optional ByVal DocumentFOID As String = "", _
            Optional ByVal IsSaved As Boolean = True, _
            Optional ByVal DocumentName As String = "", _
            Optional ByVal CanSave As Boolean = True _
        ) Implements DalriVan.IExportUIO.CreateDocumentFromTemplate

        If TemplateOIDR.Length < 9 Then
            BCMainUI.MessageError(con_msg_Export_TemplateNotDefined)
            Exit Sub
        End If
        Dim templateUIO As ExportUIO = Me.GetBCObject(TemplateOIDR)
        Dim DocumentUIO As ExportUIO = Me.GetBCObject("O0005000")
        Dim documentBO As BCSystem2007.BCObjectUIO = IDocumentFUIO
        Dim strDocumentOIDR As String
        DocumentUIO.Row("TYPE") = templateUIO.Row("TYPE").ToString.Replace(conTypeTemplate, conTypeDocument)

        ' An empty DocumentName falls back to the source object's Preview.
        If DocumentName.Length = 0 AndAlso documentBO IsNot Nothing Then DocumentName = documentBO.Preview

        DocumentUIO.Fields("Name") = DocumentName
        If documentBO IsNot Nothing Then DocumentUIO.Preview = documentBO.Preview
        ' Everything after the first eight characters of the group OIDR is taken as the ParentID.
        ' A value that cannot be converted is ignored and the default parent is kept.
        If DocumentsGroupOIDR.Length > 8 Then
            Try
                DocumentUIO.Fields("ParentID") = DocumentsGroupOIDR.Substring(8)
            Catch ex As Exception
            End Try
        End If

        If CStr(DalriVan.RootBCSystem.BCSettings.ApplicationSettings.Settings("IsPosLegacy")) = "1" Then
            showDocumentAsExternal(DocumentUIO, templateUIO, documentBO, DocumentName)
            Exit Sub
        End If

        ' Legacy mode or a missing editor form both lead to filling the tags into a file and
        ' opening it outside the application.
        Dim Form As Object = Me.GetExistingDocumentForm(DocumentUIO.Row)

        If Form Is Nothing Then
            showDocumentAsExternal(DocumentUIO, templateUIO, documentBO, DocumentName)
            Exit Sub
        End If

        With Form
            .TemplateUIO = templateUIO
            .BCObjectUIO = DocumentUIO
            .DocumentFUIO = documentBO
            .DocumentFOID = DocumentFOID
            .IsSaved = IsSaved
            .CanSave = CanSave
        End With

        ' A document OIDR of eight characters or fewer gets the source object's OIDR appended, so
        ' the desktop entry is keyed to that source object.
        strDocumentOIDR = DocumentUIO.OIDR
        If strDocumentOIDR.Length < 9 AndAlso documentBO IsNot Nothing Then
            strDocumentOIDR &= documentBO.OIDR
            DocumentUIO.OIDR = strDocumentOIDR
        End If
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = Form, .OIDR = strDocumentOIDR})

    End Sub
    ''' <summary>
    ''' A TYPE ending in WORD goes to the Word filler, and every other type, RTF included, goes to
    ''' the Excel filler. The OIDR suffix records which one ran, and the resulting path, which may
    ''' be empty, is handed to ShowFile.
    ''' </summary>
    Private Sub showDocumentAsExternal(ByVal DocumentUIO As ExportUIO, ByVal TemplateUIO As ExportUIO, ByVal DocumentFUIO As BCSystem2007.BCObjectUIO, ByVal DocumentName As String)
        Dim fPath As String
        If DocumentUIO.Row("TYPE").ToString.EndsWith(conTypeWord) Then
            fPath = Word_OpenXML_FillTags(TemplateUIO, DocumentFUIO, DocumentName)
            DocumentUIO.OIDR = DocumentUIO.OID & conTypeWord
        Else
            fPath = Excel_OpenXML_FillTags(TemplateUIO, DocumentFUIO, DocumentName, True)
            DocumentUIO.OIDR = DocumentUIO.OID & conTypeEXCEL
        End If

        BCFunctions.ShowFile(fPath)
    End Sub

    Public Sub CreateDocumentFromTemplate(ByVal TemplateOIDR As String, ByVal DocumentsGroupOIDR As String, ByVal IDocumentFUIO As DalriVan.IBCObjectUIO, ByVal IsShowInSeparateWindows As Boolean) Implements DalriVan.IExportUIO.CreateDocumentFromTemplate

    End Sub

#End Region

    Private WithEvents bw As BackgroundWorker

    ''' <summary>
    ''' While the program probe has not finished, each new instance starts a background worker to
    ''' run it, so the first menu rarely waits for COM startup.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If _IsCheckedAvailablePrograms Then Exit Sub
        bw = New BackgroundWorker
        bw.RunWorkerAsync()
    End Sub

    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        checkForAvailablePrograms()
    End Sub

    ''' <summary>
    ''' Holds the last Excel file produced. Excel_OpenXML_FillTags returns it unchanged when called
    ''' with IsForceFilling False.
    ''' </summary>
    Private _DocumentPathName As String = String.Empty
    ''' <summary>
    ''' Paruošia dokumento elektroninę kopiją užpildant šablono žymes kintamaisiais.
    ''' </summary>
    ''' <returns>Elektroninio dokumento failo vardas ir adresas, o jei blogai - string.empty</returns>
    Public Function Excel_OpenXML_FillTags(ByVal ExportUIO As ExportUIO, ByVal DocumentFUIO As BCSystem2007.BCObjectUIO, Optional ByVal Name As String = "", Optional ByVal IsForceFilling As Boolean = True) As String
        ' Reuses the previous result only when forcing is off and a path is cached. Otherwise the
        ' cache is cleared first, so an early exit leaves it empty.
        If IsForceFilling = False AndAlso _DocumentPathName.Length > 0 Then
            Return _DocumentPathName
        End If
        _DocumentPathName = String.Empty
        If ExportUIO.Fields.IsNull("ImageContent") Then
            Return String.Empty
        End If
        If DocumentFUIO Is Nothing Then
            Return String.Empty
        End If
        ' The non-legacy path writes the template to an .xlsx file and lets the shared helper fill
        ' it from the source object's printable tags. The legacy path does the same through the
        ' COM server.
        If BCSystem2007.BCMainUI.IsLegacyBCInterface = False Then
            If ExportToExcel Is Nothing Then
                ExportToExcel = New ExportToExcel()
            End If
            _DocumentPathName = ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "xlsx", Name)
            Dim documentTags As BCSystem2007.documentTags = DocumentFUIO.PrintableDocumentTags(False)
            documentTags.PreparingForSerialization()
            Return ExportToExcel.Excel_OpenXML_FillTags(_DocumentPathName, documentTags)
        Else
            ' When form does not need to fill specific tags then the function returns only the path of that file.
            Dim BCCOMServer = CreateBCComServer()
            If BCCOMServer Is Nothing Then Return String.Empty
            Dim filePath As String, documentTags As BCSystem2007.documentTags
            Try
                _DocumentPathName = ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "xlsx", Name)
                documentTags = DocumentFUIO.PrintableDocumentTags(False)
                documentTags.PreparingForSerialization()
                filePath = BCCOMServer.Excel_OpenXML_FillTags(_DocumentPathName, documentTags)
                BCCOMServer.Quit()
                BCCOMServer = Nothing
                ' If the server returns no path but the unfilled template file exists, that file
                ' is returned so the user still gets a document.
                If filePath.Length = 0 AndAlso _DocumentPathName.Length > 0 AndAlso System.IO.File.Exists(_DocumentPathName) Then
                    Return _DocumentPathName
                Else
                    Return filePath
                End If
            Catch ex As Exception
                ' On failure, the error is shown, the server is quit, and the unfilled template
                ' file is returned when it exists.
                BCMainUI.MessageError(ex.Message)
                If BCCOMServer IsNot Nothing Then BCCOMServer.Quit()
                Return If(_DocumentPathName.Length > 0 AndAlso System.IO.File.Exists(_DocumentPathName), _DocumentPathName, String.Empty)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Creates the COM server late-bound by ProgID. If creation fails, it shows the error text and
    ''' returns Nothing, which every caller checks for before using the server.
    ''' </summary>
    Private Function CreateBCComServer() As Object
        Try
            Return CreateObject("BCCOMServer.BCCOMObject")
        Catch ex As Exception
            BCMainUI.MessageError(String.Format(My.Resources.conMessage_CannotCreateBCCOMObject & "{0}{1}", vbNewLine, ex.Message))
            Return Nothing
        End Try
    End Function

    ''' <param name="ExportUIO">Šablono UIO</param>
    ''' <param name="DocumentFUIO">Dokumento FUIO</param>
    Public Function Word_OpenXML_FillTags(ByVal ExportUIO As ExportUIO, ByVal DocumentFUIO As BCSystem2007.BCObjectUIO, Optional ByVal Name As String = "") As String

        If ExportUIO.Fields.IsNull("ImageContent") Then
            Return String.Empty
        End If
        If DocumentFUIO Is Nothing Then
            Return String.Empty
        End If
        If BCSystem2007.BCMainUI.IsLegacyBCInterface = False Then
            If ExportToWord Is Nothing Then
                ExportToWord = New ExportToWord()
            End If
            Return ExportToWord.Word_OpenXML_FillTags(ExportUIO, DocumentFUIO, Name)
        Else
            Return ExportToWordWithCom(ExportUIO, DocumentFUIO, Name)
        End If
    End Function

    ''' <summary>
    ''' Resolves the template by OIDR. Nine characters is the shortest OIDR that names one, and
    ''' shorter input gives an empty string. It then fills from ready-made tags.
    ''' </summary>
    Public Function Word_OpenXML_FillTags(ByVal TemplateOIDR As String, ByVal documentTags As BCSystem2007.documentTags) As String
        If TemplateOIDR.Length < 9 Then
            Return String.Empty
        End If
        Dim ExportUIO As ExportUIO = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)
        If ExportUIO Is Nothing Then
            Return String.Empty
        End If

        Return Word_OpenXML_FillTags(ExportUIO, documentTags)

    End Function

    ''' <summary>
    ''' The content check here uses Row, while the source-object overload checks Fields.
    ''' </summary>
    Public Function Word_OpenXML_FillTags(ByVal ExportUIO As ExportUIO, ByVal documentTags As BCSystem2007.documentTags) As String
        If ExportUIO Is Nothing OrElse documentTags Is Nothing Then Return String.Empty
        If ExportUIO.Row.IsNull("ImageContent") Then Return String.Empty
        If BCSystem2007.BCMainUI.IsLegacyBCInterface = False Then
            If ExportToWord Is Nothing Then
                ExportToWord = New ExportToWord
            End If
            Return ExportToWord.Word_OpenXML_FillTags(ExportUIO, documentTags)
        Else
            Return ExportToWordWithCom(ExportUIO, documentTags)
        End If
    End Function

    ''' <summary>
    ''' Interface entry point that uses this object as the template. The untyped DocumentTags
    ''' argument is cast to documentTags, and ConvertToPDF is passed through to whichever path runs.
    ''' </summary>
    Public Function Word_OpenXML_FillTags(ByVal DocumentTags As Object, Optional ByVal ConvertToPDF As Boolean = False) As String Implements DalriVan.IExportUIO.Word_OpenXML_FillTags
        If DocumentTags Is Nothing Then Return String.Empty
        If Me.Row.IsNull("ImageContent") Then Return String.Empty
        If BCSystem2007.BCMainUI.IsLegacyBCInterface = False Then
            If Me.ExportToWord Is Nothing Then
                Me.ExportToWord = New ExportToWord()
            End If

            Return ExportToWord.Word_OpenXML_FillTags(Me, CType(DocumentTags, BCSystem2007.documentTags), ConvertToPDF)
        Else
            Return ExportToWordWithCom(Me, CType(DocumentTags, BCSystem2007.documentTags), ConvertToPDF)
        End If

    End Function

    ''' <summary>
    ''' Collects the source object's printable tags and uses the tags overload with no PDF
    ''' conversion.
    ''' </summary>
    Private Function ExportToWordWithCom(ByVal ExportUIO As ExportUIO, ByVal DocumentFUIO As BCSystem2007.BCObjectUIO, Optional ByVal Name As String = "") As String
        Dim documentTags As BCSystem2007.documentTags = DocumentFUIO.PrintableDocumentTags(False)
        Return ExportToWordWithCom(ExportUIO, documentTags, False, Name)
    End Function

    ''' <summary>
    ''' The tags returned by PreparingForSerialization are what get sent to the server. As with
    ''' Excel, an empty result falls back to the unfilled template file. Any exception quits the
    ''' server and returns an empty string.
    ''' </summary>
    Private Function ExportToWordWithCom(ByVal ExportUIO As ExportUIO, ByVal documentTags As BCSystem2007.documentTags, Optional ByVal ConvertToPDF As Boolean = False, Optional ByVal Name As String = "") As String
        ' When form does not need to fill specific tags then the function returns only the path of that file.
        Dim BCCOMServer = CreateBCComServer()
        If BCCOMServer Is Nothing Then Return String.Empty
        Dim filePath As String = String.Empty, ImageFRFilePath As String
        Try
            ImageFRFilePath = ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "docx", Name)
            documentTags = documentTags.PreparingForSerialization

            filePath = BCCOMServer.Word_OpenXML_FillTags(ImageFRFilePath, documentTags, ConvertToPDF)
            BCCOMServer.Quit()
            BCCOMServer = Nothing
            If filePath.Length = 0 AndAlso ImageFRFilePath.Length > 0 AndAlso System.IO.File.Exists(ImageFRFilePath) Then
                Return ImageFRFilePath
            Else
                Return filePath
            End If
        Catch ex As Exception
            BCCOMServer.Quit()
            BCCOMServer = Nothing
            Return String.Empty
        End Try
    End Function

#Region " saveAsInsert"
    ''' <summary>
    ''' Loads the full object for the clicked row and appends an SQL insert script for its row to a
    ''' text file the user chooses.
    ''' </summary>
    Private Sub mnuSaveAsInsert_Click(sender As Object, e As EventArgs) Handles mnuSaveAsInsert.Click
        Dim ClassUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp(mvarClickedDataRow("OIDR"), True)
        If ClassUIO Is Nothing Then Exit Sub

        Using dlg = New SaveFileDialog
            dlg.FileName = "InsertSql.txt"
            dlg.DefaultExt = "txt"
            dlg.Filter = "Text|*.txt"

            dlg.RestoreDirectory = True
            If dlg.ShowDialog <> DialogResult.OK Then Exit Sub
            SaveSql(dlg.FileName, ClassUIO.Row)
        End Using
    End Sub

    ''' <summary>
    ''' Builds a script that inserts the row into TextDocuments only when no row with the same Name
    ''' exists, and ends it with a GO batch separator. The StreamWriter opens in append mode, so
    ''' repeated saves to one file add scripts one after another. Any failure is shown as a message.
    ''' </summary>
    Private Sub SaveSql(filePath As String, row As DataRow)
        Try
            Dim str As New Text.StringBuilder
            str.AppendFormat("if not exists(select * from TextDocuments where name=N'{0}'){1}", row("Name").ToString.Replace("'", "''"), vbCrLf)
            str.Append("insert into TextDocuments (")
            ' Leaves out read-only columns, the ID, and preview, type, code and user-audit
            ' columns, so the target database fills those values itself.
            Dim columns As List(Of DataColumn) = (From c As DataColumn In row.Table.Columns
                                                 Where c.ReadOnly = False AndAlso
                                                       c.ColumnName <> "ID" AndAlso
                                                       c.ColumnName <> "Preview" AndAlso
                                                       c.ColumnName <> "OType" AndAlso
                                                       c.ColumnName <> "OwnCode" AndAlso
                                                       c.ColumnName <> "ParentCode" AndAlso
                                                       c.ColumnName <> "CreateUserId" AndAlso
                                                       c.ColumnName <> "UpdateUserId" AndAlso
                                                       c.ColumnName <> "CreatedByUser" AndAlso
                                                       c.ColumnName <> "CreatedByUserOIDR" AndAlso
                                                       c.ColumnName <> "UpdatedByUser" AndAlso
                                                       c.ColumnName <> "UpdatedByUserOIDR" AndAlso
                                                       c.ColumnName <> "UpdatedByUser").ToList
            For Each col As DataColumn In columns
                ' A column is the last one when IndexOf plus one equals the count. This works
                ' because the list holds each column once. The last column closes the list, and
                ' with columns Name and Type the result is "(Name,Type)" followed by "Values(".
                If columns.Count > columns.IndexOf(col) + 1 Then
                    str.AppendFormat("{0},", col.ColumnName)
                Else
                    str.AppendFormat("{0}){1}Values(", col.ColumnName, vbCrLf)
                End If
            Next
            For Each col As DataColumn In columns
                If columns.Count > columns.IndexOf(col) + 1 Then
                    str.AppendFormat("{0},{1}", prepareColumnToInsert(col, row), vbCrLf)
                Else
                    str.AppendFormat("{0}){1}", prepareColumnToInsert(col, row), vbCrLf)
                End If
            Next
            str.AppendFormat("{0}GO{0}", vbCrLf)
            Using sw As New StreamWriter(filePath, True)
                sw.Write(str.ToString)
                sw.Close()
            End Using
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Turns one value into a T-SQL literal. Nulls become Null and byte arrays become hex literals.
    ''' Strings become N'...' with quotes doubled, dates are quoted through
    ''' ToUniversalSQLDateString, and Booleans become 1 or 0.
    ''' </summary>
    Private Function prepareColumnToInsert(col As DataColumn, row As DataRow) As String
        If row.IsNull(col.ColumnName) Then Return "Null"
        If col.DataType Is System.Type.GetType("System.Byte[]") Then
            Return prepareImageToText(row(col.ColumnName))
        End If
        If col.DataType Is System.Type.GetType("System.String") Then
            Return String.Format("N'{0}'", row(col.ColumnName).ToString.Replace("'", "''"))
        End If
        If col.DataType Is System.Type.GetType("System.DateTime") Then
            Return String.Format("'{0}'", CDate(row(col.ColumnName)).ToUniversalSQLDateString(""))
        End If
        If col.DataType Is System.Type.GetType("System.Boolean") Then
            Return If(CBool(row(col.ColumnName)), "1", "0")
        End If
        ' Uses the invariant culture, so numbers keep a dot decimal separator: 3.5 is written as
        ' "3.5" whatever the user's locale.
        Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}", row(col.ColumnName))
    End Function

    ''' <summary>
    ''' BitConverter gives dash-separated hex pairs. Removing the dashes and adding a 0x prefix
    ''' turns bytes 10 and 255 into "0x0AFF".
    ''' </summary>
    Private Function prepareImageToText(img As Object) As String
        Dim binImage As Byte() = TryCast(img, Byte())
        Return "0x" & BitConverter.ToString(binImage).Replace("-", "")
    End Function

#End Region
End Class
