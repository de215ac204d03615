' Dialog that lists the document history of one good. On load it builds the list columns once,
' then asks BCObjectUIO for "GetGoodHistory" using the SaleID of HistoryRow, and adds one list
' item per returned data row. Both public fields must be set before the form loads, because
' fillTraffic reads them at once. Each list item keeps its source DataRow in Tag. A mouse-up
' copies the selected item's row to the context menu item, whose click passes that row's OIDR to
' the main UI. Prices in a foreign currency are shown converted, with the stored values in the
' last four columns.
Partial Public Class frmHistory
    Inherits BCBaseViews.BCDialog

#Region "Variables"
    '-------------
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public HistoryRow As DataRow
#End Region '---------------------------------------

#Region "Form and object events"
    '-----------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetCursorWait()
        ' Columns are added only when the list has none, so loading the form again does not
        ' duplicate them. The 13 headers match the item text plus the 12 subitems that fillTraffic
        ' adds for each row.
        If lvwHistory.Columns.Count = 0 Then
            With lvwHistory.Columns
                .Add("Dok. grupė", 90)
                .Add("Dok. Nr.", 90)
                .Add("Data", 90, HorizontalAlignment.Left)
                .Add("Tiekėjas/Gavėjas", 100)
                .Add("Kiekis", 70, HorizontalAlignment.Right)
                .Add("M.vnt.", 70, HorizontalAlignment.Right)
                .Add("Kaina", 80, HorizontalAlignment.Right)
                .Add("Suma", 70, HorizontalAlignment.Right)
                .Add("Sandėlis", 80)
                .Add("Valiuta", 70)
                .Add("Kursas", 70, HorizontalAlignment.Right)
                .Add("Kaina val.", 70, HorizontalAlignment.Right)
                .Add("Suma val.", 80, HorizontalAlignment.Right)
            End With
        End If

        fillTraffic()
        SetCursorDefault()
    End Sub
#End Region '--------------------------------------------

    Private Sub fillTraffic()
        Dim Lvw As ListViewItem, ValueOk As Boolean
        Dim TrafficTable As DataTable = Nothing, TrafficRow As DataRow
        Dim Price As Double

        Dim res As DalriVan.BOResult = _
            BCObjectUIO.Properties("GetGoodHistory", HistoryRow("SaleID").ToString)
        ' A failed call leaves the list untouched. The cursor is reset here and again by the Load
        ' handler.
        If res.ErrCode <> 0 Then
            SetCursorDefault() : Exit Sub
        End If
        TrafficTable = res.Ds.Tables.Item(0)
        res = Nothing

        ' The list is filled only when OIDR is longer than 8 characters and a table came back.
        If BCObjectUIO.OIDR.Length <= 8 Or TrafficTable Is Nothing Then Exit Sub

        lvwHistory.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        ' Earlier items are cleared, and BeginUpdate/EndUpdate hold back repainting until every
        ' row is added.
        lvwHistory.Items.Clear()
        lvwHistory.BeginUpdate()

        For Each TrafficRow In TrafficTable.Rows
            With TrafficRow
                ' A row that throws keeps the cells already added, the error is shown, and the loop
                ' goes on with the next row.
                Try
                    Lvw = lvwHistory.Items.Add(.Item("Name").ToString)
                    Lvw.ImageKey = CType(.Item("OType"), String)
                    Lvw.Tag = TrafficRow
                    Lvw.SubItems.Add(.Item("Number").ToString)
                    Lvw.SubItems.Add(.Item("Date").ToShortDateString)
                    Lvw.SubItems.Add(.Item("Addressee").ToString)
                    Lvw.SubItems.Add(String.Format("{0:#0.######}", .Item("Amount")))
                    Lvw.SubItems.Add(.Item("Measure").ToString)

                    ' The currency branch is taken only when the row has a rate and its CODE
                    ' differs from the application's base currency. Otherwise the factor stays 1.
                    ValueOk = Not .IsNull("CurrencyRate")
                    If ValueOk Then
                        ValueOk = Not (.Item("CODE") = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency)
                    End If

                    Price = 1
                    If ValueOk Then Price = CType(.Item("CurrencyRate"), Double)

                    ' Price and Suma are multiplied by the rate. With Price 1.5 and CurrencyRate
                    ' 2, this column shows 3.00 and the Kaina val. column shows the stored 1.50.
                    Lvw.SubItems.Add(String.Format( _
                             "{0:#0.00####}", (.Item("Price") * Price)))
                    Lvw.SubItems.Add(String.Format("{0:#0.00}", (.Item("Suma") * Price)))
                    Lvw.SubItems.Add(.Item("LName").ToString)

                    If ValueOk Then
                        Lvw.SubItems.Add(.Item("CODE").ToString)
                        Lvw.SubItems.Add(.Item("CurrencyRate").ToString)
                        Lvw.SubItems.Add(String.Format("{0:#0.00######}", .Item("Price")))
                        Lvw.SubItems.Add(String.Format("{0:#0.00}", .Item("Suma")))
                    Else
                        ' Four empty cells keep base-currency rows at the same 12 subitems, so the
                        ' columns stay aligned.
                        Lvw.SubItems.Add(String.Empty)
                        Lvw.SubItems.Add(String.Empty)
                        Lvw.SubItems.Add(String.Empty)
                        Lvw.SubItems.Add(String.Empty)
                    End If
                Catch ex As System.Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End With
        Next
        lvwHistory.EndUpdate()
    End Sub

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        With BCObjectUIO.BCMainUI
            ' sender is the menu item. Its Tag holds the DataRow that lvwHistory_MouseUp copied
            ' from the selected list item.
            .PutBCObjectToDesktop(CType(sender.tag, DataRow)("OIDR"), False)
        End With
    End Sub

    Private Sub lvwHistory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwHistory.MouseUp
        ' The menu item is shown only while a list item is selected, so the desktop action is
        ' offered only when a row is in its Tag.
        If lvwHistory.SelectedItems.Count > 0 Then
            mnuToDeskTop.Visible = True
            mnuToDeskTop.Tag = lvwHistory.SelectedItems(0).Tag
        Else
            mnuToDeskTop.Visible = False
        End If
    End Sub
End Class
