' Edits one price row that belongs to a parent status row, either a row the caller supplies or a
' new one created here. On load, PrepareRow picks or creates the row, puts it into edit mode and
' binds the Action and Price text boxes to its table. Each binding reports to InputValidation,
' which decides whether Save is enabled. Save ends the edit, merges any newly created row into
' TableSource and saves TableSource through MainUI. Cancel rolls the row back. Callers must set
' TableSource, and also ParentRow when Row is left empty, before the form loads.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews

Public Class RepairStatusPriceView
    Inherits BCBaseViews.BCDialog

    Private _ParentRow As System.Data.DataRow
    Private _Row As System.Data.DataRow
    Private _TableSource As System.Data.DataTable
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Stays Nothing when the caller supplied Row; it is set only when PrepareRow creates a new
    ''' row, which tells btnSave_Click that a merge is needed.
    ''' </summary>
    Private TableClone As DataTable = Nothing ' local temporary dataTableClone

#Region "Properties Const"

    Public Property ParentRow() As System.Data.DataRow
        Get
            Return Me._ParentRow
        End Get
        Set(ByVal Value As DataRow)
            Me._ParentRow = Value
        End Set
    End Property

    Public Property Row() As System.Data.DataRow
        Get
            Return Me._Row
        End Get
        Set(ByVal Value As System.Data.DataRow)
            Me._Row = Value
        End Set
    End Property

    Public Property TableSource() As System.Data.DataTable
        Get
            Return Me._TableSource
        End Get
        Set(ByVal Value As System.Data.DataTable)
            Me._TableSource = Value
        End Set
    End Property

    Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return Me._BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            Me._BCObjectUIO = Value
        End Set
    End Property

#End Region

#Region "Form load"


    Private Sub Dialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        PrepareRow()
    End Sub

    Private Sub PrepareRow()

        ' if not exists
        If Row Is Nothing Then

            ' create the row
            TableClone = TableSource.Clone
            ' Clone copies only the schema, so the new row is not part of TableSource until Save
            ' merges it in.
            Row = TableClone.Rows.Add
            ' set relation fields defaults
            Row("StatusID") = ParentRow("ID")
        End If

        ' must make begin edit prior BindView
        Row.BeginEdit()

        ' set position to same position as row in table
        Me.BindingContext(Row.Table).Position = Row.Table.Rows.IndexOf(Row)

        ' BindView
        BindControl(Row.Table, txtAction.TextBox, "Action", AddressOf InputValidation, "", "")
        BindControl(Row.Table, txtPrice.TextBox, "Price", AddressOf InputValidation, "", "")

    End Sub

#End Region

#Region "Validation"

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Save is allowed only while both inputs report valid, so one bad field blocks saving.
        btnSave.Enabled = txtAction.IsValid AndAlso txtPrice.IsValid
    End Sub

#End Region

#Region "Close"

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        'end data edit
        Row.EndEdit()
        ' if we got temporary object table
        If TableClone IsNot Nothing Then
            ' merge to RowSourceTable
            TableSource.Merge(TableClone)
        End If
        ' save
        SetCursorWait()
        Dim Result As DalriVan.BOResult = BCSystem2007.BCSystem.MainUI.SaveProperties(TableSource, "")
        ' A nonzero ErrCode means the save failed, so the dialog shows the message and stays open.
        If Result.ErrCode <> 0 Then
            ' something wrong, show error
            BCSystem2007.BCMainUI.MessageError(Result.ErrDescription)
            SetCursorDefault()
            Exit Sub
        Else
            SetCursorDefault()
            ' close
            Result = Nothing   ' for GC
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' disable save button
        btnSave.Enabled = False

        ' CancelEdit discards every change made since BeginEdit in PrepareRow, and a newly created
        ' row is never merged into TableSource.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' cancel edit
        Row.CancelEdit()
        ' close
        Me.Close()
    End Sub

#End Region

End Class
