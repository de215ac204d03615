' Declares the controls of a user control derived from BCViews.BCBaseUC: text boxes, a
' salary-settings tab page with an extra-charges list, and a context menu with add, edit and
' delete items. It also holds private state such as two permission objects, contract and account
' identifiers, and a table of user orders.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPersonal
    Inherits BCViews.BCBaseUC

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses, and each
    ''' field stays Nothing until a control instance is assigned.
    ''' </summary>
    Friend WithEvents BcTextBox1 As BCBaseViews.BCTextBox
    Friend WithEvents txtCasqueSize As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcTextBox2 As BCBaseViews.BCTextBox
    Friend WithEvents BcTextBox As BCBaseViews.BCTextBox
    Friend WithEvents tpPersonalSalerySettings As System.Windows.Forms.TabPage
    Friend WithEvents gbExtraCharges As System.Windows.Forms.GroupBox
    Friend WithEvents lvwExtraCharges As BCBaseViews.BCListView
    Friend WithEvents mnuPersonalSettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPersonalSettingsAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPersonalSettingsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPersonalSettingsDelete As System.Windows.Forms.ToolStripMenuItem

    Public PersonalStaffOriginalID As Integer
    Private PersonalSec As BCSystem2007.BCSecurity.BCPermission
    Private SocialFundsSec As BCSystem2007.BCSecurity.BCPermission
    Private IsStaffUsed As Boolean
    Private dtUserOrders As DataTable
    ''' <summary>
    ''' The array is declared with upper bound 10, so it has 11 slots, indices 0 through 10, each
    ''' Nothing until filled.
    ''' </summary>
    Private tcCardTabPages(10) As TabPage
    Private ContractOIDR As String
    Private SocialFundsUIO As BCSystem2007.BCObjectUIO
    Private AccountOIDR As String
    ''' <summary>
    ''' Without an initializer this starts as Date.MinValue, midnight on 1 January of year 1.
    ''' </summary>
    Private DateEmpty As Date
    Private SalaryPersonalUIO As DalriVan.ISalaryPersonal
End Class
