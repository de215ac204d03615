<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTimeTableEdit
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
        Me.txtTimeCode = New BCViews.txtSelect
        Me.lblHour = New System.Windows.Forms.Label
        Me.lblMinute = New System.Windows.Forms.Label
        Me.txtMinutes = New BCBaseViews.BCTextBox(Me.components)
        Me.txtHours = New BCBaseViews.BCTextBox(Me.components)
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(235, 93)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(322, 93)
        '
        'txtTimeCode
        '
        Me.txtTimeCode.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.NoAdjusting
        Me.txtTimeCode.AllowNull = True
        Me.txtTimeCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeCode.AutoComplete = False
        Me.txtTimeCode.AutoCompleteProcedure = ""
        Me.txtTimeCode.BCObjectUIO = Nothing
        Me.txtTimeCode.BindingObjectID = Nothing
        Me.txtTimeCode.BindingObjectIDDefault = Nothing
        Me.txtTimeCode.BindingObjectOID = ""
        Me.txtTimeCode.ColumnName = "ParentId"
        Me.txtTimeCode.ControlToAdjusting = Nothing
        Me.txtTimeCode.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtTimeCode.HierarchyStartOIDR = Nothing
        Me.txtTimeCode.IsValid = False
        Me.txtTimeCode.LabelText = "Laiko apskaitos straipsnis"
        Me.txtTimeCode.Location = New System.Drawing.Point(4, 32)
        Me.txtTimeCode.MultiObject = False
        Me.txtTimeCode.Name = "txtTimeCode"
        Me.txtTimeCode.NewObjectCloseAfterSave = True
        Me.txtTimeCode.NewObjectCreateEnable = False
        Me.txtTimeCode.Objects = Nothing
        Me.txtTimeCode.ParentControl = Nothing
        Me.txtTimeCode.SelectedRow = Nothing
        Me.txtTimeCode.SelectEnable = True
        Me.txtTimeCode.SelectType = BCViews.txtSelect.enumTxtSelectType.KlsTreeForPersonal
        Me.txtTimeCode.ShowButtonAdd = False
        Me.txtTimeCode.ShowButtonClear = False
        Me.txtTimeCode.ShowButtonSelect = True
        Me.txtTimeCode.ShowCheckBox = False
        Me.txtTimeCode.ShowFullPath = False
        Me.txtTimeCode.ShowLabel = True
        Me.txtTimeCode.Size = New System.Drawing.Size(405, 20)
        Me.txtTimeCode.SQLCommandParameters = Nothing
        Me.txtTimeCode.SQLCommandText = Nothing
        Me.txtTimeCode.TabIndex = 101
        Me.txtTimeCode.TextBoxLeftMargin = 140
        '
        'lblHour
        '
        Me.lblHour.AutoSize = True
        Me.lblHour.Location = New System.Drawing.Point(4, 67)
        Me.lblHour.Name = "lblHour"
        Me.lblHour.Size = New System.Drawing.Size(51, 13)
        Me.lblHour.TabIndex = 102
        Me.lblHour.Text = "Valandos"
        '
        'lblMinute
        '
        Me.lblMinute.AutoSize = True
        Me.lblMinute.Location = New System.Drawing.Point(95, 67)
        Me.lblMinute.Name = "lblMinute"
        Me.lblMinute.Size = New System.Drawing.Size(44, 13)
        Me.lblMinute.TabIndex = 136
        Me.lblMinute.Text = "Minutės"
        '
        'txtMinutes
        '
        Me.txtMinutes.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinutes.DefaultValue = "0"
        Me.txtMinutes.InputFormat = "{0:##0}"
        Me.txtMinutes.InputType = BCBaseViews.BCTextBox.enumInputType.IntType
        Me.txtMinutes.IsCanBeEmpty = False
        Me.txtMinutes.IsValid = True
        Me.txtMinutes.Location = New System.Drawing.Point(144, 64)
        Me.txtMinutes.MaxLength = 3
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinutes.RangeMax = New Decimal(New Integer() {59, 0, 0, 0})
        Me.txtMinutes.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinutes.Size = New System.Drawing.Size(30, 20)
        Me.txtMinutes.TabIndex = 135
        Me.txtMinutes.Text = "0"
        Me.txtMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMinutes.WithDecimals = False
        '
        'txtHours
        '
        Me.txtHours.BackColor = System.Drawing.SystemColors.Window
        Me.txtHours.DefaultValue = "0"
        Me.txtHours.InputFormat = "{0:##0}"
        Me.txtHours.InputType = BCBaseViews.BCTextBox.enumInputType.IntType
        Me.txtHours.IsCanBeEmpty = False
        Me.txtHours.IsValid = True
        Me.txtHours.Location = New System.Drawing.Point(61, 64)
        Me.txtHours.MaxLength = 3
        Me.txtHours.Name = "txtHours"
        Me.txtHours.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHours.RangeMax = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHours.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHours.Size = New System.Drawing.Size(30, 20)
        Me.txtHours.TabIndex = 134
        Me.txtHours.Text = "0"
        Me.txtHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHours.WithDecimals = False
        '
        'dtpDate
        '
        Me.dtpDate.Checked = False
        Me.dtpDate.Enabled = False
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(43, 3)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(81, 20)
        Me.dtpDate.TabIndex = 138
        Me.dtpDate.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 137
        Me.Label2.Text = "Data"
        '
        'frmPersonalTimeTableEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(410, 120)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblMinute)
        Me.Controls.Add(Me.txtMinutes)
        Me.Controls.Add(Me.txtHours)
        Me.Controls.Add(Me.lblHour)
        Me.Controls.Add(Me.txtTimeCode)
        Me.Name = "frmPersonalTimeTableEdit"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtTimeCode, 0)
        Me.Controls.SetChildIndex(Me.lblHour, 0)
        Me.Controls.SetChildIndex(Me.txtHours, 0)
        Me.Controls.SetChildIndex(Me.txtMinutes, 0)
        Me.Controls.SetChildIndex(Me.lblMinute, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTimeCode As BCViews.txtSelect
    Friend WithEvents lblHour As System.Windows.Forms.Label
    Friend WithEvents lblMinute As System.Windows.Forms.Label
    Friend WithEvents txtMinutes As BCBaseViews.BCTextBox
    Friend WithEvents txtHours As BCBaseViews.BCTextBox
    Protected WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
