<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSalesPurchasesFilter
    Inherits BCReport3UI.ucBaseFilter

    'Form overrides dispose to clean up the component list.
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
        Me.txtSClient = New BCViews.txtSelect()
        Me.gbCurrency = New System.Windows.Forms.GroupBox()
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.rbOneCurrency = New System.Windows.Forms.RadioButton()
        Me.rbJournalTypeAllCurrencies = New System.Windows.Forms.RadioButton()
        Me.rbJournalTypeBaseCurrency = New System.Windows.Forms.RadioButton()
        Me.gbType = New System.Windows.Forms.GroupBox()
        Me.rbJornalTypeDetail = New System.Windows.Forms.RadioButton()
        Me.rbJournalTypeTotal = New System.Windows.Forms.RadioButton()
        Me.lvwAccounts = New BCBaseViews.BCListView(Me.components)
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.gbOperationFilter = New System.Windows.Forms.GroupBox()
        Me.rbOperAll = New System.Windows.Forms.RadioButton()
        Me.rbOperHaveRestOnBeginAndEnd = New System.Windows.Forms.RadioButton()
        Me.rbOperHaveRestOnEnd = New System.Windows.Forms.RadioButton()
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel()
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel()
        Me.gbCurrency.SuspendLayout()
        Me.gbType.SuspendLayout()
        Me.gbOperationFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSClient
        '
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BottomLeft
        Me.txtSClient.AllowNull = True
        Me.txtSClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClient.AutoComplete = True
        Me.txtSClient.AutoCompleteProcedure = ""
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyShow = True
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = True
        Me.txtSClient.LabelText = ""
        Me.txtSClient.Location = New System.Drawing.Point(3, 25)
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.Dialog
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = False
        Me.txtSClient.Size = New System.Drawing.Size(546, 20)
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        Me.txtSClient.TabIndex = 0
        Me.txtSClient.TextBoxLeftMargin = 0
        '
        'gbCurrency
        '
        Me.gbCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbCurrency.Controls.Add(Me.cmbCurrency)
        Me.gbCurrency.Controls.Add(Me.rbOneCurrency)
        Me.gbCurrency.Controls.Add(Me.rbJournalTypeAllCurrencies)
        Me.gbCurrency.Controls.Add(Me.rbJournalTypeBaseCurrency)
        Me.gbCurrency.Location = New System.Drawing.Point(6, 349)
        Me.gbCurrency.Name = "gbCurrency"
        Me.gbCurrency.Size = New System.Drawing.Size(173, 60)
        Me.gbCurrency.TabIndex = 2
        Me.gbCurrency.TabStop = False
        Me.gbCurrency.Text = "Valiutų atvaizdavimas"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Location = New System.Drawing.Point(152, 32)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(85, 21)
        Me.cmbCurrency.TabIndex = 3
        Me.cmbCurrency.Visible = False
        '
        'rbOneCurrency
        '
        Me.rbOneCurrency.AutoSize = True
        Me.rbOneCurrency.Location = New System.Drawing.Point(152, 17)
        Me.rbOneCurrency.Name = "rbOneCurrency"
        Me.rbOneCurrency.Size = New System.Drawing.Size(84, 17)
        Me.rbOneCurrency.TabIndex = 2
        Me.rbOneCurrency.Text = "Viena valuta"
        Me.rbOneCurrency.UseVisualStyleBackColor = True
        Me.rbOneCurrency.Visible = False
        '
        'rbJournalTypeAllCurrencies
        '
        Me.rbJournalTypeAllCurrencies.AutoSize = True
        Me.rbJournalTypeAllCurrencies.Location = New System.Drawing.Point(12, 36)
        Me.rbJournalTypeAllCurrencies.Name = "rbJournalTypeAllCurrencies"
        Me.rbJournalTypeAllCurrencies.Size = New System.Drawing.Size(89, 17)
        Me.rbJournalTypeAllCurrencies.TabIndex = 1
        Me.rbJournalTypeAllCurrencies.Text = "Visos valiutos"
        Me.rbJournalTypeAllCurrencies.UseVisualStyleBackColor = True
        '
        'rbJournalTypeBaseCurrency
        '
        Me.rbJournalTypeBaseCurrency.AutoSize = True
        Me.rbJournalTypeBaseCurrency.Checked = True
        Me.rbJournalTypeBaseCurrency.Location = New System.Drawing.Point(12, 17)
        Me.rbJournalTypeBaseCurrency.Name = "rbJournalTypeBaseCurrency"
        Me.rbJournalTypeBaseCurrency.Size = New System.Drawing.Size(91, 17)
        Me.rbJournalTypeBaseCurrency.TabIndex = 0
        Me.rbJournalTypeBaseCurrency.TabStop = True
        Me.rbJournalTypeBaseCurrency.Text = "Bazinė valiuta"
        Me.rbJournalTypeBaseCurrency.UseVisualStyleBackColor = True
        '
        'gbType
        '
        Me.gbType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbType.Controls.Add(Me.rbJornalTypeDetail)
        Me.gbType.Controls.Add(Me.rbJournalTypeTotal)
        Me.gbType.Location = New System.Drawing.Point(6, 282)
        Me.gbType.Name = "gbType"
        Me.gbType.Size = New System.Drawing.Size(173, 61)
        Me.gbType.TabIndex = 4
        Me.gbType.TabStop = False
        Me.gbType.Text = "Operacijų atvaizdavimas"
        '
        'rbJornalTypeDetail
        '
        Me.rbJornalTypeDetail.AutoSize = True
        Me.rbJornalTypeDetail.Checked = True
        Me.rbJornalTypeDetail.Location = New System.Drawing.Point(12, 18)
        Me.rbJornalTypeDetail.Name = "rbJornalTypeDetail"
        Me.rbJornalTypeDetail.Size = New System.Drawing.Size(61, 17)
        Me.rbJornalTypeDetail.TabIndex = 0
        Me.rbJornalTypeDetail.TabStop = True
        Me.rbJornalTypeDetail.Text = "Detalus"
        Me.rbJornalTypeDetail.UseVisualStyleBackColor = True
        '
        'rbJournalTypeTotal
        '
        Me.rbJournalTypeTotal.AutoSize = True
        Me.rbJournalTypeTotal.Location = New System.Drawing.Point(12, 37)
        Me.rbJournalTypeTotal.Name = "rbJournalTypeTotal"
        Me.rbJournalTypeTotal.Size = New System.Drawing.Size(73, 17)
        Me.rbJournalTypeTotal.TabIndex = 1
        Me.rbJournalTypeTotal.Text = "Suvestinis"
        Me.rbJournalTypeTotal.UseVisualStyleBackColor = True
        '
        'lvwAccounts
        '
        Me.lvwAccounts.AllowDrop = True
        Me.lvwAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwAccounts.BackgroundText = ""
        Me.lvwAccounts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAccounts.BackgroundTextX = 5
        Me.lvwAccounts.BackgroundTextY = 50
        Me.lvwAccounts.BCObjectUIO = Nothing
        Me.lvwAccounts.CheckBoxes = True
        Me.lvwAccounts.DependentRowContextMenuStrip = Nothing
        Me.lvwAccounts.DependentRowForingKey = Nothing
        Me.lvwAccounts.DependentTableName = Nothing
        Me.lvwAccounts.EnableColumnAutoResize = True
        Me.lvwAccounts.EnablePrinting = False
        Me.lvwAccounts.EnableSaveColumnWidth = False
        Me.lvwAccounts.FullRowSelect = True
        Me.lvwAccounts.GridLines = True
        Me.lvwAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwAccounts.HideSelection = False
        Me.lvwAccounts.Location = New System.Drawing.Point(3, 79)
        Me.lvwAccounts.Name = "lvwAccounts"
        Me.lvwAccounts.RowKey = Nothing
        Me.lvwAccounts.Size = New System.Drawing.Size(546, 173)
        Me.lvwAccounts.TabIndex = 5
        Me.lvwAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwAccounts.UseInternalImageList = False
        Me.lvwAccounts.View = System.Windows.Forms.View.Details
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Balansinės sąskaitos"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(3, 60)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(546, 13)
        Me.BcLineWithLabel1.TabIndex = 6
        '
        'gbOperationFilter
        '
        Me.gbOperationFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbOperationFilter.Controls.Add(Me.rbOperAll)
        Me.gbOperationFilter.Controls.Add(Me.rbOperHaveRestOnBeginAndEnd)
        Me.gbOperationFilter.Controls.Add(Me.rbOperHaveRestOnEnd)
        Me.gbOperationFilter.Location = New System.Drawing.Point(186, 283)
        Me.gbOperationFilter.Name = "gbOperationFilter"
        Me.gbOperationFilter.Size = New System.Drawing.Size(363, 126)
        Me.gbOperationFilter.TabIndex = 7
        Me.gbOperationFilter.TabStop = False
        Me.gbOperationFilter.Text = "Operacijų atranka"
        '
        'rbOperAll
        '
        Me.rbOperAll.AutoSize = True
        Me.rbOperAll.Checked = True
        Me.rbOperAll.Location = New System.Drawing.Point(6, 17)
        Me.rbOperAll.Name = "rbOperAll"
        Me.rbOperAll.Size = New System.Drawing.Size(249, 17)
        Me.rbOperAll.TabIndex = 0
        Me.rbOperAll.TabStop = True
        Me.rbOperAll.Text = "Visas (neapmokėtas ir apmokėtas per laikotarpį)"
        Me.rbOperAll.UseVisualStyleBackColor = True
        '
        'rbOperHaveRestOnBeginAndEnd
        '
        Me.rbOperHaveRestOnBeginAndEnd.AutoSize = True
        Me.rbOperHaveRestOnBeginAndEnd.Location = New System.Drawing.Point(6, 98)
        Me.rbOperHaveRestOnBeginAndEnd.Name = "rbOperHaveRestOnBeginAndEnd"
        Me.rbOperHaveRestOnBeginAndEnd.Size = New System.Drawing.Size(273, 17)
        Me.rbOperHaveRestOnBeginAndEnd.TabIndex = 1
        Me.rbOperHaveRestOnBeginAndEnd.Text = "Tik tas, kurios turi likutį laikotarpio pradžiai ir pabaigai"
        Me.rbOperHaveRestOnBeginAndEnd.UseVisualStyleBackColor = True
        '
        'rbOperHaveRestOnEnd
        '
        Me.rbOperHaveRestOnEnd.AutoSize = True
        Me.rbOperHaveRestOnEnd.Location = New System.Drawing.Point(6, 57)
        Me.rbOperHaveRestOnEnd.Name = "rbOperHaveRestOnEnd"
        Me.rbOperHaveRestOnEnd.Size = New System.Drawing.Size(253, 17)
        Me.rbOperHaveRestOnEnd.TabIndex = 1
        Me.rbOperHaveRestOnEnd.Text = "Tik neapmokėtas (yra likutis laikotarpio pabaigai)"
        Me.rbOperHaveRestOnEnd.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = "Klientas"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(3, 6)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(546, 13)
        Me.BcLineWithLabel2.TabIndex = 6
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel3.LabelMargin = 5
        Me.BcLineWithLabel3.LabelText = "Kiti nustatymai"
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel3.LineMargin = 3
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(3, 266)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(546, 13)
        Me.BcLineWithLabel3.TabIndex = 6
        '
        'ucSalesPurchasesFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbOperationFilter)
        Me.Controls.Add(Me.BcLineWithLabel3)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.lvwAccounts)
        Me.Controls.Add(Me.gbType)
        Me.Controls.Add(Me.gbCurrency)
        Me.Controls.Add(Me.txtSClient)
        Me.Name = "ucSalesPurchasesFilter"
        Me.Size = New System.Drawing.Size(552, 425)
        Me.gbCurrency.ResumeLayout(False)
        Me.gbCurrency.PerformLayout()
        Me.gbType.ResumeLayout(False)
        Me.gbType.PerformLayout()
        Me.gbOperationFilter.ResumeLayout(False)
        Me.gbOperationFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents gbCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rbOneCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents rbJournalTypeAllCurrencies As System.Windows.Forms.RadioButton
    Friend WithEvents rbJournalTypeBaseCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents cmbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents gbType As System.Windows.Forms.GroupBox
    Friend WithEvents rbJornalTypeDetail As System.Windows.Forms.RadioButton
    Friend WithEvents rbJournalTypeTotal As System.Windows.Forms.RadioButton
    Friend WithEvents lvwAccounts As BCBaseViews.BCListView
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents gbOperationFilter As System.Windows.Forms.GroupBox
    Friend WithEvents rbOperAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbOperHaveRestOnBeginAndEnd As System.Windows.Forms.RadioButton
    Friend WithEvents rbOperHaveRestOnEnd As System.Windows.Forms.RadioButton
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel

End Class
