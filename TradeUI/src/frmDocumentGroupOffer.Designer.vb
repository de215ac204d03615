<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentGroupOffer
    Inherits frmDocumentGroupBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentGroupOffer))
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkUseVAT = New System.Windows.Forms.CheckBox
        Me.txtVATvalue = New BCBaseViews.BCTextBox(Me.components)
        Me.tabMain.SuspendLayout()
        Me.tbpCommon.SuspendLayout()
        Me.tbpBROperTemplates.SuspendLayout()
        Me.grbHeader.SuspendLayout()
        Me.grbSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        resources.ApplyResources(Me.tabMain, "tabMain")
        '
        'tbpCommon
        '
        resources.ApplyResources(Me.tbpCommon, "tbpCommon")
        '
        'grbSerija
        '
        resources.ApplyResources(Me.grbSerija, "grbSerija")
        '
        'tbpGroupProperties
        '
        resources.ApplyResources(Me.tbpGroupProperties, "tbpGroupProperties")
        '
        'tbpAutoNumber
        '
        resources.ApplyResources(Me.tbpAutoNumber, "tbpAutoNumber")
        '
        'tbpBROperTemplates
        '
        resources.ApplyResources(Me.tbpBROperTemplates, "tbpBROperTemplates")
        '
        'tbpGroupSetting
        '
        resources.ApplyResources(Me.tbpGroupSetting, "tbpGroupSetting")
        '
        'txtSDocumentType
        '
        resources.ApplyResources(Me.txtSDocumentType, "txtSDocumentType")
        '
        'txtSFinaceGroup
        '
        resources.ApplyResources(Me.txtSFinaceGroup, "txtSFinaceGroup")
        '
        'chkSort
        '
        resources.ApplyResources(Me.chkSort, "chkSort")
        '
        'grbHeader
        '
        resources.ApplyResources(Me.grbHeader, "grbHeader")
        Me.grbHeader.Controls.Add(Me.Label11)
        Me.grbHeader.Controls.Add(Me.chkUseVAT)
        Me.grbHeader.Controls.Add(Me.txtVATvalue)
        Me.grbHeader.Size = New System.Drawing.Size(738, 150)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSFinaceGroup, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtSDocumentType, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.txtVATvalue, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.chkUseVAT, 0)
        Me.grbHeader.Controls.SetChildIndex(Me.Label11, 0)
        '
        'grbSort
        '
        resources.ApplyResources(Me.grbSort, "grbSort")
        '
        'BRTemplates
        '
        resources.ApplyResources(Me.BRTemplates, "BRTemplates")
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
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'chkUseVAT
        '
        resources.ApplyResources(Me.chkUseVAT, "chkUseVAT")
        Me.chkUseVAT.Name = "chkUseVAT"
        Me.chkUseVAT.UseVisualStyleBackColor = True
        '
        'txtVATvalue
        '
        resources.ApplyResources(Me.txtVATvalue, "txtVATvalue")
        Me.txtVATvalue.InputFormat = ""
        Me.txtVATvalue.Name = "txtVATvalue"
        Me.txtVATvalue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmDocumentGroupOffer
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "frmDocumentGroupOffer"
        Me.tabMain.ResumeLayout(False)
        Me.tbpCommon.ResumeLayout(False)
        Me.tbpBROperTemplates.ResumeLayout(False)
        Me.grbHeader.ResumeLayout(False)
        Me.grbHeader.PerformLayout()
        Me.grbSort.ResumeLayout(False)
        Me.grbSort.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkUseVAT As System.Windows.Forms.CheckBox
    Friend WithEvents txtVATvalue As BCBaseViews.BCTextBox
End Class
