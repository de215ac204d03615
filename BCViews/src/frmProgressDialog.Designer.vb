<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgressDialog
    Inherits BCBaseViews.BCDialog

    'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblAction = New System.Windows.Forms.Label
        Me.ProgressBarMain = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(245, 92)
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(332, 92)
        Me.btnCancel.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(2, 62)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar.TabIndex = 101
        '
        'lblAction
        '
        Me.lblAction.Location = New System.Drawing.Point(12, 4)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(396, 28)
        Me.lblAction.TabIndex = 102
        Me.lblAction.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBarMain
        '
        Me.ProgressBarMain.Location = New System.Drawing.Point(2, 34)
        Me.ProgressBarMain.Name = "ProgressBarMain"
        Me.ProgressBarMain.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBarMain.TabIndex = 103
        Me.ProgressBarMain.Visible = False
        '
        'frmProgressDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(420, 119)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBarMain)
        Me.Controls.Add(Me.lblAction)
        Me.Controls.Add(Me.ProgressBar)
        Me.Name = "frmProgressDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " "
        Me.TopMost = True
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.ProgressBar, 0)
        Me.Controls.SetChildIndex(Me.lblAction, 0)
        Me.Controls.SetChildIndex(Me.ProgressBarMain, 0)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblAction As System.Windows.Forms.Label
    Public WithEvents ProgressBarMain As System.Windows.Forms.ProgressBar
End Class
