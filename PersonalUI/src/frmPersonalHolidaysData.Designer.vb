<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalHolidaysData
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
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.lblName = New System.Windows.Forms.Label
        Me.dtpMovedTo = New System.Windows.Forms.DateTimePicker
        Me.lblMovedTo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(223, 100)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(310, 100)
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.InputFormat = ""
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.IsValid = False
        Me.txtName.Location = New System.Drawing.Point(86, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.Size = New System.Drawing.Size(297, 20)
        Me.txtName.TabIndex = 5
        Me.txtName.Visible = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(10, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(67, 13)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "Pavadinimas"
        Me.lblName.Visible = False
        '
        'dtpMovedTo
        '
        Me.dtpMovedTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMovedTo.Location = New System.Drawing.Point(290, 45)
        Me.dtpMovedTo.Name = "dtpMovedTo"
        Me.dtpMovedTo.Size = New System.Drawing.Size(93, 20)
        Me.dtpMovedTo.TabIndex = 3
        Me.dtpMovedTo.Visible = False
        '
        'lblMovedTo
        '
        Me.lblMovedTo.AutoSize = True
        Me.lblMovedTo.Location = New System.Drawing.Point(229, 48)
        Me.lblMovedTo.Name = "lblMovedTo"
        Me.lblMovedTo.Size = New System.Drawing.Size(51, 13)
        Me.lblMovedTo.TabIndex = 2
        Me.lblMovedTo.Text = "Perkelta į"
        Me.lblMovedTo.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(47, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Data"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(86, 41)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(93, 20)
        Me.dtpDate.TabIndex = 0
        '
        'frmPersonalHolidaysData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(398, 127)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.dtpMovedTo)
        Me.Controls.Add(Me.lblMovedTo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalHolidaysData"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.lblMovedTo, 0)
        Me.Controls.SetChildIndex(Me.dtpMovedTo, 0)
        Me.Controls.SetChildIndex(Me.lblName, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents dtpMovedTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblMovedTo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
End Class
