<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodSaleView
    Inherits TradeUI.GoodOfferView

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
        Me.components = New System.ComponentModel.Container()
        Me.txtRest = New BCBaseViews.BCTextBox(Me.components)
        Me.lblRest = New System.Windows.Forms.Label()
        Me.txtSLocation = New BCViews.txtSelect()
        Me.Expander = New System.Windows.Forms.Integration.ElementHost()
        Me.WpfExpander = New BCWPFControls.WPFExpander()
        Me.tbcExtendentData = New System.Windows.Forms.TabControl()
        Me.tbpPurchases = New System.Windows.Forms.TabPage()
        Me.btnDown = New BCViews.BCButton()
        Me.lvwPurchases = New BCBaseViews.BCListView(Me.components)
        Me.btnUp = New BCViews.BCButton()
        Me.grbLocation.SuspendLayout()
        Me.tbcExtendentData.SuspendLayout()
        Me.tbpPurchases.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbLocation
        '
        Me.grbLocation.Controls.Add(Me.txtRest)
        Me.grbLocation.Controls.Add(Me.lblRest)
        Me.grbLocation.Controls.Add(Me.txtSLocation)
        Me.grbLocation.Size = New System.Drawing.Size(331, 84)
        Me.grbLocation.Text = "Sandėlis"
        '
        'grbPrice
        '
        Me.grbPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'GpbSum
        '
        Me.GpbSum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GpbSum.Size = New System.Drawing.Size(331, 151)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(508, 461)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(596, 461)
        '
        'txtRest
        '
        Me.txtRest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRest.BackColor = System.Drawing.SystemColors.Control
        Me.txtRest.InputFormat = ""
        Me.txtRest.InputType = BCBaseViews.BCTextBox.enumInputType._String
        Me.txtRest.IsCanBeEmpty = True
        Me.txtRest.IsValid = True
        Me.txtRest.Location = New System.Drawing.Point(56, 35)
        Me.txtRest.Name = "txtRest"
        Me.txtRest.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRest.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtRest.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRest.ReadOnly = True
        Me.txtRest.Size = New System.Drawing.Size(249, 20)
        Me.txtRest.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtRest.StringInputValidationCustomPattern = ""
        Me.txtRest.TabIndex = 8
        Me.txtRest.TabStop = False
        Me.txtRest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRest.WaterMark = ""
        '
        'lblRest
        '
        Me.lblRest.AutoSize = True
        Me.lblRest.Location = New System.Drawing.Point(6, 39)
        Me.lblRest.Name = "lblRest"
        Me.lblRest.Size = New System.Drawing.Size(37, 13)
        Me.lblRest.TabIndex = 7
        Me.lblRest.Text = "Likutis"
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.FillParent
        Me.txtSLocation.AllowNull = False
        Me.txtSLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLocation.AutoComplete = False
        Me.txtSLocation.AutoCompleteProcedure = ""
        Me.txtSLocation.BCObjectUIO = Nothing
        Me.txtSLocation.BindingObjectID = Nothing
        Me.txtSLocation.BindingObjectIDDefault = Nothing
        Me.txtSLocation.BindingObjectOID = ""
        Me.txtSLocation.BindingObjectOIDR = Nothing
        Me.txtSLocation.BindingObjectOIDRDefault = Nothing
        Me.txtSLocation.ColumnName = "ParentId"
        Me.txtSLocation.ControlToAdjusting = Nothing
        Me.txtSLocation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocation.HierarchyStartOIDR = Nothing
        Me.txtSLocation.IsValid = False
        Me.txtSLocation.LabelText = "Sandėlis"
        Me.txtSLocation.Location = New System.Drawing.Point(6, 13)
        Me.txtSLocation.MultiObject = False
        Me.txtSLocation.Name = "txtSLocation"
        Me.txtSLocation.NewObjectCloseAfterSave = True
        Me.txtSLocation.NewObjectCreateEnable = False
        Me.txtSLocation.Objects = Nothing
        Me.txtSLocation.ParentControl = Nothing
        Me.txtSLocation.SelectedObject = Nothing
        Me.txtSLocation.SelectedRow = Nothing
        Me.txtSLocation.SelectEnable = True
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.Location
        Me.txtSLocation.ShowButtonAdd = False
        Me.txtSLocation.ShowButtonClear = False
        Me.txtSLocation.ShowButtonSelect = True
        Me.txtSLocation.ShowCheckBox = False
        Me.txtSLocation.ShowFullPath = False
        Me.txtSLocation.ShowLabel = True
        Me.txtSLocation.Size = New System.Drawing.Size(322, 20)
        Me.txtSLocation.SQLCommandParameters = Nothing
        Me.txtSLocation.SQLCommandText = Nothing
        Me.txtSLocation.TabIndex = 5
        Me.txtSLocation.TabStop = False
        Me.txtSLocation.TextBoxLeftMargin = 50
        '
        'Expander
        '
        Me.Expander.Location = New System.Drawing.Point(4, 248)
        Me.Expander.Name = "Expander"
        Me.Expander.Size = New System.Drawing.Size(24, 24)
        Me.Expander.TabIndex = 101
        Me.Expander.Text = "s"
        Me.Expander.Child = Me.WpfExpander
        '
        'tbcExtendentData
        '
        Me.tbcExtendentData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcExtendentData.Controls.Add(Me.tbpPurchases)
        Me.tbcExtendentData.Location = New System.Drawing.Point(4, 272)
        Me.tbcExtendentData.Name = "tbcExtendentData"
        Me.tbcExtendentData.SelectedIndex = 0
        Me.tbcExtendentData.Size = New System.Drawing.Size(677, 184)
        Me.tbcExtendentData.TabIndex = 102
        '
        'tbpPurchases
        '
        Me.tbpPurchases.Controls.Add(Me.btnDown)
        Me.tbpPurchases.Controls.Add(Me.lvwPurchases)
        Me.tbpPurchases.Controls.Add(Me.btnUp)
        Me.tbpPurchases.Location = New System.Drawing.Point(4, 22)
        Me.tbpPurchases.Name = "tbpPurchases"
        Me.tbpPurchases.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpPurchases.Size = New System.Drawing.Size(669, 158)
        Me.tbpPurchases.TabIndex = 0
        Me.tbpPurchases.Text = "Pirkimai"
        Me.tbpPurchases.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.CloseButton
        Me.btnDown.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDown.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDown.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDown.Location = New System.Drawing.Point(642, 28)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.PenWidth = 2.0!
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnDown.TabIndex = 104
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'lvwPurchases
        '
        Me.lvwPurchases.AllowDrop = True
        Me.lvwPurchases.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPurchases.BackgroundText = ""
        Me.lvwPurchases.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPurchases.BackgroundTextX = 5
        Me.lvwPurchases.BackgroundTextY = 50
        Me.lvwPurchases.BCObjectUIO = Nothing
        Me.lvwPurchases.DependentRowContextMenuStrip = Nothing
        Me.lvwPurchases.DependentRowForingKey = Nothing
        Me.lvwPurchases.DependentTableName = Nothing
        Me.lvwPurchases.FullRowSelect = True
        Me.lvwPurchases.GridLines = True
        Me.lvwPurchases.HideSelection = False
        Me.lvwPurchases.Location = New System.Drawing.Point(3, 3)
        Me.lvwPurchases.Name = "lvwPurchases"
        Me.lvwPurchases.RowKey = Nothing
        Me.lvwPurchases.Size = New System.Drawing.Size(638, 152)
        Me.lvwPurchases.TabIndex = 0
        Me.lvwPurchases.UseCompatibleStateImageBehavior = False
        Me.lvwPurchases.UseInternalImageList = False
        Me.lvwPurchases.View = System.Windows.Forms.View.Details
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.NewButton
        Me.btnUp.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnUp.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnUp.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnUp.Location = New System.Drawing.Point(642, 3)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.PenWidth = 2.0!
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnUp.TabIndex = 103
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'GoodSaleView
        '
        Me.ClientSize = New System.Drawing.Size(685, 488)
        Me.Controls.Add(Me.tbcExtendentData)
        Me.Controls.Add(Me.Expander)
        Me.Name = "GoodSaleView"
        Me.Text = "Pardavimas"
        Me.Controls.SetChildIndex(Me.grbPrice, 0)
        Me.Controls.SetChildIndex(Me.GpbSum, 0)
        Me.Controls.SetChildIndex(Me.Expander, 0)
        Me.Controls.SetChildIndex(Me.tbcExtendentData, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.grbLocation, 0)
        Me.grbLocation.ResumeLayout(False)
        Me.grbLocation.PerformLayout()
        Me.tbcExtendentData.ResumeLayout(False)
        Me.tbpPurchases.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtRest As BCBaseViews.BCTextBox
    Friend WithEvents lblRest As System.Windows.Forms.Label
    Friend WithEvents txtSLocation As BCViews.txtSelect
    Friend WithEvents Expander As System.Windows.Forms.Integration.ElementHost
    Friend WpfExpander As BCWPFControls.WPFExpander
    Friend WithEvents tbcExtendentData As System.Windows.Forms.TabControl
    Friend WithEvents tbpPurchases As System.Windows.Forms.TabPage
    Friend WithEvents lvwPurchases As BCBaseViews.BCListView
    Friend WithEvents btnDown As BCViews.BCButton
    Friend WithEvents btnUp As BCViews.BCButton
End Class
