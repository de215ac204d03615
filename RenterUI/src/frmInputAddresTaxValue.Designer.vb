<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputAddresTaxValue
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
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.txtValue = New BCBaseViews.BCTextBox(Me.components)
        Me.lblValue = New System.Windows.Forms.Label
        Me.txtPieceValue = New BCBaseViews.BCTextBox(Me.components)
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtPieceValueInDB = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSTaxBuilding = New BCViews.txtSelect
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.txtValueFrom = New BCBaseViews.BCTextBox(Me.components)
        Me.txtValueTo = New BCBaseViews.BCTextBox(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblCalculate = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(189, 217)
        Me.btnSave.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(276, 217)
        Me.btnCancel.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 102
        Me.Label10.Text = "Nuo"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(55, 13)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 0
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(60, 48)
        Me.txtValue.MaxLength = 10
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(95, 20)
        Me.txtValue.TabIndex = 1
        Me.txtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(4, 52)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(48, 13)
        Me.lblValue.TabIndex = 104
        Me.lblValue.Text = "Reikšmė"
        '
        'txtPieceValue
        '
        Me.txtPieceValue.Location = New System.Drawing.Point(80, 20)
        Me.txtPieceValue.MaxLength = 10
        Me.txtPieceValue.Name = "txtPieceValue"
        Me.txtPieceValue.ReadOnly = True
        Me.txtPieceValue.Size = New System.Drawing.Size(112, 20)
        Me.txtPieceValue.TabIndex = 105
        Me.txtPieceValue.TabStop = False
        Me.txtPieceValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(180, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 13)
        Me.Label6.TabIndex = 107
        Me.Label6.Text = "Iki"
        '
        'dtpTo
        '
        Me.dtpTo.Checked = False
        Me.dtpTo.Enabled = False
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(210, 13)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(104, 20)
        Me.dtpTo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "Paskaičiuota"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCalculate)
        Me.GroupBox1.Controls.Add(Me.txtPieceValueInDB)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtPieceValue)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 146)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 68)
        Me.GroupBox1.TabIndex = 108
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reikšmė vienam vienetui"
        '
        'txtPieceValueInDB
        '
        Me.txtPieceValueInDB.Location = New System.Drawing.Point(80, 44)
        Me.txtPieceValueInDB.MaxLength = 10
        Me.txtPieceValueInDB.Name = "txtPieceValueInDB"
        Me.txtPieceValueInDB.ReadOnly = True
        Me.txtPieceValueInDB.Size = New System.Drawing.Size(112, 20)
        Me.txtPieceValueInDB.TabIndex = 105
        Me.txtPieceValueInDB.TabStop = False
        Me.txtPieceValueInDB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Įrašyta"
        '
        'txtSTaxBuilding
        '
        Me.txtSTaxBuilding.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ObjectUIForceLoad
        Me.txtSTaxBuilding.AllowNull = False
        Me.txtSTaxBuilding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTaxBuilding.BCObjectUIO = Nothing
        Me.txtSTaxBuilding.Enabled = False
        Me.txtSTaxBuilding.LabelText = "Mokestis"
        Me.txtSTaxBuilding.Location = New System.Drawing.Point(4, 4)
        Me.txtSTaxBuilding.MultiObject = False
        Me.txtSTaxBuilding.Name = "txtSTaxBuilding"
        Me.txtSTaxBuilding.Objects = Nothing
        Me.txtSTaxBuilding.ParentControl = Nothing
        Me.txtSTaxBuilding.SelectEnable = True
        Me.txtSTaxBuilding.SelectType = BCViews.txtSelect.enumTxtSelectType.DialogForm
        Me.txtSTaxBuilding.ShowCheckBox = False
        Me.txtSTaxBuilding.ShowFullPath = False
        Me.txtSTaxBuilding.ShowLabel = True
        Me.txtSTaxBuilding.Size = New System.Drawing.Size(352, 20)
        Me.txtSTaxBuilding.SQLCommandParameters = Nothing
        Me.txtSTaxBuilding.SQLCommandText = Nothing
        Me.txtSTaxBuilding.TabIndex = 109
        Me.txtSTaxBuilding.TextBoxLeftMargin = 50
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(4, 23)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(18, 13)
        Me.lblTo.TabIndex = 117
        Me.lblTo.Text = "Iki"
        Me.lblTo.Visible = False
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(180, 23)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(27, 13)
        Me.lblFrom.TabIndex = 116
        Me.lblFrom.Text = "Nuo"
        Me.lblFrom.Visible = False
        '
        'txtValueFrom
        '
        Me.txtValueFrom.Location = New System.Drawing.Point(210, 19)
        Me.txtValueFrom.MaxLength = 10
        Me.txtValueFrom.Name = "txtValueFrom"
        Me.txtValueFrom.ReadOnly = True
        Me.txtValueFrom.Size = New System.Drawing.Size(95, 20)
        Me.txtValueFrom.TabIndex = 114
        Me.txtValueFrom.TabStop = False
        Me.txtValueFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueFrom.Visible = False
        '
        'txtValueTo
        '
        Me.txtValueTo.Location = New System.Drawing.Point(60, 19)
        Me.txtValueTo.MaxLength = 10
        Me.txtValueTo.Name = "txtValueTo"
        Me.txtValueTo.Size = New System.Drawing.Size(95, 20)
        Me.txtValueTo.TabIndex = 0
        Me.txtValueTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueTo.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTo)
        Me.GroupBox2.Controls.Add(Me.lblFrom)
        Me.GroupBox2.Controls.Add(Me.txtValueFrom)
        Me.GroupBox2.Controls.Add(Me.txtValueTo)
        Me.GroupBox2.Controls.Add(Me.txtValue)
        Me.GroupBox2.Controls.Add(Me.lblValue)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(352, 76)
        Me.GroupBox2.TabIndex = 118
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Reikšmė"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.dtpTo)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.dtpFrom)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(352, 40)
        Me.GroupBox3.TabIndex = 119
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Laikotarpis"
        '
        'lblCalculate
        '
        Me.lblCalculate.Location = New System.Drawing.Point(204, 22)
        Me.lblCalculate.Name = "lblCalculate"
        Me.lblCalculate.Size = New System.Drawing.Size(136, 20)
        Me.lblCalculate.TabIndex = 106
        '
        'frmInputAddresTaxValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(364, 244)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtSTaxBuilding)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmInputAddresTaxValue"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.txtSTaxBuilding, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents Label10 As System.Windows.Forms.Label
    Protected Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtValue As BCBaseViews.BCTextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents txtPieceValue As BCBaseViews.BCTextBox
    Protected Friend WithEvents Label6 As System.Windows.Forms.Label
    Protected Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPieceValueInDB As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents txtSTaxBuilding As BCViews.txtSelect
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents txtValueFrom As BCBaseViews.BCTextBox
    Friend WithEvents txtValueTo As BCBaseViews.BCTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCalculate As System.Windows.Forms.Label
End Class
