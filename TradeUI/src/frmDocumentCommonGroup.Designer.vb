<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentCommonGroup
    Inherits BCViews.BCBaseUC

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentCommonGroup))
        Me.txtParent = New BCViews.txtSelect()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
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
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'btnNew
        '
        resources.ApplyResources(Me.btnNew, "btnNew")
        '
        'txtParent
        '
        resources.ApplyResources(Me.txtParent, "txtParent")
        Me.txtParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectLeftTop
        Me.txtParent.AllowNull = True
        Me.txtParent.AutoComplete = False
        Me.txtParent.AutoCompleteProcedure = ""
        Me.txtParent.BCObjectUIO = Nothing
        Me.txtParent.ColumnName = "ParentId"
        Me.txtParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtParent.MultiObject = False
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NewObjectCloseAfterSave = True
        Me.txtParent.NewObjectCreateEnable = False
        Me.txtParent.Objects = Nothing
        Me.txtParent.ParentControl = Nothing
        Me.txtParent.SelectEnable = True
        Me.txtParent.SelectType = BCViews.txtSelect.enumTxtSelectType.stAll
        Me.txtParent.ShowButtonAdd = False
        Me.txtParent.ShowButtonClear = True
        Me.txtParent.ShowButtonSelect = True
        Me.txtParent.ShowCheckBox = False
        Me.txtParent.ShowFullPath = False
        Me.txtParent.ShowLabel = True
        Me.txtParent.SQLCommandParameters = Nothing
        Me.txtParent.SQLCommandText = Nothing
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'frmDocumentCommonGroup
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtParent)
        Me.Name = "frmDocumentCommonGroup"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtParent, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtParent As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox

End Class
