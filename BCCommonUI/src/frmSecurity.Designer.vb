<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSecurity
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSecurity))
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtSelectWorker = New BCViews.txtSelect()
        Me.viewComponents = New BCViews.BCSideView()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.imlState = New System.Windows.Forms.ImageList(Me.components)
        Me.btnChangePassword = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'btnNew
        '
        resources.ApplyResources(Me.btnNew, "btnNew")
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'txtUser
        '
        resources.ApplyResources(Me.txtUser, "txtUser")
        Me.txtUser.Name = "txtUser"
        '
        'lblUser
        '
        resources.ApplyResources(Me.lblUser, "lblUser")
        Me.lblUser.Name = "lblUser"
        '
        'txtSelectWorker
        '
        Me.txtSelectWorker.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.NotAdjusted
        Me.txtSelectWorker.AllowNull = False
        resources.ApplyResources(Me.txtSelectWorker, "txtSelectWorker")
        Me.txtSelectWorker.AutoComplete = False
        Me.txtSelectWorker.AutoCompleteProcedure = ""
        Me.txtSelectWorker.BCObjectUIO = Nothing
        Me.txtSelectWorker.BindingObjectID = Nothing
        Me.txtSelectWorker.BindingObjectIDDefault = Nothing
        Me.txtSelectWorker.BindingObjectOID = ""
        Me.txtSelectWorker.ColumnName = "ParentId"
        Me.txtSelectWorker.ControlToAdjusting = Nothing
        Me.txtSelectWorker.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSelectWorker.HierarchyStartOIDR = Nothing
        Me.txtSelectWorker.IsValid = True
        Me.txtSelectWorker.MultiObject = False
        Me.txtSelectWorker.Name = "txtSelectWorker"
        Me.txtSelectWorker.NewObjectCloseAfterSave = True
        Me.txtSelectWorker.NewObjectCreateEnable = False
        Me.txtSelectWorker.Objects = Nothing
        Me.txtSelectWorker.ParentControl = Nothing
        Me.txtSelectWorker.SelectedObject = Nothing
        Me.txtSelectWorker.SelectedRow = Nothing
        Me.txtSelectWorker.SelectEnable = True
        Me.txtSelectWorker.SelectType = BCViews.txtSelect.enumTxtSelectType.Standart
        Me.txtSelectWorker.ShowButtonAdd = False
        Me.txtSelectWorker.ShowButtonClear = True
        Me.txtSelectWorker.ShowButtonSelect = True
        Me.txtSelectWorker.ShowCheckBox = False
        Me.txtSelectWorker.ShowFullPath = False
        Me.txtSelectWorker.ShowLabel = True
        Me.txtSelectWorker.SQLCommandParameters = Nothing
        Me.txtSelectWorker.SQLCommandText = Nothing
        '
        'viewComponents
        '
        resources.ApplyResources(Me.viewComponents, "viewComponents")
        Me.viewComponents.BCMainUI = Nothing
        Me.viewComponents.CheckBoxes = False
        Me.viewComponents.IsCanGroupCheck = True
        Me.viewComponents.IsCanItemCheck = True
        Me.viewComponents.Mode = BCViews.BCSideView.ViewMode.PermissionComponents
        Me.viewComponents.Name = "viewComponents"
        Me.viewComponents.StateImageList = Nothing
        '
        'Timer
        '
        '
        'imlState
        '
        Me.imlState.ImageStream = CType(resources.GetObject("imlState.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlState.TransparentColor = System.Drawing.Color.Transparent
        Me.imlState.Images.SetKeyName(0, "none")
        Me.imlState.Images.SetKeyName(1, "FullCheck")
        Me.imlState.Images.SetKeyName(2, "checks")
        '
        'btnChangePassword
        '
        resources.ApplyResources(Me.btnChangePassword, "btnChangePassword")
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.UseVisualStyleBackColor = True
        '
        'frmSecurity
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnChangePassword)
        Me.Controls.Add(Me.viewComponents)
        Me.Controls.Add(Me.txtSelectWorker)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblUser)
        Me.Name = "frmSecurity"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.lblUser, 0)
        Me.Controls.SetChildIndex(Me.txtUser, 0)
        Me.Controls.SetChildIndex(Me.txtSelectWorker, 0)
        Me.Controls.SetChildIndex(Me.viewComponents, 0)
        Me.Controls.SetChildIndex(Me.btnChangePassword, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtSelectWorker As BCViews.txtSelect
    Friend WithEvents viewComponents As BCViews.BCSideView
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents imlState As System.Windows.Forms.ImageList
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
End Class
