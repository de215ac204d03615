''' <summary>
''' Tab control of the desktop and of the module forms. Titles are painted with PageTitleFont; with
''' PaintCloseButton each tab also gets a small cross, and a left click on it raises CloseTab.
''' </summary>
Public Class BCTabControl
    Inherits TabControl

    Public Enum TabControlDisplayManager
        [Default]
        Framework
    End Enum

    Public Event CloseTab(ByVal Index As Integer)

    Public Property DisplayManager As TabControlDisplayManager
    Public Property PageTitleFont As Font
    Public Property ProfessionalRenderMode As enumProfessionalRenderMode
    Public Property RenderMode As ToolStripRenderMode = ToolStripRenderMode.Professional
    Public Property PaintCloseButton As Boolean = True

    Sub New()
        DrawMode = TabDrawMode.OwnerDrawFixed
    End Sub

    Public Function ContainsPage(ByVal Key As String) As Boolean
        Return TabPages.ContainsKey(Key)
    End Function

    Public Function AddTabPage(ByVal Key As String, ByVal Text As String, ByVal ImageKey As String) As BCTabPage
        Dim TabPg As New BCTabPage With {.Name = Key, .Key = Key, .Text = Text, .ImageKey = ImageKey}
        TabPages.Add(TabPg)
        Return TabPg
    End Function

    Public Sub RemoveTabPage(ByVal TabPage As TabPage)
        ' The focus and the container's active control leave the page first: Mono hands them on from a removed page
        ' to the tab control while its selected index still points at that page, and fails there (with the last page
        ' gone). The active control can lie in the page without the focus, as after a dialog: Mono gives its focus back to none.
        Dim Container As IContainerControl = GetContainerControl()
        If TabPage.ContainsFocus OrElse (Container IsNot Nothing AndAlso TabPage.Contains(Container.ActiveControl)) Then Me.Select()
        TabPages.Remove(TabPage)
    End Sub

    Private Function CloseButtonRect(ByVal TabRect As Rectangle) As Rectangle
        Return New Rectangle(TabRect.Right - 14, TabRect.Top + (TabRect.Height - 8) \ 2, 8, 8)
    End Function

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Dim TabPg As TabPage = TabPages(e.Index)
        Dim rect As Rectangle = GetTabRect(e.Index)
        If ImageList IsNot Nothing AndAlso ImageList.Images.ContainsKey(TabPg.ImageKey) Then
            e.Graphics.DrawImage(ImageList.Images(TabPg.ImageKey), rect.Left + 3, rect.Top + (rect.Height - ImageList.ImageSize.Height) \ 2)
            rect = New Rectangle(rect.Left + ImageList.ImageSize.Width + 3, rect.Top, rect.Width - ImageList.ImageSize.Width - 3, rect.Height)
        End If
        If PaintCloseButton Then
            Dim cross As Rectangle = CloseButtonRect(rect)
            e.Graphics.DrawLine(SystemPens.ControlText, cross.Left, cross.Top, cross.Right, cross.Bottom)
            e.Graphics.DrawLine(SystemPens.ControlText, cross.Left, cross.Bottom, cross.Right, cross.Top)
            rect.Width -= 16
        End If
        TextRenderer.DrawText(e.Graphics, TabPg.Text, If(PageTitleFont, Font), rect, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Not PaintCloseButton OrElse e.Button <> MouseButtons.Left Then Return
        For Index As Integer = 0 To TabCount - 1
            If CloseButtonRect(GetTabRect(Index)).Contains(e.Location) Then RaiseEvent CloseTab(Index) : Return
        Next
    End Sub

End Class
