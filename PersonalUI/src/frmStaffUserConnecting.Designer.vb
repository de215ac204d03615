<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffUserConnecting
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
        Me.components = New System.ComponentModel.Container()
        Me.txtTitleName = New System.Windows.Forms.TextBox()
        Me.gbSelect = New System.Windows.Forms.GroupBox()
        Me.txtDepartment = New BCViews.txtSelect()
        Me.lvwUsers = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbSelect.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(416, 354)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(503, 354)
        '
        'txtTitleName
        '
        Me.txtTitleName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitleName.Enabled = False
        Me.txtTitleName.Location = New System.Drawing.Point(5, 19)
        Me.txtTitleName.Name = "txtTitleName"
        Me.txtTitleName.Size = New System.Drawing.Size(575, 20)
        Me.txtTitleName.TabIndex = 106
        '
        'gbSelect
        '
        Me.gbSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSelect.Controls.Add(Me.txtDepartment)
        Me.gbSelect.Controls.Add(Me.lvwUsers)
        Me.gbSelect.Location = New System.Drawing.Point(4, 58)
        Me.gbSelect.Name = "gbSelect"
        Me.gbSelect.Size = New System.Drawing.Size(584, 290)
        Me.gbSelect.TabIndex = 107
        Me.gbSelect.TabStop = False
        Me.gbSelect.Text = "Darbuotojo pasirinkimas"
        '
        'txtDepartment
        '
        Me.txtDepartment.Adjusting = CType(2, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtDepartment.AllowNull = True
        Me.txtDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepartment.AutoComplete = False
        Me.txtDepartment.BCObjectUIO = Nothing
        Me.txtDepartment.BindingObjectID = Nothing
        Me.txtDepartment.BindingObjectIDDefault = Nothing
        Me.txtDepartment.ColumnName = "ParentId"
        Me.txtDepartment.ControlToAdjusting = Nothing
        Me.txtDepartment.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtDepartment.HierarchyStartOIDR = Nothing
        Me.txtDepartment.LabelText = "Padalinys, skyrius"
        Me.txtDepartment.Location = New System.Drawing.Point(4, 18)
        Me.txtDepartment.MultiObject = False
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.NewObjectCloseAfterSave = True
        Me.txtDepartment.NewObjectCreateEnable = False
        Me.txtDepartment.Objects = Nothing
        Me.txtDepartment.ParentControl = Nothing
        Me.txtDepartment.SelectedRow = Nothing
        Me.txtDepartment.SelectEnable = True
        Me.txtDepartment.SelectType = CType(0, BCViews.txtSelect.enumTxtSelectType)
        Me.txtDepartment.ShowButtonAdd = False
        Me.txtDepartment.ShowButtonClear = False
        Me.txtDepartment.ShowButtonSelect = True
        Me.txtDepartment.ShowCheckBox = False
        Me.txtDepartment.ShowFullPath = False
        Me.txtDepartment.ShowLabel = True
        Me.txtDepartment.Size = New System.Drawing.Size(576, 20)
        Me.txtDepartment.SQLCommandParameters = Nothing
        Me.txtDepartment.SQLCommandText = Nothing
        Me.txtDepartment.TabIndex = 9
        Me.txtDepartment.TextBoxLeftMargin = 100
        '
        'lvwUsers
        '
        Me.lvwUsers.AllowDrop = True
        Me.lvwUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwUsers.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwUsers.BackgroundTextX = 5
        Me.lvwUsers.BackgroundTextY = 50
        Me.lvwUsers.BCObjectUIO = Nothing
        Me.lvwUsers.CheckBoxes = True
        Me.lvwUsers.CheckOnlyOneItem = True
        Me.lvwUsers.EnablePrinting = False
        Me.lvwUsers.FullRowSelect = True
        Me.lvwUsers.GridLines = True
        Me.lvwUsers.HideSelection = False
        Me.lvwUsers.Location = New System.Drawing.Point(3, 43)
        Me.lvwUsers.MultiSelect = False
        Me.lvwUsers.Name = "lvwUsers"
        Me.lvwUsers.Size = New System.Drawing.Size(578, 242)
        Me.lvwUsers.TabIndex = 0
        Me.lvwUsers.UseCompatibleStateImageBehavior = False
        Me.lvwUsers.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTitleName)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 49)
        Me.GroupBox1.TabIndex = 109
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Etato sąrašo pareigybė"
        '
        'frmStaffUserConnecting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(591, 381)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbSelect)
        Me.Name = "frmStaffUserConnecting"
        Me.Text = "Darbuotojo priskyrimas prie etatų sąrašo"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.gbSelect, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.gbSelect.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTitleName As System.Windows.Forms.TextBox
    Friend WithEvents gbSelect As System.Windows.Forms.GroupBox
    Friend WithEvents lvwUsers As BCBaseViews.BCListView
    Friend WithEvents txtDepartment As BCViews.txtSelect
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
