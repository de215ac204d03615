' Declares the parts of a partial user control, derived from BCViews.BCBaseUC, for one contact:
' detail fields, tabbed list views, context menus and print and Word-export buttons. It also holds
' private flags, a bold font and three DataTables that the class's other members share. The
' constructor builds the controls through InitializeComponent before anything else can use them.
' Dispose releases the designer's component container and then always hands off to the base class.
Imports BCBaseViews
Imports BCSystem2007

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ContactView
    Inherits BCViews.BCBaseUC

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so any Handles clause on these names in the class
    ''' attaches its handler when the field is assigned and detaches it when the field is replaced.
    ''' </summary>
    Friend WithEvents TableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelUp As System.Windows.Forms.Panel
    Friend WithEvents txtRejectResult As BCBaseViews.BCTextBox
    Friend WithEvents txtSRejectReason As BCViews.txtSelect
    Friend WithEvents chkReject As System.Windows.Forms.CheckBox
    Friend WithEvents lblReject As System.Windows.Forms.Label
    Friend WithEvents lblContactSource As System.Windows.Forms.Label
    Friend WithEvents dtpDate As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtNumber As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents txtClientAddress As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSContract As BCViews.txtSelect
    Friend WithEvents txtSClientContactPerson As BCViews.txtSelect
    Friend WithEvents txtSClientAddress As BCViews.txtSelect
    Friend WithEvents PanelTasks As System.Windows.Forms.Panel
    Friend WithEvents txtInformation As BCBaseViews.BCTextBox
    Friend WithEvents tcContact As System.Windows.Forms.TabControl
    Friend WithEvents tbpActual As System.Windows.Forms.TabPage
    Friend WithEvents tbpContactTasks As System.Windows.Forms.TabPage
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwActual As BCBaseViews.BCListView
    Friend WithEvents lvwTasks As BCBaseViews.BCListView
    Friend WithEvents tbpDocuments As System.Windows.Forms.TabPage
    Friend WithEvents lvwDocuments As BCBaseViews.BCListView
    Friend WithEvents txtClientContactPerson As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSSource As BCViews.txtSelect
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    ''' <summary>
    ''' Each ContextMenuStrip field is followed by its own items and separators: tasks, documents,
    ''' repairs, attachments, then project, which declares no items here.
    ''' </summary>
    Friend WithEvents mnuTasks As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTaskAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTaskEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTaskDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentsToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentsAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentAddNewFromOld As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocumentConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentDisconnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRepairs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRepairToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRepairNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRepairConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRepairDisconnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAttachment As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAttachmentShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAttachmentAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAttachmentEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAttachmentDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProject As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExportToWord As System.Windows.Forms.Button

#Region " Variables private "
    ''' <summary>
    ''' Fields declared without initialisers start as VB defaults: the Boolean flags as False and
    ''' the object fields as Nothing, until other code in the class assigns them.
    ''' </summary>
    Private ProjectUIO As BCObjectUIO
    Private IsAutoFillFirmData As Boolean
    Private IsRepaireAvailable As Boolean
    Private IsDocumentAvalable As Boolean
    Private IsContractAvailable As Boolean
    Private lvwBoldFont As System.Drawing.Font

#End Region

#Region " Datasource's tables "
    ''' <summary>
    ''' These three tables start as Nothing, so any code that reads them must run after they are
    ''' assigned.
    ''' </summary>
    Private tlbContactTasks As DataTable
    Private tblContactDocuments As DataTable
    Private tlbContactAttachments As DataTable
#End Region

    ''' <summary>
    ''' InitializeComponent has to run first, so the WithEvents fields hold live controls and their
    ''' handlers are attached before any other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'ContactView overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, not from the finalizer,
        ' where other managed objects must not be touched. The Nothing check covers a control
        ' whose designer code created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call runs whether disposing is True or False, so BCBaseUC always gets to release
        ' its own resources after this class has finished.
        MyBase.Dispose(disposing)
    End Sub

End Class
