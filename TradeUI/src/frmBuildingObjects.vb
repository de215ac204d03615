' Builds a construction-object goods screen with two list views, one for movements and one for
' rests, each filled from `BCObjectUIO.Properties` using a date, an object ID and a good ID. Each
' fill turns the returned rows into list items, shows each destination label once per run of equal
' values, and ends with a bold total row. `GetAmountTemplate` both formats quantities and raises
' `iMaxPrecision`, which each fill resets and then uses to format its totals. The fill methods
' also set `RestTable` and the with-total flags, which the print handlers later pass to report
' forms, so printing relies on a prior fill. Menu and double-click handlers open the selected
' row's good or document on the desktop.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ActiveReports
Imports Microsoft.Win32
Imports BCEnvironment
Imports BCMetaData
Imports BCConst
Imports BCMessages
Imports BCConstApp


Partial Public Class frmBuildingObjects
    Inherits BCViews.BCBaseUCSimple

    ''' <summary>
    ''' Rest-tab controls declared here so their events can be bound with `Handles` clauses in this
    ''' file.
    ''' </summary>
    Friend WithEvents lvwRest As BCBaseViews.BCListView
    Friend WithEvents txtSRestGoods As BCViews.txtSelect
    Friend WithEvents DTPRest As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSRestObject As BCViews.txtSelect
    Protected WithEvents btnRestPrint As System.Windows.Forms.Button

    ''' <summary>
    ''' Largest amount precision seen in the current fill; each fill resets it to 0 and
    ''' `GetAmountTemplate` raises it, so totals use the widest decimal count of the loaded rows.
    ''' </summary>
    Private iMaxPrecision As Int16

    ''' <summary>
    ''' `InitializeComponent` creates the controls, so it must run before any handler or fill
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
#Region "Перемещение"

    ''' <summary>
    ''' Fills `lvwMovement` using the visible columns passed in: the first column becomes the item
    ''' text and every other column becomes a sub-item in the same order, keyed by each column's
    ''' inner tag name. An empty selector sends ID 0 for that filter.
    ''' </summary>
    Private Sub FillGoodsRest(ByVal ColumnItems As ArrayList)
        Dim TransferTable As DataTable
        Dim BRDestination As New String("")
        iMaxPrecision = 0

        Dim BuildingObjectID As Integer
        If txtSObject.textBox.Text = "" Then
            BuildingObjectID = 0
        Else
            ' The selector tag holds an 8-character prefix followed by the numeric ID, the same
            ' shape `mnuGoodToDeskTop_Click` builds; a non-numeric remainder makes the implicit
            ' Integer conversion throw.
            BuildingObjectID = txtSObject.textBox.Tag.ToString.Substring(8)
        End If

        Dim GoodID As Integer
        If txtSGoods.textBox.Text = "" Then
            GoodID = 0
            ' With a single good chosen, the report is told to print with totals, and quantity
            ' columns are summed further down.
            boolMoveWithTotal = False
        Else
            GoodID = txtSGoods.textBox.Tag.ToString.Substring(8)
            boolMoveWithTotal = True
        End If

        Dim command As String
        ' Builds the argument text as quoted date, object ID, good ID, for example `'<date>',5,0`
        ' for object 5 and all goods.
        command = String.Format("'{0}',{1},{2}", dtpDateSelect.Value, BuildingObjectID, GoodID)
        Dim dFill As DalriVan.BOResult
        dFill = BCObjectUIO.Properties("BuildingObjectGoodsMovement", command)
        TransferTable = dFill.Ds.Tables(0)
        dFill = Nothing
        lvwMovement.Items.Clear()
        lvwMovement.BeginUpdate()
        For Each row As Data.DataRow In TransferTable.Rows
            Try
                Dim item As New ListViewItem()
                ' When the first column is the destination, consecutive rows with the same
                ' destination show the label once and then a single space. A destination that
                ' comes back after a different one is labelled again.
                If ColumnItems.Item(0).tag.tag = "BRDestination" Then
                    If BRDestination <> row("BRDestination").ToString Then
                        BRDestination = row("BRDestination").ToString
                        item.Text = row("BRDestination").ToString
                    Else
                        item.Text = " "
                    End If
                    ' The `DataRow` is kept in `Tag` so the context-menu handlers can read
                    ' `GoodID` and `DocumentOIDR`; the total row gets no `Tag`.
                    item.Tag = row
                Else
                    item.Text = row("Good").ToString
                    item.Tag = row
                End If
                For Each column In ColumnItems
                    If column.tag.tag.ToString <> ColumnItems.Item(0).tag.tag Then

                        Dim Key As String
                        Key = column.tag.tag.ToString

                        If Key = "Date" Then
                            ' Takes the first 10 characters of the date's string form; a shorter
                            ' string throws and ends the fill.
                            item.SubItems.Add(row.Item(column.tag.tag.ToString).ToString.Substring(0, 10))
                        ElseIf Key = "Price" Then
                            ' Price shows 2 to 6 decimals, for example 12.5 gives "12.50" and
                            ' 1.2345678 gives "1.234568".
                            item.SubItems.Add(String.Format("{0:#0.00####}", row.Item(column.tag.tag.ToString)))
                        ElseIf Key = "Received" Then
                            ' Quantities use each row's own precision, for example precision 2
                            ' turns 3.14159 into "3.14", while raising `iMaxPrecision`.
                            item.SubItems.Add(String.Format(GetAmountTemplate(CType(row.Item("AmountPrecision").ToString, Int16)), row.Item(column.tag.tag.ToString)))
                        ElseIf Key = "Used" Then
                            item.SubItems.Add(String.Format(GetAmountTemplate(CType(row.Item("AmountPrecision").ToString, Int16)), row.Item(column.tag.tag.ToString)))
                        ElseIf Key = "WriteOff" Then
                            item.SubItems.Add(String.Format(GetAmountTemplate(CType(row.Item("AmountPrecision").ToString, Int16)), row.Item(column.tag.tag.ToString)))
                        ElseIf Key = "Rest" Then
                            item.SubItems.Add(String.Format(GetAmountTemplate(CType(row.Item("AmountPrecision").ToString, Int16)), row.Item(column.tag.tag.ToString)))
                        Else
                            item.SubItems.Add(row.Item(column.tag.tag.ToString).ToString)
                        End If
                    End If
                Next column
                lvwMovement.Items.Add(item)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox(ex.Message)
                lvwMovement.EndUpdate()
                Exit Sub
            End Try
        Next row

        ' `I` counts columns, so `SubItems(I)` of a data row is that column's text, with
        ' `SubItems(0)` being the item text. Totals are made by parsing the displayed text back to
        ' Single.
        Dim SummaryItem As New ListViewItem
        Dim I As Int16 = 0
        Dim Received As Single = 0
        Dim Used As Single = 0
        Dim Rest As Single = 0
        Dim WriteOff As Single = 0
        Dim WriteOffSum As Single = 0
        Dim TransferSum As Single = 0
        Dim PurchaseSum As Single = 0
        Dim RestSum As Single = 0
        For Each column In ColumnItems
            ' Quantity columns are summed only when one good is chosen, since rows of different
            ' goods share no unit.
            If GoodID > 0 AndAlso column.tag.tag.ToString = "Rest" Then
                For Each item As ListViewItem In lvwMovement.Items
                    Rest = Rest + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format(GetAmountTemplate(iMaxPrecision), Rest)
            Else
                SummaryItem.SubItems.Add("")
            End If
            If GoodID > 0 AndAlso column.tag.tag.ToString = "Received" Then
                For Each item As ListViewItem In lvwMovement.Items
                    Received = Received + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format(GetAmountTemplate(iMaxPrecision), Received)
            Else
                SummaryItem.SubItems.Add("")
            End If

            If GoodID > 0 AndAlso column.tag.tag.ToString = "Used" Then
                For Each item As ListViewItem In lvwMovement.Items
                    Used = Used + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format(GetAmountTemplate(iMaxPrecision), Used)
            Else
                SummaryItem.SubItems.Add("")
            End If



            If GoodID > 0 AndAlso column.tag.tag.ToString = "WriteOff" Then
                For Each item As ListViewItem In lvwMovement.Items
                    WriteOff = WriteOff + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format(GetAmountTemplate(iMaxPrecision), WriteOff)
            Else
                SummaryItem.SubItems.Add("")
            End If

            ' Money columns are summed whatever the good filter and always shown with two
            ' decimals.
            If column.tag.tag.ToString = "WriteOffSum" Then
                For Each item As ListViewItem In lvwMovement.Items
                    WriteOffSum = WriteOffSum + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format("{0:#0.00}", WriteOffSum)
            Else
                SummaryItem.SubItems.Add("")
            End If

            If column.tag.tag.ToString = "TransferSum" Then
                For Each item As ListViewItem In lvwMovement.Items
                    TransferSum = TransferSum + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format("{0:#0.00}", TransferSum)
            Else
                SummaryItem.SubItems.Add("")
            End If


            If column.tag.tag.ToString = "PurchaseSum" Then
                For Each item As ListViewItem In lvwMovement.Items
                    PurchaseSum = PurchaseSum + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format("{0:#0.00}", PurchaseSum)
            Else
                SummaryItem.SubItems.Add("")
            End If


            If column.tag.tag.ToString = "RestSum" Then
                For Each item As ListViewItem In lvwMovement.Items
                    RestSum = RestSum + CType(lvwMovement.Items(item.Index).SubItems(I).Text, Single)
                Next item
                SummaryItem.SubItems(I).Text = String.Format("{0:#0.00}", RestSum)
            Else
                SummaryItem.SubItems.Add("")
            End If

            I = I + 1
        Next column
        SummaryItem.Font = New Font("", 8, FontStyle.Bold)
        lvwMovement.Items.Add(SummaryItem)
        lvwMovement.EndUpdate()
        ' The total row is always added, so more than one item means at least one data row exists.
        btnMovePrint.Enabled = lvwMovement.Items.Count > 1
    End Sub


    Private Sub btnFillRest_Click( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles btnMoveFill.Click

        Cursor.Current = Cursors.WaitCursor
        ' Only the columns currently visible through `mnuHeaders` are filled, so the list layout
        ' follows the header menu.
        FillGoodsRest(GetVisibleColumns(mnuHeaders))
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub lvwMovement_DoubleClick( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles lvwMovement.DoubleClick

        If lvwMovement.SelectedItems.Count = 0 Then Exit Sub
        ' Passes Nothing for both arguments, which the menu handler never reads.
        mnuGoodToDeskTop_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuGoodToDeskTop_Click( _
    ByVal sender As Object, _
    ByVal e As EventArgs) Handles mnuGoodToDeskTop.Click

        Dim GoodID As Integer = 0

        If lvwMovement.SelectedItems.Count = 0 Then Exit Sub

        ' The total row has no `Tag`, so selecting it does nothing.
        If lvwMovement.SelectedItems(0).Tag Is Nothing Then Exit Sub
        GoodID = CInt(CType(lvwMovement.SelectedItems(0).Tag, DataRow)("GoodID"))
        If GoodID = 0 Then Exit Sub
        ' Prepends the same 8-character prefix the selectors' tags carry before opening the good.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop("O0000200" & GoodID.ToString, False)
    End Sub

    Private Sub mnuShowPurchase_Click( _
    ByVal sender As Object, _
    ByVal e As EventArgs) Handles mnuShowPurchase.Click

        Dim DocumentOIDR As String = ""
        If lvwMovement.SelectedItems.Count = 0 Then Exit Sub

        If lvwMovement.SelectedItems(0).Tag Is Nothing Then Exit Sub
        ' Opens whatever document reference the row carries, and does nothing when it is empty.
        DocumentOIDR = CType(lvwMovement.SelectedItems(0).Tag, DataRow)("DocumentOIDR").ToString
        If DocumentOIDR.Length = 0 Then Exit Sub
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(DocumentOIDR, False)
    End Sub

    Private Sub btnMovePrint_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnMovePrint.Click

        Dim Report As rptBuildingObjects
        Report = New rptBuildingObjects
        Dim frmRep As rptReport = New rptReport
        With Report
            ' The report reads the list view itself, so it prints exactly what is displayed, total
            ' row included.
            .lvw = lvwMovement
            .boolWithGroups = boolMoveWithTotal
        End With
        frmRep.Report = Report
        frmRep.Show()
    End Sub

#End Region

    ''' <summary>
    ''' Returns a format such as `{0:#0}` for precision 0 or `{0:#0.000}` for 3, and records the
    ''' maximum precision. Values outside 0 to 6 make `Substring` throw.
    ''' </summary>
    Private Function GetAmountTemplate(ByVal iAmountPrecision As Int16) As String
        If iAmountPrecision >= iMaxPrecision Then
            iMaxPrecision = iAmountPrecision
        End If
        If iAmountPrecision = 0 Then
            Return "{0:#0}"
        Else
            Return "{0:#0." + "000000".Substring(0, iAmountPrecision) + "}"
        End If
    End Function

    ''' <summary>
    ''' Set by `FillRest` and read by `btnRestPrint_Click`; the print button is enabled only after a
    ''' fill has loaded rows.
    ''' </summary>
    Private RestTable As DataTable
    Private boolRestWithTotal As Boolean
    Private boolMoveWithTotal As Boolean

    ''' <summary>
    ''' Fills `lvwRest` with a fixed column order: destination, good, base measure, price, rest,
    ''' used and transfer sum. Totals are added up from the row values while reading, rather than
    ''' parsed back from the display text.
    ''' </summary>
    Private Sub FillRest()
        Dim BRDestination As New String("")
        Dim Received As Single = 0
        Dim Used As Single = 0
        Dim Rest As Single = 0
        iMaxPrecision = 0

        Cursor.Current = Cursors.WaitCursor

        Dim BuildingObjectID As Integer
        If txtSRestObject.textBox.Text = "" Then
            BuildingObjectID = 0
        Else
            BuildingObjectID = txtSRestObject.textBox.Tag.ToString.Substring(8)
        End If

        Dim GoodID As Integer
        If txtSRestGoods.textBox.Text = "" Then
            GoodID = 0
            boolRestWithTotal = False
        Else
            GoodID = txtSRestGoods.textBox.Tag.ToString.Substring(8)
            boolRestWithTotal = True
        End If

        Dim command As String
        command = String.Format("'{0}',{1},{2}", DTPRest.Value, BuildingObjectID, GoodID)

        Dim dFill As DalriVan.BOResult
        dFill = BCObjectUIO.Properties("BuildingObjectGoodRest", command)
        RestTable = dFill.Ds.Tables(0)
        dFill = Nothing

        lvwRest.Items.Clear()
        lvwRest.BeginUpdate()

        For Each row As Data.DataRow In RestTable.Rows
            Try
                Dim item As New ListViewItem()
                item.Tag = row
                ' Uses the same destination grouping as the movement list: the label appears only
                ' when it differs from the previous row's.
                If BRDestination <> row("BRDestination").ToString Then
                    BRDestination = row("BRDestination").ToString
                    item.Text = BRDestination
                Else
                    item.Text = " "
                End If
                item.SubItems.Add(row("Good").ToString)
                item.SubItems.Add(row("BaseMeasure").ToString)
                item.SubItems.Add(String.Format("{0:#0.00####}", row.Item("Price")))

                item.SubItems.Add(String.Format(GetAmountTemplate(CType(row.Item("AmountPrecision"), Int16)), row.Item("Rest")))
                ' Late-bound addition of the raw column value; a DBNull value throws and is caught
                ' below.
                Rest += row.Item("Rest")

                item.SubItems.Add(String.Format(GetAmountTemplate(CType(row.Item("AmountPrecision"), Int16)), row.Item("Used")))
                Used += row.Item("Used")

                item.SubItems.Add(row.Item("TransferSum").ToString)
                ' `Received` holds the money total of `TransferSum`, even though the display text
                ' for this column is left unformatted.
                Received += row.Item("TransferSum")

                lvwRest.Items.Add(item)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MsgBox(ex.Message)
                Cursor.Current = Cursors.Default
                lvwRest.EndUpdate()
                Exit Sub
            End Try
        Next row

        'Itog
        Dim SummaryItem As New ListViewItem
        ' Three blanks, after the empty item text, line the totals up under rest, used and sum.
        SummaryItem.SubItems.Add("")
        SummaryItem.SubItems.Add("")
        SummaryItem.SubItems.Add("")
        ' Quantity totals appear only when one good is selected, formatted with the largest
        ' precision seen, for example 2 if one row had 2 and another 0.
        If GoodID > 0 Then
            SummaryItem.SubItems.Add(String.Format(GetAmountTemplate(iMaxPrecision), Rest))
            SummaryItem.SubItems.Add(String.Format(GetAmountTemplate(iMaxPrecision), Used))
        Else
            SummaryItem.SubItems.Add("")
            SummaryItem.SubItems.Add("")
        End If
        SummaryItem.SubItems.Add(String.Format("{0:#0.00}", Received))
        SummaryItem.Font = New Font("", 8, FontStyle.Bold)

        lvwRest.Items.Add(SummaryItem)
        lvwRest.EndUpdate()

        Cursor.Current = Cursors.Default
        btnRestPrint.Enabled = lvwRest.Items.Count > 1
    End Sub

    Private Sub btnRestFill_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnRestFill.Click

        FillRest()
    End Sub

    Private Sub btnRestPrint_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnRestPrint.Click

        Dim frmRep As rptReport
        Dim Report As rptBuildingObjectRest
        Report = New rptBuildingObjectRest
        frmRep = New rptReport
        With Report
            ' The report gets the raw rows, not the list, so it formats the data independently of
            ' the screen.
            .rows = RestTable.Rows
            .boolWithTotal = boolRestWithTotal
        End With
        frmRep.Report = Report
        frmRep.Show()
    End Sub

    ''' <summary>
    ''' Has the shape of a Win32 window-enumeration callback: a window handle and a caller value,
    ''' with True meaning continue.
    ''' </summary>
    Private Delegate Function EnumWinCallBack(ByVal hwnd As Integer, ByVal lparam As Integer) As Boolean

    ''' <summary>
    ''' Field order Left, Top, Right, Bottom matches the Win32 RECT layout, which matters if the
    ''' structure is passed to native code.
    ''' </summary>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

End Class
