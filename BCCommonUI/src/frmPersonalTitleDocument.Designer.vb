<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTitleDocument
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.txtPath = New BCBaseViews.BCTextBox(Me.components)
        Me.dtpValidTo = New BCViews.BCDate()
        Me.txtSDocumentType = New BCViews.txtSelect()
        Me.btnPath = New BCViews.BCButton()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(331, 150)
        Me.btnSave.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(418, 150)
        Me.btnCancel.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Pastaba"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(111, 38)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(393, 51)
        Me.txtNote.TabIndex = 1
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Location = New System.Drawing.Point(5, 123)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(99, 13)
        Me.lblPath.TabIndex = 105
        Me.lblPath.Text = "Kelias iki naujo failo"
        Me.lblPath.Visible = False
        '
        'txtPath
        '
        Me.txtPath.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Me.txtPath.InputFormat = ""
        Me.txtPath.IsCanBeEmpty = False
        Me.txtPath.IsValid = False
        Me.txtPath.Location = New System.Drawing.Point(111, 119)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPath.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtPath.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(369, 20)
        Me.txtPath.TabIndex = 3
        Me.txtPath.Visible = False
        '
        'dtpValidTo
        '
        Me.dtpValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.DateTo
        Me.dtpValidTo.ConnectedDTP = Nothing
        Me.dtpValidTo.DateDayType = BCViews.enumDateDayType.DayStart
        Me.dtpValidTo.LabelText = "Galioja iki"
        Me.dtpValidTo.LabelTextType = BCViews.enumLabelTextType.Custom
        Me.dtpValidTo.LeftMarginDTP = 104
        Me.dtpValidTo.Location = New System.Drawing.Point(6, 95)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.ShowCheckBox = True
        Me.dtpValidTo.Size = New System.Drawing.Size(226, 20)
        Me.dtpValidTo.TabIndex = 2
        Me.dtpValidTo.Checked = False
        '
        'txtSDocumentType
        '
        Me.txtSDocumentType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Right
        Me.txtSDocumentType.AllowNull = False
        Me.txtSDocumentType.AutoComplete = False
        Me.txtSDocumentType.AutoCompleteProcedure = ""
        Me.txtSDocumentType.BCObjectUIO = Nothing
        Me.txtSDocumentType.BindingObjectID = Nothing
        Me.txtSDocumentType.BindingObjectIDDefault = Nothing
        Me.txtSDocumentType.BindingObjectOID = ""
        Me.txtSDocumentType.ColumnName = "ParentId"
        Me.txtSDocumentType.ControlToAdjusting = Nothing
        Me.txtSDocumentType.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSDocumentType.HierarchyStartOIDR = Nothing
        Me.txtSDocumentType.IsValid = False
        Me.txtSDocumentType.LabelText = "Dokumento tipas"
        Me.txtSDocumentType.Location = New System.Drawing.Point(5, 12)
        Me.txtSDocumentType.MultiObject = False
        Me.txtSDocumentType.Name = "txtSDocumentType"
        Me.txtSDocumentType.NewObjectCloseAfterSave = True
        Me.txtSDocumentType.NewObjectCreateEnable = False
        Me.txtSDocumentType.Objects = Nothing
        Me.txtSDocumentType.ParentControl = Nothing
        Me.txtSDocumentType.SelectedRow = Nothing
        Me.txtSDocumentType.SelectEnable = True
        Me.txtSDocumentType.SelectType = BCViews.txtSelect.enumTxtSelectType.Simple
        Me.txtSDocumentType.ShowButtonAdd = False
        Me.txtSDocumentType.ShowButtonClear = False
        Me.txtSDocumentType.ShowButtonSelect = True
        Me.txtSDocumentType.ShowCheckBox = False
        Me.txtSDocumentType.ShowFullPath = False
        Me.txtSDocumentType.ShowLabel = True
        Me.txtSDocumentType.Size = New System.Drawing.Size(499, 20)
        Me.txtSDocumentType.SQLCommandParameters = Nothing
        Me.txtSDocumentType.SQLCommandText = Nothing
        Me.txtSDocumentType.TabIndex = 0
        Me.txtSDocumentType.TextBoxLeftMargin = 104
        '
        'btnPath
        '
        Me.btnPath.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Browse
        Me.btnPath.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnPath.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnPath.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnPath.Location = New System.Drawing.Point(483, 119)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.PenWidth = 2.0!
        Me.btnPath.Size = New System.Drawing.Size(21, 21)
        Me.btnPath.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnPath.TabIndex = 3
        Me.btnPath.UseVisualStyleBackColor = True
        Me.btnPath.Visible = False
        '
        'frmPersonalTitleDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(506, 177)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.dtpValidTo)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.txtSDocumentType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.btnPath)
        Me.Name = "frmPersonalTitleDocument"
        Me.Text = "Dokumentas"
        Me.Controls.SetChildIndex(Me.btnPath, 0)
        Me.Controls.SetChildIndex(Me.lblPath, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtSDocumentType, 0)
        Me.Controls.SetChildIndex(Me.txtPath, 0)
        Me.Controls.SetChildIndex(Me.dtpValidTo, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtSDocumentType As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents dtpValidTo As BCViews.BCDate
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents txtPath As BCBaseViews.BCTextBox
    Friend WithEvents btnPath As BCViews.BCButton
End Class
