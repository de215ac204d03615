<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailFilter_View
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
        Me.Period = New BCBaseViews.BCPeriod
        Me.txtSGroup = New BCViews.txtSelect
        Me.txtSClientGroup = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'Period
        '
        Me.Period.DateFrom = New Date(CType(2015, Long), 5, 21, 0, 0, 0, 0)
        Me.Period.DateTo = New Date(CType(2015, Long), 5, 21, 0, 0, 0, 0)
        Me.Period.IsStandAlone = True
        Me.Period.KeySettingsName = "Trade_Emailing_InvoiceOverTime"
        Me.Period.LabelTextFrom = "Dokumentų laikotarpis"
        Me.Period.LabelTextTo = "iki"
        Me.Period.LeftMarginCaptionDateFrom = 0
        Me.Period.LeftMarginDateTo = 240
        Me.Period.LeftMarginDateFrom = 130
        Me.Period.LeftMarginInternalDateTo = 20
        Me.Period.Location = New System.Drawing.Point(0, 4)
        Me.Period.Margin = New System.Windows.Forms.Padding(0)
        Me.Period.Name = "Period"
        Me.Period.PeriodType = DalriVan.enumPeriod.Unspecified
        Me.Period.Size = New System.Drawing.Size(389, 22)
        Me.Period.TabIndex = 1
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleTrue
        Me.txtSGroup.AllowNull = True
        Me.txtSGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.BindingObjectOIDR = Nothing
        Me.txtSGroup.BindingObjectOIDRDefault = Nothing
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(0, 29)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Standart
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(449, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 6
        Me.txtSGroup.TextBoxLeftMargin = 75
        '
        'txtSClientGroup
        '
        Me.txtSClientGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleTrue
        Me.txtSClientGroup.AllowNull = True
        Me.txtSClientGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClientGroup.AutoComplete = False
        Me.txtSClientGroup.AutoCompleteProcedure = ""
        Me.txtSClientGroup.BCObjectUIO = Nothing
        Me.txtSClientGroup.BindingObjectID = Nothing
        Me.txtSClientGroup.BindingObjectIDDefault = Nothing
        Me.txtSClientGroup.BindingObjectOID = ""
        Me.txtSClientGroup.BindingObjectOIDR = Nothing
        Me.txtSClientGroup.BindingObjectOIDRDefault = Nothing
        Me.txtSClientGroup.ColumnName = "ParentId"
        Me.txtSClientGroup.ControlToAdjusting = Nothing
        Me.txtSClientGroup.DialogCustomSize = New Rectangle(0, 0, 0, 0)
        Me.txtSClientGroup.HierarchyStartOIDR = Nothing
        Me.txtSClientGroup.IsValid = True
        Me.txtSClientGroup.LabelText = "Klientų grupė"
        Me.txtSClientGroup.Location = New System.Drawing.Point(0, 53)
        Me.txtSClientGroup.MultiObject = False
        Me.txtSClientGroup.Name = "txtSClientGroup"
        Me.txtSClientGroup.NewObjectCloseAfterSave = True
        Me.txtSClientGroup.NewObjectCreateEnable = False
        Me.txtSClientGroup.Objects = Nothing
        Me.txtSClientGroup.ParentControl = Nothing
        Me.txtSClientGroup.SelectedObject = Nothing
        Me.txtSClientGroup.SelectedRow = Nothing
        Me.txtSClientGroup.SelectEnable = True
        Me.txtSClientGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Standart
        Me.txtSClientGroup.ShowButtonAdd = False
        Me.txtSClientGroup.ShowButtonClear = True
        Me.txtSClientGroup.ShowButtonSelect = True
        Me.txtSClientGroup.ShowCheckBox = False
        Me.txtSClientGroup.ShowFullPath = False
        Me.txtSClientGroup.ShowLabel = True
        Me.txtSClientGroup.Size = New System.Drawing.Size(449, 20)
        Me.txtSClientGroup.SQLCommandParameters = Nothing
        Me.txtSClientGroup.SQLCommandText = Nothing
        Me.txtSClientGroup.TabIndex = 22
        Me.txtSClientGroup.TextBoxLeftMargin = 75
        '
        'EmailFilter_View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSClientGroup)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.Period)
        Me.Name = "EmailFilter_View"
        Me.Size = New System.Drawing.Size(455, 81)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Period As BCBaseViews.BCPeriod
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents txtSClientGroup As BCViews.txtSelect

End Class
