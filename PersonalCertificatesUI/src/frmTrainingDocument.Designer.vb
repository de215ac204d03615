<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrainingDocument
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
        Me.dtpTrainingDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTrainingName = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSTrainingMethods = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSDocumentDrawer = New BCViews.txtSelect
        Me.txtDocumentNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSTrainingDocumentTypes = New BCViews.txtSelect
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(329, 159)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(416, 159)
        '
        'dtpTrainingDate
        '
        Me.dtpTrainingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTrainingDate.Location = New System.Drawing.Point(146, 10)
        Me.dtpTrainingDate.Name = "dtpTrainingDate"
        Me.dtpTrainingDate.Size = New System.Drawing.Size(95, 20)
        Me.dtpTrainingDate.TabIndex = 128
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 126
        Me.Label2.Text = "Mokymų tema"
        '
        'txtTrainingName
        '
        Me.txtTrainingName.InputFormat = ""
        Me.txtTrainingName.IsCanBeEmpty = True
        Me.txtTrainingName.IsValid = True
        Me.txtTrainingName.Location = New System.Drawing.Point(146, 102)
        Me.txtTrainingName.Name = "txtTrainingName"
        Me.txtTrainingName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrainingName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTrainingName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrainingName.Size = New System.Drawing.Size(356, 20)
        Me.txtTrainingName.TabIndex = 127
        '
        'txtSTrainingMethods
        '
        Me.txtSTrainingMethods.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Selected
        Me.txtSTrainingMethods.AllowNull = False
        Me.txtSTrainingMethods.AutoComplete = True
        Me.txtSTrainingMethods.AutoCompleteProcedure = Nothing
        Me.txtSTrainingMethods.BCObjectUIO = Nothing
        Me.txtSTrainingMethods.BindingObjectID = Nothing
        Me.txtSTrainingMethods.BindingObjectIDDefault = Nothing
        Me.txtSTrainingMethods.BindingObjectOID = ""
        Me.txtSTrainingMethods.ColumnName = "ParentId"
        Me.txtSTrainingMethods.ControlToAdjusting = Nothing
        Me.txtSTrainingMethods.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTrainingMethods.HierarchyStartOIDR = Nothing
        Me.txtSTrainingMethods.LabelText = "Mokymo metodas"
        Me.txtSTrainingMethods.Location = New System.Drawing.Point(6, 79)
        Me.txtSTrainingMethods.MultiObject = False
        Me.txtSTrainingMethods.Name = "txtSTrainingMethods"
        Me.txtSTrainingMethods.NewObjectCloseAfterSave = True
        Me.txtSTrainingMethods.NewObjectCreateEnable = True
        Me.txtSTrainingMethods.Objects = Nothing
        Me.txtSTrainingMethods.ParentControl = Me
        Me.txtSTrainingMethods.SelectedRow = Nothing
        Me.txtSTrainingMethods.SelectEnable = True
        Me.txtSTrainingMethods.SelectType = BCViews.txtSelect.enumTxtSelectType.Browse
        Me.txtSTrainingMethods.ShowButtonAdd = True
        Me.txtSTrainingMethods.ShowButtonClear = True
        Me.txtSTrainingMethods.ShowButtonSelect = True
        Me.txtSTrainingMethods.ShowCheckBox = False
        Me.txtSTrainingMethods.ShowFullPath = False
        Me.txtSTrainingMethods.ShowLabel = True
        Me.txtSTrainingMethods.Size = New System.Drawing.Size(496, 20)
        Me.txtSTrainingMethods.SQLCommandParameters = Nothing
        Me.txtSTrainingMethods.SQLCommandText = Nothing
        Me.txtSTrainingMethods.TabIndex = 125
        Me.txtSTrainingMethods.TextBoxLeftMargin = 140
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Dokumento numeris"
        '
        'txtSDocumentDrawer
        '
        Me.txtSDocumentDrawer.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Selected
        Me.txtSDocumentDrawer.AllowNull = False
        Me.txtSDocumentDrawer.AutoComplete = True
        Me.txtSDocumentDrawer.AutoCompleteProcedure = Nothing
        Me.txtSDocumentDrawer.BCObjectUIO = Nothing
        Me.txtSDocumentDrawer.BindingObjectID = Nothing
        Me.txtSDocumentDrawer.BindingObjectIDDefault = Nothing
        Me.txtSDocumentDrawer.BindingObjectOID = ""
        Me.txtSDocumentDrawer.ColumnName = "ParentId"
        Me.txtSDocumentDrawer.ControlToAdjusting = Nothing
        Me.txtSDocumentDrawer.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSDocumentDrawer.HierarchyStartOIDR = Nothing
        Me.txtSDocumentDrawer.LabelText = "Kas išdavė dokumentą"
        Me.txtSDocumentDrawer.Location = New System.Drawing.Point(6, 125)
        Me.txtSDocumentDrawer.MultiObject = False
        Me.txtSDocumentDrawer.Name = "txtSDocumentDrawer"
        Me.txtSDocumentDrawer.NewObjectCloseAfterSave = True
        Me.txtSDocumentDrawer.NewObjectCreateEnable = True
        Me.txtSDocumentDrawer.Objects = Nothing
        Me.txtSDocumentDrawer.ParentControl = Me
        Me.txtSDocumentDrawer.SelectedRow = Nothing
        Me.txtSDocumentDrawer.SelectEnable = True
        Me.txtSDocumentDrawer.SelectType = BCViews.txtSelect.enumTxtSelectType.Browse
        Me.txtSDocumentDrawer.ShowButtonAdd = True
        Me.txtSDocumentDrawer.ShowButtonClear = True
        Me.txtSDocumentDrawer.ShowButtonSelect = True
        Me.txtSDocumentDrawer.ShowCheckBox = False
        Me.txtSDocumentDrawer.ShowFullPath = False
        Me.txtSDocumentDrawer.ShowLabel = True
        Me.txtSDocumentDrawer.Size = New System.Drawing.Size(496, 20)
        Me.txtSDocumentDrawer.SQLCommandParameters = Nothing
        Me.txtSDocumentDrawer.SQLCommandText = Nothing
        Me.txtSDocumentDrawer.TabIndex = 124
        Me.txtSDocumentDrawer.TextBoxLeftMargin = 140
        '
        'txtDocumentNumber
        '
        Me.txtDocumentNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDocumentNumber.InputFormat = ""
        Me.txtDocumentNumber.IsCanBeEmpty = False
        Me.txtDocumentNumber.IsValid = False
        Me.txtDocumentNumber.Location = New System.Drawing.Point(146, 33)
        Me.txtDocumentNumber.Name = "txtDocumentNumber"
        Me.txtDocumentNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDocumentNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtDocumentNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDocumentNumber.Size = New System.Drawing.Size(356, 20)
        Me.txtDocumentNumber.TabIndex = 120
        '
        'txtSTrainingDocumentTypes
        '
        Me.txtSTrainingDocumentTypes.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Selected
        Me.txtSTrainingDocumentTypes.AllowNull = False
        Me.txtSTrainingDocumentTypes.AutoComplete = True
        Me.txtSTrainingDocumentTypes.AutoCompleteProcedure = Nothing
        Me.txtSTrainingDocumentTypes.BCObjectUIO = Nothing
        Me.txtSTrainingDocumentTypes.BindingObjectID = Nothing
        Me.txtSTrainingDocumentTypes.BindingObjectIDDefault = Nothing
        Me.txtSTrainingDocumentTypes.BindingObjectOID = ""
        Me.txtSTrainingDocumentTypes.ColumnName = "ParentId"
        Me.txtSTrainingDocumentTypes.ControlToAdjusting = Nothing
        Me.txtSTrainingDocumentTypes.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTrainingDocumentTypes.HierarchyStartOIDR = Nothing
        Me.txtSTrainingDocumentTypes.LabelText = "Dokumento tipas"
        Me.txtSTrainingDocumentTypes.Location = New System.Drawing.Point(6, 56)
        Me.txtSTrainingDocumentTypes.MultiObject = False
        Me.txtSTrainingDocumentTypes.Name = "txtSTrainingDocumentTypes"
        Me.txtSTrainingDocumentTypes.NewObjectCloseAfterSave = True
        Me.txtSTrainingDocumentTypes.NewObjectCreateEnable = True
        Me.txtSTrainingDocumentTypes.Objects = Nothing
        Me.txtSTrainingDocumentTypes.ParentControl = Me
        Me.txtSTrainingDocumentTypes.SelectedRow = Nothing
        Me.txtSTrainingDocumentTypes.SelectEnable = True
        Me.txtSTrainingDocumentTypes.SelectType = BCViews.txtSelect.enumTxtSelectType.Browse
        Me.txtSTrainingDocumentTypes.ShowButtonAdd = True
        Me.txtSTrainingDocumentTypes.ShowButtonClear = True
        Me.txtSTrainingDocumentTypes.ShowButtonSelect = True
        Me.txtSTrainingDocumentTypes.ShowCheckBox = False
        Me.txtSTrainingDocumentTypes.ShowFullPath = False
        Me.txtSTrainingDocumentTypes.ShowLabel = True
        Me.txtSTrainingDocumentTypes.Size = New System.Drawing.Size(496, 20)
        Me.txtSTrainingDocumentTypes.SQLCommandParameters = Nothing
        Me.txtSTrainingDocumentTypes.SQLCommandText = Nothing
        Me.txtSTrainingDocumentTypes.TabIndex = 123
        Me.txtSTrainingDocumentTypes.TextBoxLeftMargin = 140
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "Dokumento data"
        '
        'frmTrainingDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(504, 186)
        Me.Controls.Add(Me.dtpTrainingDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTrainingName)
        Me.Controls.Add(Me.txtSTrainingMethods)
        Me.Controls.Add(Me.txtSDocumentDrawer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSTrainingDocumentTypes)
        Me.Controls.Add(Me.txtDocumentNumber)
        Me.Name = "frmTrainingDocument"
        Me.Text = "Darbuotojo mokymai"
        Me.Controls.SetChildIndex(Me.txtDocumentNumber, 0)
        Me.Controls.SetChildIndex(Me.txtSTrainingDocumentTypes, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtSDocumentDrawer, 0)
        Me.Controls.SetChildIndex(Me.txtSTrainingMethods, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.txtTrainingName, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtpTrainingDate, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDocumentNumber As BCBaseViews.BCTextBox
    Protected Friend WithEvents txtSTrainingDocumentTypes As BCViews.txtSelect
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTrainingName As BCBaseViews.BCTextBox
    Protected Friend WithEvents txtSTrainingMethods As BCViews.txtSelect
    Protected Friend WithEvents txtSDocumentDrawer As BCViews.txtSelect
    Friend WithEvents dtpTrainingDate As System.Windows.Forms.DateTimePicker
End Class
