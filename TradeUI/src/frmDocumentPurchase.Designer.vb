<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentPurchase
    Inherits TradeUI.frmDocumentOrder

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
        Me.txtSLocation = New BCViews.txtSelect
        Me.bwAsync = New System.ComponentModel.BackgroundWorker
        Me.mnuDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBROperation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDocuments.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPayTo
        '
        Me.lblPayTo.Location = New System.Drawing.Point(537, 453)
        '
        'txtAddressee
        '
        Me.txtAddressee.Size = New System.Drawing.Size(240, 20)
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.NOADJUSTING_SM
        Me.txtSLocation.AllowNull = True
        Me.txtSLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLocation.AutoComplete = False
        Me.txtSLocation.AutoCompleteProcedure = ""
        Me.txtSLocation.BCObjectUIO = Nothing
        Me.txtSLocation.ColumnName = "ParentId"
        Me.txtSLocation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocation.LabelText = "Sandėlis"
        Me.txtSLocation.Location = New System.Drawing.Point(306, 46)
        Me.txtSLocation.MultiObject = False
        Me.txtSLocation.Name = "txtSLocation"
        Me.txtSLocation.NewObjectCloseAfterSave = True
        Me.txtSLocation.NewObjectCreateEnable = False
        Me.txtSLocation.Objects = Nothing
        Me.txtSLocation.ParentControl = Nothing
        Me.txtSLocation.SelectEnable = True
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.TREE_SELECT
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
        'bwAsync
        '
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.mnuBROperation})
        Me.mnuDocuments.Name = "mnuDocuments"
        Me.mnuDocuments.Size = New System.Drawing.Size(187, 54)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(183, 6)
        '
        'mnuBROperation
        '
        Me.mnuBROperation.Name = "mnuBROperation"
        Me.mnuBROperation.Size = New System.Drawing.Size(186, 22)
        Me.mnuBROperation.Text = "Buhalterinė operacija"
        '
        'frmDocumentPurchase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ContextMenuStrip = Me.mnuDocuments
        Me.Controls.Add(Me.txtSLocation)
        Me.Name = "frmDocumentPurchase"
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
        Me.mnuDocuments.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSLocation As BCViews.txtSelect
    Friend WithEvents bwAsync As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnuDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBROperation As System.Windows.Forms.ToolStripMenuItem
End Class
