' Opens the host's main window on a logged-in session and reads every text a user could see in its
' side view, walking child controls, list items and tree nodes recursively. After the layout is
' refreshed, the test pumps messages for up to ten seconds until the expected car appears, and
' only then asserts on the catalogue and the object.
Imports Xunit

''' <summary>BCHost's main window behind the log-in: a module's layout, catalogue and objects in the side view.</summary>
Public Class HostTests

    <Fact>
    Public Sub SideViewShowsTheModulesLayoutCatalogueAndObjects()
        Using Window As New BCHost.MainWindow(LoggedIn)
            Window.Show()
            Assert.Contains("Transportas", Texts(Window.BCSideView))
            Window.BCSideView.RefreshLayout("L40010011")
            Dim Until As Date = Now.AddSeconds(10)
            ' The loop ends on the expected text or the timeout; a timeout is not an error by
            ' itself, because the asserts below report what is missing.
            Do Until Texts(Window.BCSideView).Contains("Volvo FH ABC123") OrElse Now > Until
                Application.DoEvents()
            Loop
            Assert.Contains("Automobiliai", Texts(Window.BCSideView))
            Assert.Contains("Volvo FH ABC123", Texts(Window.BCSideView))
        End Using
    End Sub

    ''' <summary>The texts a user sees: controls, list items and tree nodes.</summary>
    Private Shared Function Texts(ByVal Parent As Control) As List(Of String)
        Dim Result As New List(Of String)
        For Each Child As Control In Parent.Controls
            Result.Add(Child.Text)
            ' List and tree entries are not child controls, so their texts are added separately
            ' before the recursion into the control's own children.
            If TypeOf Child Is ListView Then Result.AddRange(From Item As ListViewItem In CType(Child, ListView).Items Select Item.Text)
            If TypeOf Child Is TreeView Then AddNodes(CType(Child, TreeView).Nodes, Result)
            Result.AddRange(Texts(Child))
        Next
        Return Result
    End Function

    Private Shared Sub AddNodes(ByVal Nodes As TreeNodeCollection, ByVal Result As List(Of String))
        For Each Node As TreeNode In Nodes
            Result.Add(Node.Text)
            ' Recursion covers every depth of the tree.
            AddNodes(Node.Nodes, Result)
        Next
    End Sub

End Class
