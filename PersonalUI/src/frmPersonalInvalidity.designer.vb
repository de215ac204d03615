<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalInvalidity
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
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpDateTo = New BCBaseViews.BCDateTimePicker
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.txtInvalidity = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(150, 67)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(237, 67)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(173, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Iki datos"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 126
        Me.Label4.Text = "Nuo datos"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.CustomFormat = ""
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(227, 37)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(94, 20)
        Me.dtpDateTo.TabIndex = 125
        Me.dtpDateTo.Value = New Date(2099, 12, 31, 0, 0, 0, 0)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.CustomFormat = ""
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(66, 37)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(94, 20)
        Me.dtpDateFrom.TabIndex = 124
        Me.dtpDateFrom.Value = New Date(2099, 12, 31, 0, 0, 0, 0)
        '
        'txtInvalidity
        '
        Me.txtInvalidity.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.RightAndBottom
        Me.txtInvalidity.AllowNull = True
        Me.txtInvalidity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInvalidity.AutoComplete = False
        Me.txtInvalidity.AutoCompleteProcedure = ""
        Me.txtInvalidity.BCObjectUIO = Nothing
        Me.txtInvalidity.ColumnName = "ParentId"
        Me.txtInvalidity.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtInvalidity.LabelText = "Nedarbingumo grupė"
        Me.txtInvalidity.Location = New System.Drawing.Point(2, 11)
        Me.txtInvalidity.MultiObject = False
        Me.txtInvalidity.Name = "txtInvalidity"
        Me.txtInvalidity.NewObjectCloseAfterSave = True
        Me.txtInvalidity.NewObjectCreateEnable = False
        Me.txtInvalidity.Objects = Nothing
        Me.txtInvalidity.ParentControl = Nothing
        Me.txtInvalidity.SelectEnable = True
        Me.txtInvalidity.SelectType = BCViews.txtSelect.enumTxtSelectType.Database
        Me.txtInvalidity.ShowButtonAdd = False
        Me.txtInvalidity.ShowButtonClear = False
        Me.txtInvalidity.ShowButtonSelect = True
        Me.txtInvalidity.ShowCheckBox = False
        Me.txtInvalidity.ShowFullPath = False
        Me.txtInvalidity.ShowLabel = True
        Me.txtInvalidity.Size = New System.Drawing.Size(321, 20)
        Me.txtInvalidity.SQLCommandParameters = Nothing
        Me.txtInvalidity.SQLCommandText = Nothing
        Me.txtInvalidity.TabIndex = 151
        Me.txtInvalidity.TextBoxLeftMargin = 110
        '
        'frmPersonalInvalidity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(325, 94)
        Me.Controls.Add(Me.txtInvalidity)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Name = "frmPersonalInvalidity"
        Me.Text = "Nedarbingumas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.txtInvalidity, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtInvalidity As BCViews.txtSelect
    Private WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
End Class
