' Declares the designer-generated half of a contract user control built on BCViews.BCBaseUC. It
' holds the context menus for execution plans, discounts, goods, trade documents, plan payments,
' other documents, payment documents, payment facts, document info and content, plus a print
' button. It also holds private working state: a sale-type flag, a currency table and collection,
' the two trade-document tables, a selection form, role label constants, a header font and a
' running fact payment sum. Dispose releases the designer component container before handing off
' to the base control.
Imports System.Windows.Forms
Imports CommonTypes
Imports TradeUI.OpenedItems
Imports BaseUtils
Imports DeclarationIContracts
Imports System.ComponentModel
Imports IContracts
Imports IDesktop


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ContractView
    Inherits BCViews.BCBaseUC

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, so the finalizer path never touches
        ' managed objects. The Nothing check covers a control whose designer created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on both paths and after the components, so the inherited control's
        ' own cleanup always follows this class's.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these items with Handles clauses. Because the
    ''' binding follows the field, assigning a new instance moves the handlers to it. Friend scope
    ''' makes them reachable from the whole assembly, not just this class.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Each ContextMenuStrip below is followed by its own items; separators split create and edit
    ''' items from delete or desktop actions.
    ''' </summary>
    Friend WithEvents mnuExecutionPlans As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuExecPlanNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExecPlanEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExecPlanDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDiscount As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDiscountNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDiscountEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDiscountDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGoodNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTradeDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTradeDocConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTradeDocNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTradeDocBasedOnContext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTradeDocToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTradeDocRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTradeDocDisconnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlanPayment As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPlanPaymentNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlanPaymentEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPlanPaymentDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOtherDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOtherDocNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOtherDocEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOtherDocDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaymentDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPaymentDocumentToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaymentFact As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPaymentFactToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentInfo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentInfoShow As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is the only Button among these fields; every other field here is a menu, menu item or
    ''' separator.
    ''' </summary>
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents mnuContent As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContractNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContentDocumentNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContentEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContentDelete As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' False until set, so code reading it before assignment treats the contract as not a sale
    ''' type.
    ''' </summary>
    Private boolIsSaleTypeContract As Boolean
    ''' <summary>
    ''' Stays Nothing until a table is assigned, so readers must check before use.
    ''' </summary>
    Private dtCurrencyList As DataTable
    '**************************************************************
    'Used to calulate the sum of payed amonunt of payment 
    '**************************************************************

    '***************************** 
    'List of currently used documents, that has parrent contract
    Private _RelatedTradeDocumentsTable As DataTable
    'List of documents, that is available to attach to contract as related documents 
    Private _TradeDocumentsTable As DataTable

    ''' <summary>
    ''' A single selection-form reference is kept per control instance and is Nothing until created.
    ''' </summary>
    Private frmSelect As BCViews.BCSelect

    ''' <summary>
    ''' The role labels come in pairs: conCustomer and conExecutive hold the English text, while the
    ''' LT-suffixed constants hold the same two roles as text in another language.
    ''' </summary>
    Private Const conCustomer As String = "Customer"
    Private Const conExecutive As String = "Executive"
    Private Const conCustomerLT As String = "Užsakovas"
    Private Const conExecutiveLT As String = "Vykdytojas"
    ''' <summary>
    ''' The font is owned by this control but is not released by the Dispose shown here.
    ''' </summary>
    Private ActualInfoHeaderFont As Font

    ''' <summary>
    ''' A Decimal avoids rounding drift when payment amounts are summed; it starts at 0 for each new
    ''' control.
    ''' </summary>
    Private dFactPaymentSum As Decimal

    ''' <summary>
    ''' A Microsoft.VisualBasic Collection is one-based and keyed by string, unlike the DataTable
    ''' kept for currencies above.
    ''' </summary>
    Private colCurrency As Collection

    ''' <summary>
    ''' Public and Nothing until assigned, so callers can replace the whole array at any time.
    ''' </summary>
    Public Statuses As ContractStatus()


End Class
