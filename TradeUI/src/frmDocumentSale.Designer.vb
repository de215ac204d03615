<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentSale
    Inherits TradeUI.frmDocumentOffer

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
        Me.mnuDocument = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuShowPayments = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBROperation = New System.Windows.Forms.ToolStripMenuItem
        Me.bwAsync = New System.ComponentModel.BackgroundWorker
        Me.txtSLocation = New BCViews.txtSelect
        Me.mnuDocument.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPayTo
        '
        Me.lblPayTo.Location = New System.Drawing.Point(537, 453)
        Me.lblPayTo.Size = New System.Drawing.Size(64, 13)
        Me.lblPayTo.Text = "Apmokėti iki"
        '
        'txtAddressee
        '
        Me.txtAddressee.Size = New System.Drawing.Size(240, 20)
        '
        'mnuDocument
        '
        Me.mnuDocument.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.mnuShowPayments, Me.ToolStripMenuItem2, Me.mnuBROperation})
        Me.mnuDocument.Name = "mnuDocument"
        Me.mnuDocument.Size = New System.Drawing.Size(186, 60)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 6)
        '
        'mnuShowPayments
        '
        Me.mnuShowPayments.Name = "mnuShowPayments"
        Me.mnuShowPayments.Size = New System.Drawing.Size(185, 22)
        Me.mnuShowPayments.Text = "Apmokėjimai"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(182, 6)
        '
        'mnuBROperation
        '
        Me.mnuBROperation.Name = "mnuBROperation"
        Me.mnuBROperation.Size = New System.Drawing.Size(185, 22)
        Me.mnuBROperation.Text = "Buhalterinė operacija"
        '
        'bwAsync
        '
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.EnableControls
        Me.txtSLocation.AllowNull = True
        Me.txtSLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLocation.AutoComplete = False
        Me.txtSLocation.AutoCompleteProcedure = ""
        Me.txtSLocation.BCObjectUIO = Nothing
        Me.txtSLocation.BindingObjectID = Nothing
        Me.txtSLocation.BindingObjectIDDefault = Nothing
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
        Me.txtSLocation.SelectedRow = Nothing
        Me.txtSLocation.SelectEnable = True
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.Default
        Me.txtSLocation.ShowButtonAdd = False
        Me.txtSLocation.ShowButtonClear = False
        Me.txtSLocation.ShowButtonSelect = True
        Me.txtSLocation.ShowCheckBox = False
        Me.txtSLocation.ShowFullPath = False
        Me.txtSLocation.ShowLabel = True
        Me.txtSLocation.Size = New System.Drawing.Size(390, 20)
        Me.txtSLocation.SQLCommandParameters = Nothing
        Me.txtSLocation.SQLCommandText = Nothing
        Me.txtSLocation.TabIndex = 27
        Me.txtSLocation.TextBoxLeftMargin = 0
        '
        'frmDocumentSale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ContextMenuStrip = Me.mnuDocument
        Me.Controls.Add(Me.txtSLocation)
        Me.Name = "frmDocumentSale"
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
        Me.mnuDocument.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuDocument As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowPayments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bwAsync As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtSLocation As BCViews.txtSelect
    Friend WithEvents mnuBROperation As System.Windows.Forms.ToolStripMenuItem
End Class
