<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCAutoNumber
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BCAutoNumber))
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbGroupBy = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.cmbCycle = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtExample = New BCBaseViews.BCTextBox(Me.components)
        Me.clbAutoNumber = New BCViews.BCListBoxUPDown
        Me.chbUserPrefInSN = New System.Windows.Forms.CheckBox
        Me.dtpDateFrom = New BCBaseViews.BCDateTimePicker
        Me.txtMinimal = New BCBaseViews.BCTextBox(Me.components)
        Me.txtPrefix = New BCBaseViews.BCTextBox(Me.components)
        Me.txtANTemplate = New BCBaseViews.BCTextBox(Me.components)
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.lblDateFormat = New System.Windows.Forms.Label
        Me.txtDateFormat = New BCBaseViews.BCTextBox(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'cmbGroupBy
        '
        resources.ApplyResources(Me.cmbGroupBy, "cmbGroupBy")
        Me.cmbGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroupBy.FormattingEnabled = True
        Me.cmbGroupBy.Items.AddRange(New Object() {resources.GetString("cmbGroupBy.Items"), resources.GetString("cmbGroupBy.Items1"), resources.GetString("cmbGroupBy.Items2"), resources.GetString("cmbGroupBy.Items3"), resources.GetString("cmbGroupBy.Items4"), resources.GetString("cmbGroupBy.Items5")})
        Me.cmbGroupBy.Name = "cmbGroupBy"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCycle, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtExample, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbGroupBy, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.clbAutoNumber, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chbUserPrefInSN, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpDateFrom, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMinimal, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPrefix, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtANTemplate, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDateFrom, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDateFormat, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDateFormat, 3, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'cmbCycle
        '
        resources.ApplyResources(Me.cmbCycle, "cmbCycle")
        Me.cmbCycle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCycle.FormattingEnabled = True
        Me.cmbCycle.Items.AddRange(New Object() {resources.GetString("cmbCycle.Items"), resources.GetString("cmbCycle.Items1"), resources.GetString("cmbCycle.Items2"), resources.GetString("cmbCycle.Items3")})
        Me.cmbCycle.Name = "cmbCycle"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtExample
        '
        Me.txtExample.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.txtExample, "txtExample")
        Me.txtExample.InputFormat = ""
        Me.txtExample.IsCanBeEmpty = True
        Me.txtExample.IsValid = True
        Me.txtExample.Name = "txtExample"
        Me.txtExample.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtExample.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtExample.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtExample.ReadOnly = True
        Me.txtExample.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtExample.StringInputValidationCustomPattern = ""
        Me.txtExample.WaterMark = ""
        '
        'clbAutoNumber
        '
        resources.ApplyResources(Me.clbAutoNumber, "clbAutoNumber")
        Me.clbAutoNumber.Items = Nothing
        Me.clbAutoNumber.Name = "clbAutoNumber"
        Me.TableLayoutPanel2.SetRowSpan(Me.clbAutoNumber, 4)
        '
        'chbUserPrefInSN
        '
        resources.ApplyResources(Me.chbUserPrefInSN, "chbUserPrefInSN")
        Me.chbUserPrefInSN.Name = "chbUserPrefInSN"
        Me.chbUserPrefInSN.UseVisualStyleBackColor = True
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpDateFrom, "dtpDateFrom")
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        '
        'txtMinimal
        '
        Me.txtMinimal.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinimal.InputFormat = ""
        Me.txtMinimal.InputType = BCBaseViews.BCTextBox.enumInputType.[Integer]
        Me.txtMinimal.IsCanBeEmpty = True
        Me.txtMinimal.IsValid = True
        resources.ApplyResources(Me.txtMinimal, "txtMinimal")
        Me.txtMinimal.Name = "txtMinimal"
        Me.txtMinimal.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinimal.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtMinimal.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinimal.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtMinimal.StringInputValidationCustomPattern = ""
        Me.txtMinimal.WaterMark = ""
        Me.txtMinimal.WithDecimals = False
        '
        'txtPrefix
        '
        Me.txtPrefix.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrefix.InputFormat = ""
        Me.txtPrefix.IsCanBeEmpty = True
        Me.txtPrefix.IsValid = True
        resources.ApplyResources(Me.txtPrefix, "txtPrefix")
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPrefix.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtPrefix.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPrefix.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtPrefix.StringInputValidationCustomPattern = ""
        Me.txtPrefix.WaterMark = ""
        '
        'txtANTemplate
        '
        Me.txtANTemplate.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtANTemplate, "txtANTemplate")
        Me.txtANTemplate.InputFormat = ""
        Me.txtANTemplate.InputType = BCBaseViews.BCTextBox.enumInputType.[Integer]
        Me.txtANTemplate.IsCanBeEmpty = True
        Me.txtANTemplate.IsValid = True
        Me.txtANTemplate.Name = "txtANTemplate"
        Me.txtANTemplate.NumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtANTemplate.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtANTemplate.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtANTemplate.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtANTemplate.StringInputValidationCustomPattern = ""
        Me.txtANTemplate.WaterMark = ""
        Me.txtANTemplate.WithDecimals = False
        '
        'lblDateFrom
        '
        resources.ApplyResources(Me.lblDateFrom, "lblDateFrom")
        Me.lblDateFrom.Name = "lblDateFrom"
        '
        'lblDateFormat
        '
        resources.ApplyResources(Me.lblDateFormat, "lblDateFormat")
        Me.lblDateFormat.Name = "lblDateFormat"
        '
        'txtDateFormat
        '
        Me.txtDateFormat.BackColor = System.Drawing.SystemColors.Window
        Me.txtDateFormat.InputFormat = ""
        Me.txtDateFormat.IsCanBeEmpty = True
        Me.txtDateFormat.IsValid = True
        resources.ApplyResources(Me.txtDateFormat, "txtDateFormat")
        Me.txtDateFormat.Name = "txtDateFormat"
        Me.txtDateFormat.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDateFormat.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtDateFormat.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDateFormat.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtDateFormat.StringInputValidationCustomPattern = ""
        Me.txtDateFormat.WaterMark = ""
        '
        'BCAutoNumber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Name = "BCAutoNumber"
        resources.ApplyResources(Me, "$this")
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbCycle As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtExample As BCBaseViews.BCTextBox
    Friend WithEvents clbAutoNumber As BCListBoxUPDown
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtMinimal As BCBaseViews.BCTextBox
    Friend WithEvents txtPrefix As BCBaseViews.BCTextBox
    Friend WithEvents txtANTemplate As BCBaseViews.BCTextBox
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblDateFormat As System.Windows.Forms.Label
    Friend WithEvents txtDateFormat As BCBaseViews.BCTextBox
    Public WithEvents cmbGroupBy As System.Windows.Forms.ComboBox
    Public WithEvents chbUserPrefInSN As System.Windows.Forms.CheckBox

End Class
