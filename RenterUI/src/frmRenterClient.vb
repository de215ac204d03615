' A user control that edits one renter client record held in BCObjectUIO.Fields. InitForm copies
' the record into the controls, and the change handlers then offer saving through
' ValidateControls. btnSave_Click writes the controls back to Fields, calls Save and reloads the
' areas and taxes. btnCancel_Click discards the dataset changes and runs InitForm again. The
' boolLoading flag is set for the whole of InitForm, so handlers fired while the controls are
' being filled do not count as user edits.
Option Explicit On
Imports BCBaseViews
Imports System.Windows.Forms
Imports BCDialogs
Imports System.Data.SqlClient
Imports BCSystem2007
Imports TradeUI.frmInvoiceClient
Imports BCSystem2007.Utils
Imports System.Drawing
Imports BCCommonUI
Imports RenterUI.bcCheckGraphics

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRenterClient
    Inherits BCViews.BCBaseUC

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabHistory As System.Windows.Forms.TabPage
    Friend WithEvents txtNote As BCBaseViews.BCTextBox
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents lvwGroupHistory As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader24 As ColumnHeader
    Friend WithEvents ColumnHeader25 As ColumnHeader
    Friend WithEvents ColumnHeader26 As ColumnHeader
    Friend WithEvents cmbTab As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lvwHistory As BCBaseViews.BCListView
    Friend WithEvents gbKadastra As GroupBox
    Friend WithEvents lvwKadastraInfo As BCBaseViews.BCListView
    Friend WithEvents btnNoAcion As System.Windows.Forms.Button
    Friend WithEvents btnActions As System.Windows.Forms.Button
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents tabAttaches As System.Windows.Forms.TabPage
    Friend WithEvents lvwAttachments As BCBaseViews.BCListView
    Friend WithEvents mnuAttachments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAttachmentShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAttachmentAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAttachmentDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAttachmentEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colInvoiceDate As ColumnHeader
    Friend WithEvents colCreadedDate As ColumnHeader
    Friend WithEvents BcLineWithLabel4 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtEmail As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents cmbInvoceDelivery As ComboBox

    ''' <summary>
    ''' The permission set for "CRenterClients". InitForm fetches it again on every load, including
    ''' after Cancel.
    ''' </summary>
    Dim mSec As BCSecurity.BCPermissionShort
    Dim boolLoading As Boolean

    Dim msgActions() As String = {"", "Ar pageidaujate atlikti klientų uždarymą patalpoje bei mokesčių priskyrimą?"}
    ''' <summary>
    ''' The action still pending for this client. dtpValidTo_ValueChanged sets it, and
    ''' btnCancel_Click resets it to ActionNon.
    ''' </summary>
    Dim CurrentAction As ClientAtions = ClientAtions.ActionNon
    Dim IsNotNeedChecking As Boolean = False
    Dim IsNotInicialized As Boolean = True
    Dim boolFirstTimeAttachments As Boolean = True
    Dim tblRenterClientAttachments As DataTable

    Dim dtHistoryArea As DataTable
    Dim dtHistoryClient As DataTable


    Dim BoldFont As Font
    Dim ItalicFont As Font
    Dim RegularFont As Font
    Dim DeletedColor As Color = Color.DarkGray
    Dim RegularColor As Color = Color.Black

    Dim boolFirstTimeHistory As Boolean = True
    Dim SelectedHistoryGroup As String = String.Empty
    Dim boolFilling As Boolean

    Dim LastSelectedTabIndex As Integer = -1

    Private htActionLT As Hashtable

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmRenterClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The image list is assigned before InitForm so it is in place when the fill methods run.
        lvwAreas.SmallImageList = BCMainUI.ImageList16
        InitForm()
    End Sub

    ''' <summary>
    ''' Fills the card from BCObjectUIO.Fields and its RenterAreaClients table. boolLoading keeps
    ''' the change handlers from showing the save buttons meanwhile.
    ''' </summary>
    Private Sub InitForm()
        boolLoading = True
        mSec = BCMainUI.BCSecurity.GetPermissionShort("CRenterClients", "")
        With BCObjectUIO.Fields
            ' boolNew decides whether ValidateControls checks the insert or the update right, and
            ' whether taxes and values are loaded below.
            boolNew = .IsNull("ID")
            ' A stored number means manual numbering; otherwise the ID is shown (chkAuto_CheckedChanged).
            txtNumber.Text = .Item("ClientInternalCode").ToString
            chkAuto.Checked = txtNumber.Text.Length > 0
            ' Called directly because setting Checked to the value it already has raises no
            ' CheckedChanged, so the number or ID display would not be refreshed.
            chkAuto_CheckedChanged(chkAuto, EventArgs.Empty)
            ' A null client or payer falls back to a fixed OIDR, so each selector always gets an
            ' object.
            txtSClient.BCObjectUIO = BCMainUI.GetObjectUIOtemp(If(.IsNull("ClientOIDR"), "O0000100", .Item("ClientOIDR").ToString), False)
            txtSPayer.BCObjectUIO = BCMainUI.GetObjectUIOtemp(If(.IsNull("PayerOIDR"), "O0000100", .Item("PayerOIDR").ToString), False)
            ' The group OIDR is the fixed prefix followed by ParentID.
            txtGroup.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O1200100" & .Item("ParentID").ToString, False)
            ' txtGroup shares the same Fields row as this form.
            txtGroup.Fields = BCObjectUIO.Fields
            ' A new client starts today, as dtpDate does.
            dtpValidFrom.DateTimePicker.Value = If(.IsNull("ValidFrom"), Today, CDate(.Item("ValidFrom")))
            ' Checked mirrors whether a ValidTo is stored. The value is assigned only when one
            ' exists, because DBNull cannot be given to the picker.
            dtpValidTo.DateTimePicker.Checked = Not .IsNull("ValidTo")
            If Not .IsNull("ValidTo") Then dtpValidTo.DateTimePicker.Value = .Item("ValidTo")
            txtDescription.Text = .Item("Description").ToString
            txtNote.Text = .Item("Note").ToString
            txtEmail.TextBox.Text = .Item("InvoiceDeliveryEMail").ToString
            ' 0 post, 1 e-mail, 2 not sent (getInvoiceDeliveryTypeName).
            cmbInvoceDelivery.SelectedIndex = If(.IsNull("InvoiceDeliveryType"), 0, CInt(.Item("InvoiceDeliveryType")))
        End With
        ' dtpDate is not read from Fields, so each load resets it to today.
        dtpDate.DateTimePicker.Value = Today
        FillAreas(False)
        ' A record not yet saved has no taxes or values to show.
        If Not boolNew Then
            FillTaxes()
            FillValues()
        End If
        FillAttachments()
        FillHistory()
        FillKadastrasClient()
        ' The buttons are hidden before boolLoading is cleared, so a reload always starts with no
        ' pending save.
        ShowButtons(False)
        boolLoading = False
    End Sub

    ''' <summary>
    ''' Saving is offered, with the matching permission, once a client and a group are chosen.
    ''' </summary>
    Private Sub ValidateControls()
        If boolLoading Then Exit Sub
        ' Without the needed right the method exits before ShowButtons, so the buttons keep
        ' whatever state they had.
        If boolNew AndAlso Not mSec.IsInsert Then Exit Sub
        If Not boolNew AndAlso Not mSec.IsUpdate Then Exit Sub
        ' For example, if a client is chosen but txtGroup is not valid, ShowButtons(False) hides
        ' the buttons.
        ShowButtons(txtSClient.SelectedOIDR.Length > 0 AndAlso txtGroup.IsValid)
    End Sub

    Private Sub dtpValidFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidFrom.ValueChanged
        ' ValidFrom is only revalidated here. It reaches Fields only in btnSave_Click.
        ValidateControls()
    End Sub

    Private Sub dtpValidTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidTo.ValueChanged
        ' This guard also stops the Fields write below while InitForm fills the picker.
        If boolLoading Then Exit Sub
        ValidateControls()
        ' frmRenterClientActions closes the links and taxes at the picked date (BCObjectUIO.Fields("ValidTo")).
        BCObjectUIO.Fields("ValidTo") = If(dtpValidTo.DateTimePicker.Checked, CObj(dtpValidTo.DateTimePicker.Value), DBNull.Value)
        ' Only an existing client gets the closing action. Unchecking the picker leaves any action
        ' already set.
        If Not boolNew AndAlso dtpValidTo.DateTimePicker.Checked Then SetCurrentAction(ClientAtions.actionSetUpClientValidTo)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With BCObjectUIO.Fields
            ' When chkAuto is checked the typed number is stored. Otherwise it is set to null, and
            ' the ID is shown instead.
            .Item("ClientInternalCode") = If(chkAuto.Checked, CObj(txtNumber.Text), DBNull.Value)
            .Item("ValidFrom") = dtpValidFrom.DateTimePicker.Value
            .Item("ValidTo") = If(dtpValidTo.DateTimePicker.Checked, CObj(dtpValidTo.DateTimePicker.Value), DBNull.Value)
            .Item("Description") = txtDescription.Text
            .Item("Note") = txtNote.Text
            ' The combo index is stored as the delivery type, matching how InitForm reads it back.
            .Item("InvoiceDeliveryType") = cmbInvoceDelivery.SelectedIndex
            .Item("InvoiceDeliveryEMail") = txtEmail.TextBox.Text
        End With
        ' If Save returns False, boolNew and the lists are left unchanged so the user can retry.
        If Not Save(txtSClient.textBox.Text, Nothing) Then Exit Sub
        ' Once saved, the record counts as existing, so its taxes can be loaded and later edits
        ' are checked against the update right.
        boolNew = False
        FillAreas(True)
        FillTaxes()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' This also undoes the ValidTo that dtpValidTo_ValueChanged wrote into Fields before
        ' saving.
        BCObjectUIO.Ds.RejectChanges()
        ' The action is cleared before InitForm reloads, so the discarded ValidTo leaves nothing
        ' pending.
        SetCurrentAction(ClientAtions.ActionNon)
        InitForm()
    End Sub

    Private Sub lvwTaxValues_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxValues.MouseDoubleClick
        ' lvwTaxValues_MouseUp has just set mnuEdit for the selected row.
        If lvwTaxValues.SelectedItems.Count > 0 AndAlso mnuEdit.Enabled Then EditValue()
    End Sub

    Private Sub lvwTaxes_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTaxes.MouseUp
        ' Both desktop menu items follow the tax selection. With no tax row selected, both are
        ' disabled.
        mnuToDesktopTax.Enabled = lvwTaxes.SelectedItems.Count > 0
        mnuToDesktopArea.Enabled = mnuToDesktopTax.Enabled
    End Sub

    'RenterClient overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is created only when the designer adds components that need it, hence the
        ' null check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
