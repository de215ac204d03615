''' <summary>
''' Builds a context menu for a tree node from the main menu items, the mouse event and the modifier
''' keys being held.
''' </summary>
Public Interface IBCObjectContextMENU

  Function GetContextMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection, _
    ByVal e As System.Windows.Forms.MouseEventArgs, ByVal ModifierKeys As System.Windows.Forms.Keys) As System.Windows.Forms.ToolStripItemCollection

End Interface
