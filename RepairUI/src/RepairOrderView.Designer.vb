<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RepairOrderView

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
        components = New System.ComponentModel.Container
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtNumber = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSClient = New BCViews.txtSelect
        Me.txtSProduct = New BCViews.txtSelect
        Me.txtSStatus = New BCViews.txtSelect
        Me.chkCompleted = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 80
        Me.txtName.Location = New System.Drawing.Point(3, 25)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(489, 20)
        Me.txtName.TabIndex = 5
        Me.txtName.TextMaxLength = 200
        '
        'txtNumber
        '
        Me.txtNumber.LabelText = "Numeris"
        Me.txtNumber.LeftMarginTextBox = 80
        Me.txtNumber.Location = New System.Drawing.Point(3, 48)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(300, 20)
        Me.txtNumber.TabIndex = 6
        Me.txtNumber.TextMaxLength = 50
        '
        'txtSClient
        '
        Me.txtSClient.LabelText = "Klientas"
        Me.txtSClient.Location = New System.Drawing.Point(3, 71)
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.Size = New System.Drawing.Size(489, 20)
        Me.txtSClient.TabIndex = 7
        Me.txtSClient.TextBoxLeftMargin = 80
        '
        'txtSProduct
        '
        Me.txtSProduct.LabelText = "Produktas"
        Me.txtSProduct.Location = New System.Drawing.Point(3, 94)
        Me.txtSProduct.Name = "txtSProduct"
        Me.txtSProduct.Size = New System.Drawing.Size(489, 20)
        Me.txtSProduct.TabIndex = 8
        Me.txtSProduct.TextBoxLeftMargin = 80
        '
        'txtSStatus
        '
        Me.txtSStatus.LabelText = "Būklė"
        Me.txtSStatus.Location = New System.Drawing.Point(3, 117)
        Me.txtSStatus.Name = "txtSStatus"
        Me.txtSStatus.Size = New System.Drawing.Size(489, 20)
        Me.txtSStatus.TabIndex = 9
        Me.txtSStatus.TextBoxLeftMargin = 80
        '
        'chkCompleted
        '
        Me.chkCompleted.AutoSize = True
        Me.chkCompleted.Location = New System.Drawing.Point(83, 142)
        Me.chkCompleted.Name = "chkCompleted"
        Me.chkCompleted.TabIndex = 10
        Me.chkCompleted.Text = "Užbaigtas"
        '
        'RepairOrderView
        '
        Me.Controls.Add(Me.chkCompleted)
        Me.Controls.Add(Me.txtSStatus)
        Me.Controls.Add(Me.txtSProduct)
        Me.Controls.Add(Me.txtSClient)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtName)
        Me.Name = "RepairOrderView"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtNumber As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents txtSProduct As BCViews.txtSelect
    Friend WithEvents txtSStatus As BCViews.txtSelect
    Friend WithEvents chkCompleted As System.Windows.Forms.CheckBox

End Class
