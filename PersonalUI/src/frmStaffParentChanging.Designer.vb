<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffParentChanging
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
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.txtObjectName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtParentObject = New BCViews.txtSelect
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(278, 120)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(365, 120)
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(3, 97)
        Me.ProgressBar.Minimum = 1
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(448, 17)
        Me.ProgressBar.Step = 1
        Me.ProgressBar.TabIndex = 108
        Me.ProgressBar.Value = 1
        Me.ProgressBar.Visible = False
        '
        'txtObjectName
        '
        Me.txtObjectName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObjectName.Enabled = False
        Me.txtObjectName.Location = New System.Drawing.Point(117, 8)
        Me.txtObjectName.Name = "txtObjectName"
        Me.txtObjectName.Size = New System.Drawing.Size(334, 20)
        Me.txtObjectName.TabIndex = 107
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 106
        Me.Label2.Text = "Objekto pavadinimas"
        '
        'dtpDate
        '
        Me.dtpDate.Checked = False
        Me.dtpDate.CustomFormat = ""
        Me.dtpDate.Enabled = False
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(282, 58)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(94, 20)
        Me.dtpDate.TabIndex = 110
        Me.dtpDate.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(117, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Naujo pavaldumo pradžios data"
        '
        'txtParentObject
        '
        Me.txtParentObject.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AllowSelection
        Me.txtParentObject.AllowNull = True
        Me.txtParentObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParentObject.AutoComplete = False
        Me.txtParentObject.AutoCompleteProcedure = ""
        Me.txtParentObject.BCObjectUIO = Nothing
        Me.txtParentObject.ColumnName = "ParentId"
        Me.txtParentObject.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtParentObject.LabelText = "Pavaldumas"
        Me.txtParentObject.Location = New System.Drawing.Point(8, 33)
        Me.txtParentObject.MultiObject = False
        Me.txtParentObject.Name = "txtParentObject"
        Me.txtParentObject.NewObjectCloseAfterSave = True
        Me.txtParentObject.NewObjectCreateEnable = False
        Me.txtParentObject.Objects = Nothing
        Me.txtParentObject.ParentControl = Nothing
        Me.txtParentObject.SelectEnable = True
        Me.txtParentObject.SelectType = BCViews.txtSelect.enumTxtSelectType.[Default]
        Me.txtParentObject.ShowButtonAdd = False
        Me.txtParentObject.ShowButtonClear = False
        Me.txtParentObject.ShowButtonSelect = True
        Me.txtParentObject.ShowCheckBox = False
        Me.txtParentObject.ShowFullPath = False
        Me.txtParentObject.ShowLabel = True
        Me.txtParentObject.Size = New System.Drawing.Size(442, 20)
        Me.txtParentObject.SQLCommandParameters = Nothing
        Me.txtParentObject.SQLCommandText = Nothing
        Me.txtParentObject.TabIndex = 111
        Me.txtParentObject.TextBoxLeftMargin = 110
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 13)
        Me.Label3.TabIndex = 112
        Me.Label3.Text = "(Etatų sąrašo peržiūros data)"
        '
        'frmPersonalStaffParentChanging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(453, 147)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtParentObject)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.txtObjectName)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmPersonalStaffParentChanging"
        Me.Text = "Etatų sąrašo objekto pavaldumo pakeitimas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtObjectName, 0)
        Me.Controls.SetChildIndex(Me.ProgressBar, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.txtParentObject, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents txtObjectName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtParentObject As BCViews.txtSelect
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
