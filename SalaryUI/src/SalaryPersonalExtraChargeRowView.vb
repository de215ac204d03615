' Edits one dated extra-charge row: either an existing row, or a new one built in a schema-only
' clone of TableSource. Load binds the date and value controls to the row inside an open edit.
' Save commits the row; for a new row it also ends the open sibling rows the day before the new
' start date, then merges the clone into TableSource. Cancel rolls the edit back.
Imports BCSystem2007
Imports BCBaseViews
Imports BCViews
Imports DalriVan

Public Class SalaryPersonalExtraChargeRowView
    Inherits BCBaseViews.BCDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    Property ParentRow() As DataRow
    Property Row() As DataRow
    Property [TableSource]() As DataTable
    Property [BCObjectUIO]() As BCSystem2007.BCObjectUIO
    Property ValueCaption() As String
    Property [UserPreview]() As String

    ''' <summary>
    ''' Set only when a new row is made; Save uses it to tell a new row from an edit.
    ''' </summary>
    Dim TableClone As DataTable = Nothing

    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        txtValue.LabelText = ValueCaption
        lblUserPreview.Text = UserPreview

        PrepareRow()
    End Sub

    Private Sub PrepareRow()
        If Row Is Nothing Then
            TableClone = TableSource.Clone()
            Row = TableClone.Rows.Add()
            Row("GUID") = System.Guid.NewGuid()
            Row("PersonalExtraChargesGUID") = ParentRow("GUID")
            Row("DateFrom") = Today().ToFirstDateOfMounth()
        End If
        Row.BeginEdit()

        ' Moves the binding position to this row, so the bound controls show it instead of the
        ' table's first row.
        BindingContext(Row.Table).Position = Row.Table.Rows.IndexOf(Row)

        BindControl(Row.Table, dtpDatefrom, "Datefrom", AddressOf InputValidation, "", "")
        BindControl(Row.Table, dtpDateTo, "Dateto", AddressOf InputValidation, "", "")

        BindControl(Row.Table, txtValue.TextBox, "ExtraPayValue", AddressOf InputValidation, "", "")
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Only the value field's own check enables Save; the dates are not checked.
        btnSave.Enabled = txtValue.IsValid
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Row.EndEdit()

        If TableClone IsNot Nothing Then
            Dim r As DataRow()
            ' Open rows have a null DateTo or the far-future date; rows already ended are left
            ' alone.
            r = (From rw As DataRow In TableSource.Rows
                Where rw.RowState <> DataRowState.Deleted AndAlso
                rw("PersonalExtraChargesGUID") = Row("PersonalExtraChargesGUID") AndAlso
                (rw.IsNull("DateTo") OrElse rw("DateTo") = #12/31/2999#)
                Select rw).ToArray
            For Each i As DataRow In r
                ' A new row starting on the 1st sets the open rows to end on the last day of the
                ' prior month.
                i("DateTo") = dtpDatefrom.DateTimePicker.Value.AddDays(-1)
            Next
            TableSource.Merge(TableClone)
        End If

        Me.Close()
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnSave.Enabled = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        ' A new row stays in the unmerged clone, so TableSource is unchanged.
        Row.CancelEdit()

        Me.Close()
    End Sub
End Class
