<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlanPayment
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
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescription = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSum = New BCBaseViews.BCTextBoxWithLabel()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(211, 156)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(298, 156)
        '
        'dtpDate
        '
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.bcdtpNone
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.DateDayType = BCViews.enumDateDayType.dtWorkDay
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.ThreeDots
        Me.dtpDate.LeftMarginDTP = 64
        Me.dtpDate.Location = New System.Drawing.Point(4, 6)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(164, 20)
        Me.dtpDate.TabIndex = 102
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(180, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "Valiuta"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Location = New System.Drawing.Point(222, 30)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(72, 21)
        Me.cmbCurrency.TabIndex = 104
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Aprašymas"
        '
        'txtDescription
        '
        Me.txtDescription.InputFormat = ""
        Me.txtDescription.Location = New System.Drawing.Point(68, 54)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(314, 88)
        Me.txtDescription.TabIndex = 106
        '
        'txtSum
        '
        Me.txtSum.DefaultValue = ""
        Me.txtSum.InputFormat = ""
        Me.txtSum.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumeric
        Me.txtSum.LabelText = "Suma"
        Me.txtSum.LeftMarginTextBox = 64
        Me.txtSum.Location = New System.Drawing.Point(4, 30)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSum.ReadOnlyTextBox = False
        Me.txtSum.Size = New System.Drawing.Size(164, 20)
        Me.txtSum.TabIndex = 107
        Me.txtSum.TextMaxLength = 32767
        Me.txtSum.WithDecimals = True
        Me.txtSum.WithNegative = False
        '
        'frmPlanPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(386, 183)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSum)
        Me.Controls.Add(Me.cmbCurrency)
        Me.Name = "frmPlanPayment"
        Me.Text = "Išankstinis apmokėjimas"
        Me.Controls.SetChildIndex(Me.cmbCurrency, 0)
        Me.Controls.SetChildIndex(Me.txtSum, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDate As BCViews.BCDate
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As BCBaseViews.BCTextBox
    Friend WithEvents txtSum As BCBaseViews.BCTextBoxWithLabel
End Class
