<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodBuyerContactPersonsView
    Inherits BCBaseViews.BCDialog

    'Form overrides dispose to clean up the component list.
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
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lvwDetails = New BCBaseViews.BCListView(Me.components)
        Me.mnuDetails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.txtSContactPerson = New BCViews.txtSelect
        Me.mnuDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(494, 215)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(581, 215)
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Right
        Me.BcLineWithLabel2.LabelMargin = 0
        Me.BcLineWithLabel2.LabelText = ""
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel2.LineMargin = 0
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(318, 83)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(344, 13)
        Me.BcLineWithLabel2.TabIndex = 112
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Right
        Me.BcLineWithLabel1.LabelMargin = 0
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel1.LineMargin = 0
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(318, 16)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(344, 13)
        Me.BcLineWithLabel1.TabIndex = 113
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(318, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Kontaktas"
        '
        'lvwDetails
        '
        Me.lvwDetails.AllowDrop = True
        Me.lvwDetails.BackgroundText = ""
        Me.lvwDetails.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDetails.BackgroundTextX = 5
        Me.lvwDetails.BackgroundTextY = 50
        Me.lvwDetails.BCObjectUIO = Nothing
        Me.lvwDetails.CheckOnlyOneItem = True
        Me.lvwDetails.ContextMenuStrip = Me.mnuDetails
        Me.lvwDetails.DependentRowContextMenuStrip = Nothing
        Me.lvwDetails.DependentRowForingKey = Nothing
        Me.lvwDetails.DependentTableName = Nothing
        Me.lvwDetails.EnableSaveColumnWidth = False
        Me.lvwDetails.FullRowSelect = True
        Me.lvwDetails.GridLines = True
        Me.lvwDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDetails.HideSelection = False
        Me.lvwDetails.Location = New System.Drawing.Point(9, 12)
        Me.lvwDetails.Name = "lvwDetails"
        Me.lvwDetails.RowKey = Nothing
        Me.lvwDetails.Size = New System.Drawing.Size(299, 199)
        Me.lvwDetails.TabIndex = 108
        Me.lvwDetails.UseCompatibleStateImageBehavior = False
        Me.lvwDetails.View = System.Windows.Forms.View.Details
        '
        'mnuDetails
        '
        Me.mnuDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.mnuDelete})
        Me.mnuDetails.Name = "mnuDetails"
        Me.mnuDetails.Size = New System.Drawing.Size(127, 32)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(123, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(126, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'txtSContactPerson
        '
        Me.txtSContactPerson.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.RightDown
        Me.txtSContactPerson.AllowNull = True
        Me.txtSContactPerson.AutoComplete = False
        Me.txtSContactPerson.AutoCompleteProcedure = ""
        Me.txtSContactPerson.BCObjectUIO = Nothing
        Me.txtSContactPerson.BindingObjectID = Nothing
        Me.txtSContactPerson.BindingObjectIDDefault = Nothing
        Me.txtSContactPerson.BindingObjectOID = ""
        Me.txtSContactPerson.ColumnName = "ParentId"
        Me.txtSContactPerson.ControlToAdjusting = Nothing
        Me.txtSContactPerson.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSContactPerson.HierarchyStartOIDR = Nothing
        Me.txtSContactPerson.IsValid = True
        Me.txtSContactPerson.LabelText = ""
        Me.txtSContactPerson.Location = New System.Drawing.Point(321, 50)
        Me.txtSContactPerson.MultiObject = False
        Me.txtSContactPerson.Name = "txtSContactPerson"
        Me.txtSContactPerson.NewObjectCloseAfterSave = True
        Me.txtSContactPerson.NewObjectCreateEnable = True
        Me.txtSContactPerson.Objects = Nothing
        Me.txtSContactPerson.ParentControl = Nothing
        Me.txtSContactPerson.SelectedObject = Nothing
        Me.txtSContactPerson.SelectedRow = Nothing
        Me.txtSContactPerson.SelectEnable = True
        Me.txtSContactPerson.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectBc
        Me.txtSContactPerson.ShowButtonAdd = True
        Me.txtSContactPerson.ShowButtonClear = True
        Me.txtSContactPerson.ShowButtonSelect = True
        Me.txtSContactPerson.ShowCheckBox = False
        Me.txtSContactPerson.ShowFullPath = False
        Me.txtSContactPerson.ShowLabel = True
        Me.txtSContactPerson.Size = New System.Drawing.Size(341, 20)
        Me.txtSContactPerson.SQLCommandParameters = Nothing
        Me.txtSContactPerson.SQLCommandText = "DO0000100_GetFirmContacts"
        Me.txtSContactPerson.TabIndex = 114
        Me.txtSContactPerson.TextBoxLeftMargin = 0
        '
        'GoodBuyerContactPersonsView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(669, 242)
        Me.Controls.Add(Me.txtSContactPerson)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvwDetails)
        Me.Name = "GoodBuyerContactPersonsView"
        Me.Text = "Pirkėjo kontaktiniai asmenys"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lvwDetails, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtSContactPerson, 0)
        Me.mnuDetails.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvwDetails As BCBaseViews.BCListView
    Friend WithEvents mnuDetails As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSContactPerson As BCViews.txtSelect
End Class
