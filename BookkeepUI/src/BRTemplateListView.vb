''' <summary>
''' Lists all templates as an indented tree. Root groups (GroupFlag 1, ParentID 0) come first,
''' sorted by name, and fillDependentRows adds each one's children after it, subgroups before
''' templates. The column converters indent each name by the depth found in OwnCode and leave the
''' factor blank on group rows. The item events make group rows bold and blank a template's name
''' when it repeats the row above. fontBold is created on load before FillList, because ItemAdding
''' uses it.
''' </summary>
Public Class BRTemplateListView

    Private Sub BRTemplateListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fontBold = New Font(lvwList.Font, FontStyle.Bold)
        FillList()
    End Sub

    Private Sub FillList()
        With lvwList
            .Columns.Clear()
            .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 500, True, AddressOf ColumnConverter_Name)
            .AddColumn("AccountD", "Debetas", HorizontalAlignment.Left, 100, False, "")
            .AddColumn("AccountC", "Kreditas", HorizontalAlignment.Left, 100, False, "")
            .AddColumn("Factor", "Koeficientas", HorizontalAlignment.Right, 100, False, AddressOf ColumnConverter_Factor)
            .Header = BCObjectUIO.Preview
        End With
        SetCursorWait()
        Dim bor As DalriVan.BOResult = BCObjectUIO.GetBCObjectList("All")
        If bor.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(bor.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        ' Only root groups are picked here, and each one is then walked downward by
        ' fillDependentRows.
        Dim rows As DataRow() = bor.Table.Select("GroupFlag=1 and ParentID=0", "Name")
        For Each row As DataRow In rows
            lvwList.AddRow(row)
            fillDependentRows(row)
        Next
        bor = Nothing
        SetCursorDefault()
    End Sub

    Private Sub fillDependentRows(ByVal groupRow As DataRow)
        ' Isnull counts a null ParentID as 0. Sorting by GroupFlag desc puts subgroups before
        ' templates, then by name and accID.
        Dim dependentRows As DataRow() = groupRow.Table.Select(String.Format("Isnull(ParentID,0)={0}", groupRow.Item("ID")), "GroupFlag desc, Name, accID")
        For Each rowDependent As DataRow In dependentRows
            lvwList.AddRow(rowDependent)
            If groupRow.Item("GroupFlag") = 1 Then fillDependentRows(rowDependent)
        Next
    End Sub

    Public Function ColumnConverter_Name(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        ' Depth counts the asterisk parts in OwnCode. "*1*5" splits into three parts, giving level
        ' 1 and five spaces. Codes with fewer parts are clamped to 0.
        Dim level As Integer = Row("OwnCode").ToString.Split("*"c).Length - 2
        If level < 0 Then level = 0
        Return Space(5 * level) & Row("Name").ToString
    End Function

    Public Function ColumnConverter_Factor(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Row("GroupFlag") = 1 Then Return String.Empty
        ' For example, 1.5 shows as "1.50" and 0.25 as "0.25".
        Return String.Format("{0:#0.00}", Item)
    End Function

    Private Sub lvwList_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwList.ItemAdd
        If e.Row("GroupFlag") = 0 Then
            ' This is the item just above the new one. At index 0 there is none, so nothing is
            ' compared.
            Dim idx As Integer = lvwList.Items.IndexOf(e.Item) - 1
            If idx < 0 Then Exit Sub
            Dim itemParent As ListViewItem = lvwList.Items(idx)
            ' When consecutive template rows show the same name, only the first keeps it, so the
            ' name is not repeated.
            If itemParent.Text = e.Item.Text Then
                e.Item.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub lvwList_ItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwList.ItemAdding
        If e.Row("GroupFlag") = 1 Then e.Item.Font = fontBold
    End Sub

    Dim fontBold As Font
End Class
