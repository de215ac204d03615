<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BROperDebtAdjustmentView
    Inherits BCViews.BCBaseUC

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
        Me.txtSGroup = New BCViews.txtSelect
        Me.txtSerija = New BCBaseViews.BCTextBoxWithLabel
        Me.txtNumber = New BCBaseViews.BCTextBoxWithLabel
        Me.dtpDate = New BCBaseViews.BCDate
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.lvwDocuments = New BCBaseViews.BCListView(Me.components)
        Me.lblSent = New System.Windows.Forms.Label
        Me.lblSentDate = New System.Windows.Forms.Label
        Me.txtSClient = New BCViews.txtSelect
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(578, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(556, 0)
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Horizontal
        Me.txtSGroup.AllowNull = False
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
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = False
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(4, 2)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.GridAndTree
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(546, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 5
        Me.txtSGroup.TextBoxLeftMargin = 50
        '
        'txtSerija
        '
        Me.txtSerija.DefaultValue = ""
        Me.txtSerija.InputFormat = ""
        Me.txtSerija.InputType = BCBaseViews.BCTextBox.enumInputType.GeneralText
        Me.txtSerija.IsCanBeEmpty = True
        Me.txtSerija.LabelText = "Serija"
        Me.txtSerija.LeftMarginTextBox = 50
        Me.txtSerija.Location = New System.Drawing.Point(4, 49)
        Me.txtSerija.Name = "txtSerija"
        Me.txtSerija.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSerija.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.ReadOnlyTextBox = False
        Me.txtSerija.Size = New System.Drawing.Size(106, 20)
        Me.txtSerija.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.FreeText
        Me.txtSerija.StringInputValidationCustomPattern = ""
        Me.txtSerija.TabIndex = 6
        Me.txtSerija.TextMaxLength = 32767
        Me.txtSerija.WithDecimals = True
        Me.txtSerija.WithNegative = False
        '
        'txtNumber
        '
        Me.txtNumber.DefaultValue = ""
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.InputType = BCBaseViews.BCTextBox.enumInputType.GeneralText
        Me.txtNumber.IsCanBeEmpty = False
        Me.txtNumber.LabelText = "Numeris"
        Me.txtNumber.LeftMarginTextBox = 0
        Me.txtNumber.Location = New System.Drawing.Point(116, 48)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.ReadOnlyTextBox = False
        Me.txtNumber.Size = New System.Drawing.Size(198, 20)
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.FreeText
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.TabIndex = 7
        Me.txtNumber.TextMaxLength = 32767
        Me.txtNumber.WithDecimals = True
        Me.txtNumber.WithNegative = False
        '
        'dtpDate
        '
        Me.dtpDate.BindingDateValue = Nothing
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCBaseViews.enumConnectedBCDateType.BoundControls
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.CustomFormat = Nothing
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCBaseViews.enumLabelTextType.SetByControlCaption
        Me.dtpDate.LeftMarginDTP = 35
        Me.dtpDate.Location = New System.Drawing.Point(320, 48)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(133, 20)
        Me.dtpDate.TabIndex = 8
        Me.dtpDate.Value = New Date(2015, 3, 23, 11, 29, 58, 799)
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.[Text]
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Dokumentai"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(4, 82)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(594, 13)
        Me.BcLineWithLabel1.TabIndex = 9
        '
        'lvwDocuments
        '
        Me.lvwDocuments.AllowDrop = True
        Me.lvwDocuments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwDocuments.BackgroundText = ""
        Me.lvwDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDocuments.BackgroundTextX = 5
        Me.lvwDocuments.BackgroundTextY = 50
        Me.lvwDocuments.BCObjectUIO = Nothing
        Me.lvwDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwDocuments.DependentRowForingKey = Nothing
        Me.lvwDocuments.DependentTableName = Nothing
        Me.lvwDocuments.EnableMenuToDeskTop = True
        Me.lvwDocuments.FullRowSelect = True
        Me.lvwDocuments.GridLines = True
        Me.lvwDocuments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDocuments.HideSelection = False
        Me.lvwDocuments.Location = New System.Drawing.Point(4, 102)
        Me.lvwDocuments.Name = "lvwDocuments"
        Me.lvwDocuments.RowKey = Nothing
        Me.lvwDocuments.Size = New System.Drawing.Size(594, 222)
        Me.lvwDocuments.TabIndex = 10
        Me.lvwDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwDocuments.UseInternalImageList = False
        Me.lvwDocuments.View = System.Windows.Forms.View.Details
        '
        'lblSent
        '
        Me.lblSent.AutoSize = True
        Me.lblSent.Location = New System.Drawing.Point(465, 52)
        Me.lblSent.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSent.Name = "lblSent"
        Me.lblSent.Size = New System.Drawing.Size(93, 13)
        Me.lblSent.TabIndex = 11
        Me.lblSent.Text = "Išsiųstas el. paštu:"
        '
        'lblSentDate
        '
        Me.lblSentDate.AutoSize = True
        Me.lblSentDate.Location = New System.Drawing.Point(566, 52)
        Me.lblSentDate.Name = "lblSentDate"
        Me.lblSentDate.Size = New System.Drawing.Size(21, 13)
        Me.lblSentDate.TabIndex = 12
        Me.lblSentDate.Text = "Ne"
        '
        'txtSClient
        '
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Horizontal
        Me.txtSClient.AllowNull = False
        Me.txtSClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClient.AutoComplete = True
        Me.txtSClient.AutoCompleteProcedure = ""
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.BindingObjectOIDR = Nothing
        Me.txtSClient.BindingObjectOIDRDefault = Nothing
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = False
        Me.txtSClient.LabelText = "Klientas"
        Me.txtSClient.Location = New System.Drawing.Point(4, 25)
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.GridAndTree
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.Size = New System.Drawing.Size(546, 20)
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        Me.txtSClient.TabIndex = 13
        Me.txtSClient.TextBoxLeftMargin = 50
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Enabled = False
        Me.btnRefresh.Location = New System.Drawing.Point(420, 330)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(86, 25)
        Me.btnRefresh.TabIndex = 14
        Me.btnRefresh.Text = "Užpildyti"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(512, 330)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(86, 25)
        Me.btnPrint.TabIndex = 15
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'BROperDebtAdjustmentView
        '
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.txtSClient)
        Me.Controls.Add(Me.lblSentDate)
        Me.Controls.Add(Me.lvwDocuments)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtSerija)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.lblSent)
        Me.Name = "BROperDebtAjustmentView"
        Me.Size = New System.Drawing.Size(601, 356)
        Me.Controls.SetChildIndex(Me.lblSent, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.txtSerija, 0)
        Me.Controls.SetChildIndex(Me.txtNumber, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.lvwDocuments, 0)
        Me.Controls.SetChildIndex(Me.lblSentDate, 0)
        Me.Controls.SetChildIndex(Me.txtSClient, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents txtSerija As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtNumber As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents dtpDate As BCBaseViews.BCDate
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwDocuments As BCBaseViews.BCListView
    Friend WithEvents lblSent As System.Windows.Forms.Label
    Friend WithEvents lblSentDate As System.Windows.Forms.Label
    Friend WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Protected WithEvents btnPrint As System.Windows.Forms.Button
End Class
