<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenterObjectAddressAreaActions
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

    Friend WithEvents tbcMain As System.Windows.Forms.TabControl
    Friend WithEvents tbpCloseClients As System.Windows.Forms.TabPage
    Friend WithEvents tbpCloseTaxes As System.Windows.Forms.TabPage
    Friend WithEvents tbpNewTaxes As System.Windows.Forms.TabPage
    Friend WithEvents lvwClosedClients As BCBaseViews.BCListView
    Friend WithEvents lvwClosedTaxes As BCBaseViews.BCListView
    Friend WithEvents lvwNewTaxes As BCBaseViews.BCListView

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbcMain = New System.Windows.Forms.TabControl
        Me.tbpCloseClients = New System.Windows.Forms.TabPage
        Me.lvwClosedClients = New BCBaseViews.BCListView(Me.components)
        Me.tbpCloseTaxes = New System.Windows.Forms.TabPage
        Me.lvwClosedTaxes = New BCBaseViews.BCListView(Me.components)
        Me.tbpNewTaxes = New System.Windows.Forms.TabPage
        Me.lvwNewTaxes = New BCBaseViews.BCListView(Me.components)
        Me.txtNote = New BCBaseViews.BCTextBox(Me.components)
        Me.lblNote = New System.Windows.Forms.Label
        Me.TaxValidTo = New BCViews.BCDate
        Me.tbcMain.SuspendLayout()
        Me.tbpCloseClients.SuspendLayout()
        Me.tbpCloseTaxes.SuspendLayout()
        Me.tbpNewTaxes.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(505, 321)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(592, 321)
        '
        'tbcMain
        '
        Me.tbcMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcMain.Controls.Add(Me.tbpCloseClients)
        Me.tbcMain.Controls.Add(Me.tbpCloseTaxes)
        Me.tbcMain.Controls.Add(Me.tbpNewTaxes)
        Me.tbcMain.Location = New System.Drawing.Point(4, 4)
        Me.tbcMain.Name = "tbcMain"
        Me.tbcMain.SelectedIndex = 0
        Me.tbcMain.Size = New System.Drawing.Size(672, 244)
        Me.tbcMain.TabIndex = 101
        '
        'tbpCloseClients
        '
        Me.tbpCloseClients.Controls.Add(Me.lvwClosedClients)
        Me.tbpCloseClients.Location = New System.Drawing.Point(4, 22)
        Me.tbpCloseClients.Name = "tbpCloseClients"
        Me.tbpCloseClients.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCloseClients.Size = New System.Drawing.Size(664, 218)
        Me.tbpCloseClients.TabIndex = 0
        Me.tbpCloseClients.Text = "Uždaromi klientų priskyrimai"
        Me.tbpCloseClients.UseVisualStyleBackColor = True
        '
        'lvwClosedClients
        '
        Me.lvwClosedClients.AllowDrop = True
        Me.lvwClosedClients.BackgroundText = ""
        Me.lvwClosedClients.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwClosedClients.BackgroundTextX = 5
        Me.lvwClosedClients.BackgroundTextY = 50
        Me.lvwClosedClients.BCObjectUIO = Nothing
        Me.lvwClosedClients.CheckBoxes = True
        Me.lvwClosedClients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwClosedClients.EnableColumnAutoResize = False
        Me.lvwClosedClients.EnableLineAutoNumeration = False
        Me.lvwClosedClients.EnableMenuToDeskTop = False
        Me.lvwClosedClients.EnablePrinting = True
        Me.lvwClosedClients.FullRowSelect = True
        Me.lvwClosedClients.GridLines = True
        Me.lvwClosedClients.Header = ""
        Me.lvwClosedClients.HideSelection = False
        Me.lvwClosedClients.LabelTotalColumnIndex = 1
        Me.lvwClosedClients.Location = New System.Drawing.Point(3, 3)
        Me.lvwClosedClients.Name = "lvwClosedClients"
        Me.lvwClosedClients.ShowTotalRow = False
        Me.lvwClosedClients.Size = New System.Drawing.Size(658, 212)
        Me.lvwClosedClients.TabIndex = 1
        Me.lvwClosedClients.UseCompatibleStateImageBehavior = False
        Me.lvwClosedClients.View = System.Windows.Forms.View.Details
        '
        'tbpCloseTaxes
        '
        Me.tbpCloseTaxes.Controls.Add(Me.TaxValidTo)
        Me.tbpCloseTaxes.Controls.Add(Me.lvwClosedTaxes)
        Me.tbpCloseTaxes.Location = New System.Drawing.Point(4, 22)
        Me.tbpCloseTaxes.Name = "tbpCloseTaxes"
        Me.tbpCloseTaxes.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCloseTaxes.Size = New System.Drawing.Size(664, 218)
        Me.tbpCloseTaxes.TabIndex = 1
        Me.tbpCloseTaxes.Text = "Uždaromi mokesčių priskyrimai"
        Me.tbpCloseTaxes.UseVisualStyleBackColor = True
        '
        'lvwClosedTaxes
        '
        Me.lvwClosedTaxes.AllowDrop = True
        Me.lvwClosedTaxes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwClosedTaxes.BackgroundText = ""
        Me.lvwClosedTaxes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwClosedTaxes.BackgroundTextX = 5
        Me.lvwClosedTaxes.BackgroundTextY = 50
        Me.lvwClosedTaxes.BCObjectUIO = Nothing
        Me.lvwClosedTaxes.CheckBoxes = True
        Me.lvwClosedTaxes.EnableColumnAutoResize = False
        Me.lvwClosedTaxes.EnableLineAutoNumeration = False
        Me.lvwClosedTaxes.EnableMenuToDeskTop = False
        Me.lvwClosedTaxes.EnablePrinting = True
        Me.lvwClosedTaxes.FullRowSelect = True
        Me.lvwClosedTaxes.GridLines = True
        Me.lvwClosedTaxes.Header = ""
        Me.lvwClosedTaxes.HideSelection = False
        Me.lvwClosedTaxes.LabelTotalColumnIndex = 1
        Me.lvwClosedTaxes.Location = New System.Drawing.Point(3, 32)
        Me.lvwClosedTaxes.Name = "lvwClosedTaxes"
        Me.lvwClosedTaxes.ShowTotalRow = False
        Me.lvwClosedTaxes.Size = New System.Drawing.Size(657, 179)
        Me.lvwClosedTaxes.TabIndex = 1
        Me.lvwClosedTaxes.UseCompatibleStateImageBehavior = False
        Me.lvwClosedTaxes.View = System.Windows.Forms.View.Details
        '
        'tbpNewTaxes
        '
        Me.tbpNewTaxes.Controls.Add(Me.lvwNewTaxes)
        Me.tbpNewTaxes.Location = New System.Drawing.Point(4, 22)
        Me.tbpNewTaxes.Name = "tbpNewTaxes"
        Me.tbpNewTaxes.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpNewTaxes.Size = New System.Drawing.Size(664, 218)
        Me.tbpNewTaxes.TabIndex = 2
        Me.tbpNewTaxes.Text = "Nauji mokesčių priskyrimai"
        Me.tbpNewTaxes.UseVisualStyleBackColor = True
        '
        'lvwNewTaxes
        '
        Me.lvwNewTaxes.AllowDrop = True
        Me.lvwNewTaxes.BackgroundText = ""
        Me.lvwNewTaxes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwNewTaxes.BackgroundTextX = 5
        Me.lvwNewTaxes.BackgroundTextY = 50
        Me.lvwNewTaxes.BCObjectUIO = Nothing
        Me.lvwNewTaxes.CheckBoxes = True
        Me.lvwNewTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwNewTaxes.EnableColumnAutoResize = False
        Me.lvwNewTaxes.EnableLineAutoNumeration = False
        Me.lvwNewTaxes.EnableMenuToDeskTop = False
        Me.lvwNewTaxes.EnablePrinting = True
        Me.lvwNewTaxes.FullRowSelect = True
        Me.lvwNewTaxes.GridLines = True
        Me.lvwNewTaxes.Header = ""
        Me.lvwNewTaxes.HideSelection = False
        Me.lvwNewTaxes.LabelTotalColumnIndex = 1
        Me.lvwNewTaxes.Location = New System.Drawing.Point(3, 3)
        Me.lvwNewTaxes.Name = "lvwNewTaxes"
        Me.lvwNewTaxes.ShowTotalRow = False
        Me.lvwNewTaxes.Size = New System.Drawing.Size(582, 208)
        Me.lvwNewTaxes.TabIndex = 0
        Me.lvwNewTaxes.UseCompatibleStateImageBehavior = False
        Me.lvwNewTaxes.View = System.Windows.Forms.View.Details
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.InputFormat = ""
        Me.txtNote.Location = New System.Drawing.Point(56, 258)
        Me.txtNote.MaxLength = 500
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNote.Size = New System.Drawing.Size(620, 54)
        Me.txtNote.TabIndex = 103
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(6, 260)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(46, 13)
        Me.lblNote.TabIndex = 102
        Me.lblNote.Text = "Pastaba"
        '
        'TaxValidTo
        '
        Me.TaxValidTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaxValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.TaxValidTo.ConnectedDTP = Nothing
        Me.TaxValidTo.DateDayType = BCViews.enumDateDayType.None
        Me.TaxValidTo.LabelText = "Galioja iki"
        Me.TaxValidTo.LabelTextType = BCViews.enumLabelTextType.ControlText
        Me.TaxValidTo.LeftMarginDTP = 60
        Me.TaxValidTo.Location = New System.Drawing.Point(492, 8)
        Me.TaxValidTo.Name = "TaxValidTo"
        Me.TaxValidTo.Size = New System.Drawing.Size(164, 20)
        Me.TaxValidTo.TabIndex = 2
        '
        'frmRenterObjectAddressAreaActions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(680, 348)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.tbcMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "frmRenterObjectAddressAreaActions"
        Me.Controls.SetChildIndex(Me.tbcMain, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.tbcMain.ResumeLayout(False)
        Me.tbpCloseClients.ResumeLayout(False)
        Me.tbpCloseTaxes.ResumeLayout(False)
        Me.tbpNewTaxes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents txtNote As BCBaseViews.BCTextBox
    Protected WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents TaxValidTo As BCViews.BCDate
End Class
