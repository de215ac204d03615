<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentPurchaseView
    Inherits DocumentOrderView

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
        Me.txtSLocation = New BCViews.txtSelect
        Me.bwAsync = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'lvwGoods
        '
        Me.lvwGoods.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        '
        'lblPayTo
        '
        Me.lblPayTo.Location = New System.Drawing.Point(537, 453)
        '
        'txtAddressee
        '
        Me.txtAddressee.Size = New System.Drawing.Size(213, 20)
        '
        'txtNumber
        '
        Me.txtNumber.Size = New System.Drawing.Size(166, 20)
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustingControls
        Me.txtSLocation.AllowNull = True
        Me.txtSLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLocation.AutoComplete = False
        Me.txtSLocation.AutoCompleteProcedure = ""
        Me.txtSLocation.BCObjectUIO = Nothing
        Me.txtSLocation.BindingObjectID = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSLocation.BindingObjectIDDefault = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSLocation.BindingObjectOID = ""
        Me.txtSLocation.ColumnName = "ParentId"
        Me.txtSLocation.ControlToAdjusting = Nothing
        Me.txtSLocation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocation.HierarchyStartOIDR = Nothing
        Me.txtSLocation.IsValid = False
        Me.txtSLocation.LabelText = "Sandėlis"
        Me.txtSLocation.Location = New System.Drawing.Point(306, 46)
        Me.txtSLocation.MultiObject = False
        Me.txtSLocation.Name = "txtSLocation"
        Me.txtSLocation.NewObjectCloseAfterSave = True
        Me.txtSLocation.NewObjectCreateEnable = False
        Me.txtSLocation.Objects = Nothing
        Me.txtSLocation.ParentControl = Nothing
        Me.txtSLocation.SelectedObject = Nothing
        Me.txtSLocation.SelectedRow = Nothing
        Me.txtSLocation.SelectEnable = True
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.Basic
        Me.txtSLocation.ShowButtonAdd = False
        Me.txtSLocation.ShowButtonClear = False
        Me.txtSLocation.ShowButtonSelect = True
        Me.txtSLocation.ShowCheckBox = False
        Me.txtSLocation.ShowFullPath = False
        Me.txtSLocation.ShowLabel = True
        Me.txtSLocation.Size = New System.Drawing.Size(390, 20)
        Me.txtSLocation.SQLCommandParameters = Nothing
        Me.txtSLocation.SQLCommandText = Nothing
        Me.txtSLocation.TabIndex = 26
        Me.txtSLocation.TextBoxLeftMargin = 0
        '
        'DocumentPurchaseView
        '
        Me.Controls.Add(Me.txtSLocation)
        Me.Name = "DocumentPurchaseView"
        Me.Controls.SetChildIndex(Me.txtNumber, 0)
        Me.Controls.SetChildIndex(Me.txtSLocation, 0)
        Me.Controls.SetChildIndex(Me.txtAddressee, 0)
        Me.Controls.SetChildIndex(Me.lvwGoods, 0)
        Me.Controls.SetChildIndex(Me.lblPayTo, 0)
        Me.Controls.SetChildIndex(Me.dtpPayDate, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSLocation As BCViews.txtSelect
    Friend WithEvents bwAsync As System.ComponentModel.BackgroundWorker

End Class
