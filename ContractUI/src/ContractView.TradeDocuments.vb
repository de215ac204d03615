' Manages the contract view's trade-document list and its context menu: linking an existing
' document, creating a new or derived document that links itself once saved, unlinking, and
' opening a document on the desktop. Each link change goes through BCObjectUIO.Properties, then
' refreshes the "ContractDocuments" table and reloads the list with FillDocuments(True). The
' Opening handler enables items from the first selected item's Tag row and its table name, relying
' on TradeDocumentsTable naming its result "ConnectedDocuments". Both table getters cache their
' result in fields until a refresh is asked for.
Option Explicit On
Imports System.ComponentModel
Imports System.Windows.Forms
Imports BCSystem2007.BCMainUI
Imports TradeUI.DocumentsUIO
Imports DalriVan

Partial Public Class ContractView
   Inherits BCViews.BCBaseUC

#Region "CheckList Control"

    '**** Добавление Документа сделки в контракт ****

   Private Sub lvwDocuments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwDocuments.MouseUp
        ' Row actions are enabled only when the first selected item carries a row in its Tag;
        ' items with an empty Tag leave them disabled.
        mnuTradeDocBasedOnContext.Enabled = (lvwDocuments.SelectedItems.Count > 0 AndAlso lvwDocuments.SelectedItems(0).Tag IsNot Nothing)
        mnuTradeDocDisconnect.Enabled = mnuTradeDocBasedOnContext.Enabled
        mnuTradeDocToDeskTop.Enabled = mnuTradeDocBasedOnContext.Enabled
    End Sub

    Private Sub mnuTradeDocToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocToDeskTop.Click
        SetCursorWait()
        ' Assumes the first selected item's Tag is a DataRow, which the enabling rules require
        ' before this item can be clicked; the row's OIDR names the object opened on the desktop.
        BCMainUI.PutBCObjectToDesktop(CStr(CType(lvwDocuments.SelectedItems(0).Tag, DataRow).Item("OIDR")), False)
        SetCursorDefault()
    End Sub


   Private Sub mnuTradeDocRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocRefresh.Click
      FillDocuments(True)
   End Sub

   Private Sub mnuTradeDocConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocConnect.Click
      frmSelect = New BCViews.BCSelect
      With frmSelect
         .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1000200", False) '// Document Groups
         ' The node-click filter is attached only while the dialog is open; Finally detaches it
         ' and disposes the dialog even if ShowDialog or the linking throws.
         AddHandler .BCTreeViewNodeClick, AddressOf PrepareConnectDocument
         Try
            .ShowDialog()
            If .boolOK Then
               ConnectSelectedDocument(.SelectedItem("ID").ToString())
            End If
         Finally
            RemoveHandler .BCTreeViewNodeClick, AddressOf PrepareConnectDocument
            .Dispose()
         End Try
      End With
   End Sub

   Private Sub PrepareConnectDocument(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
      ' Cancels a click on any node whose OIDR starts with the same prefix as the catalogue opened
      ' in the dialog, so those nodes cannot be chosen.
      e.Cancel = e.Row("OIDR").ToString().StartsWith("O1000200")
   End Sub


   Private Function ConnectSelectedDocument(ByVal NewDocumentID As String) As Boolean
      ' The contract OIDR is sent quoted and the document ID unquoted, for example '<OIDR>',42; a
      ' nonzero ErrCode shows the message and returns False without touching the list.
      Dim result As BOResult = BCObjectUIO.Properties("AddDocumentLink", String.Format("'{0}',{1}", BCObjectUIO.OIDR, NewDocumentID))
      If result.ErrCode <> 0 Then
         MessageError(result.ErrDescription)
         Return False
      End If
      result = Nothing
      ' The ContractDocuments table is refreshed first so FillDocuments rebuilds the list from
      ' current data.
      BCObjectUIO.RefreshTable("ContractDocuments")
      FillDocuments(True)
      Return True
   End Function

   Private Sub mnuTradeDocNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocNew.Click
      Dim Newrow As DataRow = SelectDocumentGroup(txtSContractType, BCViews.BCSelect.enumBCSelectAdjusting.AllColumnsWidth)
      ' SelectDocumentGroup returns Nothing when the user cancels the group choice, which ends the
      ' command.
      If Newrow Is Nothing Then Exit Sub
      SetCursorWait()
      ' The key puts the group ID in the second '#' field, the firm from GetFirmForNewDocument in
      ' the third and the contract OIDR in the fifth, with Preview after the '|'; AddNewDocuments
      ' is attached to AfterSaveObject so the document is linked once saved.
      BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}##{3}|{4}", "O1000100", Newrow.Item("ID"), GetFirmForNewDocument(), BCObjectUIO.OIDR, BCObjectUIO.Preview), AddressOf AddNewDocuments, "AfterSaveObject")
      SetCursorDefault()
   End Sub

    Private Sub mnuTradeDocBasedOnContext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocBasedOnContext.Click
        If lvwDocuments.SelectedItems.Count = 0 Then Exit Sub
        Dim Newrow As DataRow = SelectDocumentGroup(txtSContractType, BCViews.BCSelect.enumBCSelectAdjusting.AllColumnsWidth)
        If Newrow Is Nothing Then Exit Sub
        SetCursorWait()
        ' Same key layout as for a new document, but the third field stays empty and the fourth
        ' carries the OIDR of the selected document the new one is based on.
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}##{2}#{3}|{4}", _
         "O1000100", Newrow.Item("ID"), CType(lvwDocuments.SelectedItems(0).Tag, DataRow).Item("OIDR"), BCObjectUIO.OIDR, _
         BCObjectUIO.Preview), AddressOf AddNewDocuments, "AfterSaveObject")
        SetCursorDefault()
    End Sub

   Private Sub mnuTradeDocDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTradeDocDisconnect.Click
      Dim DocumentRow As DataRow = TryCast(lvwDocuments.SelectedItems(0).Tag, DataRow)
      If DocumentRow Is Nothing Then Return
      ' Unlinking passes the row's LinkID, not the document's ID.
      Dim result As BOResult = BCObjectUIO.Properties("RemoveDocumentLink", String.Format("{0}", DocumentRow("LinkID")))
      If result.ErrCode <> 0 Then
         MessageError(result.ErrDescription)
         Return
      End If
      result = Nothing
      BCObjectUIO.RefreshTable("ContractDocuments")
      FillDocuments(True)
   End Sub

   ''' <summary>
   ''' Chooses the firm for a new document from ContractSides. If our company is not a Sign=1 side,
   ''' the first Sign=1 side wins; otherwise, or when no Sign=1 side exists, the first Sign=-1 side
   ''' is used, and String.Empty if there is none. Example: our firm F1 on Sign=1 and F2 on Sign=-1
   ''' gives F2; sides G1 (Sign=1) and G2 (Sign=-1) without F1 give G1.
   ''' </summary>
   Private Function GetFirmForNewDocument() As String
      Dim myFirmOIDR As String = CType(BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("OIDR"), String)
      Dim SideRows As DataRow() = Me.BCObjectUIO.Ds.Tables("ContractSides").Select(String.Format("Sign=1 and FOIDR ='{0}'", myFirmOIDR))
      Dim sideFirmOIDR As String
      If SideRows.Length = 0 Then
         SideRows = Me.BCObjectUIO.Ds.Tables("ContractSides").Select("Sign=1")
         If SideRows.Length > 0 Then
            sideFirmOIDR = CStr(SideRows(0).Item("FOIDR"))
            Return sideFirmOIDR
         End If
      End If
      SideRows = Me.BCObjectUIO.Ds.Tables("ContractSides").Select("Sign=-1")
      If SideRows.Length > 0 Then
         sideFirmOIDR = CStr(SideRows(0).Item("FOIDR"))
         Return sideFirmOIDR
      End If
      Return String.Empty
   End Function

   Private Sub AddNewDocuments(ByVal NewDocument As IBCObjectEvents, ByVal e As BCObjectEventArgs)
        Dim NewDocumentID As String
        If NewDocument IsNot Nothing Then
            NewDocumentID = CType(NewDocument, BCSystem2007.BCObjectUIO).Row.Item("ID").ToString()
        Else
            ' Without the saved object, everything after the first eight characters of the event's
            ' OIDR is taken as the document ID.
            NewDocumentID = e.OIDR.Substring(8)
        End If
        ' When linking fails the method returns before unregistering, so this callback stays
        ' attached.
        If Not ConnectSelectedDocument(NewDocumentID) Then Exit Sub
        If NewDocument IsNot Nothing Then
            RemoveHandler CType(NewDocument, BCSystem2007.BCObjectUIO).AfterSaveObject, AddressOf AddNewDocuments
        Else
            BCMainUI.BCHandlerRemove(e.EventGUID)
        End If
   End Sub

   Private Sub mnuTradeDocuments_Opening(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles mnuTradeDocuments.Opening

      ' The menu is suppressed entirely while the contract is new.
      If boolNew Then
         e.Cancel = True
         Exit Sub
      End If

      Dim row As DataRow = Nothing
      If lvwDocuments.SelectedItems.Count > 0 Then
         row = TryCast(lvwDocuments.SelectedItems(0).Tag, DataRow)
      End If
      ' Connecting needs update rights on CContracts and either no selection or a selected row
      ' from the ConnectedDocuments table; a row from any other table turns off connect, new,
      ' based-on and disconnect.
      mnuTradeDocConnect.Enabled = BCObjectUIO.BCSecurity.IsUpdate("CContracts", "") AndAlso (row Is Nothing OrElse row.Table.TableName = "ConnectedDocuments")
      mnuTradeDocBasedOnContext.Enabled = mnuTradeDocConnect.Enabled AndAlso row IsNot Nothing AndAlso row.Table.TableName = "ConnectedDocuments"
      mnuTradeDocNew.Enabled = mnuTradeDocConnect.Enabled AndAlso (row Is Nothing OrElse row.Table.TableName = "ConnectedDocuments")

        mnuTradeDocDisconnect.Enabled = mnuTradeDocBasedOnContext.Enabled
        ' Opening on the desktop only needs a selected row; mnuDocumentInfoShow is updated only in
        ' that case and otherwise keeps its previous state.
        mnuTradeDocToDeskTop.Enabled = lvwDocuments.SelectedItems.Count > 0 AndAlso row IsNot Nothing
        If mnuTradeDocToDeskTop.Enabled Then
            mnuDocumentInfoShow.Enabled = IsCanShowDocument(row)
        End If
    End Sub
#End Region

   Private Function TradeDocumentsTable(ByVal IsRefresh As Boolean) As DataTable
      ' Returns the cached table unless IsRefresh is set; when the call fails it returns Nothing
      ' and the earlier cache is kept.
      If _TradeDocumentsTable IsNot Nothing AndAlso Not IsRefresh Then Return _TradeDocumentsTable

      Dim result As BOResult = BCObjectUIO.Properties("GetContractDocumentDetails", String.Format("'{0}'", BCObjectUIO.OIDR))
      If result.ErrCode <> 0 Then Return Nothing
      _TradeDocumentsTable = result.Table
      ' This name marks rows as directly linked documents, which the Opening handler tests.
      _TradeDocumentsTable.TableName = "ConnectedDocuments"
      Return _TradeDocumentsTable
   End Function


   Private Function RelatedTradeDocumentsTable(ByVal IsRefresh As Boolean) As DataTable
      ' Same caching rule as TradeDocumentsTable, but no table name is set here, so its rows are
      ' not matched by the ConnectedDocuments checks.
      If _RelatedTradeDocumentsTable IsNot Nothing AndAlso Not IsRefresh Then Return _RelatedTradeDocumentsTable
      Dim result As BOResult = BCObjectUIO.Properties("GetRelatedDocuments", String.Format("'{0}'", BCObjectUIO.OIDR))
      If result.ErrCode <> 0 Then Return Nothing
      _RelatedTradeDocumentsTable = result.Table
      Return _RelatedTradeDocumentsTable
   End Function

#Region "Nested Classes"

   Public Enum enumContractStatusType
      Project = 0
      Singed = 1
      Canceled = 2
      Continued = 3
   End Enum

#End Region

End Class
