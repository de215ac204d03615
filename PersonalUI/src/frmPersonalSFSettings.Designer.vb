<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalSFSettings
    Inherits BCViews.BCBaseUCSimple

    'UserControl overrides dispose to clean up the component list.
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
        Me.txtMonthsToSuspend = New BCBaseViews.BCTextBox(Me.components)
        Me.txtMonthsToStart = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtSalaryCodeAddition = New BCViews.txtSelect
        Me.txtAccount = New BCViews.txtSelect
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.lvwSFTimeTableCodes = New BCBaseViews.BCListView(Me.components)
        Me.cmdAddTimeCode = New BCViews.BCButton
        Me.cmdAddTimeCodeWithInterval = New BCViews.BCButton
        Me.lvwSFTimeCodesWithInterval = New BCBaseViews.BCListView(Me.components)
        Me.BcLineWithLabel_Caption = New BCBaseViews.BCLineWithLabel
        Me.btnSave = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(594, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtMonthsToSuspend)
        Me.GroupBox1.Controls.Add(Me.txtMonthsToStart)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 65)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'txtMonthsToSuspend
        '
        Me.txtMonthsToSuspend.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonthsToSuspend.DefaultValue = "0"
        Me.txtMonthsToSuspend.InputFormat = "{0:##0}"
        Me.txtMonthsToSuspend.InputType = BCBaseViews.BCTextBox.enumInputType.PositiveIntNumber
        Me.txtMonthsToSuspend.IsCanBeEmpty = True
        Me.txtMonthsToSuspend.IsValid = True
        Me.txtMonthsToSuspend.Location = New System.Drawing.Point(412, 35)
        Me.txtMonthsToSuspend.Name = "txtMonthsToSuspend"
        Me.txtMonthsToSuspend.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthsToSuspend.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtMonthsToSuspend.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthsToSuspend.Size = New System.Drawing.Size(24, 20)
        Me.txtMonthsToSuspend.TabIndex = 3
        Me.txtMonthsToSuspend.Text = "0"
        Me.txtMonthsToSuspend.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonthsToSuspend.WithDecimals = False
        '
        'txtMonthsToStart
        '
        Me.txtMonthsToStart.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonthsToStart.DefaultValue = "0"
        Me.txtMonthsToStart.InputFormat = "{0:##0}"
        Me.txtMonthsToStart.InputType = BCBaseViews.BCTextBox.enumInputType.PositiveIntNumber
        Me.txtMonthsToStart.IsCanBeEmpty = True
        Me.txtMonthsToStart.IsValid = True
        Me.txtMonthsToStart.Location = New System.Drawing.Point(412, 12)
        Me.txtMonthsToStart.Name = "txtMonthsToStart"
        Me.txtMonthsToStart.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthsToStart.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtMonthsToStart.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthsToStart.Size = New System.Drawing.Size(24, 20)
        Me.txtMonthsToStart.TabIndex = 2
        Me.txtMonthsToStart.Text = "0"
        Me.txtMonthsToStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonthsToStart.WithDecimals = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(380, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Mėnesių skaičius nuo lėšų kaupimo pradžios iki sustabdymo dėl nepanaudojimo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(378, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mėnesių skaičius nuo darbuotojo priėmimo datos iki soc. lėšų kaupimo pradžios"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtSalaryCodeAddition)
        Me.GroupBox2.Controls.Add(Me.txtAccount)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 90)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 65)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'txtSalaryCodeAddition
        '
        Me.txtSalaryCodeAddition.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AutoAdjust
        Me.txtSalaryCodeAddition.AllowNull = True
        Me.txtSalaryCodeAddition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSalaryCodeAddition.AutoComplete = False
        Me.txtSalaryCodeAddition.AutoCompleteProcedure = ""
        Me.txtSalaryCodeAddition.BCObjectUIO = Nothing
        Me.txtSalaryCodeAddition.BindingObjectID = Nothing
        Me.txtSalaryCodeAddition.BindingObjectIDDefault = Nothing
        Me.txtSalaryCodeAddition.BindingObjectOID = ""
        Me.txtSalaryCodeAddition.ColumnName = "ParentId"
        Me.txtSalaryCodeAddition.ControlToAdjusting = Nothing
        Me.txtSalaryCodeAddition.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSalaryCodeAddition.HierarchyStartOIDR = Nothing
        Me.txtSalaryCodeAddition.LabelText = "Algos straipsnis soc. lėšų priskaitymams"
        Me.txtSalaryCodeAddition.Location = New System.Drawing.Point(8, 36)
        Me.txtSalaryCodeAddition.MultiObject = False
        Me.txtSalaryCodeAddition.Name = "txtSalaryCodeAddition"
        Me.txtSalaryCodeAddition.NewObjectCloseAfterSave = True
        Me.txtSalaryCodeAddition.NewObjectCreateEnable = False
        Me.txtSalaryCodeAddition.Objects = Nothing
        Me.txtSalaryCodeAddition.ParentControl = Nothing
        Me.txtSalaryCodeAddition.SelectedRow = Nothing
        Me.txtSalaryCodeAddition.SelectEnable = True
        Me.txtSalaryCodeAddition.SelectType = BCViews.txtSelect.enumTxtSelectType.Tree
        Me.txtSalaryCodeAddition.ShowButtonAdd = False
        Me.txtSalaryCodeAddition.ShowButtonClear = False
        Me.txtSalaryCodeAddition.ShowButtonSelect = True
        Me.txtSalaryCodeAddition.ShowCheckBox = False
        Me.txtSalaryCodeAddition.ShowFullPath = False
        Me.txtSalaryCodeAddition.ShowLabel = True
        Me.txtSalaryCodeAddition.Size = New System.Drawing.Size(595, 20)
        Me.txtSalaryCodeAddition.SQLCommandParameters = Nothing
        Me.txtSalaryCodeAddition.SQLCommandText = Nothing
        Me.txtSalaryCodeAddition.TabIndex = 136
        Me.txtSalaryCodeAddition.TextBoxLeftMargin = 220
        '
        'txtAccount
        '
        Me.txtAccount.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AutoAdjust
        Me.txtAccount.AllowNull = True
        Me.txtAccount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAccount.AutoComplete = False
        Me.txtAccount.AutoCompleteProcedure = ""
        Me.txtAccount.BCObjectUIO = Nothing
        Me.txtAccount.BindingObjectID = Nothing
        Me.txtAccount.BindingObjectIDDefault = Nothing
        Me.txtAccount.BindingObjectOID = ""
        Me.txtAccount.ColumnName = "ParentId"
        Me.txtAccount.ControlToAdjusting = Nothing
        Me.txtAccount.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtAccount.HierarchyStartOIDR = Nothing
        Me.txtAccount.LabelText = "Balansinė sąskaita soc. lėšų apmokėjimui"
        Me.txtAccount.Location = New System.Drawing.Point(8, 12)
        Me.txtAccount.MultiObject = False
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.NewObjectCloseAfterSave = True
        Me.txtAccount.NewObjectCreateEnable = False
        Me.txtAccount.Objects = Nothing
        Me.txtAccount.ParentControl = Nothing
        Me.txtAccount.SelectedRow = Nothing
        Me.txtAccount.SelectEnable = True
        Me.txtAccount.SelectType = BCViews.txtSelect.enumTxtSelectType.Tree
        Me.txtAccount.ShowButtonAdd = False
        Me.txtAccount.ShowButtonClear = False
        Me.txtAccount.ShowButtonSelect = True
        Me.txtAccount.ShowCheckBox = False
        Me.txtAccount.ShowFullPath = False
        Me.txtAccount.ShowLabel = True
        Me.txtAccount.Size = New System.Drawing.Size(595, 20)
        Me.txtAccount.SQLCommandParameters = Nothing
        Me.txtAccount.SQLCommandText = Nothing
        Me.txtAccount.TabIndex = 135
        Me.txtAccount.TextBoxLeftMargin = 220
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Darbo laiko apskaitos straipsniai, dėl kurių soc. lėšų kaupimas sustabdomas po 1" & _
            " dienos"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(6, 159)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(609, 13)
        Me.BcLineWithLabel1.TabIndex = 7
        '
        'lvwSFTimeTableCodes
        '
        Me.lvwSFTimeTableCodes.AllowDrop = True
        Me.lvwSFTimeTableCodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSFTimeTableCodes.BackgroundText = ""
        Me.lvwSFTimeTableCodes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwSFTimeTableCodes.BackgroundTextX = 5
        Me.lvwSFTimeTableCodes.BackgroundTextY = 50
        Me.lvwSFTimeTableCodes.BCObjectUIO = Nothing
        Me.lvwSFTimeTableCodes.FullRowSelect = True
        Me.lvwSFTimeTableCodes.GridLines = True
        Me.lvwSFTimeTableCodes.HideSelection = False
        Me.lvwSFTimeTableCodes.Location = New System.Drawing.Point(9, 178)
        Me.lvwSFTimeTableCodes.Name = "lvwSFTimeTableCodes"
        Me.lvwSFTimeTableCodes.Size = New System.Drawing.Size(573, 66)
        Me.lvwSFTimeTableCodes.TabIndex = 8
        Me.lvwSFTimeTableCodes.UseCompatibleStateImageBehavior = False
        Me.lvwSFTimeTableCodes.View = System.Windows.Forms.View.Details
        '
        'cmdAddTimeCode
        '
        Me.cmdAddTimeCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddTimeCode.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.SmallAdd
        Me.cmdAddTimeCode.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmdAddTimeCode.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.cmdAddTimeCode.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.cmdAddTimeCode.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.cmdAddTimeCode.Location = New System.Drawing.Point(586, 178)
        Me.cmdAddTimeCode.Name = "cmdAddTimeCode"
        Me.cmdAddTimeCode.PenWidth = 2.0!
        Me.cmdAddTimeCode.Size = New System.Drawing.Size(22, 22)
        Me.cmdAddTimeCode.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.cmdAddTimeCode.TabIndex = 9
        Me.cmdAddTimeCode.UseVisualStyleBackColor = True
        '
        'cmdAddTimeCodeWithInterval
        '
        Me.cmdAddTimeCodeWithInterval.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddTimeCodeWithInterval.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.SmallAdd
        Me.cmdAddTimeCodeWithInterval.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmdAddTimeCodeWithInterval.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.cmdAddTimeCodeWithInterval.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.cmdAddTimeCodeWithInterval.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.cmdAddTimeCodeWithInterval.Location = New System.Drawing.Point(586, 267)
        Me.cmdAddTimeCodeWithInterval.Name = "cmdAddTimeCodeWithInterval"
        Me.cmdAddTimeCodeWithInterval.PenWidth = 2.0!
        Me.cmdAddTimeCodeWithInterval.Size = New System.Drawing.Size(22, 22)
        Me.cmdAddTimeCodeWithInterval.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.cmdAddTimeCodeWithInterval.TabIndex = 12
        Me.cmdAddTimeCodeWithInterval.UseVisualStyleBackColor = True
        '
        'lvwSFTimeCodesWithInterval
        '
        Me.lvwSFTimeCodesWithInterval.AllowDrop = True
        Me.lvwSFTimeCodesWithInterval.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSFTimeCodesWithInterval.BackgroundText = ""
        Me.lvwSFTimeCodesWithInterval.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwSFTimeCodesWithInterval.BackgroundTextX = 5
        Me.lvwSFTimeCodesWithInterval.BackgroundTextY = 50
        Me.lvwSFTimeCodesWithInterval.BCObjectUIO = Nothing
        Me.lvwSFTimeCodesWithInterval.FullRowSelect = True
        Me.lvwSFTimeCodesWithInterval.GridLines = True
        Me.lvwSFTimeCodesWithInterval.HideSelection = False
        Me.lvwSFTimeCodesWithInterval.Location = New System.Drawing.Point(9, 267)
        Me.lvwSFTimeCodesWithInterval.Name = "lvwSFTimeCodesWithInterval"
        Me.lvwSFTimeCodesWithInterval.Size = New System.Drawing.Size(573, 71)
        Me.lvwSFTimeCodesWithInterval.TabIndex = 11
        Me.lvwSFTimeCodesWithInterval.UseCompatibleStateImageBehavior = False
        Me.lvwSFTimeCodesWithInterval.View = System.Windows.Forms.View.Details
        '
        'BcLineWithLabel_Caption
        '
        Me.BcLineWithLabel_Caption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel_Caption.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel_Caption.LabelMargin = 5
        Me.BcLineWithLabel_Caption.LabelText = "Darbo laiko apskaitos straipsniai, dėl kurių sustabdomas soc. lėšų kaupimas, kai " & _
            "jie tęsiasi pilną mėn. arba ilgiau negu 0 dienų"
        Me.BcLineWithLabel_Caption.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel_Caption.LineMargin = 3
        Me.BcLineWithLabel_Caption.Location = New System.Drawing.Point(6, 248)
        Me.BcLineWithLabel_Caption.Name = "BcLineWithLabel_Caption"
        Me.BcLineWithLabel_Caption.Size = New System.Drawing.Size(609, 13)
        Me.BcLineWithLabel_Caption.TabIndex = 10
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(9, 345)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 23)
        Me.btnSave.TabIndex = 152
        Me.btnSave.Text = "Įrašyti"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmPersonalSFSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cmdAddTimeCodeWithInterval)
        Me.Controls.Add(Me.lvwSFTimeCodesWithInterval)
        Me.Controls.Add(Me.BcLineWithLabel_Caption)
        Me.Controls.Add(Me.cmdAddTimeCode)
        Me.Controls.Add(Me.lvwSFTimeTableCodes)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmPersonalSFSettings"
        Me.Size = New System.Drawing.Size(616, 376)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.lvwSFTimeTableCodes, 0)
        Me.Controls.SetChildIndex(Me.cmdAddTimeCode, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel_Caption, 0)
        Me.Controls.SetChildIndex(Me.lvwSFTimeCodesWithInterval, 0)
        Me.Controls.SetChildIndex(Me.cmdAddTimeCodeWithInterval, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMonthsToSuspend As BCBaseViews.BCTextBox
    Friend WithEvents txtMonthsToStart As BCBaseViews.BCTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSalaryCodeAddition As BCViews.txtSelect
    Friend WithEvents txtAccount As BCViews.txtSelect
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwSFTimeTableCodes As BCBaseViews.BCListView
    Friend WithEvents cmdAddTimeCode As BCViews.BCButton
    Friend WithEvents cmdAddTimeCodeWithInterval As BCViews.BCButton
    Friend WithEvents lvwSFTimeCodesWithInterval As BCBaseViews.BCListView
    Friend WithEvents BcLineWithLabel_Caption As BCBaseViews.BCLineWithLabel
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
