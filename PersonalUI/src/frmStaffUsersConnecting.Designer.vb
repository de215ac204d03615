<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffUsersConnecting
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
        Me.lvwUsers = New BCBaseViews.BCListView(Me.components)
        Me.gbSelect = New System.Windows.Forms.GroupBox
        Me.txtDepartment = New BCViews.txtSelect
        Me.txtStaffObjectName = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lvwStaffItems = New BCBaseViews.BCListView(Me.components)
        Me.gbSelect.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(533, 406)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(620, 406)
        '
        'lvwUsers
        '
        Me.lvwUsers.AllowDrop = True
        Me.lvwUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwUsers.BackgroundText = ""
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
        Me.lvwUsers.Location = New System.Drawing.Point(2, 43)
        Me.lvwUsers.MultiSelect = False
        Me.lvwUsers.Name = "lvwUsers"
        Me.lvwUsers.Size = New System.Drawing.Size(451, 322)
        Me.lvwUsers.TabIndex = 0
        Me.lvwUsers.UseCompatibleStateImageBehavior = False
        Me.lvwUsers.View = System.Windows.Forms.View.Details
        '
        'gbSelect
        '
        Me.gbSelect.Controls.Add(Me.txtDepartment)
        Me.gbSelect.Controls.Add(Me.lvwUsers)
        Me.gbSelect.Location = New System.Drawing.Point(248, 30)
        Me.gbSelect.Name = "gbSelect"
        Me.gbSelect.Size = New System.Drawing.Size(456, 370)
        Me.gbSelect.TabIndex = 111
        Me.gbSelect.TabStop = False
        Me.gbSelect.Text = "Darbuotojo pasirinkimas"
        '
        'txtDepartment
        '
        Me.txtDepartment.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Bottom
        Me.txtDepartment.AllowNull = True
        Me.txtDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepartment.AutoComplete = False
        Me.txtDepartment.AutoCompleteProcedure = ""
        Me.txtDepartment.BCObjectUIO = Nothing
        Me.txtDepartment.BindingObjectID = Nothing
        Me.txtDepartment.BindingObjectIDDefault = Nothing
        Me.txtDepartment.BindingObjectOID = ""
        Me.txtDepartment.ColumnName = "ParentId"
        Me.txtDepartment.ControlToAdjusting = Nothing
        Me.txtDepartment.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtDepartment.HierarchyStartOIDR = Nothing
        Me.txtDepartment.LabelText = "Skyrius"
        Me.txtDepartment.Location = New System.Drawing.Point(4, 18)
        Me.txtDepartment.MultiObject = False
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.NewObjectCloseAfterSave = True
        Me.txtDepartment.NewObjectCreateEnable = False
        Me.txtDepartment.Objects = Nothing
        Me.txtDepartment.ParentControl = Nothing
        Me.txtDepartment.SelectedRow = Nothing
        Me.txtDepartment.SelectEnable = True
        Me.txtDepartment.SelectType = BCViews.txtSelect.enumTxtSelectType.None
        Me.txtDepartment.ShowButtonAdd = False
        Me.txtDepartment.ShowButtonClear = False
        Me.txtDepartment.ShowButtonSelect = True
        Me.txtDepartment.ShowCheckBox = False
        Me.txtDepartment.ShowFullPath = False
        Me.txtDepartment.ShowLabel = True
        Me.txtDepartment.Size = New System.Drawing.Size(448, 20)
        Me.txtDepartment.SQLCommandParameters = Nothing
        Me.txtDepartment.SQLCommandText = Nothing
        Me.txtDepartment.TabIndex = 9
        Me.txtDepartment.TextBoxLeftMargin = 50
        '
        'txtStaffObjectName
        '
        Me.txtStaffObjectName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStaffObjectName.Enabled = False
        Me.txtStaffObjectName.Location = New System.Drawing.Point(2, 6)
        Me.txtStaffObjectName.Name = "txtStaffObjectName"
        Me.txtStaffObjectName.Size = New System.Drawing.Size(701, 20)
        Me.txtStaffObjectName.TabIndex = 110
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lvwStaffItems)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(245, 370)
        Me.GroupBox1.TabIndex = 113
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Etato sąrašo laisvos pareigybės"
        '
        'lvwStaffItems
        '
        Me.lvwStaffItems.AllowDrop = True
        Me.lvwStaffItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwStaffItems.BackgroundText = ""
        Me.lvwStaffItems.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwStaffItems.BackgroundTextX = 5
        Me.lvwStaffItems.BackgroundTextY = 50
        Me.lvwStaffItems.BCObjectUIO = Nothing
        Me.lvwStaffItems.CheckBoxes = True
        Me.lvwStaffItems.CheckOnlyOneItem = True
        Me.lvwStaffItems.EnablePrinting = False
        Me.lvwStaffItems.FullRowSelect = True
        Me.lvwStaffItems.GridLines = True
        Me.lvwStaffItems.HideSelection = False
        Me.lvwStaffItems.Location = New System.Drawing.Point(2, 18)
        Me.lvwStaffItems.MultiSelect = False
        Me.lvwStaffItems.Name = "lvwStaffItems"
        Me.lvwStaffItems.Size = New System.Drawing.Size(240, 347)
        Me.lvwStaffItems.TabIndex = 1
        Me.lvwStaffItems.UseCompatibleStateImageBehavior = False
        Me.lvwStaffItems.View = System.Windows.Forms.View.Details
        '
        'frmStaffUsersConnecting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(708, 433)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbSelect)
        Me.Controls.Add(Me.txtStaffObjectName)
        Me.Name = "frmStaffUsersConnecting"
        Me.Text = "Darbuotojų prijungimas prie etatų sąrašo"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtStaffObjectName, 0)
        Me.Controls.SetChildIndex(Me.gbSelect, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.gbSelect.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwUsers As BCBaseViews.BCListView
    Friend WithEvents gbSelect As System.Windows.Forms.GroupBox
    Friend WithEvents txtDepartment As BCViews.txtSelect
    Friend WithEvents txtStaffObjectName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwStaffItems As BCBaseViews.BCListView
End Class
