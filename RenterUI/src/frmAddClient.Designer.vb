Imports BCViews
Imports BCBaseViews


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddClient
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddClient))
        Me.txtClientArea = New BCBaseViews.BCTextBox(Me.components)
        Me.gbCalculation = New System.Windows.Forms.GroupBox
        Me.chkInclusive = New System.Windows.Forms.CheckBox
        Me.rdbRegistered = New System.Windows.Forms.RadioButton
        Me.rdbArea = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpTo = New BCBaseViews.BCDateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.txtSArea = New BCViews.txtSelect
        Me.txtSClient = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNote = New BCBaseViews.BCTextBox(Me.components)
        Me.grbAddress = New System.Windows.Forms.GroupBox
        Me.lblSelect = New System.Windows.Forms.Label
        Me.btnSelect = New BCViews.BCButton
        Me.txtEMail = New BCBaseViews.BCTextBoxWithLabel
        Me.txtRoom = New BCBaseViews.BCTextBoxWithLabel
        Me.txtBuilding = New BCBaseViews.BCTextBoxWithLabel
        Me.txtStreet = New BCBaseViews.BCTextBoxWithLabel
        Me.txtPostCode = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSRegion = New BCViews.txtSelect
        Me.gbCalculation.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grbAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'txtClientArea
        '
        Me.txtClientArea.BackColor = System.Drawing.SystemColors.Window
        Me.txtClientArea.InputFormat = ""
        Me.txtClientArea.IsCanBeEmpty = True
        Me.txtClientArea.IsValid = True
        resources.ApplyResources(Me.txtClientArea, "txtClientArea")
        Me.txtClientArea.Name = "txtClientArea"
        Me.txtClientArea.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClientArea.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtClientArea.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'gbCalculation
        '
        resources.ApplyResources(Me.gbCalculation, "gbCalculation")
        Me.gbCalculation.Controls.Add(Me.chkInclusive)
        Me.gbCalculation.Controls.Add(Me.rdbRegistered)
        Me.gbCalculation.Controls.Add(Me.rdbArea)
        Me.gbCalculation.Controls.Add(Me.txtClientArea)
        Me.gbCalculation.Name = "gbCalculation"
        Me.gbCalculation.TabStop = False
        '
        'chkInclusive
        '
        resources.ApplyResources(Me.chkInclusive, "chkInclusive")
        Me.chkInclusive.Name = "chkInclusive"
        Me.chkInclusive.UseVisualStyleBackColor = True
        '
        'rdbRegistered
        '
        resources.ApplyResources(Me.rdbRegistered, "rdbRegistered")
        Me.rdbRegistered.Name = "rdbRegistered"
        Me.rdbRegistered.TabStop = True
        Me.rdbRegistered.UseVisualStyleBackColor = True
        '
        'rdbArea
        '
        resources.ApplyResources(Me.rdbArea, "rdbArea")
        Me.rdbArea.Name = "rdbArea"
        Me.rdbArea.TabStop = True
        Me.rdbArea.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.dtpTo)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.dtpFrom)
        Me.GroupBox2.Controls.Add(Me.txtSArea)
        Me.GroupBox2.Controls.Add(Me.txtSClient)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'dtpTo
        '
        Me.dtpTo.Checked = False
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpTo, "dtpTo")
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpFrom, "dtpFrom")
        Me.dtpFrom.Name = "dtpFrom"
        '
        'txtSArea
        '
        Me.txtSArea.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
        Me.txtSArea.AllowNull = False
        resources.ApplyResources(Me.txtSArea, "txtSArea")
        Me.txtSArea.AutoComplete = True
        Me.txtSArea.AutoCompleteProcedure = "AutoComplete"
        Me.txtSArea.BCObjectUIO = Nothing
        Me.txtSArea.BindingObjectID = Nothing
        Me.txtSArea.BindingObjectIDDefault = Nothing
        Me.txtSArea.BindingObjectOID = ""
        Me.txtSArea.ColumnName = "ParentId"
        Me.txtSArea.ControlToAdjusting = Nothing
        Me.txtSArea.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSArea.HierarchyStartOIDR = Nothing
        Me.txtSArea.IsValid = True
        Me.txtSArea.MultiObject = False
        Me.txtSArea.Name = "txtSArea"
        Me.txtSArea.NewObjectCloseAfterSave = True
        Me.txtSArea.NewObjectCreateEnable = False
        Me.txtSArea.Objects = Nothing
        Me.txtSArea.ParentControl = Nothing
        Me.txtSArea.SelectedRow = Nothing
        Me.txtSArea.SelectEnable = False
        Me.txtSArea.SelectType = BCViews.txtSelect.enumTxtSelectType.[Default]
        Me.txtSArea.ShowButtonAdd = False
        Me.txtSArea.ShowButtonClear = False
        Me.txtSArea.ShowButtonSelect = True
        Me.txtSArea.ShowCheckBox = False
        Me.txtSArea.ShowFullPath = False
        Me.txtSArea.ShowLabel = True
        Me.txtSArea.SQLCommandParameters = Nothing
        Me.txtSArea.SQLCommandText = Nothing
        '
        'txtSClient
        '
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtSClient.AllowNull = False
        resources.ApplyResources(Me.txtSClient, "txtSClient")
        Me.txtSClient.AutoComplete = True
        Me.txtSClient.AutoCompleteProcedure = "AutoComplete"
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = False
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Me
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.[Default]
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = False
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtNote.InputFormat = ""
        Me.txtNote.IsCanBeEmpty = True
        Me.txtNote.IsValid = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNote.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNote.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'grbAddress
        '
        Me.grbAddress.Controls.Add(Me.lblSelect)
        Me.grbAddress.Controls.Add(Me.btnSelect)
        Me.grbAddress.Controls.Add(Me.txtEMail)
        Me.grbAddress.Controls.Add(Me.txtRoom)
        Me.grbAddress.Controls.Add(Me.txtBuilding)
        Me.grbAddress.Controls.Add(Me.txtStreet)
        Me.grbAddress.Controls.Add(Me.txtPostCode)
        Me.grbAddress.Controls.Add(Me.txtSRegion)
        resources.ApplyResources(Me.grbAddress, "grbAddress")
        Me.grbAddress.Name = "grbAddress"
        Me.grbAddress.TabStop = False
        '
        'lblSelect
        '
        resources.ApplyResources(Me.lblSelect, "lblSelect")
        Me.lblSelect.Name = "lblSelect"
        '
        'btnSelect
        '
        Me.btnSelect.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.GradientStyle
        Me.btnSelect.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelect.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnSelect.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        resources.ApplyResources(Me.btnSelect, "btnSelect")
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.PenWidth = 2.0!
        Me.btnSelect.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'txtEMail
        '
        Me.txtEMail.DefaultValue = ""
        Me.txtEMail.InputFormat = ""
        Me.txtEMail.InputType = BCBaseViews.BCTextBox.enumInputType.General
        Me.txtEMail.IsCanBeEmpty = True
        resources.ApplyResources(Me.txtEMail, "txtEMail")
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEMail.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtEMail.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEMail.ReadOnlyTextBox = False
        Me.txtEMail.TextMaxLength = 32767
        Me.txtEMail.WithDecimals = True
        Me.txtEMail.WithNegative = False
        '
        'txtRoom
        '
        Me.txtRoom.DefaultValue = ""
        Me.txtRoom.InputFormat = ""
        Me.txtRoom.InputType = BCBaseViews.BCTextBox.enumInputType.General
        Me.txtRoom.IsCanBeEmpty = True
        resources.ApplyResources(Me.txtRoom, "txtRoom")
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRoom.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtRoom.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRoom.ReadOnlyTextBox = False
        Me.txtRoom.TextMaxLength = 32767
        Me.txtRoom.WithDecimals = True
        Me.txtRoom.WithNegative = False
        '
        'txtBuilding
        '
        Me.txtBuilding.DefaultValue = ""
        Me.txtBuilding.InputFormat = ""
        Me.txtBuilding.InputType = BCBaseViews.BCTextBox.enumInputType.General
        Me.txtBuilding.IsCanBeEmpty = True
        resources.ApplyResources(Me.txtBuilding, "txtBuilding")
        Me.txtBuilding.Name = "txtBuilding"
        Me.txtBuilding.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBuilding.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtBuilding.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBuilding.ReadOnlyTextBox = False
        Me.txtBuilding.TextMaxLength = 32767
        Me.txtBuilding.WithDecimals = True
        Me.txtBuilding.WithNegative = False
        '
        'txtStreet
        '
        Me.txtStreet.DefaultValue = ""
        Me.txtStreet.InputFormat = ""
        Me.txtStreet.InputType = BCBaseViews.BCTextBox.enumInputType.General
        Me.txtStreet.IsCanBeEmpty = True
        resources.ApplyResources(Me.txtStreet, "txtStreet")
        Me.txtStreet.Name = "txtStreet"
        Me.txtStreet.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStreet.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtStreet.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStreet.ReadOnlyTextBox = False
        Me.txtStreet.TextMaxLength = 32767
        Me.txtStreet.WithDecimals = True
        Me.txtStreet.WithNegative = False
        '
        'txtPostCode
        '
        Me.txtPostCode.DefaultValue = ""
        Me.txtPostCode.InputFormat = ""
        Me.txtPostCode.InputType = BCBaseViews.BCTextBox.enumInputType.General
        Me.txtPostCode.IsCanBeEmpty = True
        resources.ApplyResources(Me.txtPostCode, "txtPostCode")
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPostCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtPostCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPostCode.ReadOnlyTextBox = False
        Me.txtPostCode.TextMaxLength = 32767
        Me.txtPostCode.WithDecimals = True
        Me.txtPostCode.WithNegative = False
        '
        'txtSRegion
        '
        Me.txtSRegion.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Center
        Me.txtSRegion.AllowNull = True
        Me.txtSRegion.AutoComplete = False
        Me.txtSRegion.AutoCompleteProcedure = ""
        Me.txtSRegion.BCObjectUIO = Nothing
        Me.txtSRegion.BindingObjectID = Nothing
        Me.txtSRegion.BindingObjectIDDefault = Nothing
        Me.txtSRegion.BindingObjectOID = ""
        Me.txtSRegion.ColumnName = "ParentId"
        Me.txtSRegion.ControlToAdjusting = Nothing
        Me.txtSRegion.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSRegion.HierarchyStartOIDR = Nothing
        Me.txtSRegion.IsValid = True
        resources.ApplyResources(Me.txtSRegion, "txtSRegion")
        Me.txtSRegion.MultiObject = False
        Me.txtSRegion.Name = "txtSRegion"
        Me.txtSRegion.NewObjectCloseAfterSave = True
        Me.txtSRegion.NewObjectCreateEnable = False
        Me.txtSRegion.Objects = Nothing
        Me.txtSRegion.ParentControl = Nothing
        Me.txtSRegion.SelectedRow = Nothing
        Me.txtSRegion.SelectEnable = True
        Me.txtSRegion.SelectType = BCViews.txtSelect.enumTxtSelectType.[Default]
        Me.txtSRegion.ShowButtonAdd = False
        Me.txtSRegion.ShowButtonClear = True
        Me.txtSRegion.ShowButtonSelect = True
        Me.txtSRegion.ShowCheckBox = False
        Me.txtSRegion.ShowFullPath = False
        Me.txtSRegion.ShowLabel = True
        Me.txtSRegion.SQLCommandParameters = Nothing
        Me.txtSRegion.SQLCommandText = Nothing
        '
        'frmAddClient
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.grbAddress)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbCalculation)
        Me.Name = "frmAddClient"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.gbCalculation, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.grbAddress, 0)
        Me.gbCalculation.ResumeLayout(False)
        Me.gbCalculation.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grbAddress.ResumeLayout(False)
        Me.grbAddress.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtClientArea As BCBaseViews.BCTextBox
    Friend WithEvents rdbRegistered As System.Windows.Forms.RadioButton
    Friend WithEvents rdbArea As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Protected WithEvents txtSClient As txtSelect
    Friend WithEvents chkInclusive As System.Windows.Forms.CheckBox
    Protected Friend WithEvents gbCalculation As System.Windows.Forms.GroupBox
    Protected Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Protected WithEvents txtNote As BCBaseViews.BCTextBox
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSRegion As txtSelect
    Friend WithEvents txtBuilding As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtStreet As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtPostCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtEMail As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtRoom As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents btnSelect As BCViews.BCButton
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Protected WithEvents grbAddress As System.Windows.Forms.GroupBox
    Protected WithEvents txtSArea As txtSelect
End Class
