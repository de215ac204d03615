<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContractReference
    Inherits BCViews.BCBaseUC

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
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtGroup = New BCViews.txtSelect
        Me.txtSTemplate = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtObject = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ucAutoNumber = New BCViews.BCAutoNumber
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 472)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 472)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(530, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(508, 0)
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 90
        Me.txtName.Location = New System.Drawing.Point(4, 40)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(548, 20)
        Me.txtName.TabIndex = 5
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtGroup
        '
        Me.txtGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Adjusting_Update_Field
        Me.txtGroup.AllowNull = True
        Me.txtGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroup.AutoComplete = False
        Me.txtGroup.AutoCompleteProcedure = ""
        Me.txtGroup.BCObjectUIO = Nothing
        Me.txtGroup.ColumnName = "ParentId"
        Me.txtGroup.LabelText = "Grupė"
        Me.txtGroup.Location = New System.Drawing.Point(4, 2)
        Me.txtGroup.MultiObject = False
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.NewObjectCloseAfterSave = True
        Me.txtGroup.NewObjectCreateEnable = False
        Me.txtGroup.Objects = Nothing
        Me.txtGroup.ParentControl = Nothing
        Me.txtGroup.SelectEnable = True
        Me.txtGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Type_Grouping
        Me.txtGroup.ShowButtonAdd = False
        Me.txtGroup.ShowButtonClear = True
        Me.txtGroup.ShowButtonSelect = True
        Me.txtGroup.ShowCheckBox = False
        Me.txtGroup.ShowFullPath = False
        Me.txtGroup.ShowLabel = True
        Me.txtGroup.Size = New System.Drawing.Size(498, 20)
        Me.txtGroup.SQLCommandParameters = Nothing
        Me.txtGroup.SQLCommandText = Nothing
        Me.txtGroup.TabIndex = 6
        Me.txtGroup.TextBoxLeftMargin = 0
        '
        'txtSTemplate
        '
        Me.txtSTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Adjusting_Update_Object
        Me.txtSTemplate.AllowNull = True
        Me.txtSTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplate.AutoComplete = False
        Me.txtSTemplate.AutoCompleteProcedure = ""
        Me.txtSTemplate.BCObjectUIO = Nothing
        Me.txtSTemplate.ColumnName = "ParentId"
        Me.txtSTemplate.LabelText = "Šablonas"
        Me.txtSTemplate.Location = New System.Drawing.Point(4, 182)
        Me.txtSTemplate.MultiObject = False
        Me.txtSTemplate.Name = "txtSTemplate"
        Me.txtSTemplate.NewObjectCloseAfterSave = True
        Me.txtSTemplate.NewObjectCreateEnable = False
        Me.txtSTemplate.Objects = Nothing
        Me.txtSTemplate.ParentControl = Nothing
        Me.txtSTemplate.SelectEnable = True
        Me.txtSTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.Type_Grouping
        Me.txtSTemplate.ShowButtonAdd = False
        Me.txtSTemplate.ShowButtonClear = True
        Me.txtSTemplate.ShowButtonSelect = True
        Me.txtSTemplate.ShowCheckBox = False
        Me.txtSTemplate.ShowFullPath = False
        Me.txtSTemplate.ShowLabel = True
        Me.txtSTemplate.Size = New System.Drawing.Size(548, 20)
        Me.txtSTemplate.SQLCommandParameters = Nothing
        Me.txtSTemplate.SQLCommandText = Nothing
        Me.txtSTemplate.TabIndex = 7
        Me.txtSTemplate.TextBoxLeftMargin = 90
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Sutartiės dalykas"
        '
        'txtObject
        '
        Me.txtObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObject.Location = New System.Drawing.Point(94, 64)
        Me.txtObject.Multiline = True
        Me.txtObject.Name = "txtObject"
        Me.txtObject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObject.Size = New System.Drawing.Size(456, 114)
        Me.txtObject.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ucAutoNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 204)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(548, 188)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto-numeris"
        '
        'ucAutoNumber
        '
        Me.ucAutoNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucAutoNumber.ANCycle = Nothing
        Me.ucAutoNumber.ANDateFrom = #9/18/2009 2:43:11 PM#
        Me.ucAutoNumber.ANGroupBy = CType(0, Short)
        Me.ucAutoNumber.ANMask = ""
        Me.ucAutoNumber.ANMinimal = "0"
        Me.ucAutoNumber.ANPrefix = ""
        Me.ucAutoNumber.ANTemplate = "0"
        Me.ucAutoNumber.Location = New System.Drawing.Point(6, 16)
        Me.ucAutoNumber.Name = "ucAutoNumber"
        Me.ucAutoNumber.Size = New System.Drawing.Size(534, 162)
        Me.ucAutoNumber.TabIndex = 0
        Me.ucAutoNumber.VisibleDTPDateFrom = False
        Me.ucAutoNumber.VisibleUserCode = False
        '
        'frmContractReference
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtSTemplate)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtObject)
        Me.Controls.Add(Me.txtName)
        Me.Name = "frmContractReference"
        Me.Size = New System.Drawing.Size(553, 498)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtObject, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.Controls.SetChildIndex(Me.txtSTemplate, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtGroup As BCViews.txtSelect
    Friend WithEvents txtSTemplate As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtObject As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ucAutoNumber As BCViews.BCAutoNumber

End Class
