<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemAuthorizationView
    Inherits BCViews.BCBaseUCSimple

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SystemAuthorizationView))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lvwComponents = New System.Windows.Forms.ListView
        Me.colName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colComponent = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colRegistate = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colValid = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colIsCodeExist = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnOnlineRegistration = New System.Windows.Forms.Button
        Me.txtSMyFirm = New BCViews.txtSelect
        Me.btnRegistrationForm = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.lvwComponents)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lvwComponents
        '
        Me.lvwComponents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colComponent, Me.colRegistate, Me.colValid, Me.colIsCodeExist})
        resources.ApplyResources(Me.lvwComponents, "lvwComponents")
        Me.lvwComponents.FullRowSelect = True
        Me.lvwComponents.GridLines = True
        Me.lvwComponents.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwComponents.MultiSelect = False
        Me.lvwComponents.Name = "lvwComponents"
        Me.lvwComponents.UseCompatibleStateImageBehavior = False
        Me.lvwComponents.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        '
        'colComponent
        '
        resources.ApplyResources(Me.colComponent, "colComponent")
        '
        'colRegistate
        '
        resources.ApplyResources(Me.colRegistate, "colRegistate")
        '
        'colValid
        '
        resources.ApplyResources(Me.colValid, "colValid")
        '
        'colIsCodeExist
        '
        resources.ApplyResources(Me.colIsCodeExist, "colIsCodeExist")
        '
        'btnOnlineRegistration
        '
        resources.ApplyResources(Me.btnOnlineRegistration, "btnOnlineRegistration")
        Me.btnOnlineRegistration.Name = "btnOnlineRegistration"
        Me.btnOnlineRegistration.UseVisualStyleBackColor = True
        '
        'txtSMyFirm
        '
        Me.txtSMyFirm.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Anchor
        Me.txtSMyFirm.AllowNull = False
        resources.ApplyResources(Me.txtSMyFirm, "txtSMyFirm")
        Me.txtSMyFirm.AutoComplete = False
        Me.txtSMyFirm.AutoCompleteProcedure = ""
        Me.txtSMyFirm.BCObjectUIO = Nothing
        Me.txtSMyFirm.BindingObjectID = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSMyFirm.BindingObjectIDDefault = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSMyFirm.BindingObjectOID = ""
        Me.txtSMyFirm.ColumnName = "ParentId"
        Me.txtSMyFirm.ControlToAdjusting = Nothing
        Me.txtSMyFirm.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSMyFirm.HierarchyStartOIDR = Nothing
        Me.txtSMyFirm.IsValid = False
        Me.txtSMyFirm.MultiObject = False
        Me.txtSMyFirm.Name = "txtSMyFirm"
        Me.txtSMyFirm.NewObjectCloseAfterSave = True
        Me.txtSMyFirm.NewObjectCreateEnable = False
        Me.txtSMyFirm.Objects = Nothing
        Me.txtSMyFirm.ParentControl = Nothing
        Me.txtSMyFirm.SelectedObject = Nothing
        Me.txtSMyFirm.SelectedRow = Nothing
        Me.txtSMyFirm.SelectEnable = True
        Me.txtSMyFirm.SelectType = BCViews.txtSelect.enumTxtSelectType.Hierarchy_Folder_Objects
        Me.txtSMyFirm.ShowButtonAdd = False
        Me.txtSMyFirm.ShowButtonClear = True
        Me.txtSMyFirm.ShowButtonSelect = True
        Me.txtSMyFirm.ShowCheckBox = False
        Me.txtSMyFirm.ShowFullPath = False
        Me.txtSMyFirm.ShowLabel = True
        Me.txtSMyFirm.SQLCommandParameters = Nothing
        Me.txtSMyFirm.SQLCommandText = Nothing
        '
        'btnRegistrationForm
        '
        resources.ApplyResources(Me.btnRegistrationForm, "btnRegistrationForm")
        Me.btnRegistrationForm.Name = "btnRegistrationForm"
        Me.btnRegistrationForm.UseVisualStyleBackColor = True
        '
        'SystemAuthorizationView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnRegistrationForm)
        Me.Controls.Add(Me.btnOnlineRegistration)
        Me.Controls.Add(Me.txtSMyFirm)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "SystemAuthorizationView"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.txtSMyFirm, 0)
        Me.Controls.SetChildIndex(Me.btnOnlineRegistration, 0)
        Me.Controls.SetChildIndex(Me.btnRegistrationForm, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSMyFirm As BCViews.txtSelect
    Friend WithEvents lvwComponents As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colComponent As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRegistate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValid As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOnlineRegistration As System.Windows.Forms.Button
    Friend WithEvents colIsCodeExist As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRegistrationForm As System.Windows.Forms.Button
End Class
