' A calculation form that inserts monthly renter tax records for the selected clients over a month
' range chosen with two date pickers. The Save button reads a yearly minimum tax setting, turns it
' into a monthly amount, then walks the selected list items and calls CalculateClient for each
' client. CalculateClient issues one InsertRenterTaxes call per month and stops at the first
' error. A cancel flag, checked after each client, can stop the loop early. The loop pumps the
' message queue after each client so that the cancel click can be handled.
Imports BCSystem2007.BCFunctions
Imports DalriVan
Imports conSaveSettings = DalriVan.IBCSettings.conSaveSettings

Public Class frmCalculate
  Private mvarBCObjectUIO As BCSystem2007.BCObjectUIO
  Public RenterAddressAreaOIDR As String
  Public RenterTaxOIDR As String

  Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
    Get
      BCObjectUIO = mvarBCObjectUIO
    End Get
    Set(ByVal Value As BCSystem2007.BCObjectUIO)
      mvarBCObjectUIO = Value
    End Set
  End Property

  ''' <summary>
  ''' Snaps the start to the first day of its month. If the start then passes the end, the end moves
  ''' to the last day of the start's month. For example, picking 17 May when the end is 30 April
  ''' gives 1 May to 31 May.
  ''' </summary>
  Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
    dtpFrom.Value = DateFirstDay(dtpFrom.Value)
    If dtpFrom.Value > dtpTo.Value Then
      dtpTo.Value = DateLastDay(dtpFrom.Value)
    End If
  End Sub

  Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
    dtpTo.Value = DateLastDay(dtpTo.Value)
    If dtpFrom.Value > dtpTo.Value Then dtpFrom.Value = DateFirstDay(dtpTo.Value)
  End Sub

  Private mvarSelectedItems As Object
  Public Property SelectedItems() As Object
    Get
      SelectedItems = mvarSelectedItems
    End Get
    Set(ByVal Value As Object)
      mvarSelectedItems = Value
      If Value Is Nothing Then Exit Property
      If Value.Count <> 1 Then Exit Property
      ' When exactly one item is selected, the client's name is shown so the user sees who will be
      ' calculated.
      Me.lblInfo.Text = Value.Item(0).Tag.Item("ClientName") & "..."
    End Set
  End Property
  Private boolCancel As Boolean
  Private decMinMounthTaxValue As Decimal

  Private Sub Calculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
    ' The setting holds a yearly minimum, so it is divided by 12. For example, 1200 gives 100 per
    ' month. The setting is read on every click.
    decMinMounthTaxValue = BCSystem2007.BCSystem.BCSettings.GetBCSettings("RenterTaxCalculation", "MinYearTaxValue", "0", conSaveSettings.Save).ToDecimal / 12
    CalculateClienFromListViewCollection()
  End Sub
  Private Sub CalculateClienFromListViewCollection()
    With pbCalculate
      ' The maximum is one step more than the item count. Each client advances the bar once.
      .Visible = True : .Value = 0 : .Maximum = (mvarSelectedItems.Count + 1) * 10
    End With
    Me.btnSave.Enabled = False
    boolCancel = False
    Dim decLastClientOIDR As String = String.Empty
    For Each ListItem In mvarSelectedItems
      lblInfo.Text = ListItem.tag.Item("ClientName")
      ' Items with the same ClientOIDR are calculated only once when they are next to each other,
      ' because only the previous ID is remembered. AndAlso skips the call for such repeats. A
      ' failed calculation ends the loop, but the form still closes.
      If decLastClientOIDR <> ListItem.tag.Item("ClientOIDR") AndAlso CalculateClient(ListItem.tag) = False Then Exit For
      decLastClientOIDR = ListItem.tag.Item("ClientOIDR")
      pbCalculate.PerformStep()
      ' Lets the Cancel click run and set boolCancel while the loop is busy.
      Application.DoEvents()
      If boolCancel Then Exit For
    Next
    boolOK = True
    Me.Close()
  End Sub
  Private Sub CalculateClienFromDataSet()
    Dim strListOIDR As New System.Text.StringBuilder
    With strListOIDR
      If (Not mvarSelectedItems Is Nothing) AndAlso (mvarSelectedItems.Count > 0) Then
        For Each ListItem As ListViewItem In mvarSelectedItems
          .Append(ListItem.Tag.item("ClientOIDR").ToString)
          .Append(",")
        Next ListItem
      End If
      ' Drops the trailing comma, so "5,7," becomes "5,7".
      If .Length > 0 Then .Remove(strListOIDR.Length - 1, 1)
    End With
    Dim ds As DataSet = BCObjectUIO.Properties("GetValidClients", _
       String.Format("'{0}','{1}','{2}'", dtpFrom.Value.ToShortDateString, dtpTo.Value.ToShortDateString, strListOIDR.ToString)).Ds
    If ds Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then
      lblInfo.Text = "Klientų nerasta!" : Exit Sub
    End If
    With pbCalculate
      .Visible = True : .Value = 0 : .Maximum = (ds.Tables(0).Rows.Count + 1) * 10
    End With
    Me.btnSave.Enabled = False
    boolCancel = False
    For Each DataRow As DataRow In ds.Tables(0).Rows
      lblInfo.Text = DataRow.Item("ClientName")
      If CalculateClient(DataRow) = False Then Exit For
      pbCalculate.PerformStep()
      Application.DoEvents()
      If boolCancel Then Exit For
    Next
    boolOK = True
    Me.Close()
  End Sub
  Private Function CalculateClient(ByVal Row As DataRow) As Boolean
    ' The month range is the picker range cut down to the client's validity. For example,
    ' ValidFrom 15 March, a range of January to June, and no ValidTo give four inserts: March,
    ' April, May and June.
    Dim dtFrom As Date = DateFirstDay(Row.Item("ValidFrom"))
    If dtFrom < dtpFrom.Value Then dtFrom = dtpFrom.Value
    Dim dtTo As Date
    If Not Row.IsNull("ValidTo") AndAlso Row.Item("ValidTo") < dtpTo.Value Then
      dtTo = DateLastDay(Row.Item("ValidTo"))
    Else
      dtTo = dtpTo.Value
    End If
    Do While dtFrom <= dtTo
      ' Each insert covers one whole month, from its first day to its last.
      Dim dtInsertTo As Date = DateLastDay(dtFrom)
      Dim Result As DalriVan.BOResult = BCObjectUIO.Methods("InsertRenterTaxes", _
      String.Format("'{0}','{1}','{2}','{3}','{4}',{5},'{6}','{7}'", _
      dtFrom.ToShortDateString, dtInsertTo.ToShortDateString, _
      Row.Item("ClientOIDR"), Me.RenterAddressAreaOIDR, RenterTaxOIDR, _
      BCSystem2007.BCFunctions.Round(decMinMounthTaxValue, 3).ToString.Replace(",", "."), _
      BCObjectUIO.BCSettings.UserSettings.Name, BCObjectUIO.BCSettings.UserSettings.Row.Item("OIDR")))
      If Result.ErrCode <> 0 Then
        BCSystem2007.BCMainUI.MessageExclamation(Result.ErrDescription)
        Return False
      End If
      dtFrom = dtFrom.AddMonths(1)
    Loop
    Return True
  End Function

  Protected Overrides Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    boolCancel = True
  End Sub
End Class
