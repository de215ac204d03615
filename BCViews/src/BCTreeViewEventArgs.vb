' Event data carrying a tree view and a node, both passed to the constructor.
Imports BCSystem2007.Core
Imports BCBaseViews

Public Class BCTreeViewEventArgs
    Inherits EventArgs
    Public Property TreeView As BCTreeView
    Public Property Node As BCTreeNode
    Public Sub New(TreeView As BCTreeView, Node As BCTreeNode)
        ' Me is required because the parameters share the property names and would otherwise
        ' shadow them.
        Me.TreeView = TreeView
        Me.Node = Node
    End Sub
End Class
