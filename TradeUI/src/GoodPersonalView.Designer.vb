<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodPersonalView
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
        Me.txtSPersonal = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(244, 87)
        Me.btnSave.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(331, 87)
        Me.btnCancel.TabIndex = 2
        '
        'txtSPersonal
        '
        Me.txtSPersonal.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LeftRight_Both
        Me.txtSPersonal.AllowNull = True
        Me.txtSPersonal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSPersonal.AutoComplete = True
        Me.txtSPersonal.AutoCompleteProcedure = ""
        Me.txtSPersonal.BCObjectUIO = Nothing
        Me.txtSPersonal.BindingObjectID = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSPersonal.BindingObjectIDDefault = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSPersonal.BindingObjectOID = ""
        Me.txtSPersonal.ColumnName = "ParentId"
        Me.txtSPersonal.ControlToAdjusting = Nothing
        Me.txtSPersonal.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSPersonal.HierarchyStartOIDR = Nothing
        Me.txtSPersonal.IsValid = True
        Me.txtSPersonal.LabelText = ""
        Me.txtSPersonal.Location = New System.Drawing.Point(13, 35)
        Me.txtSPersonal.MultiObject = False
        Me.txtSPersonal.Name = "txtSPersonal"
        Me.txtSPersonal.NewObjectCloseAfterSave = True
        Me.txtSPersonal.NewObjectCreateEnable = False
        Me.txtSPersonal.Objects = Nothing
        Me.txtSPersonal.ParentControl = Nothing
        Me.txtSPersonal.SelectedObject = Nothing
        Me.txtSPersonal.SelectedRow = Nothing
        Me.txtSPersonal.SelectEnable = True
        Me.txtSPersonal.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectInDialog
        Me.txtSPersonal.ShowButtonAdd = False
        Me.txtSPersonal.ShowButtonClear = True
        Me.txtSPersonal.ShowButtonSelect = True
        Me.txtSPersonal.ShowCheckBox = False
        Me.txtSPersonal.ShowFullPath = False
        Me.txtSPersonal.ShowLabel = True
        Me.txtSPersonal.Size = New System.Drawing.Size(391, 20)
        Me.txtSPersonal.SQLCommandParameters = Nothing
        Me.txtSPersonal.SQLCommandText = Nothing
        Me.txtSPersonal.TabIndex = 3
        Me.txtSPersonal.TextBoxLeftMargin = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pasirinkite įmonės darbuotoją"
        '
        'GoodPersonalView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(419, 114)
        Me.Controls.Add(Me.txtSPersonal)
        Me.Controls.Add(Me.Label1)
        Me.Name = "GoodPersonalView"
        Me.Text = "Įmonės darbuotojas"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtSPersonal, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSPersonal As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
