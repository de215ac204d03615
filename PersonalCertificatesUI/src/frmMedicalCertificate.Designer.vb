<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMedicalCertificate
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
        Me.lvwDetrimentalFactors = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtComment = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpValidTo = New BCViews.BCDate
        Me.dtpValidFrom = New BCViews.BCDate
        Me.txtNumber = New BCBaseViews.BCTextBoxWithLabel
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(478, 394)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(565, 394)
        '
        'lvwDetrimentalFactors
        '
        Me.lvwDetrimentalFactors.AllowDrop = True
        Me.lvwDetrimentalFactors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwDetrimentalFactors.BackgroundText = ""
        Me.lvwDetrimentalFactors.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDetrimentalFactors.BackgroundTextX = 5
        Me.lvwDetrimentalFactors.BackgroundTextY = 50
        Me.lvwDetrimentalFactors.BCObjectUIO = Nothing
        Me.lvwDetrimentalFactors.CheckBoxes = True
        Me.lvwDetrimentalFactors.EnableColumnAutoResize = False
        Me.lvwDetrimentalFactors.EnableLineAutoNumeration = False
        Me.lvwDetrimentalFactors.EnableMenuToDeskTop = False
        Me.lvwDetrimentalFactors.EnablePrinting = True
        Me.lvwDetrimentalFactors.FullRowSelect = True
        Me.lvwDetrimentalFactors.GridLines = True
        Me.lvwDetrimentalFactors.Header = ""
        Me.lvwDetrimentalFactors.HideSelection = False
        Me.lvwDetrimentalFactors.LabelTotalColumnIndex = 1
        Me.lvwDetrimentalFactors.Location = New System.Drawing.Point(5, 20)
        Me.lvwDetrimentalFactors.Name = "lvwDetrimentalFactors"
        Me.lvwDetrimentalFactors.ShowTotalRow = False
        Me.lvwDetrimentalFactors.Size = New System.Drawing.Size(638, 211)
        Me.lvwDetrimentalFactors.TabIndex = 120
        Me.lvwDetrimentalFactors.UseCompatibleStateImageBehavior = False
        Me.lvwDetrimentalFactors.View = System.Windows.Forms.View.Details
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lvwDetrimentalFactors)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 151)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(647, 237)
        Me.GroupBox2.TabIndex = 121
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Kenksmingi faktoriai"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtComment)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.dtpValidTo)
        Me.GroupBox3.Controls.Add(Me.dtpValidFrom)
        Me.GroupBox3.Controls.Add(Me.txtNumber)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(647, 138)
        Me.GroupBox3.TabIndex = 119
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sveikatos pažymėjimas"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.InputFormat = ""
        Me.txtComment.Location = New System.Drawing.Point(206, 86)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.Size = New System.Drawing.Size(437, 46)
        Me.txtComment.TabIndex = 116
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 13)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Gydytojo rekomendacijos "
        '
        'dtpValidTo
        '
        Me.dtpValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Empty
        Me.dtpValidTo.ConnectedDTP = Me.dtpValidFrom
        Me.dtpValidTo.DateDayType = BCViews.enumDateDayType.WorkDay
        Me.dtpValidTo.LabelText = "Sekančio medicininio apžiūrėjimo data"
        Me.dtpValidTo.LabelTextType = BCViews.enumLabelTextType.ByLabelText
        Me.dtpValidTo.LeftMarginDTP = 200
        Me.dtpValidTo.Location = New System.Drawing.Point(6, 64)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.Size = New System.Drawing.Size(289, 20)
        Me.dtpValidTo.TabIndex = 113
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Before
        Me.dtpValidFrom.ConnectedDTP = Me.dtpValidTo
        Me.dtpValidFrom.DateDayType = BCViews.enumDateDayType.WorkDay
        Me.dtpValidFrom.LabelText = "Medicininio apžiūrėjimo data"
        Me.dtpValidFrom.LabelTextType = BCViews.enumLabelTextType.ByLabelText
        Me.dtpValidFrom.LeftMarginDTP = 200
        Me.dtpValidFrom.Location = New System.Drawing.Point(6, 41)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(289, 20)
        Me.dtpValidFrom.TabIndex = 112
        '
        'txtNumber
        '
        Me.txtNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumber.DefaultValue = ""
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtNumber.LabelText = "Sveikatos paso numeris"
        Me.txtNumber.LeftMarginTextBox = CType(200, Short)
        Me.txtNumber.Location = New System.Drawing.Point(6, 18)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.ReadOnlyTextBox = False
        Me.txtNumber.Size = New System.Drawing.Size(638, 20)
        Me.txtNumber.TabIndex = 111
        Me.txtNumber.TextMaxLength = 32767
        Me.txtNumber.WithDecimals = True
        Me.txtNumber.WithNegative = False
        '
        'frmMedicalCertificate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(653, 421)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmMedicalCertificate"
        Me.Text = "Sveikatos pažymėjimas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents lvwDetrimentalFactors As BCBaseViews.BCListView
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpValidTo As BCViews.BCDate
    Friend WithEvents dtpValidFrom As BCViews.BCDate
    Friend WithEvents txtNumber As BCBaseViews.BCTextBoxWithLabel
	Friend WithEvents txtComment As BCBaseViews.BCTextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
