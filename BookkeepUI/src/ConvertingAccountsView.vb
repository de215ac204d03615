' Shows each old bookkeeping account beside the new account it maps to, taken from a converting
' table that the business object returns. The user maps rows one at a time in a dialog or all at
' once, and then converts the plan after a database backup. The backup can later be restored from
' this form. Every reload goes through FillAccountList, which refills tblConvertingTable, and
' IsCovertEnable reads that table to decide whether conversion is allowed.
Imports BCViews
Imports BCSystem2007
Imports BCBaseViews
Imports DalriVan
Imports System.Data
Imports ActiveReports3
Imports BCReport3UI

Public Class ConvertingAccountsView
    ''' <summary>
    ''' Holds the last table from GetConvertingTable. It stays Nothing until a load succeeds, and
    ''' IsCovertEnable then returns False.
    ''' </summary>
    Private tblConvertingTable As DataTable
#Region "Init"
    Private Sub frmConvertAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With lvwAccounts
            .Columns.Clear()
            .AddColumn("AccountO", String.Empty, HorizontalAlignment.Left, 50, True, "")
            .AddColumn("NameO", My.Resources.Catalog_Caption_BookkeepingAccountPlan, HorizontalAlignment.Left, 390, True, "")
            .AddColumn("AccountN", String.Empty, HorizontalAlignment.Left, 50, True, "")
            .AddColumn("NameN", My.Resources.conAccountPlan_NewAccounts, HorizontalAlignment.Left, 390, True, "")
            .Header = BCObjectUIO.Preview()
        End With
        Call FillAccountList()
    End Sub
    Private Sub FillAccountList()
        SetCursorWait()
        lvwAccounts.Items.Clear()
        ' The button is disabled before the fetch, so a failed load leaves conversion switched
        ' off.
        btnConvert.Enabled = False
        Dim Result As BOResult = BCObjectUIO.Properties("GetConvertingTable")
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        tblConvertingTable = Result.Table
        Result = Nothing
        ' An empty filter selects every row, sorted by old account number.
        lvwAccounts.FillRows(tblConvertingTable.Select(String.Empty, "AccountO"))
        btnConvert.Enabled = IsCovertEnable()
        SetCursorDefault()
    End Sub

    Private Sub lvwAccounts_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwAccounts.ItemAdd
        ' ItemAdding turns off item style for subitems, so the name column would not get the item
        ' colour unless it is copied here.
        e.Item.SubItems(1).ForeColor = e.Item.ForeColor
    End Sub
    Private Sub lvwAccounts_ItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwAccounts.ItemAdding
        ' Top-level rows (no ParentID) and group rows are shown in bold.
        If e.Row.IsNull("ParentID") OrElse e.Row("GroupFlag") = 1 Then e.Item.Font = New Font(e.Item.Font, FontStyle.Bold)
        e.Item.UseItemStyleForSubItems = False
        ' A row with cn above zero and no NewID is red, one with a NewID is blue, and any other
        ' row is black. Red rows are the ones that keep IsCovertEnable False.
        If e.Row("cn") > 0 Then
            If e.Row.IsNull("NewID") Then
                e.Item.ForeColor = Color.Red
            Else
                e.Item.ForeColor = Color.Blue
            End If
        Else
            e.Item.ForeColor = Color.Black
        End If
    End Sub
    Private Function IsCovertEnable() As Boolean
        If tblConvertingTable Is Nothing Then Return False
        ' For example, one row with CN=3 and NewId null gives Length 1, so the result is False.
        Return tblConvertingTable.Select("CN>0 and NewId is null").Length = 0
    End Function
#End Region

#Region "Main Menu"
    Private Sub mnuOpenForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenForm.Click
        Using f As New Converting_AccountAccordanceView
        With f
            .BCObjectUIO = Me.BCObjectUIO
            ' This reads the first selected item, so it needs a selection. DoubleClick checks the
            ' count, and MouseUp enables this menu item only when a row is selected.
            .Row = lvwAccounts.SelectedItems(0).Tag
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The row is redrawn and the button rechecked only when the dialog returns OK.
                lvwAccounts.RefreshItem(lvwAccounts.SelectedItems(0))
                btnConvert.Enabled = IsCovertEnable()
            End If
        End With
        End Using
    End Sub
    Private Sub mnuRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        Call FillAccountList()
    End Sub
    Private Sub mnuConvertAutomatically_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConvertAutomatically.Click
        SetCursorWait()
        ' On success the whole list is reloaded, because automatic mapping can change any row.
        Dim Result As BOResult = Me.BCObjectUIO.Methods("SetAccountAuto", "NONE")
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        Result = Nothing
        FillAccountList()
        SetCursorDefault()
    End Sub
    Private Sub btnConvert_Click(sender As System.Object, e As System.EventArgs) Handles btnConvert.Click
        SetCursorWait()
        ' The backup runs first. If it fails, the method exits and Convert is never called.
        Dim Result As BOResult = BCObjectUIO.BCMainUI.Methods("BackUpDB", "'Convert'", False)
        If Result.ErrCode <> 0 Then
            SetCursorDefault()
            BCMainUI.MessageError(Result.ErrDescription)
            Exit Sub
        End If
        Result = Nothing
        Dim Result1 As BOResult = Me.BCObjectUIO.Methods("Convert", "NONE")
        If Result1.ErrCode = 0 Then
            BCMainUI.MessageInformation(My.Resources.conAccountPlan_Message_AccountPlanConverting_AccountPlanConverted)
            FillAccountList()
            ' Restore is enabled only after a conversion succeeds in this form.
            btnRestore.Enabled = True
        Else
            BCMainUI.MessageInformation(Result1.ErrDescription)
        End If
        Result1 = Nothing
        SetCursorDefault()
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        SetCursorWait()
        restoreBackup()
        SetCursorDefault()
    End Sub

    Private Sub restoreBackup()
        ' Looks up the backup record tagged 'Convert'. If no row comes back, there is nothing to
        ' restore.
        Dim Result As BOResult = Me.BCObjectUIO.GetBCObjectList("O0001300", "'O00013001',1,'Convert'")
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        If Result.Row Is Nothing Then
            BCMainUI.MessageError("Atsarginė kopija nerasta!")
            Exit Sub
        End If

        ' Closing brackets and single quotes are doubled so the names stay valid inside the
        ' bracketed identifier and the N'' literal.
        Dim s As String = String.Format("Use Master; RESTORE DATABASE [{0}]  FROM  DISK = N'{1}' WITH  FILE = 1,  NOUNLOAD ,  STATS = 10,  RECOVERY",
            Result.Row("DBName").ToString().Replace("]", "]]"), Result.Row("physical_device_name").ToString().Replace("'", "''"))

        Result = BCMainUI.Properties(s, "NATIVE", "", False)

        If Result.ErrCode = 0 Then
            BCMainUI.MessageInformation(My.Resources.conAccountPlan_Message_AccountPlanConverting_CopyRestored)
        Else
            BCMainUI.MessageInformation(Result.ErrDescription)
        End If
        Result = Nothing
        ' The restore switches to master, so this switches back to the application database,
        ' whether or not the restore succeeded.
        BCMainUI.Properties(String.Format("Use [{0}];",
            (BCObjectUIO.BCSettings.ApplicationSettings.Database & "").Replace("]", "]]")),
                                 "NATIVE", "", False)
    End Sub

    Private Sub lvwAccounts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.DoubleClick
        If lvwAccounts.SelectedItems.Count > 0 Then
            mnuOpenForm_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lvwAccounts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAccounts.MouseUp
        ' Both menu items follow the selection state after each mouse release.
        mnuOpenForm.Enabled = lvwAccounts.SelectedItems.Count > 0
        mnuConvertAutomatically.Enabled = lvwAccounts.SelectedItems.Count > 0
    End Sub

#End Region

End Class
