' Supplies the tree-view behaviour for personal certificate objects: it builds the positional
' parameter string for list queries, adds context-menu items, opens objects on the desktop and
' picks node icons. Three preview fields are loaded from stored settings when an instance is
' created, and they feed every list query built by GetBCObjectListParemeters. The Preview menu
' replaces those fields. GetMenu records the clicked node and row, and the To desktop handler
' reads that row, so a menu must be built before its click.
Imports DalriVan
Imports BCBaseViews
Imports BCSystem2007.BCSystem
Imports BCSystem2007
Imports BCViews
Imports Microsoft.VisualBasic.CompilerServices

Public Class PersonalCertificateUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements IAsyncGetObjectListParameters

    ''' <summary>
    ''' Preview settings start from stored values, with defaults when none are stored. The stored
    ''' date strings are converted to Date implicitly on assignment.
    ''' </summary>
    Private previewMode As String = BCSettings.GetBCSettings("O0100100", "ViewSetup", "0")
    Private previewDateFrom As Date = BCSettings.GetBCSettings("O0100100", "DismissedDateFrom", "1900.01.01")
    Private previewDateTo As Date = BCSettings.GetBCSettings("O0100100", "DismissedDateTo", "2999.12.31")

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BOResult
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)
    End Function

    ''' <summary>
    ''' Builds eight single-quoted positional parameters. With no row (the root node) the first four
    ''' are empty. For a row, the first three carry its OIDR, OType and Settings, and the fourth is
    ''' empty. Slots five to eight always hold the preview mode, the from and to dates, and the
    ''' current user name.
    ''' </summary>
    Public Function GetBCObjectListParemeters(Params As String, Optional DataRow As DataRow = Nothing) As BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim bc As BCParameters
        If DataRow Is Nothing Then
            bc.Params = String.Format("'','','','','{0}','{1}','{2}','{3}'", QuoteParamValue(previewMode), DateToUniversalDateString(previewDateFrom), DateToUniversalDateString(previewDateTo), QuoteParamValue(BCSettings.UserSettings.Name))
        Else
            bc.Params = String.Format("'{0}','{1}','{2}','','{3}','{4}','{5}','{6}'", QuoteParamValue(DataRow.Item("OIDR")), QuoteParamValue(DataRow.Item("OType")), QuoteParamValue(DataRow.Item("Settings")), QuoteParamValue(previewMode), DateToUniversalDateString(previewDateFrom), DateToUniversalDateString(previewDateTo), QuoteParamValue(BCSettings.UserSettings.Name))
        End If

        Return bc
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value stays inside its quoted slot, e.g. O'Neil becomes O''Neil.
    ''' Convert.ToString turns Nothing or DBNull into an empty string.
    ''' </summary>
    Private Shared Function QuoteParamValue(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

#Region " BCObjectTreeNodeUIModule "
#Region " Variables "

    ''' <summary>
    ''' Set by GetMenu and read by the click handlers. It is Nothing for the root node.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode
    Private ParPreview As String
#End Region

#Region " Menu events and methods "
    Dim WithEvents mnuToDeskTop As ToolStripMenuItem
    Dim WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim frm As frmPersonalCertificates
        ' Relies on GetMenu having stored the clicked row. This item is only added for USER and
        ' USERD rows, so a row is present here.
        frm = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))
        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub
    Private Sub CreateMenuItems()
            ' The three items are always created together, so checking one keeps each created only
            ' once per instance.
            If Not mnuToDeskTop Is Nothing Then
                Exit Sub
            End If
            mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
            mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
            mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
    End Sub
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        CreateMenuItems()
        Dim intI As Integer

        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        intI = 0
        ' Items are inserted at the top of the existing menu. The root node gets Find and Preview.
        ' USER or USERD rows get To desktop, a separator and Find. Any other row gets Find only.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(intI, mnuFind)
            intI += 1
            mnuMain.Insert(intI, mnuPreview)
            intI += 1

        ElseIf mvarClickedDataRow.Item("OType").ToUpper = "USER" _
        OrElse mvarClickedDataRow.Item("OType").ToUpper = "USERD" Then

            mnuMain.Insert(intI, mnuToDeskTop)
            intI += 1
            mnuMain.Insert(intI, New ToolStripSeparator)

            intI += 1
            mnuMain.Insert(intI, mnuFind)
            intI += 1
        Else
            mnuMain.Insert(intI, mnuFind)
            intI += 1
        End If
        Return mnuMain
    End Function
    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Dim objFrmFind As New BCViews.BCFind
        Try
        objFrmFind.BCObjectUIO = Me
        objFrmFind.ShowCheckBoxes = False
        objFrmFind.ShowDialog()
        If Not objFrmFind.PressOk Then Exit Sub
        Dim strPar As String
        ' Unlike GetBCObjectListParemeters, this fills only slot four (the search text) and slot
        ' eight (the user name), so the preview mode and dates do not apply to search results.
        strPar = String.Format("'','','','{0}','','','','{1}'", QuoteParamValue(objFrmFind.FindString), QuoteParamValue(BCSettings.UserSettings.Name))
        Dim boRet As BOResult = MyBase.GetBCObjectList(strPar)
        If boRet.ErrCode <> BOError.OK Then Exit Sub
        Dim objSender As Object = sender
        ' From a context menu the sender is the menu item, so the view is reached through its
        ' owning strip's source control's parent.
        If TypeOf sender IsNot BCSideView Then objSender = sender.Owner.Sourcecontrol.parent
        objSender.RefreshNode(Nothing, boRet.Ds.Tables(0), objFrmFind.FindString)
        Finally
            ' Also runs on the early Exit Sub paths, so the dialog is disposed in every case.
            objFrmFind.Dispose()
        End Try
        objFrmFind = Nothing
    End Sub
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim frm As New frmPersonalCertificates
        frm.BCObjectUIO = BCObjectUIO
        If frm.BCObjectUIO Is Nothing Then Return Nothing
        Return frm
    End Function

    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview.Click

        Using frm As New frmPreviewSettings
        With frm
            .ViewMode = previewMode
            .DateFrom = previewDateFrom
            .DateTo = previewDateTo
            .ShowDialog()

            ' The new values live only in this instance unless the dialog's Write button also
            ' stored them. The reload passes no DataRow, so it uses the root-node parameter layout
            ' with the new settings.
            If .boolOK Then
                previewMode = .ViewMode
                previewDateFrom = .DateFrom
                previewDateTo = .DateTo
                Dim boRet As BOResult = Me.GetBCObjectList("")
                If boRet.ErrCode <> BOError.OK Then Exit Sub
                sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, boRet.Ds.Tables(0), "")
            End If
        End With
        End Using
    End Sub
#End Region

#Region " GetBCObject "
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim objPersonalCertificate As New PersonalCertificateUIO
        With objPersonalCertificate
            .OID = MyBase.OID
            ' An empty OIDR falls back to this object's OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
            objPersonalCertificate.Read(boolWithoutDependedSources)
            ' An OIDR longer than eight characters that read no Fields yields Nothing. Shorter
            ' OIDRs are returned even without Fields.
            If objPersonalCertificate.OIDR.Length > 8 AndAlso objPersonalCertificate.Fields Is Nothing Then Return Nothing
        End With
        Return objPersonalCertificate
    End Function
#End Region

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row.Item("OType").ToString)
    End Function
    Public Overrides Function GetIconKey(ByVal OType As String) As BCIcons

        Dim thisRow As BCIcons
        ' USER and USERD get fixed icon keys with an empty EIcon. Any other type takes the base
        ' class's icon for an empty type.
        Select Case OType.ToUpper
            Case "USER"
                thisRow.EIcon = String.Empty
                thisRow.Icon = "O0601000"
            Case "USERD"
                thisRow.EIcon = String.Empty
                thisRow.Icon = "UserRelieved"
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select
        Return thisRow
    End Function
    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(MyBase.Fields)
    End Function
#End Region


End Class
