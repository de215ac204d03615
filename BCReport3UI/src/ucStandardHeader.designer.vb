<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStandardHeader
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucStandardHeader))
        Me.lblFilterCaption = New System.Windows.Forms.Label()
        Me.BcPeriod = New BCBaseViews.BCPeriod()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel()
        Me.SuspendLayout()
        '
        'lblFilterCaption
        '
        resources.ApplyResources(Me.lblFilterCaption, "lblFilterCaption")
        Me.lblFilterCaption.Name = "lblFilterCaption"
        '
        'BcPeriod
        '
        Me.BcPeriod.DateFrom = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.BcPeriod.DateTo = New Date(2999, 12, 31, 0, 0, 0, 0)
        Me.BcPeriod.IsAvailableOneDateMode = False
        Me.BcPeriod.IsStandAlone = False
        resources.ApplyResources(Me.BcPeriod, "BcPeriod")
        Me.BcPeriod.Name = "BcPeriod"
        Me.BcPeriod.PeriodType = DalriVan.enumPeriod.AllPeriod
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.StringValue
        Me.txtName.IsCanBeEmpty = True
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'ucStandardHeader
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.BcPeriod)
        Me.Controls.Add(Me.lblFilterCaption)
        Me.Controls.Add(Me.txtName)
        Me.Name = "ucStandardHeader"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lblFilterCaption As System.Windows.Forms.Label
    Friend WithEvents BcPeriod As BCBaseViews.BCPeriod
End Class
