<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenterAddressStreet
    Inherits BCViews.BCBaseUC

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
        Me.txtRegion = New BCViews.txtSelect
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtGroup = New BCViews.txtSelect
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCode = New BCBaseViews.BCTextBox
        Me.txtName = New BCBaseViews.BCTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.TabIndex = 6
        '
        'btnNew
        '
        Me.btnNew.TabIndex = 5
        '
        'txtRegion
        '
        Me.txtRegion.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.bcDock
        Me.txtRegion.AllowNull = False
        Me.txtRegion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegion.BCObjectUIO = Nothing
        Me.txtRegion.LabelText = ""
        Me.txtRegion.Location = New System.Drawing.Point(78, 68)
        Me.txtRegion.MultiObject = False
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.Objects = Nothing
        Me.txtRegion.ParentControl = Nothing
        Me.txtRegion.SelectType = BCViews.txtSelect.enumTxtSelectType.txtSelect
        Me.txtRegion.ShowCheckBox = False
        Me.txtRegion.ShowFullPath = False
        Me.txtRegion.ShowLabel = False
        Me.txtRegion.Size = New System.Drawing.Size(412, 20)
        Me.txtRegion.SQLCommandParameters = Nothing
        Me.txtRegion.SQLCommandText = Nothing
        Me.txtRegion.TabIndex = 2
        Me.txtRegion.TextBoxLeftMargin = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Gyvenvietė"
        '
        'txtGroup
        '
        Me.txtGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.bcDock
        Me.txtGroup.AllowNull = True
        Me.txtGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroup.BCObjectUIO = Nothing
        Me.txtGroup.LabelText = ""
        Me.txtGroup.Location = New System.Drawing.Point(78, 2)
        Me.txtGroup.MultiObject = False
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.Objects = Nothing
        Me.txtGroup.ParentControl = Nothing
        Me.txtGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.txtSelect
        Me.txtGroup.ShowCheckBox = False
        Me.txtGroup.ShowFullPath = False
        Me.txtGroup.ShowLabel = False
        Me.txtGroup.Size = New System.Drawing.Size(366, 20)
        Me.txtGroup.SQLCommandParameters = Nothing
        Me.txtGroup.SQLCommandText = Nothing
        Me.txtGroup.TabIndex = 7
        Me.txtGroup.TextBoxLeftMargin = 0
        Me.txtGroup.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Pavadinimas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Grupė"
        Me.Label1.Visible = False
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(78, 24)
        Me.txtCode.MaxLength = 50
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(164, 20)
        Me.txtCode.TabIndex = 0
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(78, 46)
        Me.txtName.MaxLength = 255
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(412, 20)
        Me.txtName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Kodas"
        '
        'frmRenterAddressStreet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRegion)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.Label4)
        Me.Name = "frmRenterAddressStreet"
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtRegion, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRegion As BCViews.txtSelect
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGroup As BCViews.txtSelect
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCode As BCBaseViews.BCTextBox
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
