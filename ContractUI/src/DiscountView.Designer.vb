<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiscountView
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
        Me.txtDiscountValue = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSDiscountType = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSDescription = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(211, 130)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(298, 130)
        Me.btnCancel.TabIndex = 101
        '
        'txtDiscountValue
        '
        Me.txtDiscountValue.DefaultValue = ""
        Me.txtDiscountValue.InputFormat = ""
        Me.txtDiscountValue.InputType = BCBaseViews.BCTextBox.enumInputType.InputType_Percent
        Me.txtDiscountValue.LabelText = "Dydis"
        Me.txtDiscountValue.LeftMarginTextBox = 65
        Me.txtDiscountValue.Location = New System.Drawing.Point(4, 6)
        Me.txtDiscountValue.Name = "txtDiscountValue"
        Me.txtDiscountValue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiscountValue.ReadOnlyTextBox = True
        Me.txtDiscountValue.Size = New System.Drawing.Size(162, 20)
        Me.txtDiscountValue.TabIndex = 101
        Me.txtDiscountValue.TabStop = False
        Me.txtDiscountValue.TextMaxLength = 32767
        Me.txtDiscountValue.WithDecimals = True
        Me.txtDiscountValue.WithNegative = False
        '
        'txtSDiscountType
        '
        Me.txtSDiscountType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BottomRight
        Me.txtSDiscountType.AllowNull = True
        Me.txtSDiscountType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSDiscountType.AutoComplete = False
        Me.txtSDiscountType.AutoCompleteProcedure = ""
        Me.txtSDiscountType.BCObjectUIO = Nothing
        Me.txtSDiscountType.ColumnName = "ParentId"
        Me.txtSDiscountType.LabelText = "Tipas"
        Me.txtSDiscountType.Location = New System.Drawing.Point(4, 30)
        Me.txtSDiscountType.MultiObject = False
        Me.txtSDiscountType.Name = "txtSDiscountType"
        Me.txtSDiscountType.NewObjectCloseAfterSave = True
        Me.txtSDiscountType.NewObjectCreateEnable = False
        Me.txtSDiscountType.Objects = Nothing
        Me.txtSDiscountType.ParentControl = Nothing
        Me.txtSDiscountType.SelectEnable = True
        Me.txtSDiscountType.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectButton
        Me.txtSDiscountType.ShowButtonAdd = False
        Me.txtSDiscountType.ShowButtonClear = False
        Me.txtSDiscountType.ShowButtonSelect = True
        Me.txtSDiscountType.ShowCheckBox = False
        Me.txtSDiscountType.ShowFullPath = False
        Me.txtSDiscountType.ShowLabel = True
        Me.txtSDiscountType.Size = New System.Drawing.Size(380, 20)
        Me.txtSDiscountType.SQLCommandParameters = Nothing
        Me.txtSDiscountType.SQLCommandText = Nothing
        Me.txtSDiscountType.TabIndex = 101
        Me.txtSDiscountType.TextBoxLeftMargin = 65
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "Aprašymas"
        '
        'txtSDescription
        '
        Me.txtSDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtSDescription.InputFormat = ""
        Me.txtSDescription.Location = New System.Drawing.Point(69, 54)
        Me.txtSDescription.Multiline = True
        Me.txtSDescription.Name = "txtSDescription"
        Me.txtSDescription.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSDescription.Size = New System.Drawing.Size(314, 68)
        Me.txtSDescription.TabIndex = 104
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(168, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "%"
        '
        'frmDiscount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(386, 157)
        Me.Controls.Add(Me.txtDiscountValue)
        Me.Controls.Add(Me.txtSDiscountType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSDescription)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmDiscount"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtSDescription, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtSDiscountType, 0)
        Me.Controls.SetChildIndex(Me.txtDiscountValue, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDiscountValue As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSDiscountType As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSDescription As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
