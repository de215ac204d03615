Imports BCSystem2007
Imports BCViews

''' <summary>
''' The desktop: the layouts and catalogues tree beside the tabbed desktop, both joined to BCMainUI.
''' </summary>
Public Class MainWindow
    Inherits Form

    Private WithEvents MainUI As BCMainUI
    Private WithEvents SideView As New BCSideView
    Private WithEvents Desktop As New DTContainer

    Public Sub New(ByVal MainUI As BCMainUI)
        Me.MainUI = MainUI
        Text = "BC"
        Size = New Size(1024, 700)
        Desktop.Dock = DockStyle.Fill
        SideView.Dock = DockStyle.Left
        SideView.Width = 280
        Controls.Add(Desktop)
        Controls.Add(SideView)
        Desktop.imgListExt = MainUI.ImageList16
        SideView.imgListExt = MainUI.ImageList16
        SideView.imgListExt32 = MainUI.ImageList32
        SideView.BCMainUI = MainUI
        Desktop.MainUI = MainUI
        ' The host's main form, which the modules show their dialogs and wait cursor on.
        BCMainUI.BCInterface = Me
        ' The layouts in the order the user saved (the desktop's "layout order" dialog).
        MainUI.ReorderLayoutsByUserOrder()
        SideView.Inicialize()
    End Sub

    Public ReadOnly Property BCSideView As BCSideView
        Get
            Return SideView
        End Get
    End Property

    Public ReadOnly Property DTContainer As DTContainer
        Get
            Return Desktop
        End Get
    End Property

    Private Sub MainUI_AddBCObjectToDesktop(ByVal Sender As Object, ByVal e As BCMainUI.BCDeskTopEventArgs) Handles MainUI.AddBCObjectToDesktop
        Desktop.AddObject(e)
    End Sub

    Private Sub MainUI_RemoveBCObjectFromDesktop(ByVal OIDR As String, ByVal Force As Boolean) Handles MainUI.RemoveBCObjectFromDesktop
        Desktop.RemoveObject(OIDR, Force)
    End Sub

    Private Sub MainUI_RefreshObjectOnDesktop(ByVal OIDR As String) Handles MainUI.RefreshObjectOnDesktop
        Desktop.RefreshObject(OIDR)
    End Sub

    Private Sub MainUI_RefreshNode(ByVal Node As Object, ByVal TableFind As DataTable, ByVal FindString As String) Handles MainUI.RefreshNode
        SideView.RefreshNode(Node, TableFind, FindString)
    End Sub

    ''' <summary>
    ''' An object's node; not the main node, a blank node or a catalogue's folder (a sub-catalogue row that the side view
    ''' lists under the main node of a multi-catalogue).
    ''' </summary>
    Private Sub SideView_BCTreeViewNodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles SideView.BCTreeViewNodeMouseDoubleClick
        Dim Node As BCTreeNode = TryCast(e.Node, BCTreeNode)
        If Node Is Nothing OrElse Node.Row Is Nothing OrElse Node.IsMainNode OrElse Node.Row("OIDR").ToString.StartsWith("O0000000") Then Return
        Dim Parent As BCTreeNode = TryCast(Node.Parent, BCTreeNode)
        Dim Catalogue As BCCatalogueDescription = TryCast(Node.TreeView.Tag, BCCatalogueDescription)
        If Parent IsNot Nothing AndAlso Parent.IsMainNode AndAlso Catalogue IsNot Nothing AndAlso Catalogue.CatalogueType = enumCatalogueType.MultiCatalogue Then Return
        MainUI.PutBCObjectToDesktop(Node.Row("OIDR").ToString, False)
    End Sub

    Private Sub Desktop_UpdateDB() Handles Desktop.UpdateDB
        Dim Current As New BCMainUI.DBUpgradeResult
        With MainUI.Properties("BC_GetDataBaseVersion", "None")
            If .ErrCode = 0 AndAlso .Row IsNot Nothing Then
                Current.Version = .Row("Upgrade")
                Current.SPNumber = .Row("SP")
            End If
        End With
        MainUI.DBUpgrade(Current)
    End Sub

    Private Sub Desktop_Registrate() Handles Desktop.Registrate
        MainUI.RaiseEventAddBCObjectToDesktop(Nothing, New BCMainUI.BCDeskTopEventArgs With {.Form = New frmSystemAuthorization})
    End Sub

    ''' <summary>The window itself has no designer resources: the desktop, the side view and the views on the desktop that have theirs.</summary>
    Private Sub Desktop_CultureChange(ByVal cultureName As String) Handles Desktop.CultureChange
        BCSystem.BCSettings.ApplicationSettings.CultureName = cultureName
        Dim Views = From Page As BCTabPage In CType(Desktop.Controls("DTtab"), TabControl).TabPages Select Page.GetBCControl
        For Each View As Control In New Control() {Desktop, SideView}.Concat(Views)
            If View.GetType.Assembly.GetManifestResourceInfo(View.GetType.FullName & ".resources") IsNot Nothing Then DalriVan.BCGlobalization.ChangeFormLanguage(View, cultureName)
        Next
    End Sub

End Class
