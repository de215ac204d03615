<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvert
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
        Me.txtSNewName = New BCViews.txtSelect
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNewNr = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(220, 177)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(307, 177)
        '
        'txtSNewName
        '
        Me.txtSNewName.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.FittoContainer
        Me.txtSNewName.AllowNull = True
        Me.txtSNewName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSNewName.AutoComplete = True
        Me.txtSNewName.AutoCompleteProcedure = ""
        Me.txtSNewName.BCObjectUIO = Nothing
        Me.txtSNewName.ColumnName = "ParentId"
        Me.txtSNewName.LabelText = "Pavadinimas"
        Me.txtSNewName.Location = New System.Drawing.Point(6, 44)
        Me.txtSNewName.MultiObject = False
        Me.txtSNewName.Name = "txtSNewName"
        Me.txtSNewName.NewObjectCloseAfterSave = True
        Me.txtSNewName.NewObjectCreateEnable = False
        Me.txtSNewName.Objects = Nothing
        Me.txtSNewName.ParentControl = Nothing
        Me.txtSNewName.SelectEnable = True
        Me.txtSNewName.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSNewName.ShowButtonAdd = False
        Me.txtSNewName.ShowButtonClear = True
        Me.txtSNewName.ShowButtonSelect = True
        Me.txtSNewName.ShowCheckBox = False
        Me.txtSNewName.ShowFullPath = False
        Me.txtSNewName.ShowLabel = True
        Me.txtSNewName.Size = New System.Drawing.Size(374, 20)
        Me.txtSNewName.SQLCommandParameters = Nothing
        Me.txtSNewName.SQLCommandText = Nothing
        Me.txtSNewName.TabIndex = 0
        Me.txtSNewName.TextBoxLeftMargin = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNr)
        Me.GroupBox1.Controls.Add(Me.txtType)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(386, 78)
        Me.GroupBox1.TabIndex = 106
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sąskaita"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 110
        Me.Label2.Text = "Nr."
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(74, 44)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(306, 20)
        Me.txtName.TabIndex = 108
        Me.txtName.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Pavadinimas"
        '
        'txtNr
        '
        Me.txtNr.Location = New System.Drawing.Point(74, 18)
        Me.txtNr.Name = "txtNr"
        Me.txtNr.ReadOnly = True
        Me.txtNr.Size = New System.Drawing.Size(171, 20)
        Me.txtNr.TabIndex = 106
        Me.txtNr.TabStop = False
        '
        'txtType
        '
        Me.txtType.Location = New System.Drawing.Point(251, 18)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(22, 20)
        Me.txtType.TabIndex = 107
        Me.txtType.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtNewNr)
        Me.GroupBox2.Controls.Add(Me.txtSNewName)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(386, 76)
        Me.GroupBox2.TabIndex = 107
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Naujas sąskaita"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 13)
        Me.Label3.TabIndex = 112
        Me.Label3.Text = "Nr."
        '
        'txtNewNr
        '
        Me.txtNewNr.Location = New System.Drawing.Point(76, 18)
        Me.txtNewNr.Name = "txtNewNr"
        Me.txtNewNr.ReadOnly = True
        Me.txtNewNr.Size = New System.Drawing.Size(164, 20)
        Me.txtNewNr.TabIndex = 111
        Me.txtNewNr.TabStop = False
        '
        'frmConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(395, 204)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "frmConvert"
        Me.Text = "Sąskaitų atitikimas"
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSNewName As BCViews.txtSelect
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNr As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNewNr As System.Windows.Forms.TextBox
End Class
