<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTimeTableEditPeriod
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optDelete = New System.Windows.Forms.RadioButton
        Me.optAdd = New System.Windows.Forms.RadioButton
        Me.optChange = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMinutes = New BCBaseViews.BCTextBox(Me.components)
        Me.txtHours = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTimeCode = New BCViews.txtSelect
        Me.txtParent = New BCBaseViews.BCTextBox(Me.components)
        Me.BcTextBox1 = New BCBaseViews.BCTextBox(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.txtTimeCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(232, 237)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(319, 237)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optDelete)
        Me.GroupBox1.Controls.Add(Me.optAdd)
        Me.GroupBox1.Controls.Add(Me.optChange)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(403, 98)
        Me.GroupBox1.TabIndex = 151
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nustatymai"
        '
        'optDelete
        '
        Me.optDelete.AutoSize = True
        Me.optDelete.Location = New System.Drawing.Point(5, 72)
        Me.optDelete.Name = "optDelete"
        Me.optDelete.Size = New System.Drawing.Size(186, 17)
        Me.optDelete.TabIndex = 151
        Me.optDelete.Text = "Panaikinti įrašus su nurodytu kodu"
        Me.optDelete.UseVisualStyleBackColor = True
        '
        'optAdd
        '
        Me.optAdd.AutoSize = True
        Me.optAdd.Location = New System.Drawing.Point(5, 46)
        Me.optAdd.Name = "optAdd"
        Me.optAdd.Size = New System.Drawing.Size(54, 17)
        Me.optAdd.TabIndex = 150
        Me.optAdd.Text = "Pridėti"
        Me.optAdd.UseVisualStyleBackColor = True
        '
        'optChange
        '
        Me.optChange.AutoSize = True
        Me.optChange.Checked = True
        Me.optChange.Location = New System.Drawing.Point(5, 20)
        Me.optChange.Name = "optChange"
        Me.optChange.Size = New System.Drawing.Size(263, 17)
        Me.optChange.TabIndex = 149
        Me.optChange.TabStop = True
        Me.optChange.Text = "Pakeisti laikotarpio įrašus į įrašus su nurodytu kodu"
        Me.optChange.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtMinutes)
        Me.GroupBox2.Controls.Add(Me.txtHours)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtTimeCode)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 114)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(403, 100)
        Me.GroupBox2.TabIndex = 152
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(183, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 13)
        Me.Label4.TabIndex = 159
        Me.Label4.Text = "iki"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(211, 17)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(81, 20)
        Me.dtpDateTo.TabIndex = 158
        Me.dtpDateTo.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(97, 17)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(81, 20)
        Me.dtpDateFrom.TabIndex = 157
        Me.dtpDateFrom.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 156
        Me.Label2.Text = "Laikotarpis:   nuo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(239, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 155
        Me.Label3.Text = "Minutės"
        '
        'txtMinutes
        '
        Me.txtMinutes.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinutes.DefaultValue = "0"
        Me.txtMinutes.InputFormat = "{0:##0}"
        Me.txtMinutes.InputType = BCBaseViews.BCTextBox.enumInputType.TypeNumeric
        Me.txtMinutes.IsCanBeEmpty = False
        Me.txtMinutes.IsValid = True
        Me.txtMinutes.Location = New System.Drawing.Point(288, 72)
        Me.txtMinutes.MaxLength = 3
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinutes.RangeMax = New Decimal(New Integer() {59, 0, 0, 0})
        Me.txtMinutes.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinutes.Size = New System.Drawing.Size(30, 20)
        Me.txtMinutes.TabIndex = 154
        Me.txtMinutes.Text = "0"
        Me.txtMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMinutes.WithDecimals = False
        '
        'txtHours
        '
        Me.txtHours.BackColor = System.Drawing.SystemColors.Window
        Me.txtHours.DefaultValue = "0"
        Me.txtHours.InputFormat = "{0:##0}"
        Me.txtHours.InputType = BCBaseViews.BCTextBox.enumInputType.TypeNumeric
        Me.txtHours.IsCanBeEmpty = False
        Me.txtHours.IsValid = True
        Me.txtHours.Location = New System.Drawing.Point(205, 72)
        Me.txtHours.MaxLength = 3
        Me.txtHours.Name = "txtHours"
        Me.txtHours.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHours.RangeMax = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHours.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHours.Size = New System.Drawing.Size(30, 20)
        Me.txtHours.TabIndex = 153
        Me.txtHours.Text = "0"
        Me.txtHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHours.WithDecimals = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(148, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 152
        Me.Label1.Text = "Valandos"
        '
        'txtTimeCode
        '
        Me.txtTimeCode.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ceHeightReducedByHeightControlToAdjusting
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
        Me.txtTimeCode.Controls.Add(Me.txtParent)
        Me.txtTimeCode.Controls.Add(Me.BcTextBox1)
        Me.txtTimeCode.ControlToAdjusting = Nothing
        Me.txtTimeCode.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtTimeCode.HierarchyStartOIDR = Nothing
        Me.txtTimeCode.IsValid = False
        Me.txtTimeCode.LabelText = "Laiko apskaitos straipsnis"
        Me.txtTimeCode.Location = New System.Drawing.Point(4, 46)
        Me.txtTimeCode.MultiObject = False
        Me.txtTimeCode.Name = "txtTimeCode"
        Me.txtTimeCode.NewObjectCloseAfterSave = True
        Me.txtTimeCode.NewObjectCreateEnable = False
        Me.txtTimeCode.Objects = Nothing
        Me.txtTimeCode.ParentControl = Nothing
        Me.txtTimeCode.SelectedRow = Nothing
        Me.txtTimeCode.SelectEnable = True
        Me.txtTimeCode.SelectType = BCViews.txtSelect.enumTxtSelectType.Improved
        Me.txtTimeCode.ShowButtonAdd = False
        Me.txtTimeCode.ShowButtonClear = False
        Me.txtTimeCode.ShowButtonSelect = True
        Me.txtTimeCode.ShowCheckBox = False
        Me.txtTimeCode.ShowFullPath = False
        Me.txtTimeCode.ShowLabel = True
        Me.txtTimeCode.Size = New System.Drawing.Size(395, 20)
        Me.txtTimeCode.SQLCommandParameters = Nothing
        Me.txtTimeCode.SQLCommandText = Nothing
        Me.txtTimeCode.TabIndex = 151
        Me.txtTimeCode.TextBoxLeftMargin = 140
        '
        'txtParent
        '
        Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParent.BackColor = System.Drawing.SystemColors.Window
        Me.txtParent.InputFormat = ""
        Me.txtParent.IsCanBeEmpty = True
        Me.txtParent.IsValid = True
        Me.txtParent.Location = New System.Drawing.Point(140, 0)
        Me.txtParent.Margin = New System.Windows.Forms.Padding(0)
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtParent.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.ReadOnly = True
        Me.txtParent.Size = New System.Drawing.Size(232, 20)
        Me.txtParent.TabIndex = 0
        '
        'BcTextBox1
        '
        Me.BcTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox1.InputFormat = ""
        Me.BcTextBox1.IsCanBeEmpty = True
        Me.BcTextBox1.IsValid = True
        Me.BcTextBox1.Location = New System.Drawing.Point(140, 0)
        Me.BcTextBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.BcTextBox1.Name = "BcTextBox1"
        Me.BcTextBox1.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox1.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.BcTextBox1.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox1.ReadOnly = True
        Me.BcTextBox1.Size = New System.Drawing.Size(314, 20)
        Me.BcTextBox1.TabIndex = 0
        '
        'frmPersonalTimeTableEditPeriod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(407, 264)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmPersonalTimeTableEditPeriod"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.txtTimeCode.ResumeLayout(False)
        Me.txtTimeCode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDelete As System.Windows.Forms.RadioButton
    Friend WithEvents optAdd As System.Windows.Forms.RadioButton
    Friend WithEvents optChange As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Protected WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMinutes As BCBaseViews.BCTextBox
    Friend WithEvents txtHours As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTimeCode As BCViews.txtSelect
    Friend WithEvents txtParent As BCBaseViews.BCTextBox
    Friend WithEvents BcTextBox1 As BCBaseViews.BCTextBox
End Class
