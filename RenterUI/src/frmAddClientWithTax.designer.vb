<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddClientWithTax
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lvwTaxes = New BCBaseViews.BCListView(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lvwRegPersons = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox2.SuspendLayout()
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
        Me.gbCalculation.Location = New System.Drawing.Point(6, 90)
        Me.gbCalculation.Size = New System.Drawing.Size(458, 70)
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox2.Text = "Naujo kliento priskyrimas"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(56, 516)
        Me.txtNote.Size = New System.Drawing.Size(408, 34)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 518)
        '
        'grbAddress
        '
        Me.grbAddress.Location = New System.Drawing.Point(6, 168)
        Me.grbAddress.Size = New System.Drawing.Size(458, 168)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(293, 554)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(380, 554)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TabControl1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 336)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(458, 178)
        Me.GroupBox4.TabIndex = 113
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Kliento mokesčių ir reg. asmenių priskyrimas naujam klientui"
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
        Me.TabPage2.Size = New System.Drawing.Size(442, 133)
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
        Me.lvwRegPersons.Size = New System.Drawing.Size(436, 127)
        Me.lvwRegPersons.TabIndex = 0
        Me.lvwRegPersons.UseCompatibleStateImageBehavior = False
        Me.lvwRegPersons.View = System.Windows.Forms.View.Details
        '
        'frmAddClientWithTax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(468, 581)
        Me.Controls.Add(Me.GroupBox4)
        Me.Name = "frmAddClientWithTax"
        Me.Text = "Naujo kliento priskyrimas sukuriant mokestį"
        Me.Controls.SetChildIndex(Me.grbAddress, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.gbCalculation, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lvwTaxes As BCBaseViews.BCListView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lvwRegPersons As BCBaseViews.BCListView

End Class
