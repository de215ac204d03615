<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentGroupPurchase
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
        Me.components = New System.ComponentModel.Container
        Me.txtSLocation = New BCViews.txtSelect
        Me.chkUseVAT = New System.Windows.Forms.CheckBox
        Me.txtVATValue = New BCBaseViews.BCTextBox(Me.components)
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbVATRegistry = New System.Windows.Forms.ComboBox
        Me.cmbReturn = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.tabMain.SuspendLayout()
        Me.tbpCommon.SuspendLayout()
        Me.tbpBROperTemplates.SuspendLayout()
        Me.grbHeader.SuspendLayout()
        Me.grbSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbSerija
        '
        Me.grbSerija.Location = New System.Drawing.Point(3, 243)
        '
        'txtSFinaceGroup
        '
        Me.txtSFinaceGroup.AllowNull = False
        '
        'grbHeader
        '
        Me.grbHeader.Controls.Add(Me.Label13)
        Me.grbHeader.Controls.Add(Me.txtVATValue)
        Me.grbHeader.Controls.Add(Me.Label12)
        Me.grbHeader.Controls.Add(Me.cmbVATRegistry)
        Me.grbHeader.Controls.Add(Me.cmbReturn)
        Me.grbHeader.Controls.Add(Me.Label11)
        Me.grbHeader.Controls.Add(Me.chkUseVAT)
        Me.grbHeader.Controls.Add(Me.txtSLocation)
        Me.grbHeader.Size = New System.Drawing.Size(738, 231)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSFinaceGroup, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSDocumentType, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSLocation, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.chkUseVAT, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.Label11, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.cmbReturn, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.cmbVATRegistry, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.Label12, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtVATValue, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.Label13, 0)
        '
        'grbSort
        '
        Me.grbSort.Location = New System.Drawing.Point(3, 300)
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.TextBox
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
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.List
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
        'chkUseVAT
        '
        Me.chkUseVAT.AutoSize = True
        Me.chkUseVAT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseVAT.Location = New System.Drawing.Point(6, 126)
        Me.chkUseVAT.Name = "chkUseVAT"
        Me.chkUseVAT.Size = New System.Drawing.Size(133, 17)
        Me.chkUseVAT.TabIndex = 17
        Me.chkUseVAT.Text = "Naudoti PVM tarifą      "
        Me.chkUseVAT.UseVisualStyleBackColor = True
        '
        'txtVATValue
        '
        Me.txtVATValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtVATValue.InputFormat = ""
        Me.txtVATValue.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalNumber
        Me.txtVATValue.IsCanBeEmpty = True
        Me.txtVATValue.IsValid = True
        Me.txtVATValue.Location = New System.Drawing.Point(126, 149)
        Me.txtVATValue.Name = "txtVATValue"
        Me.txtVATValue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVATValue.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtVATValue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVATValue.Size = New System.Drawing.Size(100, 20)
        Me.txtVATValue.TabIndex = 27
        Me.txtVATValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 205)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "PVM sąsk. f. registras"
        '
        'cmbVATRegistry
        '
        Me.cmbVATRegistry.FormattingEnabled = True
        Me.cmbVATRegistry.Items.AddRange(New Object() {"Ne", "Gaunamų PVM sąskaitų fakturų registras", "Išrašomų PVM sąskaitų fakturų registras"})
        Me.cmbVATRegistry.Location = New System.Drawing.Point(126, 202)
        Me.cmbVATRegistry.Name = "cmbVATRegistry"
        Me.cmbVATRegistry.Size = New System.Drawing.Size(227, 21)
        Me.cmbVATRegistry.TabIndex = 25
        '
        'cmbReturn
        '
        Me.cmbReturn.FormattingEnabled = True
        Me.cmbReturn.Items.AddRange(New Object() {"Ne", "Grąžinamai iš pirkėjų"})
        Me.cmbReturn.Location = New System.Drawing.Point(126, 176)
        Me.cmbReturn.Name = "cmbReturn"
        Me.cmbReturn.Size = New System.Drawing.Size(227, 21)
        Me.cmbReturn.TabIndex = 24
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 179)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Prekių grąžinimas"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "PVM %"
        '
        'frmDocumentGroupPurchase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "frmDocumentGroupPurchase"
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
    Friend WithEvents chkUseVAT As System.Windows.Forms.CheckBox
    Friend WithEvents txtVATValue As BCBaseViews.BCTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbVATRegistry As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReturn As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
