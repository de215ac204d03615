<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddAsset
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddAsset))
        Me.txtClientArea = New BCBaseViews.BCTextBox(Me.components)
        Me.dtpTo = New BCViews.BCDate()
        Me.dtpFrom = New BCViews.BCDate()
        Me.txtSAsset = New BCViews.txtSelect()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkInclusive = New System.Windows.Forms.CheckBox()
        Me.rdbRegistered = New System.Windows.Forms.RadioButton()
        Me.rdbArea = New System.Windows.Forms.RadioButton()
        Me.txtNote = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'txtClientArea
        '
        Me.txtClientArea.InputFormat = ""
        resources.ApplyResources(Me.txtClientArea, "txtClientArea")
        Me.txtClientArea.Name = "txtClientArea"
        Me.txtClientArea.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dtpTo
        '
        Me.dtpTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.[Default]
        Me.dtpTo.ConnectedDTP = Nothing
        Me.dtpTo.DateDayType = BCViews.enumDateDayType.[Default]
        resources.ApplyResources(Me.dtpTo, "dtpTo")
        Me.dtpTo.LabelTextType = BCViews.enumLabelTextType.ToDate
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        '
        'dtpFrom
        '
        Me.dtpFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.[Default]
        Me.dtpFrom.ConnectedDTP = Nothing
        Me.dtpFrom.DateDayType = BCViews.enumDateDayType.[Default]
        resources.ApplyResources(Me.dtpFrom, "dtpFrom")
        Me.dtpFrom.LabelTextType = BCViews.enumLabelTextType.FromDate
        Me.dtpFrom.Name = "dtpFrom"
        '
        'txtSAsset
        '
        Me.txtSAsset.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Default
        Me.txtSAsset.AllowNull = False
        resources.ApplyResources(Me.txtSAsset, "txtSAsset")
        Me.txtSAsset.AutoComplete = False
        Me.txtSAsset.AutoCompleteProcedure = ""
        Me.txtSAsset.BCObjectUIO = Nothing
        Me.txtSAsset.ColumnName = "ParentId"
        Me.txtSAsset.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSAsset.MultiObject = False
        Me.txtSAsset.Name = "txtSAsset"
        Me.txtSAsset.NewObjectCloseAfterSave = True
        Me.txtSAsset.NewObjectCreateEnable = False
        Me.txtSAsset.Objects = Nothing
        Me.txtSAsset.ParentControl = Me
        Me.txtSAsset.SelectEnable = True
        Me.txtSAsset.SelectType = BCViews.txtSelect.enumTxtSelectType.Default
        Me.txtSAsset.ShowButtonAdd = False
        Me.txtSAsset.ShowButtonClear = True
        Me.txtSAsset.ShowButtonSelect = True
        Me.txtSAsset.ShowCheckBox = False
        Me.txtSAsset.ShowFullPath = False
        Me.txtSAsset.ShowLabel = True
        Me.txtSAsset.SQLCommandParameters = Nothing
        Me.txtSAsset.SQLCommandText = Nothing
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.txtSAsset)
        Me.GroupBox2.Controls.Add(Me.dtpFrom)
        Me.GroupBox2.Controls.Add(Me.dtpTo)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.chkInclusive)
        Me.GroupBox1.Controls.Add(Me.rdbRegistered)
        Me.GroupBox1.Controls.Add(Me.txtClientArea)
        Me.GroupBox1.Controls.Add(Me.rdbArea)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkInclusive
        '
        resources.ApplyResources(Me.chkInclusive, "chkInclusive")
        Me.chkInclusive.Name = "chkInclusive"
        Me.chkInclusive.UseVisualStyleBackColor = True
        '
        'rdbRegistered
        '
        resources.ApplyResources(Me.rdbRegistered, "rdbRegistered")
        Me.rdbRegistered.Name = "rdbRegistered"
        Me.rdbRegistered.TabStop = True
        Me.rdbRegistered.UseVisualStyleBackColor = True
        '
        'rdbArea
        '
        resources.ApplyResources(Me.rdbArea, "rdbArea")
        Me.rdbArea.Name = "rdbArea"
        Me.rdbArea.TabStop = True
        Me.rdbArea.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        Me.txtNote.InputFormat = ""
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'frmAddAsset
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmAddAsset"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtClientArea As BCBaseViews.BCTextBox
    Friend WithEvents dtpTo As BCViews.BCDate
    Friend WithEvents dtpFrom As BCViews.BCDate
    Protected WithEvents txtSAsset As BCViews.txtSelect
    Protected Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInclusive As System.Windows.Forms.CheckBox
    Friend WithEvents rdbRegistered As System.Windows.Forms.RadioButton
    Friend WithEvents rdbArea As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNote As BCBaseViews.BCTextBox
End Class
