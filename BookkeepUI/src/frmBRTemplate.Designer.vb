<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBRTemplate
    Inherits BCViews.BCBaseUC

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
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtComment = New BCBaseViews.BCTextBoxWithLabel
        Me.lvwRows = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.gbBRDetails = New System.Windows.Forms.GroupBox
        Me.txtFactor = New BCBaseViews.BCTextBoxWithLabel
        Me.BRDetails = New BookkeepUI.ucBRTemplateDetails
        Me.mnuTemplate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.gbBRDetails.SuspendLayout()
        Me.mnuTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 404)
        Me.btnSave.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 404)
        Me.btnCancel.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(792, 0)
        Me.btnClose.TabIndex = 7
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(770, 0)
        Me.btnNew.TabIndex = 6
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.InputTypeAny
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 75
        Me.txtName.Location = New System.Drawing.Point(6, 29)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(804, 20)
        Me.txtName.TabIndex = 0
        Me.txtName.TextMaxLength = 500
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DefaultValue = ""
        Me.txtComment.InputFormat = ""
        Me.txtComment.InputType = BCBaseViews.BCTextBox.enumInputType.InputTypeAny
        Me.txtComment.LabelText = "Komentaras"
        Me.txtComment.LeftMarginTextBox = 75
        Me.txtComment.Location = New System.Drawing.Point(6, 53)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ReadOnlyTextBox = False
        Me.txtComment.Size = New System.Drawing.Size(804, 20)
        Me.txtComment.TabIndex = 1
        Me.txtComment.TextMaxLength = 32767
        Me.txtComment.WithDecimals = True
        Me.txtComment.WithNegative = False
        '
        'lvwRows
        '
        Me.lvwRows.AllowDrop = True
        Me.lvwRows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRows.BCObjectUIO = Nothing
        Me.lvwRows.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwRows.ContextMenuStrip = Me.mnuTemplate
        Me.lvwRows.EnablePrinting = True
        Me.lvwRows.FullRowSelect = True
        Me.lvwRows.GridLines = True
        Me.lvwRows.Header = ""
        Me.lvwRows.HideSelection = False
        Me.lvwRows.Location = New System.Drawing.Point(80, 84)
        Me.lvwRows.Name = "lvwRows"
        Me.lvwRows.Size = New System.Drawing.Size(728, 97)
        Me.lvwRows.TabIndex = 2
        Me.lvwRows.UseCompatibleStateImageBehavior = False
        Me.lvwRows.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Debeto b/s"
        Me.ColumnHeader1.Width = 260
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Kredito b/s"
        Me.ColumnHeader2.Width = 260
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Koeficientas"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 120
        '
        'gbBRDetails
        '
        Me.gbBRDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbBRDetails.Controls.Add(Me.txtFactor)
        Me.gbBRDetails.Controls.Add(Me.BRDetails)
        Me.gbBRDetails.Location = New System.Drawing.Point(80, 188)
        Me.gbBRDetails.Name = "gbBRDetails"
        Me.gbBRDetails.Size = New System.Drawing.Size(728, 202)
        Me.gbBRDetails.TabIndex = 3
        Me.gbBRDetails.TabStop = False
        Me.gbBRDetails.Text = "Pažymėto buhalterinio įrašo šablonas"
        '
        'txtFactor
        '
        Me.txtFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFactor.DefaultValue = "1"
        Me.txtFactor.InputFormat = "{0:#0.00#}"
        Me.txtFactor.InputType = BCBaseViews.BCTextBox.enumInputType.InputTypeNumber
        Me.txtFactor.LabelText = "Sumos pakeitimo koeficientas"
        Me.txtFactor.LeftMarginTextBox = 0
        Me.txtFactor.Location = New System.Drawing.Point(509, 175)
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.ReadOnlyTextBox = False
        Me.txtFactor.Size = New System.Drawing.Size(216, 20)
        Me.txtFactor.TabIndex = 0
        Me.txtFactor.TextMaxLength = 32767
        Me.txtFactor.WithDecimals = True
        Me.txtFactor.WithNegative = False
        '
        'BRDetails
        '
        Me.BRDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BRDetails.BCObjectUIO = Nothing
        Me.BRDetails.BRDetailType = BookkeepUI.enumBRDetailType.enumBRTemplate
        Me.BRDetails.Location = New System.Drawing.Point(3, 12)
        Me.BRDetails.Name = "BRDetails"
        Me.BRDetails.Row = Nothing
        Me.BRDetails.Size = New System.Drawing.Size(722, 159)
        Me.BRDetails.TabIndex = 0
        '
        'mnuTemplate
        '
        Me.mnuTemplate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuDelete})
        Me.mnuTemplate.Name = "mnuTemplate"
        Me.mnuTemplate.Size = New System.Drawing.Size(127, 48)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(126, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(126, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'frmBRTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gbBRDetails)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.lvwRows)
        Me.Name = "frmBRTemplate"
        Me.Size = New System.Drawing.Size(815, 430)
        Me.Controls.SetChildIndex(Me.lvwRows, 0)
        Me.Controls.SetChildIndex(Me.txtComment, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.gbBRDetails, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.gbBRDetails.ResumeLayout(False)
        Me.mnuTemplate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtComment As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lvwRows As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbBRDetails As System.Windows.Forms.GroupBox
    Friend WithEvents BRDetails As BookkeepUI.ucBRTemplateDetails
    Friend WithEvents txtFactor As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents mnuTemplate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
End Class
