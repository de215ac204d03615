<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailFilter_InvoiceOverTerm_View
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
        Me.TxtSFirmGroup = New BCViews.txtSelect
        Me.Period = New BCBaseViews.BCPeriod
        Me.SuspendLayout()
        '
        'TxtSFirmGroup
        '
        Me.TxtSFirmGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectLeftTop
        Me.TxtSFirmGroup.AllowNull = True
        Me.TxtSFirmGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSFirmGroup.AutoComplete = False
        Me.TxtSFirmGroup.AutoCompleteProcedure = ""
        Me.TxtSFirmGroup.BCObjectUIO = Nothing
        Me.TxtSFirmGroup.BindingObjectID = Nothing
        Me.TxtSFirmGroup.BindingObjectIDDefault = Nothing
        Me.TxtSFirmGroup.BindingObjectOID = ""
        Me.TxtSFirmGroup.ColumnName = "ParentId"
        Me.TxtSFirmGroup.ControlToAdjusting = Nothing
        Me.TxtSFirmGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSFirmGroup.HierarchyStartOIDR = Nothing
        Me.TxtSFirmGroup.IsValid = True
        Me.TxtSFirmGroup.LabelText = "Įmonių grupė/Įmonė"
        Me.TxtSFirmGroup.Location = New System.Drawing.Point(0, 29)
        Me.TxtSFirmGroup.MultiObject = False
        Me.TxtSFirmGroup.Name = "TxtSFirmGroup"
        Me.TxtSFirmGroup.NewObjectCloseAfterSave = True
        Me.TxtSFirmGroup.NewObjectCreateEnable = False
        Me.TxtSFirmGroup.Objects = Nothing
        Me.TxtSFirmGroup.ParentControl = Nothing
        Me.TxtSFirmGroup.SelectedObject = Nothing
        Me.TxtSFirmGroup.SelectedRow = Nothing
        Me.TxtSFirmGroup.SelectEnable = True
        Me.TxtSFirmGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.stAll
        Me.TxtSFirmGroup.ShowButtonAdd = False
        Me.TxtSFirmGroup.ShowButtonClear = True
        Me.TxtSFirmGroup.ShowButtonSelect = True
        Me.TxtSFirmGroup.ShowCheckBox = False
        Me.TxtSFirmGroup.ShowFullPath = False
        Me.TxtSFirmGroup.ShowLabel = True
        Me.TxtSFirmGroup.Size = New System.Drawing.Size(452, 20)
        Me.TxtSFirmGroup.SQLCommandParameters = Nothing
        Me.TxtSFirmGroup.SQLCommandText = Nothing
        Me.TxtSFirmGroup.TabIndex = 0
        Me.TxtSFirmGroup.TextBoxLeftMargin = 150
        '
        'Period
        '
        Me.Period.KeySettingsName = "Trade_Emailing_InvoiceOverTime"
        Me.Period.LabelTextFrom = "Išsiųstų priminimų laikotarpis"
        Me.Period.LabelTextTo = "iki"
        Me.Period.LeftMarginCaptionDateFrom = 0
        Me.Period.LeftMarginDateTo = 260
        Me.Period.LeftMarginDateFrom = 150
        Me.Period.LeftMarginInternalDateTo = 20
        Me.Period.Location = New System.Drawing.Point(0, 4)
        Me.Period.Margin = New System.Windows.Forms.Padding(0)
        Me.Period.Name = "Period"
        Me.Period.Size = New System.Drawing.Size(409, 22)
        Me.Period.TabIndex = 1
        '
        'EmailFilter_InvoiceOverTerm_View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Period)
        Me.Controls.Add(Me.TxtSFirmGroup)
        Me.Name = "EmailFilter_InvoiceOverTerm_View"
        Me.Size = New System.Drawing.Size(455, 55)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TxtSFirmGroup As BCViews.txtSelect
    Friend WithEvents Period As BCBaseViews.BCPeriod

End Class
