' Loads the account plan into a list view when the control loads: it defines three columns,
' fetches all accounts through BCObjectUIO.GetBCObjectList("All") and adds one row per record,
' with group accounts in bold.
Imports BCSystem2007
Imports BCViews
Imports DalriVan

Public Class AccountPlanListView
    Inherits BCBaseUCSimple

    Private Sub frmAccountPlanList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillAccountList()
    End Sub

    Private Sub FillAccountList()
        ' Daten abholen
        Dim Bres As BOResult
        With lvwList
            ' Columns are cleared first so a repeated fill does not stack duplicate columns.
            .Columns.Clear()
            .AddColumn("Account", My.Resources.conAccountPlanList_AccountNumber, HorizontalAlignment.Left, 300, True, "")
            .AddColumn("Name", My.Resources.conAccountPlanList_AccountName, HorizontalAlignment.Left, 440, True, "")
            .AddColumn("Type", My.Resources.conAccountPlanList_AccountType, HorizontalAlignment.Left, 50, False, "")
            .Header = BCObjectUIO.Preview
        End With
        SetCursorWait()
        Bres = BCObjectUIO.GetBCObjectList("All")
        If Bres.ErrCode <> 0 Then
            BCMainUI.MessageError(Bres.ErrDescription)
            ' The cursor is reset here because Exit Sub skips the reset at the end.
            SetCursorDefault()
            Exit Sub
        End If
        Dim lvi As ListViewItem
        ' Only the first table is read; subitems must be added in column order.
        For Each dr As DataRow In Bres.Ds.Tables(0).Rows
            With lvwList.Items
                lvi = .Add(dr("Account"))
                If dr("GroupFlag") = 1 Then
                    lvi.Font = New Font(lvi.Font, FontStyle.Bold)
                End If
                lvi.SubItems.Add(dr("Name"))
                lvi.SubItems.Add(dr("Type"))
            End With
        Next
        Bres = Nothing
        SetCursorDefault()
    End Sub
End Class
