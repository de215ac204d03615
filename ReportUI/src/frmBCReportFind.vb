' A find dialog that searches the ListView held in LVW for the first row where any cell contains
' the typed text, ignoring case, then selects that row and scrolls to it. LVW must be set before
' either button is clicked. After a hit the dialog switches to searching from the row after the
' selection, so repeated clicks step through the matches.
Imports VB = Microsoft.VisualBasic
Public Class frmBCReportFind

    Public LVW As ListView

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetControls()
    End Sub

    ''' <summary>
    ''' Checks every subitem of each row, starting at IndexFrom, and returns -1 when nothing matches
    ''' without wrapping to the top; with 3 rows and row 2 selected, the scan starts at 3 and
    ''' returns -1 at once.
    ''' </summary>
    Private Function GetRowIndex(ByVal IndexFrom As Integer) As Integer
        Dim itm As ListViewItem
        Dim itm2 As ListViewItem.ListViewSubItem
        For laik As Integer = IndexFrom To LVW.Items.Count - 1
            itm = LVW.Items(laik)
            For Each itm2 In itm.SubItems
                If VB.InStr(1, itm2.Text.ToUpper, txtFind.Text.ToUpper) > 0 Then
                    Return itm.Index
                End If
            Next
        Next laik
        Return -1
    End Function

    Private Sub SetControls()
        ' Keeps the search from running with empty text, which would match every row.
        btnSave.Enabled = txtFind.Text.Length > 0
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim laik As Integer = 0
        If (optFromTop.Checked = True) OrElse (LVW.SelectedItems.Count = 0) Then
            laik = GetRowIndex(0)
        Else
            laik = GetRowIndex(LVW.SelectedItems(0).Index + 1)
        End If
        ' The label shows only when no match was found.
        lblComment.Visible = laik < 0
        If laik >= 0 Then
            LVW.SelectedItems.Clear()
            With LVW.Items(laik)
                .Selected = True
                .EnsureVisible()
            End With
            ' Makes the next click continue from the row just found.
            optFromNext.Checked = True
        End If
    End Sub

    Private Sub txtFind_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.GotFocus
        txtFind.SelectAll()
    End Sub

    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        SetControls()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Keeps the search text in the first row's Tag; with no rows it is not kept.
        If LVW.Items.Count > 0 Then LVW.Items(0).Tag = txtFind.Text
    End Sub
End Class
