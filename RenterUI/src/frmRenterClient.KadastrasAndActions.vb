' Loads the client's cadastre objects into a list view, switches the history view by tab, maps
' action codes to labels, and opens a selected cadastre object. FillKadastrasClient passes the
' quoted OIDR to a named BCObjectUIO property and fills lvwKadastraInfo with the returned table.
' The form-level fields boolFilling and LastSelectedTabIndex stop repeated or reentrant tab fills.
Imports BCBaseViews, BCViews, DalriVan
Partial Public Class frmRenterClient
    Inherits BCViews.BCBaseUC

    Enum ClientAtions
        ActionNon = 0
        actionSetUpClientValidTo = 1
    End Enum

#Region "FillKadastrasClient"
    Private Sub FillKadastrasClient()
        ' Nothing is filled when the RuatisOBJ_ID column is absent or null, so gbKadastra keeps
        ' its earlier visibility.
        If BCObjectUIO.Fields.Table.Columns.Contains("RuatisOBJ_ID") Then
            If BCObjectUIO.Fields.IsNull("RuatisOBJ_ID") Then
                Exit Sub
            End If
            With lvwKadastraInfo
                ' Columns are created only on the first fill. Later fills reuse them and only
                ' clear the rows.
                If .Columns.Count = 0 Then
                    .AddColumn("OBJ_KODAS", "Objekto unikalus numeris", HorizontalAlignment.Left, 200, True, "#")
                    .AddColumn("Preview", "Objekto pavadinimas", HorizontalAlignment.Left, 500)
                End If
            End With
            lvwKadastraInfo.Items.Clear()
            Dim result As BOResult = BCObjectUIO.Properties("RuatisGetKadastrasINFOForClient", String.Format("'{0}'", BCObjectUIO.OIDR))
            ' On an error the list stays empty and gbKadastra is not shown.
            If result.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(result.ErrDescription)
                Exit Sub
            End If
            lvwKadastraInfo.FillRows(result.Table)
            gbKadastra.Visible = True
        End If
    End Sub

#End Region

#Region "CreateGroup"
    Private Sub CreateGroupItem(ByVal Row As DataRow)
        If lvwHistory.Items.Count > 0 Then
            lvwHistory.Items.Add(String.Empty)
        End If
    End Sub

#End Region

#Region "cmbTab.SelectedIndexChanged"
    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        ' Reselecting the current tab, or a change raised while a fill runs, does nothing.
        If LastSelectedTabIndex = cmbTab.SelectedIndex Then
            Exit Sub
        End If
        If boolFilling Then
            Exit Sub
        End If
        boolFilling = True
        Select Case cmbTab.SelectedIndex
            Case 0
                FillRenterClientFullHistory(0)
            Case 1
                FillAreatFullHistory(0)
            ' Other indexes clear the flag without updating LastSelectedTabIndex.
            Case Else
                boolFilling = False
                Exit Sub
        End Select
        boolFilling = False
        LastSelectedTabIndex = cmbTab.SelectedIndex
        SelectedHistoryGroup = String.Empty
    End Sub
#End Region

#Region "GetActionLT"
    Private Function GetActionLT(ByVal ActionID As Object) As String
        ' The table is built on the first call. An ActionID other than the Integer keys 0 or 1
        ' makes Item return Nothing, and ToString then throws.
        If htActionLT Is Nothing Then
            htActionLT = New Hashtable
            htActionLT.Add(0, "Panaikino")
            htActionLT.Add(1, "Redagavo")
        End If
        Return htActionLT.Item(ActionID).ToString
    End Function

#End Region

#Region "Kadstra context"
    Private Sub mnuKadastrasShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKadastrasShow.Click
        ' The MouseUp handler enables this item only when a row is selected, which makes
        ' SelectedItems(0) valid here.
        BCMainUI.PutBCObjectToDesktop( _
        "O1205200" _
        + lvwKadastraInfo.SelectedItems(0).Tag.Item("OBJ_ID").ToString() _
        , False)
    End Sub


    Private Sub lvwKadastraInfo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwKadastraInfo.MouseUp
        Me.mnuKadastrasShow.Enabled = lvwKadastraInfo.SelectedItems.Count > 0
    End Sub

#End Region
End Class
