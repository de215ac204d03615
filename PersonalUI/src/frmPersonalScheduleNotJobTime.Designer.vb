<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalScheduleNotJobTime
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.txtSTimeCode = New BCViews.txtSelect()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(199, 107)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(286, 107)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(156, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 116
        Me.Label4.Text = "<-->"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(193, 52)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(76, 20)
        Me.dtpDateTo.TabIndex = 115
        '
        'txtSTimeCode
        '
        Me.txtSTimeCode.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.PopupAdjusting
        Me.txtSTimeCode.AllowNull = True
        Me.txtSTimeCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTimeCode.AutoComplete = False
        Me.txtSTimeCode.AutoCompleteProcedure = ""
        Me.txtSTimeCode.BCObjectUIO = Nothing
        Me.txtSTimeCode.BindingObjectID = Nothing
        Me.txtSTimeCode.BindingObjectIDDefault = Nothing
        Me.txtSTimeCode.BindingObjectOID = ""
        Me.txtSTimeCode.ColumnName = "ParentId"
        Me.txtSTimeCode.ControlToAdjusting = Nothing
        Me.txtSTimeCode.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTimeCode.HierarchyStartOIDR = Nothing
        Me.txtSTimeCode.IsValid = False
        Me.txtSTimeCode.LabelText = ""
        Me.txtSTimeCode.Location = New System.Drawing.Point(7, 16)
        Me.txtSTimeCode.MultiObject = False
        Me.txtSTimeCode.Name = "txtSTimeCode"
        Me.txtSTimeCode.NewObjectCloseAfterSave = True
        Me.txtSTimeCode.NewObjectCreateEnable = False
        Me.txtSTimeCode.Objects = Nothing
        Me.txtSTimeCode.ParentControl = Nothing
        Me.txtSTimeCode.SelectedRow = Nothing
        Me.txtSTimeCode.SelectEnable = True
        Me.txtSTimeCode.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectBrowse
        Me.txtSTimeCode.ShowButtonAdd = False
        Me.txtSTimeCode.ShowButtonClear = False
        Me.txtSTimeCode.ShowButtonSelect = True
        Me.txtSTimeCode.ShowCheckBox = False
        Me.txtSTimeCode.ShowFullPath = False
        Me.txtSTimeCode.ShowLabel = False
        Me.txtSTimeCode.Size = New System.Drawing.Size(363, 20)
        Me.txtSTimeCode.SQLCommandParameters = Nothing
        Me.txtSTimeCode.SQLCommandText = Nothing
        Me.txtSTimeCode.TabIndex = 114
        Me.txtSTimeCode.TextBoxLeftMargin = 0
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(71, 51)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(76, 20)
        Me.dtpDateFrom.TabIndex = 113
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 112
        Me.Label1.Text = "Laikotarpis "
        '
        'frmPersonalScheduleNotJobTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(374, 134)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.txtSTimeCode)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalScheduleNotJobTime"
        Me.Text = "Neatvykimo į darbą varianto pasirinkimas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.txtSTimeCode, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSTimeCode As BCViews.txtSelect
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
