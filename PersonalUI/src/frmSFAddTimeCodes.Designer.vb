<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSFAddTimeCodes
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
        Me.lvwSFTimeTableCodes = New BCBaseViews.BCListView(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtInterval = New BCBaseViews.BCTextBox(Me.components)
        Me.lblDay = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(211, 280)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(298, 280)
        '
        'lvwSFTimeTableCodes
        '
        Me.lvwSFTimeTableCodes.AllowDrop = True
        Me.lvwSFTimeTableCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSFTimeTableCodes.BackgroundText = ""
        Me.lvwSFTimeTableCodes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwSFTimeTableCodes.BackgroundTextX = 5
        Me.lvwSFTimeTableCodes.BackgroundTextY = 50
        Me.lvwSFTimeTableCodes.BCObjectUIO = Nothing
        Me.lvwSFTimeTableCodes.CheckBoxes = True
        Me.lvwSFTimeTableCodes.EnableColumnAutoResize = False
        Me.lvwSFTimeTableCodes.EnableLineAutoNumeration = False
        Me.lvwSFTimeTableCodes.EnableMenuToDeskTop = False
        Me.lvwSFTimeTableCodes.EnablePrinting = True
        Me.lvwSFTimeTableCodes.FullRowSelect = True
        Me.lvwSFTimeTableCodes.GridLines = True
        Me.lvwSFTimeTableCodes.Header = ""
        Me.lvwSFTimeTableCodes.HideSelection = False
        Me.lvwSFTimeTableCodes.LabelTotalColumnIndex = 1
        Me.lvwSFTimeTableCodes.Location = New System.Drawing.Point(0, 3)
        Me.lvwSFTimeTableCodes.Name = "lvwSFTimeTableCodes"
        Me.lvwSFTimeTableCodes.ShowTotalRow = False
        Me.lvwSFTimeTableCodes.Size = New System.Drawing.Size(384, 240)
        Me.lvwSFTimeTableCodes.TabIndex = 101
        Me.lvwSFTimeTableCodes.UseCompatibleStateImageBehavior = False
        Me.lvwSFTimeTableCodes.View = System.Windows.Forms.View.Details
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 252)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Soc. lėšų kaupimas sustabdomas po"
        '
        'txtInterval
        '
        Me.txtInterval.DefaultValue = "0"
        Me.txtInterval.InputFormat = "{0:##0}"
        Me.txtInterval.InputType = BCBaseViews.BCTextBox.enumInputType.Integer
        Me.txtInterval.Location = New System.Drawing.Point(195, 250)
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInterval.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtInterval.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInterval.Size = New System.Drawing.Size(28, 20)
        Me.txtInterval.TabIndex = 103
        Me.txtInterval.Text = "0"
        Me.txtInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInterval.WithDecimals = False
        '
        'lblDay
        '
        Me.lblDay.AutoSize = True
        Me.lblDay.Location = New System.Drawing.Point(235, 252)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(33, 13)
        Me.lblDay.TabIndex = 104
        Me.lblDay.Text = "dienų"
        '
        'frmSFAddTimeCodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(386, 307)
        Me.Controls.Add(Me.lblDay)
        Me.Controls.Add(Me.txtInterval)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvwSFTimeTableCodes)
        Me.Name = "frmSFAddTimeCodes"
        Me.Text = "Darbo laiko apskaitos straipsniai"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lvwSFTimeTableCodes, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtInterval, 0)
        Me.Controls.SetChildIndex(Me.lblDay, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwSFTimeTableCodes As BCBaseViews.BCListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtInterval As BCBaseViews.BCTextBox
    Friend WithEvents lblDay As System.Windows.Forms.Label
End Class
