<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckConsistencyView
    Inherits BCViews.BCBaseUCSimple

    'UserControl overrides dispose to clean up the component list.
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
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lvwCheckResult = New BCBaseViews.BCListView(Me.components)
        Me.pnlDescription = New System.Windows.Forms.Panel
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.btnCheck = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlDescription.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Patikrinimo rezultatai"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(3, 25)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(448, 13)
        Me.BcLineWithLabel1.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lvwCheckResult, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlDescription, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 44)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(448, 299)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'lvwCheckResult
        '
        Me.lvwCheckResult.AllowDrop = True
        Me.lvwCheckResult.BackgroundText = ""
        Me.lvwCheckResult.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwCheckResult.BackgroundTextX = 5
        Me.lvwCheckResult.BackgroundTextY = 50
        Me.lvwCheckResult.BCObjectUIO = Nothing
        Me.lvwCheckResult.DependentRowContextMenuStrip = Nothing
        Me.lvwCheckResult.DependentRowForingKey = Nothing
        Me.lvwCheckResult.DependentTableName = Nothing
        Me.lvwCheckResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCheckResult.EnableColumnAutoResize = True
        Me.lvwCheckResult.EnableMenuToDeskTop = True
        Me.lvwCheckResult.FullRowSelect = True
        Me.lvwCheckResult.GridLines = True
        Me.lvwCheckResult.HideSelection = False
        Me.lvwCheckResult.Location = New System.Drawing.Point(3, 3)
        Me.lvwCheckResult.Name = "lvwCheckResult"
        Me.lvwCheckResult.RowKey = Nothing
        Me.lvwCheckResult.Size = New System.Drawing.Size(442, 292)
        Me.lvwCheckResult.TabIndex = 0
        Me.lvwCheckResult.UseCompatibleStateImageBehavior = False
        Me.lvwCheckResult.View = System.Windows.Forms.View.Details
        '
        'pnlDescription
        '
        Me.pnlDescription.Controls.Add(Me.BcLineWithLabel2)
        Me.pnlDescription.Controls.Add(Me.GroupBox1)
        Me.pnlDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDescription.Location = New System.Drawing.Point(3, 301)
        Me.pnlDescription.Name = "pnlDescription"
        Me.pnlDescription.Size = New System.Drawing.Size(442, 1)
        Me.pnlDescription.TabIndex = 1
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = "Pažymėto tikrinimo paaiškinimas"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(8, 6)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(431, 13)
        Me.BcLineWithLabel2.TabIndex = 1
        Me.BcLineWithLabel2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblDescription)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(431, 66)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'lblDescription
        '
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescription.Location = New System.Drawing.Point(3, 16)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(425, 47)
        Me.lblDescription.TabIndex = 1
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCheck.Location = New System.Drawing.Point(3, 350)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(75, 23)
        Me.btnCheck.TabIndex = 7
        Me.btnCheck.Text = "Patikrinti"
        Me.btnCheck.UseVisualStyleBackColor = True
        '
        'CheckConsistencyView
        '
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Name = "CheckConsistencyView"
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.btnCheck, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlDescription.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lvwCheckResult As BCBaseViews.BCListView
    Friend WithEvents pnlDescription As System.Windows.Forms.Panel
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnCheck As System.Windows.Forms.Button

End Class
