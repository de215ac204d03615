<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputArea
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNumber = New BCBaseViews.BCTextBox
        Me.txtDescription = New BCBaseViews.BCTextBox
        Me.txtClientArea = New BCBaseViews.BCTextBox
        Me.txtCommonArea = New BCBaseViews.BCTextBox
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(298, 110)
        Me.btnCancel.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(211, 110)
        Me.btnSave.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Plotas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Aprašymas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Numeris"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Bendras plotas"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(80, 12)
        Me.txtNumber.MaxLength = 50
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(120, 20)
        Me.txtNumber.TabIndex = 0
        Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(80, 78)
        Me.txtDescription.MaxLength = 1000
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(300, 20)
        Me.txtDescription.TabIndex = 3
        '
        'txtClientArea
        '
        Me.txtClientArea.Location = New System.Drawing.Point(80, 34)
        Me.txtClientArea.MaxLength = 18
        Me.txtClientArea.Name = "txtClientArea"
        Me.txtClientArea.Size = New System.Drawing.Size(120, 20)
        Me.txtClientArea.TabIndex = 1
        Me.txtClientArea.Text = "0"
        Me.txtClientArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCommonArea
        '
        Me.txtCommonArea.Location = New System.Drawing.Point(80, 56)
        Me.txtCommonArea.MaxLength = 18
        Me.txtCommonArea.Name = "txtCommonArea"
        Me.txtCommonArea.Size = New System.Drawing.Size(120, 20)
        Me.txtCommonArea.TabIndex = 2
        Me.txtCommonArea.Text = "0"
        Me.txtCommonArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmInputArea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(386, 137)
        Me.Controls.Add(Me.txtCommonArea)
        Me.Controls.Add(Me.txtClientArea)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmInputArea"
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtNumber, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.txtClientArea, 0)
        Me.Controls.SetChildIndex(Me.txtCommonArea, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNumber As BCBaseViews.BCTextBox
    Friend WithEvents txtDescription As BCBaseViews.BCTextBox
    Friend WithEvents txtClientArea As BCBaseViews.BCTextBox
    Friend WithEvents txtCommonArea As BCBaseViews.BCTextBox
End Class
