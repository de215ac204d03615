' Lists the comments returned by the business object's "GetCommentList" property for its OID and
' adds an italic "...Naujas" placeholder row at the end for entering a new one. Editing a label in
' place passes the typed text, plus the row's ID for an existing comment, back through the same
' call, which also reloads the list. Pressing save puts the selected comment's Name in
' ReturnString, sets boolOK and closes. The boolChanging flag stops the selection handler from
' acting while the list is rebuilt.
Imports BCSystem2007.BCMainUI

Public Class frmComments
    Inherits BCBaseViews.BCDialog
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public ReturnString As String
    Private italicFont As Font = Nothing
    Private regularFont As Font = Nothing
    ''' <summary>
    ''' Placeholder row text; the row is told apart from real comments by its Nothing Tag, not by
    ''' this text.
    ''' </summary>
    Private Const conNewRecord As String = "...Naujas"
    Private Const conNewRecordToolTipText As String = "Pažymėkite '...Naujas' ir spustelėjus vieną kartą įveskite naują komentarą"


    Private Sub frmComments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lvwList.Columns(0).Width = lvwList.Width - 10

        ' Both fonts derive from the list's font: the placeholder is italic while idle and
        ' switches to regular while its label is edited.
        italicFont = New Font(lvwList.Font, FontStyle.Italic)
        regularFont = New Font(lvwList.Font, FontStyle.Regular)

        ' Populate Comments List
        GetComments()

    End Sub

    Private Sub GetComments(Optional ByVal commentID As Integer = 0, Optional ByVal commentText As String = "")

        boolChanging = True

        lvwList.Items.Clear()

        ' Arguments are formatted as '{OID}',{ID},'{text}' with single quotes doubled, so O'Hara
        ' is sent as 'O''Hara'; the defaults, ID 0 and empty text, only read the list.
        Dim comments As DalriVan.BOResult = BCObjectUIO.Properties("GetCommentList", String.Format("'{0}',{1},'{2}'", BCObjectUIO.OID, commentID, Replace(commentText, "'", "''")))
        If Not comments.ErrCode = 0 Then
            BCSystem2007.BCMainUI.MessageError(comments.ErrDescription)
            ' Reset before leaving, or every later selection change would be ignored.
            boolChanging = False
            Exit Sub
        End If
        Dim dtComments As DataTable = comments.Ds.Tables(0)
        comments = Nothing
        lvwList.BeginUpdate()


        For Each currentComment As DataRow In dtComments.Rows
            Dim lvwItem As ListViewItem
            lvwItem = lvwList.Items.Add(currentComment("Name").ToString)
            ' The DataRow is kept so later handlers can read its ID and Name.
            lvwItem.Tag = currentComment
            lvwItem = Nothing
        Next currentComment

        ' add "New record"
        Dim lvwItemNewRecord As ListViewItem = lvwList.Items.Add(conNewRecord)
        lvwItemNewRecord.Font = italicFont
        ' A Nothing Tag marks the placeholder; the edit, hover, selection and save handlers all
        ' rely on this.
        lvwItemNewRecord.Tag = Nothing
        lvwItemNewRecord = Nothing

        lvwList.EndUpdate()

        boolChanging = False
    End Sub

    Private Sub lvwList_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lvwList.AfterLabelEdit

        ' A Nothing Label means the user finished editing without changing the text.
        If e.Label Is Nothing Then Exit Sub

        If lvwList.Items(e.Item).Tag Is Nothing AndAlso e.Label.Length > 0 Then

            ' new record + text = insert new record

            GetComments(commentText:=e.Label)

        ElseIf lvwList.Items(e.Item).Tag Is Nothing AndAlso e.Label.Length = 0 Then

            ' new record = do not update anything
            GetComments()

        Else

            ' modify record = Modify existing item
            GetComments(DirectCast(lvwList.Items(e.Item).Tag, Data.DataRow)("ID"), e.Label)

        End If

        ' The list was already rebuilt from the reload, so the typed text is dropped rather than
        ' written onto an item; save is disabled because the rebuild cleared the selection.
        e.CancelEdit = True
        btnSave.Enabled = False
    End Sub

    Private Sub lvwList_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lvwList.BeforeLabelEdit

        btnSave.Enabled = False
        ' Assumes an item is selected; removes the placeholder's italics while the user types.
        lvwList.SelectedItems(0).Font = regularFont

    End Sub

    Private Sub lvwList_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lvwList.ItemMouseHover
        If e.Item.Tag Is Nothing Then
            e.Item.ToolTipText = conNewRecordToolTipText
        Else
            e.Item.ToolTipText = String.Empty
        End If
    End Sub

    Private Sub lvwList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwList.SelectedIndexChanged

        If boolChanging Then Exit Sub

        ' Save is only allowed for a real comment, never for the placeholder.
        btnSave.Enabled = sender.selecteditems.count > 0 AndAlso Not sender.selecteditems(0).tag Is Nothing

        ' After GetComments the last item is the placeholder; once selection moves off it, its
        ' italics are restored in case an edit left it regular.
        Dim lastItem As ListViewItem = lvwList.Items(lvwList.Items.Count - 1)

        If sender.selecteditems.count > 0 AndAlso _
            sender.selecteditems(0).Equals(lastItem) Then Exit Sub

        If Not lastItem Is Nothing AndAlso lastItem.Tag Is Nothing Then
            If Not lastItem.Font Is italicFont Then
                lastItem.Font = italicFont
            End If
        End If


    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        ' Safe to cast because save is enabled only when the selected item has a DataRow Tag.
        ReturnString = DirectCast(lvwList.SelectedItems(0).Tag, Data.DataRow)("Name").ToString
        Me.Close()
    End Sub
End Class
