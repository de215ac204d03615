Imports BCBaseViews
Imports BCSystem2007

''' <summary>
''' One day's rate of a currency (CurrencyView, CurrencyUIO.ShowCurrencyRateDialog). Written from its callers: a new rate
''' (Row Nothing) is added to TableSource on save, and the "DayRate" table is saved as CurrencyView saves it.
''' </summary>
Public Class CurrencyRateView
    Inherits BCDialog

    Public Property Row As DataRow
    Public Property ParentRow As DataRow
    Public Property TableSource As DataTable
    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO
    Private WithEvents dtpDate As New DateTimePicker With {.Location = New Point(120, 12), .Format = DateTimePickerFormat.Short}
    Private WithEvents txtRate As New TextBox With {.Location = New Point(120, 40), .Size = New Size(150, 20)}
    Private RateColumn As String

    Private Sub CurrencyRateView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The same column that CurrencyView.ColumnCoverter_Rate shows.
        RateColumn = If(BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "LTL", "Rate", "currencyRate")
        Text = ParentRow("Code").ToString
        Controls.AddRange(New Control() {New Label With {.Text = "Data", .Location = New Point(12, 15), .AutoSize = True}, dtpDate, _
                                         New Label With {.Text = "Kursas", .Location = New Point(12, 43), .AutoSize = True}, txtRate})
        If Row IsNot Nothing Then dtpDate.Value = Row("DateD") : txtRate.Text = Row(RateColumn).ToString
    End Sub

    Private Sub Input_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles txtRate.TextChanged, dtpDate.ValueChanged
        btnSave.Enabled = IsNumeric(txtRate.Text) AndAlso CDec(txtRate.Text) > 0
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If Row Is Nothing Then Row = TableSource.Rows.Add() : Row("CurrencyID") = ParentRow("ID")
        Row("DateD") = dtpDate.Value.Date
        Row(RateColumn) = CDec(txtRate.Text)
        TableSource.TableName = "DayRate"
        With BCObjectUIO.BCMainUI.SaveProperties(TableSource, "")
            If .ErrCode <> 0 Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
        End With
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
