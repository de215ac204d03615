<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCashJournalSettings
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
        Me.components = New System.ComponentModel.Container()
        Me.txtPageNumber = New BCBaseViews.BCTextBoxWithLabel()
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.txtSCashier = New BCViews.txtSelect()
        Me.txtJobTitle = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSAccountant = New BCViews.txtSelect()
        Me.SuspendLayout()
        '
        'txtPageNumber
        '
        Me.txtPageNumber.DefaultValue = ""
        Me.txtPageNumber.InputFormat = ""
        Me.txtPageNumber.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtPageNumber.LabelText = "Pirmo lapo numeris"
        Me.txtPageNumber.LeftMarginTextBox = 0
        Me.txtPageNumber.Location = New System.Drawing.Point(3, 3)
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPageNumber.ReadOnlyTextBox = False
        Me.txtPageNumber.Size = New System.Drawing.Size(150, 20)
        Me.txtPageNumber.TabIndex = 0
        Me.txtPageNumber.TextMaxLength = 32767
        Me.txtPageNumber.WithDecimals = True
        Me.txtPageNumber.WithNegative = False
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftFromLine
        Me.BcLineWithLabel1.LabelMargin = 1
        Me.BcLineWithLabel1.LabelText = "Parašai"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(-1, 33)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(428, 13)
        Me.BcLineWithLabel1.TabIndex = 1
        '
        'txtSCashier
        '
        Me.txtSCashier.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Vertical
        Me.txtSCashier.AllowNull = True
        Me.txtSCashier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSCashier.AutoComplete = False
        Me.txtSCashier.AutoCompleteProcedure = ""
        Me.txtSCashier.BCObjectUIO = Nothing
        Me.txtSCashier.ColumnName = "ParentId"
        Me.txtSCashier.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSCashier.LabelText = "Kasininkas"
        Me.txtSCashier.Location = New System.Drawing.Point(32, 53)
        Me.txtSCashier.MultiObject = False
        Me.txtSCashier.Name = "txtSCashier"
        Me.txtSCashier.NewObjectCloseAfterSave = True
        Me.txtSCashier.NewObjectCreateEnable = False
        Me.txtSCashier.Objects = Nothing
        Me.txtSCashier.ParentControl = Nothing
        Me.txtSCashier.SelectEnable = True
        Me.txtSCashier.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSCashier.ShowButtonAdd = False
        Me.txtSCashier.ShowButtonClear = True
        Me.txtSCashier.ShowButtonSelect = True
        Me.txtSCashier.ShowCheckBox = False
        Me.txtSCashier.ShowFullPath = False
        Me.txtSCashier.ShowLabel = True
        Me.txtSCashier.Size = New System.Drawing.Size(388, 20)
        Me.txtSCashier.SQLCommandParameters = Nothing
        Me.txtSCashier.SQLCommandText = Nothing
        Me.txtSCashier.TabIndex = 2
        Me.txtSCashier.TextBoxLeftMargin = 0
        '
        'txtJobTitle
        '
        Me.txtJobTitle.InputFormat = ""
        Me.txtJobTitle.Location = New System.Drawing.Point(32, 80)
        Me.txtJobTitle.Name = "txtJobTitle"
        Me.txtJobTitle.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJobTitle.Size = New System.Drawing.Size(183, 20)
        Me.txtJobTitle.TabIndex = 3
        Me.txtJobTitle.Text = "Vyr. buhalteris (buhalteris)"
        '
        'txtSAccountant
        '
        Me.txtSAccountant.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Vertical
        Me.txtSAccountant.AllowNull = True
        Me.txtSAccountant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSAccountant.AutoComplete = False
        Me.txtSAccountant.AutoCompleteProcedure = ""
        Me.txtSAccountant.BCObjectUIO = Nothing
        Me.txtSAccountant.ColumnName = "ParentId"
        Me.txtSAccountant.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSAccountant.LabelText = ""
        Me.txtSAccountant.Location = New System.Drawing.Point(217, 80)
        Me.txtSAccountant.MultiObject = False
        Me.txtSAccountant.Name = "txtSAccountant"
        Me.txtSAccountant.NewObjectCloseAfterSave = True
        Me.txtSAccountant.NewObjectCreateEnable = False
        Me.txtSAccountant.Objects = Nothing
        Me.txtSAccountant.ParentControl = Nothing
        Me.txtSAccountant.SelectEnable = True
        Me.txtSAccountant.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSAccountant.ShowButtonAdd = False
        Me.txtSAccountant.ShowButtonClear = True
        Me.txtSAccountant.ShowButtonSelect = True
        Me.txtSAccountant.ShowCheckBox = False
        Me.txtSAccountant.ShowFullPath = False
        Me.txtSAccountant.ShowLabel = True
        Me.txtSAccountant.Size = New System.Drawing.Size(203, 20)
        Me.txtSAccountant.SQLCommandParameters = Nothing
        Me.txtSAccountant.SQLCommandText = Nothing
        Me.txtSAccountant.TabIndex = 4
        Me.txtSAccountant.TextBoxLeftMargin = 0
        '
        'ucCashJournalSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSAccountant)
        Me.Controls.Add(Me.txtJobTitle)
        Me.Controls.Add(Me.txtSCashier)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.txtPageNumber)
        Me.Name = "ucCashJournalSettings"
        Me.Size = New System.Drawing.Size(430, 243)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPageNumber As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtSCashier As BCViews.txtSelect
    Friend WithEvents txtJobTitle As BCBaseViews.BCTextBox
    Friend WithEvents txtSAccountant As BCViews.txtSelect

End Class
