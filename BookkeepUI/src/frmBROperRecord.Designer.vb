<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBROperRecord
    Inherits BCBaseViews.BCDialog

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblSum = New System.Windows.Forms.Label()
        Me.txtSum = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.BRDetails = New BookkeepUI.ucBRCommonDetails()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(8, 11)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(60, 15)
        Me.lblDate.Text = "Data"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDate.Location = New System.Drawing.Point(70, 8)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpDate.TabIndex = 0
        '
        'lblSum
        '
        Me.lblSum.Location = New System.Drawing.Point(190, 11)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Size = New System.Drawing.Size(50, 15)
        Me.lblSum.Text = "Suma"
        '
        'txtSum
        '
        Me.txtSum.Location = New System.Drawing.Point(242, 8)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.Size = New System.Drawing.Size(100, 20)
        Me.txtSum.TabIndex = 1
        Me.txtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(8, 37)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(60, 15)
        Me.lblInfo.Text = "Turinys"
        '
        'txtInfo
        '
        Me.txtInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInfo.Location = New System.Drawing.Point(70, 34)
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Size = New System.Drawing.Size(639, 20)
        Me.txtInfo.TabIndex = 2
        '
        'BRDetails
        '
        Me.BRDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BRDetails.Location = New System.Drawing.Point(3, 60)
        Me.BRDetails.Name = "BRDetails"
        Me.BRDetails.Size = New System.Drawing.Size(709, 324)
        Me.BRDetails.TabIndex = 3
        '
        'frmBROperRecord
        '
        Me.ClientSize = New System.Drawing.Size(715, 420)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblSum)
        Me.Controls.Add(Me.txtSum)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.BRDetails)
        Me.Name = "frmBROperRecord"
        Me.Text = "Buhalterinis įrašas"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSum As System.Windows.Forms.Label
    Friend WithEvents txtSum As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents BRDetails As BookkeepUI.ucBRCommonDetails
End Class
