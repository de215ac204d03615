<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalScheduleChangeWorkRegime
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
        Me.txtWorkRegimeType = New BCViews.txtSelect()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(246, 76)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(333, 76)
        '
        'txtWorkRegimeType
        '
        Me.txtWorkRegimeType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.DialogAdjusting
        Me.txtWorkRegimeType.AllowNull = True
        Me.txtWorkRegimeType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorkRegimeType.AutoComplete = False
        Me.txtWorkRegimeType.AutoCompleteProcedure = ""
        Me.txtWorkRegimeType.BCObjectUIO = Nothing
        Me.txtWorkRegimeType.BindingObjectID = Nothing
        Me.txtWorkRegimeType.BindingObjectIDDefault = Nothing
        Me.txtWorkRegimeType.BindingObjectOID = ""
        Me.txtWorkRegimeType.ColumnName = "ParentId"
        Me.txtWorkRegimeType.ControlToAdjusting = Nothing
        Me.txtWorkRegimeType.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtWorkRegimeType.HierarchyStartOIDR = Nothing
        Me.txtWorkRegimeType.LabelText = "Dienos režimo variantas"
        Me.txtWorkRegimeType.Location = New System.Drawing.Point(3, 29)
        Me.txtWorkRegimeType.MultiObject = False
        Me.txtWorkRegimeType.Name = "txtWorkRegimeType"
        Me.txtWorkRegimeType.NewObjectCloseAfterSave = True
        Me.txtWorkRegimeType.NewObjectCreateEnable = False
        Me.txtWorkRegimeType.Objects = Nothing
        Me.txtWorkRegimeType.ParentControl = Nothing
        Me.txtWorkRegimeType.SelectEnable = True
        Me.txtWorkRegimeType.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectBrowse
        Me.txtWorkRegimeType.ShowButtonAdd = False
        Me.txtWorkRegimeType.ShowButtonClear = False
        Me.txtWorkRegimeType.ShowButtonSelect = True
        Me.txtWorkRegimeType.ShowCheckBox = False
        Me.txtWorkRegimeType.ShowFullPath = False
        Me.txtWorkRegimeType.ShowLabel = True
        Me.txtWorkRegimeType.Size = New System.Drawing.Size(416, 20)
        Me.txtWorkRegimeType.SQLCommandParameters = Nothing
        Me.txtWorkRegimeType.SQLCommandText = Nothing
        Me.txtWorkRegimeType.TabIndex = 112
        Me.txtWorkRegimeType.TextBoxLeftMargin = 130
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(135, 5)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(92, 20)
        Me.dtpDateFrom.TabIndex = 111
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Grafiko data"
        '
        'frmPersonalScheduleChangeWorkRegime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(421, 103)
        Me.Controls.Add(Me.txtWorkRegimeType)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalScheduleChangeWorkRegime"
        Me.Text = "Dienos režimo pakeitimas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.txtWorkRegimeType, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtWorkRegimeType As BCViews.txtSelect
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
