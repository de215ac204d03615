' Declares the controls and private state of a user control derived from BCViews.BCBaseUC: a tab
' control whose pages hold row, preview, filter, settings and column views, an ActiveReports
' viewer, list views with context menus, and text boxes and check boxes for margins, font, footer,
' page numbering and a Word template. The fields below the controls hold the screen's working
' state: DataTables for template columns, template filters and the report source, the current
' filter's values, selection and loading flags, and a SqlCommand. The constructor only calls
' InitializeComponent. Dispose releases the designer's component container, and only when
' disposing is True.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBCReport
    Inherits BCViews.BCBaseUC

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run first. Every WithEvents control field stays Nothing until it is
    ''' assigned, so any code that touches a control before this call would throw a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from a finalizer, and other managed objects may
        ' already be finalized, so the container is released only on an explicit Dispose.
        If disposing Then
            ' The container may never have been created, and calling Dispose on Nothing would
            ' throw.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether disposing is True or False, so the base control always gets to release
        ' its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new instance to one of
    ''' these fields detaches the handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents txtSParent As BCViews.txtSelect
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents ReportData As System.Windows.Forms.TabPage
    Friend WithEvents ReportPreview As System.Windows.Forms.TabPage
    Friend WithEvents ReportFilters As System.Windows.Forms.TabPage
    Friend WithEvents ReportSettings As System.Windows.Forms.TabPage
    Friend WithEvents lvwRows As BCBaseViews.BCListView
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents lvwFilters As System.Windows.Forms.ListView
    Friend WithEvents FilterName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FilterPreview As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuFilters As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilters_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilters_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilters_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilters_Select As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortOrder As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwSelect As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ReportColumns As System.Windows.Forms.TabPage
    Friend WithEvents chkOnlyGroupingRows As System.Windows.Forms.CheckBox
    Friend WithEvents btnCleanWordTemplate As BCViews.BCButton
    Friend WithEvents btnWordTemplate As BCViews.BCButton
    Friend WithEvents txtWordTemplate As System.Windows.Forms.TextBox
    Friend WithEvents txtFontSize As System.Windows.Forms.TextBox
    Friend WithEvents txtFontName As System.Windows.Forms.TextBox
    Friend WithEvents btnFont As BCViews.BCButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtReportFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMarginRight As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMarginLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMarginBottom As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMarginTop As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPageNumbering As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCreationTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreationDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserSignature As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridlinesHor As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridlinesVer As System.Windows.Forms.CheckBox
    Friend WithEvents lvwColumns As System.Windows.Forms.ListView
    ''' <summary>
    ''' The only control here from the ActiveReports library; the other controls come from Windows
    ''' Forms or the BCViews and BCBaseViews assemblies.
    ''' </summary>
    Friend WithEvents rptViewer As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents txtReportType As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mnuRows As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOnDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport2Word As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport2Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFragment As System.Windows.Forms.TextBox
    Friend WithEvents btnUp As BCViews.BCButton
    Friend WithEvents btnDown As BCViews.BCButton
    Friend WithEvents chkOnlyTotalRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintSettings As System.Windows.Forms.CheckBox
    Friend WithEvents cmbGroupMode As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BcElapsedTimer As BCBaseViews.BCElapsedTimer
    Private BCCaption As String
    Private mSec As BCSystem2007.BCSecurity.BCPermission
    Private bNew As Boolean
    Private bGroup As Boolean
    Private bChanged As Boolean
    ''' <summary>
    ''' String fields with an initializer start as empty strings rather than Nothing, so reading
    ''' them before the first assignment does not give a null reference.
    ''' </summary>
    Private mFOID As String = ""
    Private mReportType As String = ""
    ''' <summary>
    ''' These three DataTables have no initializer and stay Nothing until code assigns them, so any
    ''' reader must expect Nothing.
    ''' </summary>
    Private dtTemplateColumns As DataTable
    Private dtTemplateFilters As DataTable
    Private dtReportSource As DataTable
    Private mParametersList As String = ""
    Private mSortedColumnList As String = ""

    ''' <summary>
    ''' All three result holders also start as Nothing.
    ''' </summary>
    Private ResultProperty As DalriVan.BOResult
    Private ResultErr As DalriVan.BOResult
    Private ResultMethod As DalriVan.BOResult

    Private mvarSelectedRow As DataRow

    ''' <summary>
    ''' With no initializer this Long starts at 0, just as mStandardFlag does through its explicit
    ''' initializer.
    ''' </summary>
    Private mTemplateID As Long
    Private mStandardFlag As Integer = 0
    Private mStandardFlagExt As Integer
    Private mRelatedOID As String = ""

    Private mFilterGUID As System.Guid
    Private mFilterValue As String = ""
    Private mFilterName As String = ""
    Private mFilterCaption As String = ""
    Private mFilterPreview As String = ""
    Private mSortOrder As Integer = 0
    Private mRefreshTableHeaders As Boolean = False
    Private mOnlyGroups As Boolean = False

    Private LSI As ListViewItem.ListViewSubItem
    Private CH As ColumnHeader
    ''' <summary>
    ''' Unassigned DateTime fields hold DateTime.MinValue, not Nothing, so they can be read at any
    ''' time without a null check.
    ''' </summary>
    Private Date1 As DateTime
    Private Date2 As DateTime
    Private bLoading As Boolean
    Private mMenuCode As String
    Private mouseX As Integer
    ''' <summary>
    ''' These codes are Strings, the same type as mMenuCode.
    ''' </summary>
    Private Const conMnu_ExportWord As String = "101"
    Private Const conMnu_OnDeskTop As String = "102"

    Private Const TXT_GROUPBYFIELD As String = "#"
    Private Const TXT_TOTALFIELD As String = "$"
    Private intButtonPlace As Integer = 9
    Private intID As Integer = 999
    ''' <summary>
    ''' The only member that uses the System.Data.SqlClient import. It starts as Nothing until a
    ''' command is assigned.
    ''' </summary>
    Private cmdCancel As SqlCommand
#End Region

End Class
