' Shows each old chart-of-accounts row beside the new account it maps to and lets the user edit
' mappings, map automatically, convert and restore. FillAccountList is the one refresh path. Load,
' the refresh menu, a confirmed edit, automatic mapping and a successful conversion all call it,
' and it also decides whether conversion is allowed. Conversion takes a database backup under the
' 'Convert' label first and stops if that fails. Restore reads back the same label.
Imports System.Windows.Forms
Imports BCSystem2007
Imports System.Drawing

Public Class frmConvertAccounts
    Const conMsg_CONVERT_OK As String = "Sąskaitų planas pakeistas į naują sąskaitų planą."
    Const conMsg_BACKUP_OK As String = "Atsarginė kopija išsaugota kietajame diske."
    Const conMsg_RESTORE_OK As String = "Atsarginė kopija atstatyta."

    Private Sub FillAccountList()
        Dim dt As DataTable
        Dim row As DataRow
        Dim item As ListViewItem
        Dim bFlag As Boolean
        Dim res As DalriVan.BOResult

        Cursor.Current = Cursors.WaitCursor

        lvwAccounts.Items.Clear()
        ' Re-enabled before the scan so that each reload decides afresh. Any blocking row turns it
        ' off again below.
        btnConvert.Enabled = True
        res = BCObjectUIO.Properties("GetConvertingTable")
        If res.ErrCode <> 0 Then

            BCMainUI.MessageError(res.ErrDescription)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        dt = res.Ds.Tables(0)
        lvwAccounts.BeginUpdate()
        For Each row In dt.Rows
            item = lvwAccounts.Items.Add(row.Item("PreviewO"))

            ' Top-level rows (no ParentID) and group rows are drawn bold.
            If row.IsNull("ParentID") OrElse (row.Item("GroupFlag") = 1) Then
                item.Font = New Font(item.Font, FontStyle.Bold)
            Else
                item.Font = New Font(item.Font, FontStyle.Regular)
            End If
            ' Lets the new-account column keep its own style instead of inheriting the row's font
            ' and colour.
            item.UseItemStyleForSubItems = False
            bFlag = False
            ' A positive cn marks the row blue. For example, cn=3 gives blue, and cn=0 gives
            ' black.
            If row.Item("cn") > 0 Then
                item.ForeColor = Color.Blue
                bFlag = True
            Else
                item.ForeColor = Color.Black
            End If
            ' An unmapped row blocks conversion only when cn is positive. For example, cn=3 with a
            ' null NewID turns the row red and disables Convert. cn=0 with a null NewID changes
            ' nothing.
            If row.IsNull("NewID") Then
                If bFlag Then
                    item.ForeColor = Color.Red
                End If
                ' Once a row has disabled the button, later rows cannot re-enable it.
                If btnConvert.Enabled Then
                    btnConvert.Enabled = Not bFlag
                End If
            End If
            item.SubItems.Add(row.Item("PreviewN").ToString)
            ' The DataRow is kept on the item so the edit dialog can receive it.
            item.Tag = row
        Next
        lvwAccounts.EndUpdate()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmConvertAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With lvwAccounts
            .Columns.Clear()
            ' The column keys match the data column names read in FillAccountList.
            .AddColumn("PreviewO", "Sąskaitų planas", HorizontalAlignment.Left, 390, True)
            .AddColumn("PreviewN", "Naujas sąskaitos", HorizontalAlignment.Left, 390, True)
        End With
        Me.FillAccountList()
    End Sub

    Private Sub mnuOpenForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenForm.Click
        Dim form As New frmConvert
        With form
            .BCObjectUIO = BCObjectUIO
            ' Needs at least one selected item. Double-click checks this, and MouseUp enables the
            ' menu only when there is a selection.
            .Row = lvwAccounts.SelectedItems(0).Tag
            .ShowDialog()
            ' The list is reloaded only when the dialog reports a confirmed change.
            If .boolOK Then
                Me.FillAccountList()
            End If
        End With
        form.Dispose()

    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        Me.FillAccountList()
    End Sub

    Private Sub mnuConvertAutomatically_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConvertAutomatically.Click
        Dim res As DalriVan.BOResult

        ' Runs the method form of GetConvertingTable, whereas FillAccountList reads the property
        ' form. The list is refilled only on success.
        res = BCObjectUIO.Methods("GetConvertingTable")
        If res.ErrCode <> 0 Then
            BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        Else
            Me.FillAccountList()
        End If
    End Sub

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        Dim res As DalriVan.BOResultCommon

        Cursor.Current = Cursors.WaitCursor
        ' 1. atsarginė kopija
        res = Me.BCObjectUIO.BCMainUI.Properties("BackUpDB", "'Convert'", False)
        If res.ErrCode <> 0 Then
            Cursor.Current = Cursors.Default
            BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        End If
        ' 2. konvertuoti
        With Me.BCObjectUIO.Methods("Convert")
            If .ErrCode = 0 Then
                BCMainUI.MessageInformation(conMsg_CONVERT_OK)
                Me.FillAccountList()
                ' Restore becomes available only after a conversion in this form succeeds.
                btnRestore.Enabled = True
            Else
                BCMainUI.MessageError(.ErrDescription)
            End If
        End With
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim res As DalriVan.BOResult

        Cursor.Current = Cursors.WaitCursor
        ' Restores the backup saved under the same 'Convert' label. The list is not reloaded
        ' afterwards.
        res = Me.BCObjectUIO.BCMainUI.Methods("RestoreDB", "'Convert'", False)
        If res.ErrCode = 0 Then
            BCMainUI.MessageInformation(conMsg_RESTORE_OK)
        Else
            BCMainUI.MessageError(res.ErrDescription)
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub lvwAccounts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.DoubleClick
        If lvwAccounts.SelectedItems.Count > 0 Then
            mnuOpenForm_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lvwAccounts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAccounts.MouseUp
        ' Both menu items act on the selected row, so each mouse release enables them only while
        ' something is selected.
        mnuOpenForm.Enabled = lvwAccounts.SelectedItems.Count > 0
        mnuConvertAutomatically.Enabled = lvwAccounts.SelectedItems.Count > 0
    End Sub
End Class
