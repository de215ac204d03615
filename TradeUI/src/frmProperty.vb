''' <summary>
''' Lets the user pick a document property from a tree and give it a sort order, then writes both
''' into a row of the DocumentGroupProperties table in DS and saves that table through BCMainUI. The
''' caller sets BCObjectUIO, DS and optionally mRow before showing the form. With mRow set, that row
''' is edited; without it, Save adds a new row for the group's ID. boolOK tells the caller whether
''' Save or Cancel closed the form.
''' </summary>
Public Class frmProperty
    Public boolOK As Boolean
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        boolOK = False
        btnSave.Enabled = False
        Me.Close()
    End Sub

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' When this is Nothing the form is in add mode, and Save creates the row itself.
    ''' </summary>
    Public mRow As DataRow
    Public DS As DataSet

    Private Sub frmProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not mRow Is Nothing Then
            ' Preselects the stored property by appending its ID to the eight-character prefix,
            ' the same prefix that Save strips off again.
            Me.txtSProperty.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1000500" & mRow("DocumentPropertyID").ToString, False)
            Me.txtSProperty.ColumnName = "DocumentPropertyID"
            With mRow
                txtOrder.Text = .Item("SortOrder").ToString
            End With
        Else
            Me.txtSProperty.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1000500", False)
        End If
    End Sub

    Private Sub txtSProperty_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSProperty.AfterSelect
        ' Save stays disabled until the selector holds a selection.
        Me.btnSave.Enabled = Me.txtSProperty.SelectedOIDR.Length > 0
    End Sub

    Private Sub txtSProperty_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As Global.BCViews.ViewEventNodeArgs) Handles txtSProperty.BCTreeViewNodeClick
        ' Cancelling whenever OType is non-empty means only nodes with an empty OType can be
        ' chosen.
        e.Cancel = e.Row("OType").ToString.Length > 0
    End Sub

    Private Sub txtOrder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrder.TextChanged
        Me.btnSave.Enabled = Me.txtSProperty.SelectedOIDR.Length > 0
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If mRow Is Nothing Then
            With DS.Tables("DocumentGroupProperties")
                .Rows.Add()
                mRow = .Rows(.Rows.Count - 1)
                mRow("DocumentGroupID") = BCObjectUIO.Fields("ID")
            End With
        End If

        With mRow
            If txtOrder.Text.Length > 0 Then .Item("SortOrder") = txtOrder.Text
            ' Substring(8) drops the eight-character prefix used at load, so "O1000500" followed
            ' by 42 stores 42. A selection of eight characters or fewer leaves the ID unchanged.
            If Me.txtSProperty.SelectedOIDR.Length > 8 Then .Item("DocumentPropertyID") = txtSProperty.SelectedOIDR.Substring(8)
        End With
        boolOK = True
        Close()

        BCObjectUIO.BCMainUI.SaveProperties(DS, "", "DocumentGroupProperties")
    End Sub
End Class
