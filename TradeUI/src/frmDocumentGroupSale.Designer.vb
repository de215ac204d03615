<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentGroupSale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentGroupSale))
        Me.cmbVATRegistry = New System.Windows.Forms.ComboBox
        Me.cmbReturn = New System.Windows.Forms.ComboBox
        Me.txtSLocation = New BCViews.txtSelect
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkUseVAT = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtVATvalue = New BCBaseViews.BCTextBox(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.chbRoundSum = New System.Windows.Forms.CheckBox
        Me.tabMain.SuspendLayout()
        Me.tbpCommon.SuspendLayout()
        Me.tbpBROperTemplates.SuspendLayout()
        Me.grbHeader.SuspendLayout()
        Me.grbSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        resources.ApplyResources(Me.tabMain, "tabMain")
        '
        'tbpCommon
        '
        resources.ApplyResources(Me.tbpCommon, "tbpCommon")
        '
        'grbSerija
        '
        resources.ApplyResources(Me.grbSerija, "grbSerija")
        '
        'txtSFinaceGroup
        '
        Me.txtSFinaceGroup.AllowNull = False
        '
        'grbHeader
        '
        Me.grbHeader.Controls.Add(Me.Label11)
        Me.grbHeader.Controls.Add(Me.cmbVATRegistry)
        Me.grbHeader.Controls.Add(Me.cmbReturn)
        Me.grbHeader.Controls.Add(Me.txtSLocation)
        Me.grbHeader.Controls.Add(Me.Label12)
        Me.grbHeader.Controls.Add(Me.chkUseVAT)
        Me.grbHeader.Controls.Add(Me.Label13)
        Me.grbHeader.Controls.Add(Me.txtVATvalue)
        resources.ApplyResources(Me.grbHeader, "grbHeader")
        Me.grbHeader.Controls.SetChildIndex(Me.txtSFinaceGroup, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSDocumentType, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtVATvalue, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.Label13, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.chkUseVAT, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.Label12, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSLocation, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.cmbReturn, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.cmbVATRegistry, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.Label11, 0)
        '
        'grbSort
        '
        Me.grbSort.Controls.Add(Me.chbRoundSum)
        resources.ApplyResources(Me.grbSort, "grbSort")
        Me.grbSort.Controls.SetChildIndex(Me.chkSort, 0)
        Me.grbSort.Controls.SetChildIndex(Me.chbRoundSum, 0)
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'cmbVATRegistry
        '
        Me.cmbVATRegistry.FormattingEnabled = True
        Me.cmbVATRegistry.Items.AddRange(New Object() {resources.GetString("cmbVATRegistry.Items"), resources.GetString("cmbVATRegistry.Items1"), resources.GetString("cmbVATRegistry.Items2")})
        resources.ApplyResources(Me.cmbVATRegistry, "cmbVATRegistry")
        Me.cmbVATRegistry.Name = "cmbVATRegistry"
        '
        'cmbReturn
        '
        Me.cmbReturn.FormattingEnabled = True
        Me.cmbReturn.Items.AddRange(New Object() {resources.GetString("cmbReturn.Items"), resources.GetString("cmbReturn.Items1")})
        resources.ApplyResources(Me.cmbReturn, "cmbReturn")
        Me.cmbReturn.Name = "cmbReturn"
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Center
        Me.txtSLocation.AllowNull = False
        resources.ApplyResources(Me.txtSLocation, "txtSLocation")
        Me.txtSLocation.AutoComplete = False
        Me.txtSLocation.AutoCompleteProcedure = ""
        Me.txtSLocation.BCObjectUIO = Nothing
        Me.txtSLocation.BindingObjectID = Nothing
        Me.txtSLocation.BindingObjectIDDefault = Nothing
        Me.txtSLocation.BindingObjectOID = ""
        Me.txtSLocation.ColumnName = "ParentId"
        Me.txtSLocation.ControlToAdjusting = Nothing
        Me.txtSLocation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocation.DragOut = False
        Me.txtSLocation.HierarchyStartOIDR = Nothing
        Me.txtSLocation.MultiObject = False
        Me.txtSLocation.Name = "txtSLocation"
        Me.txtSLocation.NewObjectCloseAfterSave = True
        Me.txtSLocation.NewObjectCreateEnable = False
        Me.txtSLocation.Objects = Nothing
        Me.txtSLocation.ParentControl = Nothing
        Me.txtSLocation.SelectedRow = Nothing
        Me.txtSLocation.SelectEnable = True
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.Default
        Me.txtSLocation.ShowButtonAdd = False
        Me.txtSLocation.ShowButtonClear = True
        Me.txtSLocation.ShowButtonSelect = True
        Me.txtSLocation.ShowCheckBox = False
        Me.txtSLocation.ShowFullPath = False
        Me.txtSLocation.ShowLabel = True
        Me.txtSLocation.SQLCommandParameters = Nothing
        Me.txtSLocation.SQLCommandText = Nothing
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'chkUseVAT
        '
        resources.ApplyResources(Me.chkUseVAT, "chkUseVAT")
        Me.chkUseVAT.Name = "chkUseVAT"
        Me.chkUseVAT.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtVATvalue
        '
        Me.txtVATvalue.BackColor = System.Drawing.SystemColors.Window
        Me.txtVATvalue.InputFormat = ""
        Me.txtVATvalue.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtVATvalue.IsCanBeEmpty = True
        Me.txtVATvalue.IsValid = True
        resources.ApplyResources(Me.txtVATvalue, "txtVATvalue")
        Me.txtVATvalue.Name = "txtVATvalue"
        Me.txtVATvalue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVATvalue.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtVATvalue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'chbRoundSum
        '
        resources.ApplyResources(Me.chbRoundSum, "chbRoundSum")
        Me.chbRoundSum.Name = "chbRoundSum"
        Me.chbRoundSum.UseVisualStyleBackColor = True
        '
        'frmDocumentGroupSale
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "frmDocumentGroupSale"
        Me.tabMain.ResumeLayout(False)
        Me.tbpCommon.ResumeLayout(False)
        Me.tbpBROperTemplates.ResumeLayout(False)
        Me.grbHeader.ResumeLayout(False)
        Me.grbHeader.PerformLayout()
        Me.grbSort.ResumeLayout(False)
        Me.grbSort.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbVATRegistry As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReturn As System.Windows.Forms.ComboBox
    Friend WithEvents txtSLocation As BCViews.txtSelect
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkUseVAT As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtVATvalue As BCBaseViews.BCTextBox
    Friend WithEvents chbRoundSum As System.Windows.Forms.CheckBox
End Class
