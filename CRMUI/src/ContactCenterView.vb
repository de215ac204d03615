' Defines the contact-centre user control's designer-managed state: check boxes, context menus
' with their items, and private fields for availability flags, fonts, a history key, a sort
' expression and tomorrow's date. It builds on BCBaseUCSimple. The constructor calls
' InitializeComponent to create the controls. Dispose releases the component container before
' handing off to the base class.
Imports Microsoft.VisualBasic.ControlChars
Imports system.data.sqlclient
Imports BCBaseViews
Imports BCViews

''' <summary>
''' Центр контактов
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ContactCenterView
    Inherits BCBaseUCSimple

    'Является обязательной для конструктора форм
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to the
    ''' field re-points those handlers.
    ''' </summary>
    Friend WithEvents chkTel As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegion As System.Windows.Forms.CheckBox
    Friend WithEvents chkName As System.Windows.Forms.CheckBox
    Friend WithEvents mnuFirms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFirmToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFirmRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContracts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRepairs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContractToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContractNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRepairToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRepairNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTaskToDesktop As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These four flags start as False until code sets them.
    ''' </summary>
    Private IsRepaireAvailable As Boolean
    Private IsDocumentAvalable As Boolean
    Private IsContractAvailable As Boolean
    Private IsAutorizationAvailable As Boolean
    Private fntActualBold As System.Drawing.Font
    Private fntActualCourierNew As System.Drawing.Font
    Private conHystory_CrmFindKey As String = "CrmFind"
    Private PutToDesktopOIDR As String = ""
    Private PriviousSelectedTab As System.Windows.Forms.TabPage
    Private sqlCmd As SqlCommand
    Private _ActualTable As System.Data.DataTable
    Private Const conObj_Authorize As String = "O5000100"
    Private tblDocuments As System.Data.DataTable
    Private fntTaskBold As System.Drawing.Font
    Private fntTaskStrikeout As System.Drawing.Font
    ''' <summary>
    ''' The expression is in DataView sort form: Priority descending, then SortOrder, then PlanDate
    ''' ascending.
    ''' </summary>
    Private conSortOrder As String = "Priority desc,SortOrder,PlanDate"
    ''' <summary>
    ''' Evaluated once when the field initialises, giving midnight of the day after creation. It
    ''' does not move forward if the control stays open past midnight.
    ''' </summary>
    Private TomorrowDate As Date = DateAdd("d", 1, Today)

    ' конструктор
    ''' <summary>
    ''' Центр контактов. Консруктор.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм.
        InitializeComponent()

    End Sub

    'UserControl переопределяет метод Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from a finalizer. The
        ' null check covers the case where no component was ever added to the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is disposed in both paths.
        MyBase.Dispose(disposing)
    End Sub
End Class
