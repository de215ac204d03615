' Declares the designer-managed half of a partial user control derived from BCViews.BCBaseUC: its
' disposal, its context menus and private state that other parts of the class share. Dispose
' releases the designer's component container before passing control to the base class. Nine
' ContextMenuStrip fields, each declared WithEvents, hold the menu items and separators, so
' handlers elsewhere in the class can bind with Handles clauses. Below them sit a Boolean flag, a
' DataTable, a ContractStatus array, a string constant, a Collection, a BCSelect view and a
' Decimal sum.
Imports System.Windows.Forms
Imports BCBaseViews
Imports DalriVan.ApplicationConfiguration.ConfigurationData
Imports DalriVan.ApplicationConfiguration.ConfigurationData.TradeApplications
Imports DalriVan.ApplicationConfiguration.ConfigurationMethods
Imports DalriVan.BusinessComponents.CentralProcessingOfAnArgumentMethods
Imports DalriVan.BusinessComponents.ContractMethods
Imports DalriVan.BusinessComponents.PaymentPlanMethods
Imports DalriVan.BusinessComponents.PlanPaymentMethods
Imports DalriVan.BusinessEntities.ContractEntities
Imports DalriVan.BusinessEntities.GeneralEntities
Imports DalriVan.BusinessEntities.PaymentPlanEntities
Imports DalriVan.BusinessEntities.PlanPaymentEntities
Imports DalriVan.CommonConstants
Imports DalriVan.Descriptions
Imports DalriVan.MethodResults.GeneralResults
Imports DalriVan.MethodResults.PaymentPlanResults
Imports DalriVan.MethodResults.PlanPaymentResults
Imports BCSystem2007.My.Resources
Imports BCViews
Imports TradeUI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmContract
    Inherits BCViews.BCBaseUC

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call, not from a finalizer, and
        ' only when the designer actually created one, because components stays Nothing otherwise.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, including when disposing is False, so the base control
        ' always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method in the class handle these items' events with a Handles clause;
    ''' the separator fields only split each menu's items into visual groups.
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
    ''' <summary>
    ''' This menu declares six items and three separators, the most of any menu here.
    ''' </summary>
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
    ''' <summary>
    ''' The payment document, payment fact and document info menus each declare a single item and no
    ''' separator.
    ''' </summary>
    Friend WithEvents mnuPaymentDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPaymentDocumentToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaymentFact As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPaymentFactToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentInfo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentInfoShow As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A Boolean field starts as False until some code assigns it.
    ''' </summary>
    Private boolIsSaleTypeContract As Boolean

    Private dtCurrencyList As DataTable

    Private arrStatuses As ContractStatus()

    ''' <summary>
    ''' A Const without an access modifier inside a class is Private, so this value is visible only
    ''' within frmContract and its partial parts.
    ''' </summary>
    Const conExecutive As String = "Executive"

    ''' <summary>
    ''' The Visual Basic Collection is indexed from 1, not 0, and can also look items up by string
    ''' key.
    ''' </summary>
    Private colCurrency As Collection

    ''' <summary>
    ''' Starts as Nothing, so any code that reads it before assigning it must check for that.
    ''' </summary>
    Private frmSelect As BCViews.BCSelect
    ''' <summary>
    ''' A Decimal field starts at zero.
    ''' </summary>
    Private dFactPaymentSum As Decimal

End Class
