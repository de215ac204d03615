<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputTaxBuilding
    Inherits RenterUI.frmInputTaxes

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
        Me.txtSTaxBuilding = New BCViews.txtSelect()
        Me.gbResult.SuspendLayout()
        Me.grbTax.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSClient
        '
        Me.txtSClient.Location = New System.Drawing.Point(4, 75)
        Me.txtSClient.Size = New System.Drawing.Size(417, 20)
        Me.txtSClient.TextBoxLeftMargin = 90
        '
        'txtSTax
        '
        Me.txtSTax.Location = New System.Drawing.Point(4, 54)
        Me.txtSTax.Size = New System.Drawing.Size(417, 20)
        Me.txtSTax.TextBoxLeftMargin = 90
        '
        'grbTariff
        '
        Me.grbTariff.Location = New System.Drawing.Point(4, 109)
        Me.grbTariff.Size = New System.Drawing.Size(426, 82)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(206, 15)
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(270, 11)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 15)
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(94, 11)
        '
        'gbResult
        '
        Me.gbResult.Location = New System.Drawing.Point(4, 196)
        Me.gbResult.Size = New System.Drawing.Size(426, 100)
        '
        'gbResultC
        '
        Me.gbResultC.Location = New System.Drawing.Point(4, 201)
        '
        'rbArea
        '
        Me.rbArea.Enabled = False
        '
        'txtIndividualValue
        '
        Me.txtIndividualValue.Visible = False
        '
        'rbIndividual
        '
        Me.rbIndividual.Visible = False
        '
        'chkSum
        '
        Me.chkSum.Visible = False
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(2, 304)
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(52, 302)
        Me.txtNote.Size = New System.Drawing.Size(377, 42)
        '
        'grbTax
        '
        Me.grbTax.Size = New System.Drawing.Size(426, 100)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(253, 348)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(340, 348)
        '
        'txtSTaxBuilding
        '
        Me.txtSTaxBuilding.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtSTaxBuilding.AllowNull = False
        Me.txtSTaxBuilding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTaxBuilding.AutoComplete = False
        Me.txtSTaxBuilding.AutoCompleteProcedure = ""
        Me.txtSTaxBuilding.BCObjectUIO = Nothing
        Me.txtSTaxBuilding.BindingObjectID = Nothing
        Me.txtSTaxBuilding.BindingObjectIDDefault = Nothing
        Me.txtSTaxBuilding.BindingObjectOID = ""
        Me.txtSTaxBuilding.ColumnName = "ParentId"
        Me.txtSTaxBuilding.ControlToAdjusting = Nothing
        Me.txtSTaxBuilding.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTaxBuilding.HierarchyStartOIDR = Nothing
        Me.txtSTaxBuilding.IsValid = False
        Me.txtSTaxBuilding.LabelText = "Pastato mokestis"
        Me.txtSTaxBuilding.Location = New System.Drawing.Point(8, 32)
        Me.txtSTaxBuilding.MultiObject = False
        Me.txtSTaxBuilding.Name = "txtSTaxBuilding"
        Me.txtSTaxBuilding.NewObjectCloseAfterSave = True
        Me.txtSTaxBuilding.NewObjectCreateEnable = False
        Me.txtSTaxBuilding.Objects = Nothing
        Me.txtSTaxBuilding.ParentControl = Nothing
        Me.txtSTaxBuilding.SelectedRow = Nothing
        Me.txtSTaxBuilding.SelectEnable = True
        Me.txtSTaxBuilding.SelectType = BCViews.txtSelect.enumTxtSelectType.BCObjectsSelect
        Me.txtSTaxBuilding.ShowButtonAdd = False
        Me.txtSTaxBuilding.ShowButtonClear = True
        Me.txtSTaxBuilding.ShowButtonSelect = True
        Me.txtSTaxBuilding.ShowCheckBox = False
        Me.txtSTaxBuilding.ShowFullPath = False
        Me.txtSTaxBuilding.ShowLabel = True
        Me.txtSTaxBuilding.Size = New System.Drawing.Size(417, 20)
        Me.txtSTaxBuilding.SQLCommandParameters = Nothing
        Me.txtSTaxBuilding.SQLCommandText = Nothing
        Me.txtSTaxBuilding.TabIndex = 24
        Me.txtSTaxBuilding.TextBoxLeftMargin = 90
        '
        'frmInputTaxBuilding
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(437, 375)
        Me.Controls.Add(Me.txtSTaxBuilding)
        Me.Name = "frmInputTaxBuilding"
        Me.Controls.SetChildIndex(Me.gbResultC, 0)
        Me.Controls.SetChildIndex(Me.gbResult, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.grbTax, 0)
        Me.Controls.SetChildIndex(Me.grbTariff, 0)
        Me.Controls.SetChildIndex(Me.txtSTaxBuilding, 0)
        Me.gbResult.ResumeLayout(False)
        Me.gbResult.PerformLayout()
        Me.grbTax.ResumeLayout(False)
        Me.grbTax.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents txtSTaxBuilding As BCViews.txtSelect
End Class
