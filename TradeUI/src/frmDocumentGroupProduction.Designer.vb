<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentGroupProduction
    Inherits TradeUI.frmDocumentGroupBase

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
        Me.txtSLocationTo = New BCViews.txtSelect
        Me.txtSLocationFrom = New BCViews.txtSelect
        Me.tabMain.SuspendLayout()
        Me.tbpCommon.SuspendLayout()
        Me.tbpBROperTemplates.SuspendLayout()
        Me.grbHeader.SuspendLayout()
        Me.grbSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbSerija
        '
        Me.grbSerija.Location = New System.Drawing.Point(3, 170)
        '
        'txtSFinaceGroup
        '
        Me.txtSFinaceGroup.AllowNull = False
        '
        'grbHeader
        '
        Me.grbHeader.Controls.Add(Me.txtSLocationTo)
        Me.grbHeader.Controls.Add(Me.txtSLocationFrom)
        Me.grbHeader.Size = New System.Drawing.Size(738, 158)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSFinaceGroup, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSDocumentType, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSLocationFrom, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSLocationTo, 0)
        '
        'grbSort
        '
        Me.grbSort.Location = New System.Drawing.Point(3, 228)
        '
        'txtSLocationTo
        '
        Me.txtSLocationTo.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.left
        Me.txtSLocationTo.AllowNull = False
        Me.txtSLocationTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLocationTo.AutoComplete = False
        Me.txtSLocationTo.AutoCompleteProcedure = ""
        Me.txtSLocationTo.BCObjectUIO = Nothing
        Me.txtSLocationTo.BindingObjectID = Nothing
        Me.txtSLocationTo.BindingObjectIDDefault = Nothing
        Me.txtSLocationTo.BindingObjectOID = ""
        Me.txtSLocationTo.ColumnName = "ParentId"
        Me.txtSLocationTo.ControlToAdjusting = Nothing
        Me.txtSLocationTo.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocationTo.HierarchyStartOIDR = Nothing
        Me.txtSLocationTo.LabelText = "Pagam. prod. sandėlis"
        Me.txtSLocationTo.Location = New System.Drawing.Point(6, 127)
        Me.txtSLocationTo.MultiObject = False
        Me.txtSLocationTo.Name = "txtSLocationTo"
        Me.txtSLocationTo.NewObjectCloseAfterSave = True
        Me.txtSLocationTo.NewObjectCreateEnable = False
        Me.txtSLocationTo.Objects = Nothing
        Me.txtSLocationTo.ParentControl = Nothing
        Me.txtSLocationTo.SelectedRow = Nothing
        Me.txtSLocationTo.SelectEnable = True
        Me.txtSLocationTo.SelectType = BCViews.txtSelect.enumTxtSelectType.apskaitosPlanas
        Me.txtSLocationTo.ShowButtonAdd = False
        Me.txtSLocationTo.ShowButtonClear = True
        Me.txtSLocationTo.ShowButtonSelect = True
        Me.txtSLocationTo.ShowCheckBox = False
        Me.txtSLocationTo.ShowFullPath = False
        Me.txtSLocationTo.ShowLabel = True
        Me.txtSLocationTo.Size = New System.Drawing.Size(725, 20)
        Me.txtSLocationTo.SQLCommandParameters = Nothing
        Me.txtSLocationTo.SQLCommandText = Nothing
        Me.txtSLocationTo.TabIndex = 18
        Me.txtSLocationTo.TextBoxLeftMargin = 120
        '
        'txtSLocationFrom
        '
        Me.txtSLocationFrom.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.left
        Me.txtSLocationFrom.AllowNull = False
        Me.txtSLocationFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLocationFrom.AutoComplete = False
        Me.txtSLocationFrom.AutoCompleteProcedure = ""
        Me.txtSLocationFrom.BCObjectUIO = Nothing
        Me.txtSLocationFrom.BindingObjectID = Nothing
        Me.txtSLocationFrom.BindingObjectIDDefault = Nothing
        Me.txtSLocationFrom.BindingObjectOID = ""
        Me.txtSLocationFrom.ColumnName = "ParentId"
        Me.txtSLocationFrom.ControlToAdjusting = Nothing
        Me.txtSLocationFrom.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocationFrom.HierarchyStartOIDR = Nothing
        Me.txtSLocationFrom.LabelText = "Medžiagų sandėlis"
        Me.txtSLocationFrom.Location = New System.Drawing.Point(6, 100)
        Me.txtSLocationFrom.MultiObject = False
        Me.txtSLocationFrom.Name = "txtSLocationFrom"
        Me.txtSLocationFrom.NewObjectCloseAfterSave = True
        Me.txtSLocationFrom.NewObjectCreateEnable = False
        Me.txtSLocationFrom.Objects = Nothing
        Me.txtSLocationFrom.ParentControl = Nothing
        Me.txtSLocationFrom.SelectedRow = Nothing
        Me.txtSLocationFrom.SelectEnable = True
        Me.txtSLocationFrom.SelectType = BCViews.txtSelect.enumTxtSelectType.apskaitosPlanas
        Me.txtSLocationFrom.ShowButtonAdd = False
        Me.txtSLocationFrom.ShowButtonClear = True
        Me.txtSLocationFrom.ShowButtonSelect = True
        Me.txtSLocationFrom.ShowCheckBox = False
        Me.txtSLocationFrom.ShowFullPath = False
        Me.txtSLocationFrom.ShowLabel = True
        Me.txtSLocationFrom.Size = New System.Drawing.Size(725, 20)
        Me.txtSLocationFrom.SQLCommandParameters = Nothing
        Me.txtSLocationFrom.SQLCommandText = Nothing
        Me.txtSLocationFrom.TabIndex = 17
        Me.txtSLocationFrom.TextBoxLeftMargin = 120
        '
        'frmDocumentGroupProduction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "frmDocumentGroupProduction"
        Me.tabMain.ResumeLayout(False)
        Me.tbpCommon.ResumeLayout(False)
        Me.tbpBROperTemplates.ResumeLayout(False)
        Me.grbHeader.ResumeLayout(False)
        Me.grbHeader.PerformLayout()
        Me.grbSort.ResumeLayout(False)
        Me.grbSort.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSLocationTo As BCViews.txtSelect
    Friend WithEvents txtSLocationFrom As BCViews.txtSelect
End Class
