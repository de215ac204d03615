<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BRTemplateListView
    Inherits BCViews.BCBaseUCSimple

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lvwList = New BCBaseViews.BCListView(Me.components)
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(459, 0)
        '
        'lvwList
        '
        Me.lvwList.AllowDrop = True
        Me.lvwList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwList.BackgroundText = ""
        Me.lvwList.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwList.BackgroundTextX = 5
        Me.lvwList.BackgroundTextY = 50
        Me.lvwList.BCObjectUIO = Nothing
        Me.lvwList.DependentRowContextMenuStrip = Nothing
        Me.lvwList.DependentRowForingKey = Nothing
        Me.lvwList.DependentTableName = Nothing
        Me.lvwList.EnableColumnAutoResize = True
        Me.lvwList.FullRowSelect = True
        Me.lvwList.GridLines = True
        Me.lvwList.HideSelection = False
        Me.lvwList.Location = New System.Drawing.Point(4, 29)
        Me.lvwList.Name = "lvwList"
        Me.lvwList.RowKey = Nothing
        Me.lvwList.Size = New System.Drawing.Size(474, 344)
        Me.lvwList.TabIndex = 6
        Me.lvwList.UseCompatibleStateImageBehavior = False
        Me.lvwList.UseInternalImageList = False
        Me.lvwList.View = System.Windows.Forms.View.Details
        '
        'BRTemplateListView
        '
        Me.Controls.Add(Me.lvwList)
        Me.Name = "BRTemplateListView"
        Me.Size = New System.Drawing.Size(481, 376)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.lvwList, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwList As BCBaseViews.BCListView
End Class
