<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReference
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReference))
        Me.BcGrid = New BCViews.BCGrid
        Me.txtParent = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'BcGrid
        '
        resources.ApplyResources(Me.BcGrid, "BcGrid")
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 150
        Me.BcGrid.IsCanCheckValidation = True
        Me.BcGrid.LeftMargin = 0
        Me.BcGrid.Name = "BcGrid"
        '
        'txtParent
        '
        Me.txtParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AfterLabel
        Me.txtParent.AllowNull = True
        resources.ApplyResources(Me.txtParent, "txtParent")
        Me.txtParent.AutoComplete = False
        Me.txtParent.AutoCompleteProcedure = ""
        Me.txtParent.BCObjectUIO = Nothing
        Me.txtParent.BindingObjectID = Nothing
        Me.txtParent.BindingObjectIDDefault = Nothing
        Me.txtParent.BindingObjectOID = ""
        Me.txtParent.ColumnName = "ParentId"
        Me.txtParent.ControlToAdjusting = Nothing
        Me.txtParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtParent.HierarchyStartOIDR = Nothing
        Me.txtParent.IsValid = True
        Me.txtParent.MultiObject = False
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NewObjectCloseAfterSave = True
        Me.txtParent.NewObjectCreateEnable = False
        Me.txtParent.Objects = Nothing
        Me.txtParent.ParentControl = Nothing
        Me.txtParent.SelectedObject = Nothing
        Me.txtParent.SelectedRow = Nothing
        Me.txtParent.SelectEnable = True
        Me.txtParent.SelectType = BCViews.txtSelect.enumTxtSelectType.Row
        Me.txtParent.ShowButtonAdd = False
        Me.txtParent.ShowButtonClear = True
        Me.txtParent.ShowButtonSelect = True
        Me.txtParent.ShowCheckBox = False
        Me.txtParent.ShowFullPath = False
        Me.txtParent.ShowLabel = True
        Me.txtParent.SQLCommandParameters = Nothing
        Me.txtParent.SQLCommandText = Nothing
        '
        'frmReference
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.BcGrid)
        Me.Name = "frmReference"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.txtParent, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents txtParent As BCViews.txtSelect
End Class
