<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirmInfo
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
		Me.txtInfo = New BCBaseViews.BCTextBox(Me.components)
		Me.cmbProperty = New System.Windows.Forms.ComboBox()
		Me.lblForeColor = New System.Windows.Forms.Label()
		Me.dtTo = New BCViews.BCDate()
		Me.dtFrom = New BCViews.BCDate()
		Me.lblBackColor = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'btnSave
		'
		Me.btnSave.Location = New System.Drawing.Point(186, 217)
		'
		'btnCancel
		'
		Me.btnCancel.Location = New System.Drawing.Point(273, 217)
		'
		'txtInfo
		'
		Me.txtInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtInfo.InputFormat = ""
		Me.txtInfo.IsCanBeEmpty = True
		Me.txtInfo.IsValid = True
		Me.txtInfo.Location = New System.Drawing.Point(4, 4)
		Me.txtInfo.Multiline = True
		Me.txtInfo.Name = "txtInfo"
		Me.txtInfo.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
		Me.txtInfo.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
		Me.txtInfo.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
		Me.txtInfo.Size = New System.Drawing.Size(353, 124)
		Me.txtInfo.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.basicText
		Me.txtInfo.StringInputValidationCustomPattern = ""
		Me.txtInfo.TabIndex = 101
		Me.txtInfo.WaterMark = ""
		'
		'cmbProperty
		'
		Me.cmbProperty.FormattingEnabled = True
		Me.cmbProperty.Items.AddRange(New Object() {"Svarbi informacija", "Ypatingai svarbi informacija", "Įspėjamoji informacija"})
		Me.cmbProperty.Location = New System.Drawing.Point(65, 135)
		Me.cmbProperty.Name = "cmbProperty"
		Me.cmbProperty.Size = New System.Drawing.Size(292, 21)
		Me.cmbProperty.TabIndex = 102
		'
		'lblForeColor
		'
		Me.lblForeColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblForeColor.Location = New System.Drawing.Point(4, 135)
		Me.lblForeColor.Name = "lblForeColor"
		Me.lblForeColor.Size = New System.Drawing.Size(26, 21)
		Me.lblForeColor.TabIndex = 103
		'
		'dtTo
		'
		Me.dtTo.BindingDateValue = New Date?()
		Me.dtTo.Checked = True
		Me.dtTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.notConnected
		Me.dtTo.ConnectedDTP = Nothing
		Me.dtTo.CustomFormat = Nothing
		Me.dtTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtTo.LabelText = "Iki"
		Me.dtTo.LabelTextType = BCViews.enumLabelTextType.none
		Me.dtTo.LeftMarginDTP = 20
		Me.dtTo.Location = New System.Drawing.Point(46, 188)
		Me.dtTo.Name = "dtTo"
		Me.dtTo.ShowCheckBox = True
		Me.dtTo.Size = New System.Drawing.Size(132, 20)
		Me.dtTo.TabIndex = 105
		Me.dtTo.Value = New Date(2014, 6, 6, 15, 42, 34, 95)
		'
		'dtFrom
		'
		Me.dtFrom.BindingDateValue = New Date?()
		Me.dtFrom.Checked = True
		Me.dtFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.BCMinDTP
		Me.dtFrom.ConnectedDTP = Nothing
		Me.dtFrom.CustomFormat = Nothing
		Me.dtFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtFrom.LabelText = "Galioja nuo"
		Me.dtFrom.LabelTextType = BCViews.enumLabelTextType.text
		Me.dtFrom.LeftMarginDTP = 62
		Me.dtFrom.Location = New System.Drawing.Point(4, 162)
		Me.dtFrom.Name = "dtFrom"
		Me.dtFrom.Size = New System.Drawing.Size(174, 20)
		Me.dtFrom.TabIndex = 104
		Me.dtFrom.Value = New Date(2014, 6, 6, 15, 42, 34, 95)
		'
		'lblBackColor
		'
		Me.lblBackColor.BackColor = System.Drawing.SystemColors.Control
		Me.lblBackColor.Location = New System.Drawing.Point(37, 136)
		Me.lblBackColor.Name = "lblBackColor"
		Me.lblBackColor.Size = New System.Drawing.Size(24, 19)
		Me.lblBackColor.TabIndex = 103
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(36, 135)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(26, 21)
		Me.Label1.TabIndex = 106
		'
		'frmFirmInfo
		'
		Me.ClientSize = New System.Drawing.Size(361, 244)
		Me.Controls.Add(Me.lblBackColor)
		Me.Controls.Add(Me.lblForeColor)
		Me.Controls.Add(Me.txtInfo)
		Me.Controls.Add(Me.dtTo)
		Me.Controls.Add(Me.dtFrom)
		Me.Controls.Add(Me.cmbProperty)
		Me.Controls.Add(Me.Label1)
		Me.Name = "frmFirmInfo"
		Me.Text = "Įmonės informacija"
		Me.Controls.SetChildIndex(Me.Label1, 0)
		Me.Controls.SetChildIndex(Me.cmbProperty, 0)
		Me.Controls.SetChildIndex(Me.dtFrom, 0)
		Me.Controls.SetChildIndex(Me.dtTo, 0)
		Me.Controls.SetChildIndex(Me.txtInfo, 0)
		Me.Controls.SetChildIndex(Me.lblForeColor, 0)
		Me.Controls.SetChildIndex(Me.lblBackColor, 0)
		Me.Controls.SetChildIndex(Me.btnSave, 0)
		Me.Controls.SetChildIndex(Me.btnCancel, 0)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents txtInfo As BCBaseViews.BCTextBox
	Friend WithEvents cmbProperty As System.Windows.Forms.ComboBox
	Friend WithEvents lblForeColor As System.Windows.Forms.Label
	Friend WithEvents dtFrom As BCViews.BCDate
	Friend WithEvents dtTo As BCViews.BCDate
	Friend WithEvents lblBackColor As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
