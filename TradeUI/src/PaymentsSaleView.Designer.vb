<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentsSaleView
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
        Me.components = New System.ComponentModel.Container()
        Me.lvwPayment = New BCBaseViews.BCListView(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(459, 222)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(546, 222)
        '
        'lvwPayment
        '
        Me.lvwPayment.AllowDrop = True
        Me.lvwPayment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwPayment.BackgroundText = ""
        Me.lvwPayment.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPayment.BackgroundTextX = 5
        Me.lvwPayment.BackgroundTextY = 50
        Me.lvwPayment.BCObjectUIO = Nothing
        Me.lvwPayment.DependentRowContextMenuStrip = Nothing
        Me.lvwPayment.DependentRowForingKey = Nothing
        Me.lvwPayment.DependentTableName = Nothing
        Me.lvwPayment.EnableColumnAutoResize = True
        Me.lvwPayment.EnableMenuToDeskTop = True
        Me.lvwPayment.FullRowSelect = True
        Me.lvwPayment.GridLines = True
        Me.lvwPayment.HideSelection = False
        Me.lvwPayment.Location = New System.Drawing.Point(4, 6)
        Me.lvwPayment.Name = "lvwPayment"
        Me.lvwPayment.RowKey = Nothing
        Me.lvwPayment.Size = New System.Drawing.Size(624, 208)
        Me.lvwPayment.TabIndex = 101
        Me.lvwPayment.UseCompatibleStateImageBehavior = False
        Me.lvwPayment.UseInternalImageList = False
        Me.lvwPayment.View = System.Windows.Forms.View.Details
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 228)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Viso: "
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(38, 228)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(32, 13)
        Me.lblTotal.TabIndex = 103
        Me.lblTotal.Text = "0,00"
        '
        'PaymentsSaleView
        '
        Me.ClientSize = New System.Drawing.Size(634, 249)
        Me.Controls.Add(Me.lvwPayment)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "PaymentsSaleView"
        Me.Text = "Apmokėjimai"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblTotal, 0)
        Me.Controls.SetChildIndex(Me.lvwPayment, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwPayment As BCBaseViews.BCListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label

End Class
