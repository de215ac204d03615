<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalSReference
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
        Me.components = New System.ComponentModel.Container
        Me.BcGrid = New BCViews.BCGrid
        Me.txtSParent = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'BcGrid
        '
        Me.BcGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BcGrid.AutoScroll = True
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 150
        Me.BcGrid.LeftMargin = 3
        Me.BcGrid.Location = New System.Drawing.Point(0, 26)
        Me.BcGrid.Name = "BcGrid"
        Me.BcGrid.Size = New System.Drawing.Size(492, 298)
        Me.BcGrid.TabIndex = 5
        '
        'txtSParent
        '
        Me.txtSParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAdjusting
        Me.txtSParent.AllowNull = True
        Me.txtSParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSParent.AutoComplete = False
        Me.txtSParent.AutoCompleteProcedure = ""
        Me.txtSParent.BCObjectUIO = Nothing
        Me.txtSParent.ColumnName = "ParentId"
        Me.txtSParent.LabelText = "Aukštesnio lygio grupė"
        Me.txtSParent.Location = New System.Drawing.Point(2, 2)
        Me.txtSParent.MultiObject = False
        Me.txtSParent.Name = "txtSParent"
        Me.txtSParent.NewObjectCloseAfterSave = True
        Me.txtSParent.NewObjectCreateEnable = False
        Me.txtSParent.Objects = Nothing
        Me.txtSParent.ParentControl = Nothing
        Me.txtSParent.SelectEnable = True
        Me.txtSParent.SelectType = BCViews.txtSelect.enumTxtSelectType.DropDown
        Me.txtSParent.ShowButtonAdd = False
        Me.txtSParent.ShowButtonClear = True
        Me.txtSParent.ShowButtonSelect = True
        Me.txtSParent.ShowCheckBox = False
        Me.txtSParent.ShowFullPath = False
        Me.txtSParent.ShowLabel = True
        Me.txtSParent.Size = New System.Drawing.Size(442, 20)
        Me.txtSParent.SQLCommandParameters = Nothing
        Me.txtSParent.SQLCommandText = Nothing
        Me.txtSParent.TabIndex = 6
        Me.txtSParent.TextBoxLeftMargin = 160
        '
        'frmPersonalSReference
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BcGrid)
        Me.Controls.Add(Me.txtSParent)
        Me.Name = "frmPersonalSReference"
        Me.Controls.SetChildIndex(Me.txtSParent, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents txtSParent As BCViews.txtSelect
End Class
