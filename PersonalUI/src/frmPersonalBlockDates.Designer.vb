<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalBlockDates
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
        Me.txtDepartment = New BCViews.txtSelect()
        Me.dtpDate = New BCViews.BCDate()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(207, 60)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(294, 60)
        '
        'txtDepartment
        '
        Me.txtDepartment.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Size
        Me.txtDepartment.AllowNull = True
        Me.txtDepartment.AutoComplete = False
        Me.txtDepartment.AutoCompleteProcedure = ""
        Me.txtDepartment.BCObjectUIO = Nothing
        Me.txtDepartment.BindingObjectID = Nothing
        Me.txtDepartment.BindingObjectIDDefault = Nothing
        Me.txtDepartment.BindingObjectOID = ""
        Me.txtDepartment.ColumnName = "ParentId"
        Me.txtDepartment.ControlToAdjusting = Nothing
        Me.txtDepartment.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtDepartment.HierarchyStartOIDR = Nothing
        Me.txtDepartment.IsValid = True
        Me.txtDepartment.LabelText = "Skyrius"
        Me.txtDepartment.Location = New System.Drawing.Point(4, 30)
        Me.txtDepartment.MultiObject = False
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.NewObjectCloseAfterSave = True
        Me.txtDepartment.NewObjectCreateEnable = False
        Me.txtDepartment.Objects = Nothing
        Me.txtDepartment.ParentControl = Nothing
        Me.txtDepartment.SelectedRow = Nothing
        Me.txtDepartment.SelectEnable = True
        Me.txtDepartment.SelectType = BCViews.txtSelect.enumTxtSelectType.Standard
        Me.txtDepartment.ShowButtonAdd = False
        Me.txtDepartment.ShowButtonClear = True
        Me.txtDepartment.ShowButtonSelect = True
        Me.txtDepartment.ShowCheckBox = False
        Me.txtDepartment.ShowFullPath = False
        Me.txtDepartment.ShowLabel = True
        Me.txtDepartment.Size = New System.Drawing.Size(375, 20)
        Me.txtDepartment.SQLCommandParameters = Nothing
        Me.txtDepartment.SQLCommandText = Nothing
        Me.txtDepartment.TabIndex = 135
        Me.txtDepartment.TextBoxLeftMargin = 85
        '
        'dtpDate
        '
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Generic
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.DateDayType = BCViews.enumDateDayType.AllDays
        Me.dtpDate.LabelText = "Blokavimo data"
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.SimpleText
        Me.dtpDate.LeftMarginDTP = 85
        Me.dtpDate.Location = New System.Drawing.Point(4, 4)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.ShowCheckBox = True
        Me.dtpDate.Size = New System.Drawing.Size(195, 20)
        Me.dtpDate.TabIndex = 136
        '
        'frmPersonalBlockDates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(382, 87)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.txtDepartment)
        Me.Name = "frmPersonalBlockDates"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtDepartment, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDepartment As BCViews.txtSelect
    Friend WithEvents dtpDate As BCViews.BCDate
End Class
