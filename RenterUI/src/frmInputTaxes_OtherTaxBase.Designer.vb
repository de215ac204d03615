<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputTaxes_OtherTaxBase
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

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grbOtherTax = New System.Windows.Forms.GroupBox
        Me.txtReason = New BCBaseViews.BCTextBox(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.BCDateTaxCanceled = New BCViews.BCDate
        Me.BCDateValidTo = New BCViews.BCDate
        Me.BCDateValidFom = New BCViews.BCDate
        Me.txtSClientOld = New BCViews.txtSelect
        Me.txtSTaxOld = New BCViews.txtSelect
        Me.gbResult.SuspendLayout()
        Me.grbTax.SuspendLayout()
        Me.grbOtherTax.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSClient
        '
        Me.txtSClient.AllowNull = False
        Me.txtSClient.Location = New System.Drawing.Point(4, 63)
        Me.txtSClient.SelectEnable = False
        Me.txtSClient.Size = New System.Drawing.Size(417, 20)
        '
        'txtSTax
        '
        Me.txtSTax.Location = New System.Drawing.Point(4, 40)
        Me.txtSTax.Size = New System.Drawing.Size(417, 20)
        '
        'grbTariff
        '
        Me.grbTariff.Location = New System.Drawing.Point(4, 294)
        Me.grbTariff.Size = New System.Drawing.Size(425, 82)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(198, 20)
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(268, 16)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 20)
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(82, 16)
        '
        'gbResult
        '
        Me.gbResult.Location = New System.Drawing.Point(4, 381)
        Me.gbResult.Size = New System.Drawing.Size(426, 100)
        '
        'gbResultC
        '
        Me.gbResultC.Location = New System.Drawing.Point(4, 385)
        Me.gbResultC.Size = New System.Drawing.Size(420, 96)
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(2, 489)
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(52, 487)
        Me.txtNote.Size = New System.Drawing.Size(377, 42)
        '
        'grbTax
        '
        Me.grbTax.Location = New System.Drawing.Point(4, 204)
        Me.grbTax.Size = New System.Drawing.Size(426, 88)
        Me.grbTax.Text = "Naujas mokestis"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(262, 538)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(349, 538)
        '
        'grbOtherTax
        '
        Me.grbOtherTax.Controls.Add(Me.txtReason)
        Me.grbOtherTax.Controls.Add(Me.Label9)
        Me.grbOtherTax.Controls.Add(Me.BcLineWithLabel1)
        Me.grbOtherTax.Controls.Add(Me.BCDateTaxCanceled)
        Me.grbOtherTax.Controls.Add(Me.BCDateValidTo)
        Me.grbOtherTax.Controls.Add(Me.BCDateValidFom)
        Me.grbOtherTax.Controls.Add(Me.txtSClientOld)
        Me.grbOtherTax.Controls.Add(Me.txtSTaxOld)
        Me.grbOtherTax.Location = New System.Drawing.Point(6, 5)
        Me.grbOtherTax.Name = "grbOtherTax"
        Me.grbOtherTax.Size = New System.Drawing.Size(423, 193)
        Me.grbOtherTax.TabIndex = 27
        Me.grbOtherTax.TabStop = False
        Me.grbOtherTax.Text = "Esamas mokestis"
        '
        'txtReason
        '
        Me.txtReason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtReason.BackColor = System.Drawing.SystemColors.Window
        Me.txtReason.InputFormat = ""
        Me.txtReason.IsCanBeEmpty = True
        Me.txtReason.IsValid = True
        Me.txtReason.Location = New System.Drawing.Point(121, 137)
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtReason.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtReason.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtReason.Size = New System.Drawing.Size(291, 48)
        Me.txtReason.TabIndex = 108
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 132)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 13)
        Me.Label9.TabIndex = 109
        Me.Label9.Text = "Anuliavimo priežastis"
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.labelMiddle
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Anuliavimas"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(8, 91)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(404, 13)
        Me.BcLineWithLabel1.TabIndex = 110
        '
        'BCDateTaxCanceled
        '
        Me.BCDateTaxCanceled.BindingDateValue = Nothing
        Me.BCDateTaxCanceled.Checked = True
        Me.BCDateTaxCanceled.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Connected
        Me.BCDateTaxCanceled.ConnectedDTP = Nothing
        Me.BCDateTaxCanceled.LabelText = "Data"
        Me.BCDateTaxCanceled.LabelTextType = BCViews.enumLabelTextType.Atidejimo_data
        Me.BCDateTaxCanceled.LeftMarginDTP = 78
        Me.BCDateTaxCanceled.Location = New System.Drawing.Point(4, 108)
        Me.BCDateTaxCanceled.Name = "BCDateTaxCanceled"
        Me.BCDateTaxCanceled.ShowCheckBox = True
        Me.BCDateTaxCanceled.Size = New System.Drawing.Size(176, 20)
        Me.BCDateTaxCanceled.TabIndex = 107
        Me.BCDateTaxCanceled.Value = New Date(2012, 8, 14, 8, 55, 6, 994)
        '
        'BCDateValidTo
        '
        Me.BCDateValidTo.BindingDateValue = Nothing
        Me.BCDateValidTo.Checked = True
        Me.BCDateValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Connected
        Me.BCDateValidTo.ConnectedDTP = Nothing
        Me.BCDateValidTo.LabelText = "Galioja iki"
        Me.BCDateValidTo.LabelTextType = BCViews.enumLabelTextType.Funkciju_nustatymai
        Me.BCDateValidTo.LeftMarginDTP = 78
        Me.BCDateValidTo.Location = New System.Drawing.Point(199, 66)
        Me.BCDateValidTo.Name = "BCDateValidTo"
        Me.BCDateValidTo.ShowCheckBox = True
        Me.BCDateValidTo.Size = New System.Drawing.Size(175, 20)
        Me.BCDateValidTo.TabIndex = 3
        Me.BCDateValidTo.Value = New Date(2012, 8, 14, 8, 55, 6, 995)
        '
        'BCDateValidFom
        '
        Me.BCDateValidFom.BindingDateValue = Nothing
        Me.BCDateValidFom.Checked = True
        Me.BCDateValidFom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Connected
        Me.BCDateValidFom.ConnectedDTP = Nothing
        Me.BCDateValidFom.Enabled = False
        Me.BCDateValidFom.LabelText = "Galioja nuo"
        Me.BCDateValidFom.LabelTextType = BCViews.enumLabelTextType.Darbo_uzmokestis
        Me.BCDateValidFom.LeftMarginDTP = 78
        Me.BCDateValidFom.Location = New System.Drawing.Point(4, 66)
        Me.BCDateValidFom.Name = "BCDateValidFom"
        Me.BCDateValidFom.Size = New System.Drawing.Size(176, 20)
        Me.BCDateValidFom.TabIndex = 2
        Me.BCDateValidFom.Value = New Date(2012, 8, 14, 8, 55, 6, 995)
        '
        'txtSClientOld
        '
        Me.txtSClientOld.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resize
        Me.txtSClientOld.AllowNull = False
        Me.txtSClientOld.AutoComplete = False
        Me.txtSClientOld.AutoCompleteProcedure = ""
        Me.txtSClientOld.BCObjectUIO = Nothing
        Me.txtSClientOld.BindingObjectID = Nothing
        Me.txtSClientOld.BindingObjectIDDefault = Nothing
        Me.txtSClientOld.BindingObjectOID = ""
        Me.txtSClientOld.ColumnName = "ParentId"
        Me.txtSClientOld.ControlToAdjusting = Nothing
        Me.txtSClientOld.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClientOld.HierarchyStartOIDR = Nothing
        Me.txtSClientOld.IsValid = True
        Me.txtSClientOld.LabelText = "Klientas"
        Me.txtSClientOld.Location = New System.Drawing.Point(4, 42)
        Me.txtSClientOld.MultiObject = False
        Me.txtSClientOld.Name = "txtSClientOld"
        Me.txtSClientOld.NewObjectCloseAfterSave = True
        Me.txtSClientOld.NewObjectCreateEnable = False
        Me.txtSClientOld.Objects = Nothing
        Me.txtSClientOld.ParentControl = Nothing
        Me.txtSClientOld.SelectedRow = Nothing
        Me.txtSClientOld.SelectEnable = False
        Me.txtSClientOld.SelectType = BCViews.txtSelect.enumTxtSelectType.Dialog
        Me.txtSClientOld.ShowButtonAdd = False
        Me.txtSClientOld.ShowButtonClear = True
        Me.txtSClientOld.ShowButtonSelect = True
        Me.txtSClientOld.ShowCheckBox = False
        Me.txtSClientOld.ShowFullPath = False
        Me.txtSClientOld.ShowLabel = True
        Me.txtSClientOld.Size = New System.Drawing.Size(415, 20)
        Me.txtSClientOld.SQLCommandParameters = Nothing
        Me.txtSClientOld.SQLCommandText = Nothing
        Me.txtSClientOld.TabIndex = 1
        Me.txtSClientOld.TextBoxLeftMargin = 78
        '
        'txtSTaxOld
        '
        Me.txtSTaxOld.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resize
        Me.txtSTaxOld.AllowNull = False
        Me.txtSTaxOld.AutoComplete = False
        Me.txtSTaxOld.AutoCompleteProcedure = ""
        Me.txtSTaxOld.BCObjectUIO = Nothing
        Me.txtSTaxOld.BindingObjectID = Nothing
        Me.txtSTaxOld.BindingObjectIDDefault = Nothing
        Me.txtSTaxOld.BindingObjectOID = ""
        Me.txtSTaxOld.ColumnName = "ParentId"
        Me.txtSTaxOld.ControlToAdjusting = Nothing
        Me.txtSTaxOld.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTaxOld.HierarchyStartOIDR = Nothing
        Me.txtSTaxOld.IsValid = True
        Me.txtSTaxOld.LabelText = "Mokesčio tipas"
        Me.txtSTaxOld.Location = New System.Drawing.Point(4, 19)
        Me.txtSTaxOld.MultiObject = False
        Me.txtSTaxOld.Name = "txtSTaxOld"
        Me.txtSTaxOld.NewObjectCloseAfterSave = True
        Me.txtSTaxOld.NewObjectCreateEnable = False
        Me.txtSTaxOld.Objects = Nothing
        Me.txtSTaxOld.ParentControl = Nothing
        Me.txtSTaxOld.SelectedRow = Nothing
        Me.txtSTaxOld.SelectEnable = False
        Me.txtSTaxOld.SelectType = BCViews.txtSelect.enumTxtSelectType.Dialog
        Me.txtSTaxOld.ShowButtonAdd = False
        Me.txtSTaxOld.ShowButtonClear = True
        Me.txtSTaxOld.ShowButtonSelect = True
        Me.txtSTaxOld.ShowCheckBox = False
        Me.txtSTaxOld.ShowFullPath = False
        Me.txtSTaxOld.ShowLabel = True
        Me.txtSTaxOld.Size = New System.Drawing.Size(415, 20)
        Me.txtSTaxOld.SQLCommandParameters = Nothing
        Me.txtSTaxOld.SQLCommandText = Nothing
        Me.txtSTaxOld.TabIndex = 0
        Me.txtSTaxOld.TextBoxLeftMargin = 78
        '
        'frmInputTaxes_OtherTaxBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(437, 565)
        Me.Controls.Add(Me.grbOtherTax)
        Me.Name = "frmInputTaxes_OtherTaxBase"
        Me.Controls.SetChildIndex(Me.grbTax, 0)
        Me.Controls.SetChildIndex(Me.grbOtherTax, 0)
        Me.Controls.SetChildIndex(Me.gbResultC, 0)
        Me.Controls.SetChildIndex(Me.gbResult, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.grbTariff, 0)
        Me.gbResult.ResumeLayout(False)
        Me.gbResult.PerformLayout()
        Me.grbTax.ResumeLayout(False)
        Me.grbTax.PerformLayout()
        Me.grbOtherTax.ResumeLayout(False)
        Me.grbOtherTax.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grbOtherTax As System.Windows.Forms.GroupBox
    Friend WithEvents txtSClientOld As BCViews.txtSelect
    Friend WithEvents txtSTaxOld As BCViews.txtSelect
    Friend WithEvents BCDateValidTo As BCViews.BCDate
    Friend WithEvents BCDateValidFom As BCViews.BCDate
    Friend WithEvents txtReason As BCBaseViews.BCTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BCDateTaxCanceled As BCViews.BCDate
End Class
