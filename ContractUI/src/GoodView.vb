' Dialog that adds or edits a good price row in the contract's dataset. On load it treats a
' missing Row as a new price, binds the good and price-type selectors and fills the fields. While
' loading it keeps boolChanging set so ValidateInput does nothing; after that, edits re-run
' ValidateInput to enable Save. Save writes the form into one or more GoodPrices rows, sets boolOK
' and closes. Callers set BCObjectUIO, and Row when editing, before showing the dialog.
Imports BCViews
Public Class GoodView
    Inherits BCBaseViews.BCDialog
#Region "Internal Variables"
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Row As DataRow
    Public dtCurrency As DataTable
    Private RowCustomer() As DataRow
    Private boolNew As Boolean
#End Region
#Region "Initialization"
    Private Sub frmGood_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        ' Contract sides with Sign=1; Save runs once for each of them when any exist.
        RowCustomer = BCObjectUIO.Ds.Tables("ContractSides").Select("Sign=1")
        boolNew = Row Is Nothing
        If boolNew Then
            'New
            txtSGood.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200", False)
            txtSType.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001611", False)
        Else
            'Edit
            txtSGood.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200" & Row("GoodID").ToString, False)
            txtSType.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001611" & Row("GoodpriceTypeID").ToString, False)
            txtDescription.Text = Row("Description").ToString
            ' Keeps two to four decimals, e.g. 12.5 shows "12.50" and 3.14159 shows "3.1416".
            txtPrice.TextBox.Text = String.Format("{0:#0.00##}", Row("Price"))
            txtCode.TextBox.Text = txtSGood.BCObjectUIO.Fields("Code").ToString
            txtCurrency.TextBox.Text = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002200" & Row("FCurrencyID").ToString, False).Preview

        End If
        ' For a new row, or a price without its own currency, the field shows the contract's own
        ' currency.
        If boolNew OrElse Row.IsNull("FCurrencyID") Then txtCurrency.TextBox.Text = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002200" & BCObjectUIO.Fields("CurrencyID").ToString, False).Preview
        boolChanging = False
    End Sub
#End Region
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If RowCustomer.Length > 0 Then
            ' need select sides
            For Each crowCustomer As DataRow In RowCustomer
                ' For a new price, each side whose FOIDR starts with O0000100 gets its own row,
                ' with FirmID from the text after the eight-character prefix, e.g. "O000010042"
                ' gives 42. Other sides on a new price get a row without FirmID. When editing,
                ' every pass rewrites the same Row.
                If boolNew AndAlso crowCustomer("FOIDR").ToString.StartsWith("O0000100") Then
                    ' new
                    Row = BCObjectUIO.Ds.Tables("GoodPrices").Rows.Add
                    Row("FirmID") = CInt(crowCustomer("FOIDR").ToString.Substring(8))
                    WriteGoodPrice(Row)
                Else
                    If boolNew Then
                        'new
                        Row = BCObjectUIO.Ds.Tables("GoodPrices").Rows.Add
                    End If
                    WriteGoodPrice(Row)
                End If
            Next
        Else
            If boolNew Then
                'new
                Row = BCObjectUIO.Ds.Tables("GoodPrices").Rows.Add
            End If
            WriteGoodPrice(Row)
        End If
        ' Lets the caller know the dataset was changed rather than cancelled.
        boolOK = True
        Me.Close()
    End Sub
    Private Sub WriteGoodPrice(ByVal row As DataRow)
        With row
            ' SelectedOIDR is an eight-character prefix followed by the ID; ValidateInput's length
            ' check ensures the ID part is not empty.
            .Item("GoodPriceTypeID") = txtSType.SelectedOIDR.Substring(8)
            .Item("GoodID") = txtSGood.SelectedOIDR.Substring(8)
            ' Price text is stored as typed; the column does any conversion.
            .Item("Price") = txtPrice.TextBox.Text
            .Item("Description") = txtDescription.Text
            .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
            ' A new row gets a new GUID; an edited row keeps its own.
            If boolNew Then .Item("GUID") = System.Guid.NewGuid
        End With
    End Sub
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' Save needs a chosen good, a chosen type (more than the prefix alone) and a non-empty
        ' price.
        btnSave.Enabled = (txtSGood.SelectedOIDR.Length > 8 AndAlso txtSType.SelectedOIDR.Length > 8 AndAlso txtPrice.TextBox.TextLength > 0)
    End Sub
    Private Sub txtSGood_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGood.AfterSelect
        ' prices
        txtPrice.TextBox.Text = String.Format("{0:#0.00##}", txtSGood.BCObjectUIO.Fields("Price"))
        txtCode.TextBox.Text = txtSGood.BCObjectUIO.Fields("Code").ToString
        ValidateInput()
    End Sub
    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick
        ' Clicks on group nodes (GroupFlag=1) are cancelled, so only single goods can be picked.
        e.Cancel = (e.Row("GroupFlag") = 1)
    End Sub
    Private Sub txtPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.ValueChanged, _
                                                                                                     txtCode.ValueChanged, _
                                                                                                     txtDescription.TextChanged
        ValidateInput()
    End Sub
    
    Private Sub txtSType_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSType.AfterSelect
        ValidateInput()
    End Sub
End Class
