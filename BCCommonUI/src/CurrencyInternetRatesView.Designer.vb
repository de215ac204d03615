<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrencyInternetRatesView
    Inherits BCViews.BCBaseUCSimple

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.dtpDate = New BCBaseViews.BCDate
        Me.lvwRates = New BCBaseViews.BCListView(Me.components)
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuWriteRates = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWriteRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddNewCurrency = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeSaveDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFill = New System.Windows.Forms.Button()
        Me.chkOnlyUsedCurrencies = New System.Windows.Forms.CheckBox()
        Me.lblRateSaveDate = New System.Windows.Forms.Label()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpDate
        '
        Me.dtpDate.BindingDateValue = Nothing
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCBaseViews.enumConnectedBCDateType.NotConnected
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.CustomFormat = Nothing
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCBaseViews.enumLabelTextType.Normal
        Me.dtpDate.LeftMarginDTP = 40
        Me.dtpDate.Location = New System.Drawing.Point(3, 3)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(139, 20)
        Me.dtpDate.TabIndex = 5
        Me.dtpDate.Value = New Date(2014, 2, 12, 10, 51, 51, 545)
        '
        'lvwRates
        '
        Me.lvwRates.AllowDrop = True
        Me.lvwRates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwRates.BackgroundText = ""
        Me.lvwRates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwRates.BackgroundTextX = 20
        Me.lvwRates.BackgroundTextY = 50
        Me.lvwRates.BCObjectUIO = Nothing
        Me.lvwRates.ContextMenuStrip = Me.mnuMain
        Me.lvwRates.DependentRowContextMenuStrip = Nothing
        Me.lvwRates.DependentRowForingKey = Nothing
        Me.lvwRates.DependentTableName = Nothing
        Me.lvwRates.EnableMenuToDeskTop = True
        Me.lvwRates.FullRowSelect = True
        Me.lvwRates.GridLines = True
        Me.lvwRates.HideSelection = False
        Me.lvwRates.Location = New System.Drawing.Point(3, 29)
        Me.lvwRates.Name = "lvwRates"
        Me.lvwRates.RowKey = Nothing
        Me.lvwRates.Size = New System.Drawing.Size(448, 312)
        Me.lvwRates.TabIndex = 6
        Me.lvwRates.UseCompatibleStateImageBehavior = False
        Me.lvwRates.View = System.Windows.Forms.View.Details
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWriteRates, Me.ToolStripSeparator1, Me.mnuWriteRate, Me.ToolStripSeparator2, Me.mnuAddNewCurrency, Me.mnuChangeSaveDate})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(273, 126)
        '
        'mnuWriteRates
        '
        Me.mnuWriteRates.Name = "mnuWriteRates"
        Me.mnuWriteRates.Size = New System.Drawing.Size(272, 22)
        Me.mnuWriteRates.Text = "Įrašyti visų  naudojamų valiutų kursus"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(269, 6)
        '
        'mnuWriteRate
        '
        Me.mnuWriteRate.Name = "mnuWriteRate"
        Me.mnuWriteRate.Size = New System.Drawing.Size(272, 22)
        Me.mnuWriteRate.Text = "Įrašyti pažymėtos valiutos kursą"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(269, 6)
        '
        'mnuAddNewCurrency
        '
        Me.mnuAddNewCurrency.Name = "mnuAddNewCurrency"
        Me.mnuAddNewCurrency.Size = New System.Drawing.Size(272, 22)
        Me.mnuAddNewCurrency.Text = "Pridėti valiutą į žinyną"
        '
        'mnuChangeSaveDate
        '
        Me.mnuChangeSaveDate.Name = "mnuChangeSaveDate"
        Me.mnuChangeSaveDate.Size = New System.Drawing.Size(272, 22)
        Me.mnuChangeSaveDate.Text = "Buhalterinio  kurso nustatymas"
        Me.mnuChangeSaveDate.Visible = False
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(3, 347)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(75, 25)
        Me.btnFill.TabIndex = 7
        Me.btnFill.Text = "Užpildyti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'chkOnlyUsedCurrencies
        '
        Me.chkOnlyUsedCurrencies.AutoSize = True
        Me.chkOnlyUsedCurrencies.Checked = True
        Me.chkOnlyUsedCurrencies.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyUsedCurrencies.Location = New System.Drawing.Point(159, 5)
        Me.chkOnlyUsedCurrencies.Name = "chkOnlyUsedCurrencies"
        Me.chkOnlyUsedCurrencies.Size = New System.Drawing.Size(169, 17)
        Me.chkOnlyUsedCurrencies.TabIndex = 8
        Me.chkOnlyUsedCurrencies.Text = "Rodyti tik naudojamas valiutas"
        Me.chkOnlyUsedCurrencies.UseVisualStyleBackColor = True
        '
        'lblRateSaveDate
        '
        Me.lblRateSaveDate.AutoSize = True
        Me.lblRateSaveDate.Location = New System.Drawing.Point(345, 6)
        Me.lblRateSaveDate.Name = "lblRateSaveDate"
        Me.lblRateSaveDate.Size = New System.Drawing.Size(0, 13)
        Me.lblRateSaveDate.TabIndex = 9
        '
        'CurrencyInternetRatesView
        '
        Me.Controls.Add(Me.lblRateSaveDate)
        Me.Controls.Add(Me.chkOnlyUsedCurrencies)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.lvwRates)
        Me.Controls.Add(Me.dtpDate)
        Me.Name = "CurrencyInternetRatesView"
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.lvwRates, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.chkOnlyUsedCurrencies, 0)
        Me.Controls.SetChildIndex(Me.lblRateSaveDate, 0)
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDate As BCBaseViews.BCDate
    Friend WithEvents lvwRates As BCBaseViews.BCListView
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents chkOnlyUsedCurrencies As System.Windows.Forms.CheckBox
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuWriteRates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddNewCurrency As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWriteRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChangeSaveDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRateSaveDate As System.Windows.Forms.Label
End Class
