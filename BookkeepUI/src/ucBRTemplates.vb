' Shows named templates in a list view, with the debit and credit accounts of the template stored
' for each code under TemplateSection and TemplateTag. A host sets BCObjectUIO and both public
' fields, adds rows with AddTemplate and then calls FillControl. FillControl queries the business
' object and puts each returned DataRow in its row's Tag. Editing opens the template form modally.
' For a row without a stored record, editing then calls AddBRTemplateSet with the new template's
' ID. Delete calls DeleteTemplateSet. A successful edit or delete calls FillControl again.
Imports DalriVan
Imports System.Windows.Forms
Imports BCBaseViews
Imports BCSystem2007

Public Class ucBRTemplates
  Private mvarBCObjectUIO As BCSystem2007.BCObjectUIO
  Public WriteOnly Property BCObjectUIO() As BCObjectUIO
    Set(ByVal value As BCObjectUIO)
      ' Nothing is ignored and the earlier object is kept. Otherwise the field holds the object
      ' that the supplied object's main UI returns for this identifier, not the supplied object
      ' itself.
      If value Is Nothing Then Exit Property
      mvarBCObjectUIO = value.BCMainUI.GetObjectUI("O0201600")
    End Set
  End Property
  Public TemplateSection As String
  Public TemplateTag As String

  Private Sub lvwTemplates_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTemplates.DoubleClick
    If Not mvarBCObjectUIO Is Nothing Then
      If lvwTemplates.SelectedItems.Count = 0 Then Exit Sub
      EditTemplate()
    End If
  End Sub

  Private Sub lvwTemplates_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwTemplates.MouseUp
    If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
    ' AndAlso stops before SelectedItems(0) is read when nothing is selected. Delete also needs a
    ' DataRow in Tag, because only rows filled by FillControl carry an ID.
    mnuEdit.Enabled = Not mvarBCObjectUIO Is Nothing AndAlso lvwTemplates.SelectedItems.Count > 0
    mnuDelete.Enabled = mnuEdit.Enabled AndAlso lvwTemplates.SelectedItems(0).Tag IsNot Nothing
  End Sub

  Private Sub lvwTemplates_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTemplates.Resize
    Try
      With lvwTemplates
        ' Column 0 takes the width the other two columns leave, less 30 pixels. For example, a
        ' width of 400 with two 100-pixel columns gives 170. Any exception, such as having fewer
        ' than three columns, is swallowed.
        .Columns(0).Width = .Width - .Columns(1).Width - .Columns(2).Width - 30
      End With
    Catch ex As Exception
    End Try
  End Sub

  Public Sub AddTemplate(ByVal Name As String, ByVal Code As String)
    ' Code is the item key that FillControl looks up. The code is also kept in the first subitem's
    ' Tag, which survives FillControl clearing the item Tag and is later sent to AddBRTemplateSet.
    If Code.Length = 0 Then Exit Sub
    With lvwTemplates.Items.Add(Code, Name, String.Empty)
      With .SubItems.Add(String.Empty)
        .Tag = Code
      End With
      .SubItems.Add(String.Empty)
    End With
  End Sub
  Public Sub FillControl()
    If TemplateSection Is Nothing Then Exit Sub
    If TemplateSection.Length = 0 Then Exit Sub
    If mvarBCObjectUIO Is Nothing Then Exit Sub
    If lvwTemplates.Items.Count = 0 Then Exit Sub
    Dim Result As BOResult = mvarBCObjectUIO.Properties("GetTemplateSet", String.Format("'{0}','{1}'", TemplateSection, TemplateTag))
    If Result.ErrCode <> 0 Then
      BCMainUI.MessageError(Result.ErrDescription)
      Exit Sub
    End If
    ' Clears every row, so a row with no returned record shows blank accounts and has no Tag, and
    ' EditTemplate treats it as new.
    For Each lst As ListViewItem In lvwTemplates.Items
      With lst
        .SubItems.Item(1).Text = String.Empty
        .SubItems.Item(2).Text = String.Empty
        .Tag = Nothing
      End With
    Next
    ' Returned rows whose Code matches no item key are ignored.
    For Each row As DataRow In Result.Ds.Tables(0).Rows
      If lvwTemplates.Items.ContainsKey(row("Code").ToString) Then
        With lvwTemplates.Items.Item(row("Code").ToString)
          .SubItems.Item(1).Text = row("AccountD").ToString
          .SubItems.Item(2).Text = row("AccountC").ToString
          .Tag = row
        End With
      End If
    Next
    Result = Nothing
  End Sub
  Private Sub EditTemplate()
    Dim fName As String = "O0201600"
    Dim dr As DataRow = lvwTemplates.SelectedItems(0).Tag
    ' Exist is True when the row has no stored record. In that case the form opens under the bare
    ' identifier and the row's name is preset. Otherwise BRTemplateID is appended so the stored
    ' template opens.
    Dim Exist As Boolean = dr Is Nothing
    If Not Exist Then fName &= dr("BRTemplateID").ToString
    Dim frmBRTemplate As BRTemplateView = mvarBCObjectUIO.PrepareBCObjectForDesktop(fName)
    If Exist Then frmBRTemplate.BCObjectUIO.Fields("Name") = lvwTemplates.SelectedItems(0).Text
    Dim bcoModal As BCObjectUIO = mvarBCObjectUIO.BCMainUI.ShowBCObjectModal(frmBRTemplate, Nothing)
    If Exist AndAlso Not bcoModal Is Nothing Then
      Dim Result As BOResult = mvarBCObjectUIO.Methods("AddBRTemplateSet", String.Format("'{0}','{1}',{2},'{3}'", TemplateSection, TemplateTag, bcoModal.Fields("ID"), lvwTemplates.SelectedItems(0).SubItems(1).Tag))
      If Result.ErrCode <> 0 Then
        BCMainUI.MessageError(Result.ErrDescription)
        Exit Sub
      End If
      Result = Nothing
    End If
    FillControl()
  End Sub

  Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
    ' The Delete menu is enabled only when Tag holds a DataRow, and its ID column is what gets
    ' passed here.
    Dim Result As BOResult = mvarBCObjectUIO.Methods("DeleteTemplateSet", lvwTemplates.SelectedItems(0).Tag.item("ID"))
    If Result.ErrCode <> 0 Then
      BCMainUI.MessageError(Result.ErrDescription)
    Else
      FillControl()
    End If
    Result = Nothing
  End Sub

  Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
    EditTemplate()
  End Sub
End Class
