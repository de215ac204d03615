' Edits one scheduled-action DataRow in a dialog. The caller sets Row and BCObjectUIO before
' showing it. On load, the first-run date picker and the repeat and enabled checkboxes are bound
' to the row, and an edit is opened on it. The enabled checkbox and the picker's own check box
' mirror each other, and the validation handed to BindControl decides whether Save is enabled.
' Save commits the edit, derives NextRunOn, persists the table and then starts or removes the
' scheduled job on the server, while Cancel rolls the edit back.
Imports BCSystem2007
Imports DalriVan
Imports System.Windows.Forms
Public Class PeriodicalActionItemView
    Inherits BCBaseViews.BCDialog

    Private _Row As DataRow
    Private _BCObjectUIO As BCObjectUIO

    Public Sub New()
        Me.InitializeComponent()
    End Sub
    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        PrepareRow()
    End Sub

    Private Sub PrepareRow()

        With Now
            ' Seconds are zeroed so the picker starts at the current whole minute.
            dtpFirstRunOn.Value = New Date(.Year, .Month, .Day, .Hour, .Minute, 0)
        End With

        Me.Text = Row("Name").ToString
        ' Opening an edit here is what lets CancelEdit in btnCancel_Click restore the row's
        ' original values.
        Row.BeginEdit()
        ' Moving the binding position to this row makes the bound controls show it instead of the
        ' table's first row.
        BindingContext.Item(Row.Table).Position = Row.Table.Rows.IndexOf(Row)

        BindControl(Row.Table, dtpFirstRunOn, "FirstRunOn", AddressOf InputValidation, "", "")
        BindControl(Row.Table, chkIsRepeatable, "IsRepeatable", AddressOf InputValidation, "", "")
        BindControl(Row.Table, chkIsEnabled, "IsEnabled", AddressOf InputValidation, "", "")

        ' Clearing the guard lets the two mirroring handlers below react to user changes.
        boolChanging = False
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Save stays disabled while the enabled checkbox and the picker's check box disagree, for
        ' example when enabled is ticked but no date is chosen. When both are on, a date earlier
        ' than now also disables Save.
        Dim isValid As Boolean = (dtpFirstRunOn.DateTimePicker.Checked = chkIsEnabled.Checked)
        If isValid Then
            If dtpFirstRunOn.DateTimePicker.Checked Then
                If dtpFirstRunOn.DateTimePicker.Value < Now Then
                    isValid = False
                End If
            End If
        End If

        btnSave.Enabled = isValid
    End Sub

    Private Function CheckFirstRunDate() As Boolean
        ' Counts the other enabled rows whose FirstRunOn lies within 10 minutes either side of the
        ' chosen time. For example, another job at 14:05 and a chosen 14:12 differ by 7, so the
        ' save is refused.
        Dim pass As Boolean = (From r As DataRow In Row.Table.Rows _
           Where Not r.IsNull("IsEnabled") _
             AndAlso CBool(r.Item("IsEnabled")) _
             AndAlso r.Item("ID") <> Row.Item("ID") _
             AndAlso (Math.Abs(DateDiff(DateInterval.Minute, CDate(r.Item("FirstRunOn")), dtpFirstRunOn.DateTimePicker.Value)) < 10) _
           ).Count = 0

        If Not pass Then
            BCMainUI.MessageExclamation(String.Format(My.Resources.conPeriodicalAction_Message_DateDiffereence, 10))
        End If

        Return pass
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnSave.Click
        If Not CheckFirstRunDate() Then Exit Sub

        ' EndEdit must come before the reads below so that values pushed from the bound controls
        ' are committed.
        Me.DialogResult = DialogResult.OK
        Row.EndEdit()

        If CBool(Row("IsEnabled")) Then
            ' An enabled job's next run is its first run, and a disabled one has none.
            Row("NextRunOn") = Row("FirstRunOn")
        Else
            Row("NextRunOn") = DBNull.Value
        End If

        Dim objResult As BOResult = BCObjectUIO.BCMainUI.SaveProperties(Row.Table, "")
        ' The job is started or removed only when the save reports ErrCode 0, but the dialog
        ' closes either way.
        If objResult.ErrCode = 0 Then
            If CBool(Row("IsEnabled")) Then
                BCObjectUIO.BCMainUI.Methods(String.Format("exec BC_ScheduledJobStart {0}", Row("ID")), "NATIVE", True)
            Else
                BCObjectUIO.BCMainUI.Methods(String.Format("exec dbo.BC_ScheduledJobRemove {0}", Row("ID")), "NATIVE", True)
            End If
        End If

        objResult = Nothing
        Me.Close()
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        btnSave.Enabled = False
        MyBase.DialogResult = DialogResult.Cancel
        Row.CancelEdit()
        Me.Close()
    End Sub

    Private Sub dtpFirstRunOn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFirstRunOn.ValueChanged
        ' The guard stops each handler from re-triggering the other when it sets the mirrored
        ' control.
        If boolChanging Then Exit Sub

        boolChanging = True
        chkIsEnabled.Checked = dtpFirstRunOn.DateTimePicker.Checked
        boolChanging = False
    End Sub

    Private Sub chkIsEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsEnabled.CheckedChanged
        If boolChanging Then Exit Sub

        boolChanging = True
        dtpFirstRunOn.DateTimePicker.Checked = chkIsEnabled.Checked
        boolChanging = False
    End Sub

    Public Property Row() As DataRow
        Get
            Return _Row
        End Get
        Set(ByVal value As DataRow)
            _Row = value
        End Set
    End Property

    Public Property BCObjectUIO() As BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCObjectUIO)
            _BCObjectUIO = value
        End Set
    End Property

End Class
