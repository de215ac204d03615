<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmContactDetailsView
    Inherits BCBaseViews.BCDialog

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
        Me.lvwDetails = New BCBaseViews.BCListView(Me.components)
        Me.mnuDetails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.txtDetailValue = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkIsPrivate = New System.Windows.Forms.CheckBox
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.btnPutDetailsToContact = New BCViews.BCButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.mnuDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(339, 215)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(426, 215)
        '
        'lvwDetails
        '
        Me.lvwDetails.AllowDrop = True
        Me.lvwDetails.BackgroundText = ""
        Me.lvwDetails.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDetails.BackgroundTextX = 5
        Me.lvwDetails.BackgroundTextY = 50
        Me.lvwDetails.BCObjectUIO = Nothing
        Me.lvwDetails.CheckOnlyOneItem = True
        Me.lvwDetails.ContextMenuStrip = Me.mnuDetails
        Me.lvwDetails.DependentRowContextMenuStrip = Nothing
        Me.lvwDetails.DependentRowForingKey = Nothing
        Me.lvwDetails.DependentTableName = Nothing
        Me.lvwDetails.EnableSaveColumnWidth = False
        Me.lvwDetails.FullRowSelect = True
        Me.lvwDetails.GridLines = True
        Me.lvwDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDetails.HideSelection = False
        Me.lvwDetails.Location = New System.Drawing.Point(9, 12)
        Me.lvwDetails.MultiSelect = False
        Me.lvwDetails.Name = "lvwDetails"
        Me.lvwDetails.RowKey = CType(Nothing, String)
        Me.lvwDetails.Size = New System.Drawing.Size(299, 199)
        Me.lvwDetails.TabIndex = 101
        Me.lvwDetails.UseCompatibleStateImageBehavior = False
        Me.lvwDetails.View = System.Windows.Forms.View.Details
        '
        'mnuDetails
        '
        Me.mnuDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.mnuDelete})
        Me.mnuDetails.Name = "mnuDetails"
        Me.mnuDetails.Size = New System.Drawing.Size(127, 32)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(123, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(126, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'txtDetailValue
        '
        Me.txtDetailValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtDetailValue.InputFormat = ""
        Me.txtDetailValue.IsCanBeEmpty = True
        Me.txtDetailValue.IsValid = True
        Me.txtDetailValue.Location = New System.Drawing.Point(330, 66)
        Me.txtDetailValue.Name = "txtDetailValue"
        Me.txtDetailValue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDetailValue.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtDetailValue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDetailValue.Size = New System.Drawing.Size(172, 20)
        Me.txtDetailValue.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.[Default]
        Me.txtDetailValue.StringInputValidationCustomPattern = ""
        Me.txtDetailValue.TabIndex = 102
        Me.txtDetailValue.WaterMark = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(330, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "Telefonas"
        '
        'chkIsPrivate
        '
        Me.chkIsPrivate.AutoSize = True
        Me.chkIsPrivate.Location = New System.Drawing.Point(330, 93)
        Me.chkIsPrivate.Name = "chkIsPrivate"
        Me.chkIsPrivate.Size = New System.Drawing.Size(73, 17)
        Me.chkIsPrivate.TabIndex = 104
        Me.chkIsPrivate.Text = "Asmeninis"
        Me.chkIsPrivate.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.RightTop
        Me.BcLineWithLabel1.LabelMargin = 0
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel1.LineMargin = 0
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(330, 35)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(182, 13)
        Me.BcLineWithLabel1.TabIndex = 105
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.RightTop
        Me.BcLineWithLabel2.LabelMargin = 0
        Me.BcLineWithLabel2.LabelText = ""
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel2.LineMargin = 0
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(330, 115)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(182, 13)
        Me.BcLineWithLabel2.TabIndex = 105
        '
        'btnPutDetailsToContact
        '
        Me.btnPutDetailsToContact.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Share
        Me.btnPutDetailsToContact.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnPutDetailsToContact.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnPutDetailsToContact.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnPutDetailsToContact.Location = New System.Drawing.Point(330, 12)
        Me.btnPutDetailsToContact.Name = "btnPutDetailsToContact"
        Me.btnPutDetailsToContact.PenWidth = 2.0!
        Me.btnPutDetailsToContact.Size = New System.Drawing.Size(22, 23)
        Me.btnPutDetailsToContact.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnPutDetailsToContact.TabIndex = 106
        Me.btnPutDetailsToContact.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(358, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 13)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Perkelti į kontaktą (pakeisti)"
        '
        'FirmContactDetailsView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(514, 242)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnPutDetailsToContact)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.chkIsPrivate)
        Me.Controls.Add(Me.txtDetailValue)
        Me.Controls.Add(Me.lvwDetails)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FirmContactDetailsView"
        Me.Text = "Kontaktai"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lvwDetails, 0)
        Me.Controls.SetChildIndex(Me.txtDetailValue, 0)
        Me.Controls.SetChildIndex(Me.chkIsPrivate, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel2, 0)
        Me.Controls.SetChildIndex(Me.btnPutDetailsToContact, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.mnuDetails.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwDetails As BCBaseViews.BCListView
    Friend WithEvents txtDetailValue As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIsPrivate As System.Windows.Forms.CheckBox
    Friend WithEvents mnuDetails As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents btnPutDetailsToContact As BCViews.BCButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
