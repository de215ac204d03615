' Declares the child controls of the report form as fields of its partial class. They are compiled
' only when the ReportsOlaps symbol is not defined, so builds that define it get none of these
' members. Every field is WithEvents, which lets methods marked with Handles in any part of the
' class bind to that control's events. Each field stays Nothing until something assigns it.
#If Not ReportsOlaps Then
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports BCBaseViews
Imports BCBusinessLogicLayer
Imports BCContractLayer
Imports DocumentFormat.OpenXml.Extensions
Imports ReportUI.Reports.Crystal
Partial Public Class frmBCReport
    Inherits BCViews.BCBaseUC


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control moves Handles-bound handlers
    ''' from the old instance to the new one, and assigning Nothing drops them.
    ''' </summary>
    Friend WithEvents txtSParent As BCViews.txtSelect
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    ''' <summary>
    ''' The tab control's pages are each exposed as a TabPage field, including ReportColumns further
    ''' down, so code can reach a page by name.
    ''' </summary>
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents ReportData As System.Windows.Forms.TabPage
    Friend WithEvents ReportPreview As System.Windows.Forms.TabPage
    Friend WithEvents ReportFilters As System.Windows.Forms.TabPage
    Friend WithEvents ReportSettings As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The row list uses the BCListView type from BCBaseViews, unlike the filter, selection and
    ''' column lists, which are standard ListView controls.
    ''' </summary>
    Friend WithEvents lvwRows As BCBaseViews.BCListView
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents lvwFilters As System.Windows.Forms.ListView
    Friend WithEvents FilterName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FilterPreview As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Each menu item has its own WithEvents field, so each item's Click can be handled on its own
    ''' rather than through the strip.
    ''' </summary>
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
    ''' <summary>
    ''' Margins and font size are kept as plain TextBox text, so any numeric use has to convert Text
    ''' and deal with empty or non-numeric input.
    ''' </summary>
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
    ''' The viewer is Protected Friend rather than Friend, so classes derived from this form can
    ''' reach it even from another assembly.
    ''' </summary>
    Protected Friend WithEvents rptViewer As DataDynamics.ActiveReports.Viewer.Viewer

    Friend WithEvents txtReportType As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The rows menu's desktop, Word export, Excel export and find items are again exposed as
    ''' separate fields.
    ''' </summary>
    Friend WithEvents mnuRows As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOnDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport2Word As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport2Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFragment As System.Windows.Forms.TextBox

#End Region

End Class
#End If
