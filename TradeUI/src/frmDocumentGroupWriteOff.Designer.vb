<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentGroupWriteOff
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
        Me.txtSLocation = New BCViews.txtSelect
        Me.tabMain.SuspendLayout()
        Me.tbpCommon.SuspendLayout()
        Me.tbpBROperTemplates.SuspendLayout()
        Me.grbHeader.SuspendLayout()
        Me.grbSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbSerija
        '
        Me.grbSerija.Location = New System.Drawing.Point(3, 142)
        '
        'txtSFinaceGroup
        '
        Me.txtSFinaceGroup.AllowNull = False
        '
        'grbHeader
        '
        Me.grbHeader.Controls.Add(Me.txtSLocation)
        Me.grbHeader.Size = New System.Drawing.Size(738, 130)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSFinaceGroup, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSDocumentType, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSLocation, 0)
        '
        'grbSort
        '
        Me.grbSort.Location = New System.Drawing.Point(3, 200)
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectedThenListButtons
        Me.txtSLocation.AllowNull = False
        Me.txtSLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLocation.AutoComplete = False
        Me.txtSLocation.AutoCompleteProcedure = ""
        Me.txtSLocation.BCObjectUIO = Nothing
        Me.txtSLocation.BindingObjectID = Nothing
        Me.txtSLocation.BindingObjectIDDefault = Nothing
        Me.txtSLocation.BindingObjectOID = ""
        Me.txtSLocation.ColumnName = "ParentId"
        Me.txtSLocation.ControlToAdjusting = Nothing
        Me.txtSLocation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocation.HierarchyStartOIDR = Nothing
        Me.txtSLocation.LabelText = "Sandėlis"
        Me.txtSLocation.Location = New System.Drawing.Point(6, 100)
        Me.txtSLocation.MultiObject = False
        Me.txtSLocation.Name = "txtSLocation"
        Me.txtSLocation.NewObjectCloseAfterSave = True
        Me.txtSLocation.NewObjectCreateEnable = False
        Me.txtSLocation.Objects = Nothing
        Me.txtSLocation.ParentControl = Nothing
        Me.txtSLocation.SelectedRow = Nothing
        Me.txtSLocation.SelectEnable = True
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectStandart
        Me.txtSLocation.ShowButtonAdd = False
        Me.txtSLocation.ShowButtonClear = True
        Me.txtSLocation.ShowButtonSelect = True
        Me.txtSLocation.ShowCheckBox = False
        Me.txtSLocation.ShowFullPath = False
        Me.txtSLocation.ShowLabel = True
        Me.txtSLocation.Size = New System.Drawing.Size(726, 20)
        Me.txtSLocation.SQLCommandParameters = Nothing
        Me.txtSLocation.SQLCommandText = Nothing
        Me.txtSLocation.TabIndex = 16
        Me.txtSLocation.TextBoxLeftMargin = 120
        '
        'frmDocumentGroupWriteOff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "frmDocumentGroupWriteOff"
        Me.tabMain.ResumeLayout(False)
        Me.tbpCommon.ResumeLayout(False)
        Me.tbpBROperTemplates.ResumeLayout(False)
        Me.grbHeader.ResumeLayout(False)
        Me.grbHeader.PerformLayout()
        Me.grbSort.ResumeLayout(False)
        Me.grbSort.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSLocation As BCViews.txtSelect
End Class
