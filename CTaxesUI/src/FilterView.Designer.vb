<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterView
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
        Me.txtSGroup = New BCViews.txtSelect()
        Me.BcDate = New BCBaseViews.BCDate()
        Me.SuspendLayout()
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BcShowButtonsAll
        Me.txtSGroup.AllowNull = True
        Me.txtSGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(3, 29)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Tree
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(335, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 1
        Me.txtSGroup.TextBoxLeftMargin = 50
        '
        'BcDate
        '
        Me.BcDate.BindingDateValue = Nothing
        Me.BcDate.Checked = True
        Me.BcDate.ConnectedBCDateType = BCBaseViews.enumConnectedBCDateType.None
        Me.BcDate.ConnectedDTP = Nothing
        Me.BcDate.CustomFormat = "yyyy.MM"
        Me.BcDate.DateDayType = BCBaseViews.enumDateDayType.FirstDayOfMounth
        Me.BcDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BcDate.LabelText = "Mėnuo"
        Me.BcDate.LabelTextType = BCBaseViews.enumLabelTextType.NormalText
        Me.BcDate.LeftMarginDTP = 50
        Me.BcDate.Location = New System.Drawing.Point(3, 3)
        Me.BcDate.Name = "BcDate"
        Me.BcDate.Size = New System.Drawing.Size(149, 20)
        Me.BcDate.TabIndex = 0
        Me.BcDate.Value = New Date(2013, 7, 31, 0, 0, 0, 0)
        '
        'FilterView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.BcDate)
        Me.Name = "FilterView"
        Me.Size = New System.Drawing.Size(341, 55)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcDate As BCBaseViews.BCDate
    Friend WithEvents txtSGroup As BCViews.txtSelect

End Class
