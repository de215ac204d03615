' Provides a dialog for adding or editing one task-type state row. The caller sets ParentRow,
' TableSource and optionally Row; Load binds the name, order and standard-type controls to that
' row, and Save or Cancel commits or discards the pending edit. A new row lives in a schema clone
' and is merged into TableSource only on Save, so cancelling leaves TableSource untouched.
Imports System.Windows.Forms

Public Class ContactTaskTypeStateAddView
    Inherits BCBaseViews.BCDialog

#Region " Standart property and vars "

    Public Property ParentRow As DataRow
    Public Property Row As DataRow
    Public Property TableSource As DataTable
    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO

    Private TableClone As DataTable = Nothing
#End Region

#Region " Standart BC procedure"
    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles MyBase.Load
        Call InitForm()
    End Sub
    Private Sub InitForm()
        PrepareRow()
    End Sub

    Private Sub PrepareRow()
        ' With no Row given, a new row is added to a clone rather than to TableSource. It is
        ' linked to the parent through TaskTypeID and starts as a non-group, top-level row with an
        ' empty OIDR.
        If Row Is Nothing Then
            TableClone = TableSource.Clone
            Row = TableClone.Rows.Add()
            Row("TaskTypeID") = ParentRow("ID")
            Row("GroupFlag") = 0
            Row("ParentID") = 0
            Row("OIDR") = String.Empty
        End If
        Me.Row.BeginEdit()
        ' Moves the binding position to this row so the bound controls edit it rather than the
        ' table's first row.
        Me.BindingContext.Item(Me.Row.Table).Position = Me.Row.Table.Rows.IndexOf(Me.Row)
        Me.BindControl(Row.Table, Me.txtName.TextBox, "Name", AddressOf InputValidation, "", "")
        Me.BindControl(Row.Table, Me.txtOrder.TextBox, "Code", AddressOf InputValidation, "", "")
        Me.txtSStandardTaskType.BindingObjectOID = "O3000205"
        Me.BindControl(Row.Table, Me.txtSStandardTaskType, "StandardStatusTypeID", AddressOf InputValidation, "", "")
    End Sub

    Private Sub InputValidation(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Save stays enabled only while all three bound controls are valid.
        Me.btnSave.Enabled = Not (Not Me.txtName.IsValid OrElse Not Me.txtOrder.IsValid OrElse Not Me.txtSStandardTaskType.IsValid)
    End Sub

#End Region

#Region "Selector events"
    Private Sub txtSStandardTaskType_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSStandardTaskType.AfterSelect
        ' Fills the name from the selected standard type only while the name is empty, so a typed
        ' name is never overwritten.
        If Me.txtName.TextBox.TextLength <= 0 Then
            If Me.txtSStandardTaskType.SelectedRow Is Nothing Then Return
            Me.txtName.TextBox.Text = Me.txtSStandardTaskType.textBox.Text
        End If
    End Sub
#End Region

#Region "Buttons events declarations"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Row.EndEdit()
        ' New rows also keep the chosen standard type's display text.
        If Row.IsNull("ID") Then
            Row("StandardName") = Me.txtSStandardTaskType.textBox.Text
        End If
        If Not TableClone Is Nothing Then TableSource.Merge(TableClone)
        Me.Close()
    End Sub
    Protected Overrides Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.btnSave.Enabled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Row.CancelEdit()
        Me.Close()
    End Sub
#End Region

End Class
