<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCancel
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
        Me.txtReason = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTaxName = New BCBaseViews.BCTextBoxWithLabel()
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.dtpDate = New BCViews.BCDate()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(211, 145)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(298, 145)
        '
        'txtReason
        '
        Me.txtReason.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReason.InputFormat = ""
        Me.txtReason.Location = New System.Drawing.Point(116, 80)
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtReason.Size = New System.Drawing.Size(266, 54)
        Me.txtReason.TabIndex = 103
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "Anuliavimo priežastis"
        '
        'txtTaxName
        '
        Me.txtTaxName.DefaultValue = ""
        Me.txtTaxName.InputFormat = ""
        Me.txtTaxName.InputType = BCBaseViews.BCTextBox.enumInputType.AcceptStandardText
        Me.txtTaxName.LabelText = "Pavadinimas"
        Me.txtTaxName.LeftMarginTextBox = 0
        Me.txtTaxName.Location = New System.Drawing.Point(2, 10)
        Me.txtTaxName.Name = "txtTaxName"
        Me.txtTaxName.ReadOnlyTextBox = True
        Me.txtTaxName.Size = New System.Drawing.Size(382, 20)
        Me.txtTaxName.TabIndex = 105
        Me.txtTaxName.TextMaxLength = 32767
        Me.txtTaxName.WithDecimals = True
        Me.txtTaxName.WithNegative = False
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(16, 36)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(358, 13)
        Me.BcLineWithLabel1.TabIndex = 106
        '
        'dtpDate
        '
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.ConnectedBCDate_None
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.DateDayType = BCViews.enumDateDayType.Common
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.LeftText_MiddleText
        Me.dtpDate.LeftMarginDTP = 114
        Me.dtpDate.Location = New System.Drawing.Point(2, 54)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.ShowCheckBox = True
        Me.dtpDate.Size = New System.Drawing.Size(210, 20)
        Me.dtpDate.TabIndex = 102
        '
        'frmCancel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(386, 172)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.txtTaxName)
        Me.Name = "frmCancel"
        Me.Text = "Anuliavimas"
        Me.Controls.SetChildIndex(Me.txtTaxName, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtReason, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDate As BCViews.BCDate
    Friend WithEvents txtReason As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTaxName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel

End Class
