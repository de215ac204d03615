' Edits one contract discount row, or adds a new one on save when no row was given. On load, a
' flag is held while the controls are filled so their change events skip validation. Later edits
' re-check whether saving is allowed. Save writes the control values back to the row before
' closing.
Imports TradeUI.BCInvoicing
Imports BCBaseViews

Public Class DiscountView
    Inherits BCBaseViews.BCDialog

    Public Row As DataRow
    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Held so that change events raised while the controls are filled don't run ValidateInput.
        boolChanging = True

        If Not Row Is Nothing Then
            ' The type ID is appended to the same eight-character prefix that btnSave_Click strips
            ' off with Substring(8).
            Me.txtSDiscountType.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001610" & Me.Row("DiscountTypeID").ToString(), False)

            Me.txtDiscountValue.TextBox.Text = Me.Row("DiscountValue")
            Me.txtSDescription.Text = Me.Row("DiscountDescription").ToString
        Else
            Me.txtSDiscountType.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001610", False)
        End If
        boolChanging = False
    End Sub

    Private Sub txtSDiscountType_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDiscountType.AfterSelect
        ' Choosing a type overwrites any typed value with that type's Percent field.
        Me.txtDiscountValue.TextBox.Text = Me.txtSDiscountType.BCObjectUIO.Fields("Percent").ToString
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub

        ' The description is optional; only a selected type and a non-empty value are required.
        btnSave.Enabled = Me.txtSDiscountType.SelectedOIDR.Length > 0 AndAlso Me.txtDiscountValue.TextBox.TextLength > 0
    End Sub


    Private Sub txtSDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDescription.TextChanged
        ValidateInput()
    End Sub

    Private Sub txtDiscountValue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscountValue.ValueChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Row Is Nothing Then
            ' The new row is added only here, so closing without saving adds nothing.
            Row = Me.BCObjectUIO.Ds.Tables("ContractDiscounts").Rows.Add()
        End If
        With Row
            .Item("ContractGUID") = Me.BCObjectUIO.Fields("GUID")
            .Item("DiscountTypeID") = Me.txtSDiscountType.SelectedOIDR.Substring(8)
            .Item("DiscountValue") = Me.txtDiscountValue.TextBox.Text
            .Item("DiscountDescription") = Me.txtSDescription.Text
        End With
        boolOK = True
        Close()
    End Sub

End Class
