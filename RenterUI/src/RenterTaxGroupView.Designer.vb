<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RenterTaxGroupView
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

    'NOTE: The following procedure is required by the WinForms Designer
    'It can be modified using the WinForms Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RenterTaxGroupView))
        Me.mnuTariff = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewTariff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTariff = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteTariff = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSGroup = New BCViews.txtSelect()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.mnuTariff.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'btnNew
        '
        resources.ApplyResources(Me.btnNew, "btnNew")
        '
        'mnuTariff
        '
        Me.mnuTariff.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewTariff, Me.mnuEditTariff, Me.ToolStripMenuItem1, Me.mnuDeleteTariff})
        Me.mnuTariff.Name = "mnuTariff"
        resources.ApplyResources(Me.mnuTariff, "mnuTariff")
        '
        'mnuNewTariff
        '
        Me.mnuNewTariff.Name = "mnuNewTariff"
        resources.ApplyResources(Me.mnuNewTariff, "mnuNewTariff")
        '
        'mnuEditTariff
        '
        Me.mnuEditTariff.Name = "mnuEditTariff"
        resources.ApplyResources(Me.mnuEditTariff, "mnuEditTariff")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'mnuDeleteTariff
        '
        Me.mnuDeleteTariff.Name = "mnuDeleteTariff"
        resources.ApplyResources(Me.mnuDeleteTariff, "mnuDeleteTariff")
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Total
        Me.txtSGroup.AllowNull = True
        resources.ApplyResources(Me.txtSGroup, "txtSGroup")
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Node
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = False
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.InputFormat = ""
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.IsValid = False
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Text
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.WaterMark = ""
        '
        'RenterTaxGroupView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "RenterTaxGroupView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.mnuTariff.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnuTariff As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewTariff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditTariff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteTariff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents Label8 As System.Windows.Forms.Label


End Class
