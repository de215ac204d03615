' Designer half of a rent-calculation user control that declares three send-option check boxes, a
' SQL command, document state and a table field, builds itself through InitializeComponent and
' disposes its designer container.
Imports System.Windows.Forms.ToolStripMenuItem
Imports BaseImportExportUI
Imports TradeUI
Imports BCBaseViews
Imports BaseReportsUI
Imports TradeEnumsDTO
Imports BCViews

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalculateRent
    Inherits BCViews.BCBaseUCSimple

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkSendByPost As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendNone As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendByEmail As System.Windows.Forms.CheckBox

    Protected Friend cmdTaxesList As SqlClient.SqlCommand

    Private DocumentUIO As DocumentsUIO
    Protected DocumentRowIndex As Integer

    Private dtFineRows As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from a finalizer,
            ' and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base control is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
