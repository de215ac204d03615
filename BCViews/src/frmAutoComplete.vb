' A popup list that offers the rows of a DataTable for the user to pick from. Setting Table fills
' the list box and the parallel mvarRows list, and the host can veto rows through
' BCTreeViewNodeAdd. If no rows remain, CancelSelect is raised. A double-click or Enter raises
' BCTreeViewNodeClick, which may cancel, and then AfterSelect with the row at the selected index.
' Escape raises CancelSelect. The popup closes when focus leaves the form or the list.
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class frmAutoComplete

    Public Delegate Sub BCTreeViewNodeAddEventHandler(ByVal Row As DataRow, ByRef Cancel As Boolean)
    Public Event BCTreeViewNodeAdd As BCTreeViewNodeAddEventHandler

    Public Delegate Sub BCTreeViewNodeClickEventHandler(ByVal Row As DataRow, ByRef Cancel As Boolean)
    Public Event BCTreeViewNodeClick As BCTreeViewNodeClickEventHandler

    Public Delegate Sub AfterSelectEventHandler(ByVal Row As DataRow)
    Public Event AfterSelect As AfterSelectEventHandler

    Public Delegate Sub CancelSelectEventHandler()
    Public Event CancelSelect As CancelSelectEventHandler

    Dim mvarTable As DataTable
    ''' <summary>
    ''' Parallel to the list box items: item i shows mvarRows(i). Both are appended together, and
    ''' vetoed rows go into neither.
    ''' </summary>
    Dim mvarRows As New List(Of DataRow)

    ''' <summary>
    ''' Clears the list and adds one item per row unless a BCTreeViewNodeAdd handler sets Cancel.
    ''' The selection handlers use the list index to find the matching row among the rows that were added.
    ''' </summary>
    WriteOnly Property Table() As DataTable
        Set(ByVal value As DataTable)
            Me.lsbAutoComplete.Items.Clear()
            mvarRows.Clear()
            Dim lrow As DataRow
            Dim boolCancel As Boolean = False
            For Each lrow In value.Rows
                ' Reset for each row so that one row's veto does not carry over to the next.
                boolCancel = False
                RaiseEvent BCTreeViewNodeAdd(lrow, boolCancel)
                If Not boolCancel Then
                    mvarRows.Add(lrow)
                    ' A "Preview" column must exist. Example: Preview0 "A12" with Preview "Bolt"
                    ' shows "A12 Bolt". If Preview0 is empty or the column is absent, only "Bolt"
                    ' is shown.
                    If lrow.Table.Columns.Contains("Preview0") AndAlso lrow.Item("Preview0").ToString.Length > 0 Then
                        Me.lsbAutoComplete.Items.Add(lrow.Item("Preview0").ToString + " " + lrow.Item("Preview").ToString)
                    Else
                        Me.lsbAutoComplete.Items.Add(lrow.Item("Preview").ToString)
                    End If
                End If
            Next
            mvarTable = value
            ' Fires after filling, for example when the table has no rows or every row was vetoed.
            If Me.lsbAutoComplete.Items.Count = 0 Then RaiseEvent CancelSelect()
        End Set
    End Property

    Private boolFirstActivate As Boolean
    Private Sub frmAutoComplete_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The first activation only sets the flag. On later activations, if nothing is selected,
        ' the first item is selected and the list is focused, so Enter and Escape can act at once.
        If Not boolFirstActivate Then
            boolFirstActivate = True

        ElseIf Me.lsbAutoComplete.SelectedItems.Count = 0 _
            AndAlso Me.lsbAutoComplete.Items.Count > 0 Then
            Me.lsbAutoComplete.SetSelected(0, True)
            Me.lsbAutoComplete.Focus()
        End If
    End Sub

    Private Sub frmAutoComplete_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Same preselection as on activation, but without skipping the first time.
        If Me.lsbAutoComplete.SelectedItems.Count = 0 _
                AndAlso Me.lsbAutoComplete.Items.Count > 0 Then
            Me.lsbAutoComplete.SetSelected(0, True)
            Me.lsbAutoComplete.Focus()
        End If
    End Sub

    Private Sub frmAutoComplete_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.Close()
    End Sub

    Private Sub lsbAutoComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbAutoComplete.Click
    End Sub

    Private Sub lsbAutoComplete_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsbAutoComplete.DoubleClick
        If Me.lsbAutoComplete.SelectedIndex = -1 Then Exit Sub
        Dim boolCancel As Boolean = False
        ' A handler can set Cancel to stop AfterSelect from being raised.
        RaiseEvent BCTreeViewNodeClick(mvarRows(Me.lsbAutoComplete.SelectedIndex), boolCancel)
        If boolCancel Then Exit Sub
        RaiseEvent AfterSelect(mvarRows(Me.lsbAutoComplete.SelectedIndex))
    End Sub

    Private Sub lsbAutoComplete_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsbAutoComplete.KeyUp
        ' Escape is also ignored when nothing is selected, because this check comes before the key
        ' test.
        If Me.lsbAutoComplete.SelectedIndex = -1 Then Exit Sub
        Dim boolCancel As Boolean = False
        Select Case e.KeyCode
            Case Keys.Enter
                RaiseEvent BCTreeViewNodeClick(mvarRows(Me.lsbAutoComplete.SelectedIndex), boolCancel)
                If boolCancel Then Exit Sub
                RaiseEvent AfterSelect(mvarRows(Me.lsbAutoComplete.SelectedIndex))
            Case Keys.Escape
                RaiseEvent CancelSelect()
        End Select
    End Sub

    Private Sub lsbAutoComplete_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsbAutoComplete.Leave
        ' Along with the form's Leave handler, this closes the popup when focus moves elsewhere.
        Me.Close()
    End Sub

End Class
