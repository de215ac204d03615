<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContractSide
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
        Me.txtSFirm = New BCViews.txtSelect
        Me.txtSManager = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(262, 71)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(349, 71)
        '
        'txtSFirm
        '
        Me.txtSFirm.Adjusting = CType(BCViews.BCSelect.enumBCSelectAdjusting.BottomCenter, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSFirm.AllowNull = True
        Me.txtSFirm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSFirm.AutoComplete = False
        Me.txtSFirm.AutoCompleteProcedure = ""
        Me.txtSFirm.BCObjectUIO = Nothing
        Me.txtSFirm.ColumnName = "ParentId"
        Me.txtSFirm.LabelText = ""
        Me.txtSFirm.Location = New System.Drawing.Point(4, 8)
        Me.txtSFirm.MultiObject = False
        Me.txtSFirm.Name = "txtSFirm"
        Me.txtSFirm.NewObjectCloseAfterSave = True
        Me.txtSFirm.NewObjectCreateEnable = False
        Me.txtSFirm.Objects = Nothing
        Me.txtSFirm.ParentControl = Nothing
        Me.txtSFirm.SelectEnable = True
        Me.txtSFirm.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectSelect
        Me.txtSFirm.ShowButtonAdd = False
        Me.txtSFirm.ShowButtonClear = False
        Me.txtSFirm.ShowButtonSelect = True
        Me.txtSFirm.ShowCheckBox = False
        Me.txtSFirm.ShowFullPath = False
        Me.txtSFirm.ShowLabel = True
        Me.txtSFirm.Size = New System.Drawing.Size(431, 20)
        Me.txtSFirm.SQLCommandParameters = Nothing
        Me.txtSFirm.SQLCommandText = Nothing
        Me.txtSFirm.TabIndex = 101
        Me.txtSFirm.TextBoxLeftMargin = 96
        '
        'txtSManager
        '
        Me.txtSManager.Adjusting = CType(BCViews.BCSelect.enumBCSelectAdjusting.BottomCenter, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSManager.AllowNull = True
        Me.txtSManager.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSManager.AutoComplete = False
        Me.txtSManager.AutoCompleteProcedure = ""
        Me.txtSManager.BCObjectUIO = Nothing
        Me.txtSManager.ColumnName = "ParentId"
        Me.txtSManager.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSManager.LabelText = "Atsakingas asmuo"
        Me.txtSManager.Location = New System.Drawing.Point(4, 34)
        Me.txtSManager.MultiObject = False
        Me.txtSManager.Name = "txtSManager"
        Me.txtSManager.NewObjectCloseAfterSave = True
        Me.txtSManager.NewObjectCreateEnable = False
        Me.txtSManager.Objects = Nothing
        Me.txtSManager.ParentControl = Nothing
        Me.txtSManager.SelectEnable = True
        Me.txtSManager.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectSelect
        Me.txtSManager.ShowButtonAdd = False
        Me.txtSManager.ShowButtonClear = False
        Me.txtSManager.ShowButtonSelect = True
        Me.txtSManager.ShowCheckBox = False
        Me.txtSManager.ShowFullPath = False
        Me.txtSManager.ShowLabel = True
        Me.txtSManager.Size = New System.Drawing.Size(431, 20)
        Me.txtSManager.SQLCommandParameters = Nothing
        Me.txtSManager.SQLCommandText = Nothing
        Me.txtSManager.TabIndex = 103
        Me.txtSManager.TextBoxLeftMargin = 96
        '
        'frmContractSide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(437, 98)
        Me.Controls.Add(Me.txtSFirm)
        Me.Controls.Add(Me.txtSManager)
        Me.Name = "frmContractSide"
        Me.Controls.SetChildIndex(Me.txtSManager, 0)
        Me.Controls.SetChildIndex(Me.txtSFirm, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSFirm As BCViews.txtSelect
    Friend WithEvents txtSManager As BCViews.txtSelect
End Class
