<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContractStatusView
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
        Me.dtpDate = New BCViews.BCDate()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.txtComments = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTo = New BCBaseViews.BCDate()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(212, 117)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(299, 117)
        '
        'dtpDate
        '
        Me.dtpDate.BindingDateValue = Nothing
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.From
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.CustomFormat = Nothing
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.None
        Me.dtpDate.LeftMarginDTP = 66
        Me.dtpDate.Location = New System.Drawing.Point(4, 8)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(156, 20)
        Me.dtpDate.TabIndex = 101
        Me.dtpDate.Value = New Date(2013, 9, 24, 10, 14, 54, 505)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Būsena"
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Location = New System.Drawing.Point(70, 32)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(124, 21)
        Me.cmbStatus.TabIndex = 103
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.SystemColors.Window
        Me.txtComments.InputFormat = ""
        Me.txtComments.IsCanBeEmpty = True
        Me.txtComments.IsValid = True
        Me.txtComments.Location = New System.Drawing.Point(70, 58)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComments.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtComments.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(314, 52)
        Me.txtComments.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtComments.StringInputValidationCustomPattern = ""
        Me.txtComments.TabIndex = 104
        Me.txtComments.WaterMark = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Komentaras"
        '
        'DateTo
        '
        Me.DateTo.BindingDateValue = Nothing
        Me.DateTo.Checked = True
        Me.DateTo.ConnectedBCDateType = BCBaseViews.enumConnectedBCDateType.From
        Me.DateTo.ConnectedDTP = Nothing
        Me.DateTo.CustomFormat = Nothing
        Me.DateTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTo.LabelText = "Galioja nuo"
        Me.DateTo.LabelTextType = BCBaseViews.enumLabelTextType.None
        Me.DateTo.LeftMarginDTP = 60
        Me.DateTo.Location = New System.Drawing.Point(220, 32)
        Me.DateTo.Name = "DateTo"
        Me.DateTo.ShowCheckBox = True
        Me.DateTo.Size = New System.Drawing.Size(164, 20)
        Me.DateTo.TabIndex = 106
        Me.DateTo.Value = New Date(2013, 9, 24, 10, 22, 25, 85)
        '
        'ContractStatusView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(387, 144)
        Me.Controls.Add(Me.DateTo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.cmbStatus)
        Me.Name = "ContractStatusView"
        Me.Controls.SetChildIndex(Me.cmbStatus, 0)
        Me.Controls.SetChildIndex(Me.txtComments, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.DateTo, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDate As BCViews.BCDate
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtComments As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTo As BCBaseViews.BCDate
End Class
