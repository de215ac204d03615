<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCGroupSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BCGroupSelect))
        Me.txtSelect = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.BCListView = New BCBaseViews.BCListView(Me.components)
        Me.chkAllItems = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txtSelect
        '
        resources.ApplyResources(Me.txtSelect, "txtSelect")
        Me.txtSelect.Name = "txtSelect"
        Me.txtSelect.ReadOnly = True
        Me.txtSelect.TabStop = False
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        resources.ApplyResources(Me.btnSelect, "btnSelect")
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'BCListView
        '
        Me.BCListView.AllowDrop = True
        resources.ApplyResources(Me.BCListView, "BCListView")
        Me.BCListView.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.BCListView.BackgroundTextX = 5
        Me.BCListView.BackgroundTextY = 50
        Me.BCListView.BCObjectUIO = Nothing
        Me.BCListView.DependentRowContextMenuStrip = Nothing
        Me.BCListView.DependentRowForingKey = Nothing
        Me.BCListView.DependentTableName = Nothing
        Me.BCListView.FullRowSelect = True
        Me.BCListView.GridLines = True
        Me.BCListView.HideSelection = False
        Me.BCListView.Name = "BCListView"
        Me.BCListView.RowKey = Nothing
        Me.BCListView.UseCompatibleStateImageBehavior = False
        Me.BCListView.View = System.Windows.Forms.View.Details
        '
        'chkAllItems
        '
        resources.ApplyResources(Me.chkAllItems, "chkAllItems")
        Me.chkAllItems.Name = "chkAllItems"
        Me.chkAllItems.UseVisualStyleBackColor = True
        '
        'BCGroupSelect
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.chkAllItems)
        Me.Controls.Add(Me.BCListView)
        Me.Controls.Add(Me.txtSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BCGroupSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSelect As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents BCListView As BCBaseViews.BCListView
    Friend WithEvents chkAllItems As System.Windows.Forms.CheckBox
End Class
