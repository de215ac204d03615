<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputRegisteredPerson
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInputRegisteredPerson))
        Me.txtSPerson = New BCViews.txtSelect
        Me.dtpFrom = New BCViews.BCDate
        Me.dtpTo = New BCViews.BCDate
        Me.txtClient = New BCBaseViews.BCTextBoxWithLabel
        Me.txtNote = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'txtSPerson
        '
        Me.txtSPerson.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Equal
        Me.txtSPerson.AllowNull = True
        resources.ApplyResources(Me.txtSPerson, "txtSPerson")
        Me.txtSPerson.AutoComplete = False
        Me.txtSPerson.AutoCompleteProcedure = ""
        Me.txtSPerson.BCObjectUIO = Nothing
        Me.txtSPerson.ColumnName = "ParentId"
        Me.txtSPerson.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSPerson.MultiObject = False
        Me.txtSPerson.Name = "txtSPerson"
        Me.txtSPerson.NewObjectCloseAfterSave = True
        Me.txtSPerson.NewObjectCreateEnable = True
        Me.txtSPerson.Objects = Nothing
        Me.txtSPerson.ParentControl = Nothing
        Me.txtSPerson.SelectEnable = True
        Me.txtSPerson.SelectType = BCViews.txtSelect.enumTxtSelectType.PopUp
        Me.txtSPerson.ShowButtonAdd = True
        Me.txtSPerson.ShowButtonClear = False
        Me.txtSPerson.ShowButtonSelect = True
        Me.txtSPerson.ShowCheckBox = False
        Me.txtSPerson.ShowFullPath = False
        Me.txtSPerson.ShowLabel = True
        Me.txtSPerson.SQLCommandParameters = Nothing
        Me.txtSPerson.SQLCommandText = Nothing
        '
        'dtpFrom
        '
        Me.dtpFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpFrom.ConnectedDTP = Nothing
        Me.dtpFrom.DateDayType = BCViews.enumDateDayType.None
        resources.ApplyResources(Me.dtpFrom, "dtpFrom")
        Me.dtpFrom.LabelTextType = BCViews.enumLabelTextType.ReplaceText
        Me.dtpFrom.Name = "dtpFrom"
        '
        'dtpTo
        '
        Me.dtpTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Biger
        Me.dtpTo.ConnectedDTP = Me.dtpFrom
        Me.dtpTo.DateDayType = BCViews.enumDateDayType.None
        resources.ApplyResources(Me.dtpTo, "dtpTo")
        Me.dtpTo.LabelTextType = BCViews.enumLabelTextType.ReplaceText
        Me.dtpTo.Name = "dtpTo"
        '
        'txtClient
        '
        resources.ApplyResources(Me.txtClient, "txtClient")
        Me.txtClient.DefaultValue = ""
        Me.txtClient.InputFormat = ""
        Me.txtClient.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtClient.Name = "txtClient"
        Me.txtClient.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClient.ReadOnlyTextBox = True
        Me.txtClient.TextMaxLength = 32767
        Me.txtClient.WithDecimals = True
        Me.txtClient.WithNegative = False
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.InputFormat = ""
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'frmInputRegisteredPerson
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtClient)
        Me.Controls.Add(Me.txtSPerson)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.dtpTo)
        Me.Name = "frmInputRegisteredPerson"
        Me.Controls.SetChildIndex(Me.dtpTo, 0)
        Me.Controls.SetChildIndex(Me.dtpFrom, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtSPerson, 0)
        Me.Controls.SetChildIndex(Me.txtClient, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSPerson As BCViews.txtSelect
    Friend WithEvents dtpFrom As BCViews.BCDate
    Friend WithEvents dtpTo As BCViews.BCDate
    Friend WithEvents txtClient As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtNote As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
