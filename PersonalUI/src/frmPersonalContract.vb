' Designer half of a partial dialog form, derived from BCDialog, that declares its controls,
' context menus and form state. The WithEvents fields let event handlers attach through Handles
' clauses. The public fields are state that code outside the form can read or assign.
Imports BCBaseViews
Imports BCSystem2007.BCSecurity

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPersonalContract
    Inherits BCBaseViews.BCDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each context menu here is paired with its own add, edit and delete items.
    ''' </summary>
    Friend WithEvents mnuBasic3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBasic2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtContractType As BCViews.txtSelect
    Friend WithEvents txtNumber As BCBaseViews.BCTextBox
    Friend WithEvents txtSWorkDuration As BCViews.txtSelect
    Friend WithEvents txtWorkDuration As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lblHolidaysNorm As System.Windows.Forms.Label
    Friend WithEvents optSalaryByMMA As System.Windows.Forms.RadioButton
    Friend WithEvents txtStaffItem As BCViews.txtSelect
    Friend WithEvents bcLine3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents bcLine1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents bcLine2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwExtraHolidaysFixed As BCBaseViews.BCListView
    Friend WithEvents mnuExtraHolideyFixed As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuExtraHolideyFixedAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtraHolideyFixedEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtraHolideyFixedDelete As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Public, so callers can set or read these objects directly rather than through a constructor.
    ''' </summary>
    Public PersonalUIO As PersonalUIO
    Public PersonalContractUIO As PersonalContractUIO
    Public boolFirstContract As Boolean

    Private PersonalSec As BCPermission
    Private boolWorkFromDateChanged As Boolean = False
    ''' <summary>
    ''' Read once when the form is created, before the constructor body runs. It is True only when
    ''' the stored setting equals 1, so the default of "0" leaves it False.
    ''' </summary>
    Private IsStaffUsed As Boolean = BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "IsStaffUsed", "0", DalriVan.IBCSettings.conSaveSettings.SaveDefault) = 1
    ''' <summary>
    ''' Has no initializer, so it starts False.
    ''' </summary>
    Private IsPersonalTimeTableAuthorized As Boolean

    ''' <summary>
    ''' InitializeComponent creates the controls, so they are Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only explicit disposal (disposing True) releases the container, and components may be
        ' Nothing when no component registered with it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path, so disposal always continues to the base dialog.
        MyBase.Dispose(disposing)
    End Sub
End Class
