<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentGroupProperty
    Inherits BCViews.BCBaseUC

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentGroupProperty))
        Me.txtParent = New BCViews.txtSelect
        Me.BcGrid = New BCViews.BCGrid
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
        Me.txtParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LocalAdjust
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
        Me.txtParent.SelectType = BCViews.txtSelect.enumTxtSelectType.DefaultColumn
        Me.txtParent.ShowButtonAdd = False
        Me.txtParent.ShowButtonClear = True
        Me.txtParent.ShowButtonSelect = True
        Me.txtParent.ShowCheckBox = False
        Me.txtParent.ShowFullPath = False
        Me.txtParent.ShowLabel = True
        Me.txtParent.SQLCommandParameters = Nothing
        Me.txtParent.SQLCommandText = Nothing
        '
        'BcGrid
        '
        resources.ApplyResources(Me.BcGrid, "BcGrid")
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 150
        Me.BcGrid.LeftMargin = 3
        Me.BcGrid.Name = "BcGrid"
        '
        'frmDocumentGroupProperty
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BcGrid)
        Me.Controls.Add(Me.txtParent)
        Me.Name = "frmDocumentGroupProperty"
        Me.Controls.SetChildIndex(Me.txtParent, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtParent As BCViews.txtSelect
    Friend WithEvents BcGrid As BCViews.BCGrid

End Class
