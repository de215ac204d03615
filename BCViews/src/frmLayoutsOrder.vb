Imports BCBaseViews
Imports System.Windows.Forms
Imports BCSystem2007
Imports DalriVan

''' <summary>
''' Formular mit dem die Erscheinungsreihenfolge der Layouts geändert werden kann.
''' </summary>
Public Class frmLayoutsOrder
    Inherits BCDialog
    '-----------------------------------------------------------------------
    'Funktion: Formular mit dem die Erscheinungsreihenfolge der Layouts geändert werden kann.
    '
    '
    ' Version: BC 2.0.1.0
    '----------------------------------------------------------------------------------------
#Region "Allgemein"
    '
    '
    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
#End Region

#Region "Daten"
#End Region

#Region "Membervariable"
    '-----------------------------------------------------------------------
    '            Membervariable
    '-----------------------------------------------------------------------
    Public BCMainUI As BCMainUI
#End Region

#Region "Eigenschaften"
    '-----------------------------------------------------------------------
    '            Eigenschaften
    '-----------------------------------------------------------------------
#End Region

#Region "Ereignisse"
    '-----------------------------------------------------------------------
    '            Ereignisse
    '-----------------------------------------------------------------------
    Private Sub frmLayoutsOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Layouts As Collection
        Dim Layout As BCLayoutDescription
        '--------------------------------------------------------------------
        ' Sub:      frmLayoutsOrder_Load
        ' Funktion: ImageList16 wird lvwOrder zugewiesen
        '           Die Layoutbeschreibungen werden geholt und das Layout in
        '           lvwOrder angeführt, die erste Eintragung wird selektiert
        ' Version   BCD 2.0.1.0
        '--------------------------------------------------------------------
        'Größe ist egal, da groß und klein das gleiche Bild haben
        lvwOrder.SmallImageList = BCMainUI.ImageList16
        ' The order returned by GetLayouts is the starting order in the list. Tag keeps Layout.ID,
        ' which btnSave_Click writes as LayoutID.
        Layouts = BCMainUI.GetLayouts
        For Each Layout In Layouts
            With lvwOrder.Items.Add(Layout.Name, Layout.Icon)
                .Tag = Layout.ID
            End With
        Next Layout
        ' This needs at least one layout, because Item(0) throws on an empty list.
        lvwOrder.Items.Item(0).Selected = True

    End Sub

    ''' <summary>
    ''' This moves the selected item one place up. The top item wraps to the end.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnUp.Click
        With lvwOrder
            If .SelectedItems.Count = 0 Then Exit Sub
            Dim objItem As ListViewItem = .SelectedItems(0)
            ' The target index is taken before Remove. An item at 3 goes to 2, and an item at 0
            ' gives -1, which means append.
            Dim index As Integer = .SelectedItems(0).Index - 1
            .SelectedItems(0).Remove()

            If index < 0 Then
                .Items.Add(objItem)
            Else
                .Items.Insert(index, objItem)
            End If
            'Markierung wiederherstellen
            objItem.Selected = True
        End With
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' This moves the selected item one place down. The last item wraps to the top.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnDown.Click
        With lvwOrder
            If .SelectedItems.Count = 0 Then Exit Sub
            Dim objItem As ListViewItem = .SelectedItems(0)
            Dim index As Integer = .SelectedItems(0).Index
            .SelectedItems(0).Remove()

            ' Count here is one less because the item has already been removed. With 5 items, an
            ' item at 3 gives 4 = 4 and is appended; an item at 4 gives 5 > 4 and goes to position
            ' 0.
            If index + 1 = .Items.Count Then
                .Items.Add(objItem)
            ElseIf index + 1 > .Items.Count Then
                .Items.Insert(0, objItem)
            Else
                .Items.Insert(index + 1, objItem)
            End If
            'Markierung wiederherstellen
            objItem.Selected = True
        End With
        ' Every move enables saving, including a wrap-around.
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' The stored order is fetched first, then deleted, then refilled with the list's current order
    ''' and saved.
    ''' </summary>
    Private Overloads Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Numbers() As Integer
        Dim No As Integer
        Dim intUserID As Integer
        Dim objUserLayoutOrder As DalriVan.BOResult
        Dim dsUserLayoutOrder As DataSet, dtUserLayoutOrder As DataTable
        Dim dr As DataRow
        Dim Item As ListViewItem
        '--------------------------------------------------------------------
        ' Sub:      btnSave_Click
        ' Funktion: Die bestehende Reihenfolge der Unterbereiche wird geholt
        '           und zwischengespeichert. Anschliessend werden die enthaltene
        '           Daten gelöscht und neu gefüllt zurückgespeichert                 
        '
        '
        ' Parameter
        '   Parameter sender, e ?
        ' Version   BCD 2.0.1.0
        '--------------------------------------------------------------------
        boolOK = True
        ' Without a user row, the dialog closes and nothing is saved.
        If BCMainUI.BCSettings.UserSettings.Row Is Nothing Then Me.Close() : Exit Sub
        intUserID = BCMainUI.BCSettings.UserSettings.Row.Item("ID")
        'ORder holen, in DS zwischenspeichern
        objUserLayoutOrder = Me.BCMainUI.Properties("BC_GetLayoutOrderedListByUserID", intUserID.ToString, "BCLayoutOrder")
        ' A nonzero ErrCode leaves the dialog open before anything has been deleted.
        If objUserLayoutOrder.ErrCode Then Exit Sub
        ' If the delete fails, nothing is rewritten and the dialog stays open.
        If BCMainUI.Methods("BC_DeleteLayoutOrderedListByUserID", intUserID.ToString, True).ErrCode Then Exit Sub
        dsUserLayoutOrder = objUserLayoutOrder.Ds
        dtUserLayoutOrder = objUserLayoutOrder.Ds.Tables(0)
        'IDs der Liste holen
        For Each Item In lvwOrder.Items
            ' SortOrder runs from 1 to the item count, in the list's top-to-bottom order.
            No += 1
            dr = dtUserLayoutOrder.Rows.Add()
            dr.Item("UserID") = intUserID
            dr.Item("LayoutID") = Item.Tag
            dr.Item("SortOrder") = No
        Next
        dtUserLayoutOrder = Nothing
        objUserLayoutOrder = Nothing
        Me.BCMainUI.SaveProperties(dsUserLayoutOrder, "", "BCLayoutOrder")

        Me.Close()

    End Sub
#End Region

#Region "Öffentliche und Friend Methoden"
    '-----------------------------------------------------------------------
    '            Öffentliche und Friend Methoden
    '-----------------------------------------------------------------------
#End Region

#Region "Private Methoden"
    '-----------------------------------------------------------------------
    '            Private Methoden
    '-----------------------------------------------------------------------
#End Region

End Class
