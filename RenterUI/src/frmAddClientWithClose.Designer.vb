<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddClientWithClose
    Inherits RenterUI.frmAddClient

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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.dtpToClosedClent = New BCViews.BCDate
        Me.dtpFromClosedClent = New BCViews.BCDate
        Me.txtSClientClosedClient = New BCViews.txtSelect
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lvwTaxes = New BCBaseViews.BCListView(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lvwRegPersons = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSClient
        '
        Me.txtSClient.TextBoxLeftMargin = 62
        '
        'gbCalculation
        '
        Me.gbCalculation.Location = New System.Drawing.Point(6, 178)
        Me.gbCalculation.Size = New System.Drawing.Size(458, 70)
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(6, 92)
        Me.GroupBox2.Text = "Naujo kliento priskyrimas"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(56, 438)
        Me.txtNote.Size = New System.Drawing.Size(409, 34)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 440)
        '
        'grbAddress
        '
        Me.grbAddress.Size = New System.Drawing.Size(457, 168)
        Me.grbAddress.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(293, 478)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(380, 478)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtpToClosedClent)
        Me.GroupBox3.Controls.Add(Me.dtpFromClosedClent)
        Me.GroupBox3.Controls.Add(Me.txtSClientClosedClient)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(458, 80)
        Me.GroupBox3.TabIndex = 111
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Uždaromas klientas"
        '
        'dtpToClosedClent
        '
        Me.dtpToClosedClent.BindingDateValue = Nothing
        Me.dtpToClosedClent.Checked = True
        Me.dtpToClosedClent.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpToClosedClent.ConnectedDTP = Nothing
        Me.dtpToClosedClent.DateDayType = BCViews.enumDateDayType.LastDayOfMonth
        Me.dtpToClosedClent.LabelText = "Galioja iki"
        Me.dtpToClosedClent.LabelTextType = BCViews.enumLabelTextType.Small
        Me.dtpToClosedClent.LeftMarginDTP = 60
        Me.dtpToClosedClent.Location = New System.Drawing.Point(188, 44)
        Me.dtpToClosedClent.Name = "dtpToClosedClent"
        Me.dtpToClosedClent.Size = New System.Drawing.Size(168, 20)
        Me.dtpToClosedClent.TabIndex = 112
        Me.dtpToClosedClent.Value = New Date(2012, 8, 31, 0, 0, 0, 0)
        '
        'dtpFromClosedClent
        '
        Me.dtpFromClosedClent.BindingDateValue = Nothing
        Me.dtpFromClosedClent.Checked = True
        Me.dtpFromClosedClent.ConnectedBCDateType = BCViews.enumConnectedBCDateType.NextDateTo
        Me.dtpFromClosedClent.ConnectedDTP = Nothing
        Me.dtpFromClosedClent.LabelText = "Galioja nuo"
        Me.dtpFromClosedClent.LabelTextType = BCViews.enumLabelTextType.Medium
        Me.dtpFromClosedClent.LeftMarginDTP = 63
        Me.dtpFromClosedClent.Location = New System.Drawing.Point(7, 44)
        Me.dtpFromClosedClent.Name = "dtpFromClosedClent"
        Me.dtpFromClosedClent.Size = New System.Drawing.Size(171, 20)
        Me.dtpFromClosedClent.TabIndex = 111
        Me.dtpFromClosedClent.Value = New Date(2012, 8, 14, 9, 51, 54, 184)
        '
        'txtSClientClosedClient
        '
        Me.txtSClientClosedClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ControlWidth
        Me.txtSClientClosedClient.AllowNull = False
        Me.txtSClientClosedClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClientClosedClient.AutoComplete = True
        Me.txtSClientClosedClient.AutoCompleteProcedure = "AutoComplete"
        Me.txtSClientClosedClient.BCObjectUIO = Nothing
        Me.txtSClientClosedClient.BindingObjectID = Nothing
        Me.txtSClientClosedClient.BindingObjectIDDefault = Nothing
        Me.txtSClientClosedClient.BindingObjectOID = ""
        Me.txtSClientClosedClient.ColumnName = "ParentId"
        Me.txtSClientClosedClient.ControlToAdjusting = Nothing
        Me.txtSClientClosedClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClientClosedClient.HierarchyStartOIDR = Nothing
        Me.txtSClientClosedClient.IsValid = True
        Me.txtSClientClosedClient.LabelText = "Klientas"
        Me.txtSClientClosedClient.Location = New System.Drawing.Point(7, 18)
        Me.txtSClientClosedClient.MultiObject = False
        Me.txtSClientClosedClient.Name = "txtSClientClosedClient"
        Me.txtSClientClosedClient.NewObjectCloseAfterSave = True
        Me.txtSClientClosedClient.NewObjectCreateEnable = False
        Me.txtSClientClosedClient.Objects = Nothing
        Me.txtSClientClosedClient.ParentControl = Nothing
        Me.txtSClientClosedClient.SelectedRow = Nothing
        Me.txtSClientClosedClient.SelectEnable = False
        Me.txtSClientClosedClient.SelectType = BCViews.txtSelect.enumTxtSelectType.Row
        Me.txtSClientClosedClient.ShowButtonAdd = False
        Me.txtSClientClosedClient.ShowButtonClear = False
        Me.txtSClientClosedClient.ShowButtonSelect = True
        Me.txtSClientClosedClient.ShowCheckBox = False
        Me.txtSClientClosedClient.ShowFullPath = False
        Me.txtSClientClosedClient.ShowLabel = True
        Me.txtSClientClosedClient.Size = New System.Drawing.Size(445, 20)
        Me.txtSClientClosedClient.SQLCommandParameters = Nothing
        Me.txtSClientClosedClient.SQLCommandText = Nothing
        Me.txtSClientClosedClient.TabIndex = 106
        Me.txtSClientClosedClient.TextBoxLeftMargin = 63
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TabControl1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 254)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(458, 178)
        Me.GroupBox4.TabIndex = 113
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Uždaromo kliento mokesčių ir reg. asmenių priskyrimas naujam klientui"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(452, 159)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lvwTaxes)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(444, 133)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Mokesčiai"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lvwTaxes
        '
        Me.lvwTaxes.AllowDrop = True
        Me.lvwTaxes.BackgroundText = ""
        Me.lvwTaxes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTaxes.BackgroundTextX = 5
        Me.lvwTaxes.BackgroundTextY = 50
        Me.lvwTaxes.BCObjectUIO = Nothing
        Me.lvwTaxes.CheckBoxes = True
        Me.lvwTaxes.DependentRowContextMenuStrip = Nothing
        Me.lvwTaxes.DependentRowForingKey = Nothing
        Me.lvwTaxes.DependentTableName = Nothing
        Me.lvwTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTaxes.FullRowSelect = True
        Me.lvwTaxes.GridLines = True
        Me.lvwTaxes.HideSelection = False
        Me.lvwTaxes.Location = New System.Drawing.Point(3, 3)
        Me.lvwTaxes.Name = "lvwTaxes"
        Me.lvwTaxes.RowKey = Nothing
        Me.lvwTaxes.Size = New System.Drawing.Size(438, 127)
        Me.lvwTaxes.TabIndex = 113
        Me.lvwTaxes.UseCompatibleStateImageBehavior = False
        Me.lvwTaxes.View = System.Windows.Forms.View.Details
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lvwRegPersons)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(446, 133)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Reg. asmenys"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lvwRegPersons
        '
        Me.lvwRegPersons.AllowDrop = True
        Me.lvwRegPersons.BackgroundText = ""
        Me.lvwRegPersons.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwRegPersons.BackgroundTextX = 5
        Me.lvwRegPersons.BackgroundTextY = 50
        Me.lvwRegPersons.BCObjectUIO = Nothing
        Me.lvwRegPersons.CheckBoxes = True
        Me.lvwRegPersons.DependentRowContextMenuStrip = Nothing
        Me.lvwRegPersons.DependentRowForingKey = Nothing
        Me.lvwRegPersons.DependentTableName = Nothing
        Me.lvwRegPersons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwRegPersons.FullRowSelect = True
        Me.lvwRegPersons.GridLines = True
        Me.lvwRegPersons.HideSelection = False
        Me.lvwRegPersons.Location = New System.Drawing.Point(3, 3)
        Me.lvwRegPersons.Name = "lvwRegPersons"
        Me.lvwRegPersons.RowKey = Nothing
        Me.lvwRegPersons.Size = New System.Drawing.Size(440, 127)
        Me.lvwRegPersons.TabIndex = 0
        Me.lvwRegPersons.UseCompatibleStateImageBehavior = False
        Me.lvwRegPersons.View = System.Windows.Forms.View.Details
        '
        'frmAddClientWithClose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(468, 505)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Name = "frmAddClientWithClose"
        Me.Text = "Naujo kliento priskyrimas uždarant pažymėtą klientą"
        Me.Controls.SetChildIndex(Me.grbAddress, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.gbCalculation, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Protected WithEvents txtSClientClosedClient As BCViews.txtSelect
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFromClosedClent As BCViews.BCDate
    Friend WithEvents dtpToClosedClent As BCViews.BCDate
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lvwTaxes As BCBaseViews.BCListView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lvwRegPersons As BCBaseViews.BCListView
End Class
