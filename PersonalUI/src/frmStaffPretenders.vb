' Lists the pretenders tied to a clicked row's OriginalID and lets the user add, edit, delete or
' refresh them, or start a new user from one. ClickedRow must be set before the form loads. Load
' shows its Preview as the title, builds the list columns and fills them through the GetPretenders
' property call. Add and edit both open frmStaffPretender and refill the list only on OK. Edit,
' delete and add-to-users read fields from the selected item's Tag as a DataRow.
Imports BCSystem2007
Imports DalriVan

Public Class frmStaffPretenders

#Region " Private "

#End Region

#Region " Public events "

#End Region

#Region " Constructor "

#End Region

#Region " Public props "

    ''' <summary>
    ''' Supplied by the caller. InitForm dereferences it, so it must be set before Load; its
    ''' OriginalID drives the query, new-pretender defaults and the new user's staff link.
    ''' </summary>
    Public ClickedRow As DataRow

#End Region

#Region " Public methods "

#End Region

#Region " Private methods "

    ''' <summary>
    ''' Any exception during setup, such as an unset ClickedRow, is shown as an exclamation message
    ''' instead of escaping Load.
    ''' </summary>
    Private Sub PersonalStaffPretenders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            InitForm()

        Catch ex As Exception
            BCMainUI.MessageExclamation(ex.Message)
        End Try
    End Sub

    Private Sub InitForm()

        txtTitle.Text = ClickedRow.Item("Preview").ToString
        CreateColumns()
        FillPretenders()

    End Sub

    Private Sub CreateColumns()

        With lvwPretenders
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()
            ' Column keys such as UsrAccDate are also used to look up subitems by name, as the
            ' menu Opening handler does.
            .AddColumn("CreationDate", "Įrašymo data", HorizontalAlignment.Center, 70, False, "d")
            .AddColumn("UsrAccDate", "Priimtas", HorizontalAlignment.Center, 70, False, "d")
            .AddColumn("UsrRelDate", "Atleistas", HorizontalAlignment.Center, 70, False, "d")
            .AddColumn("Preview", "Vardas, pavardė", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("BirthDate", "Gimimo data", HorizontalAlignment.Center, 70, False, "d")
            .AddColumn("Education", "Išsilavinimas", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("LastWorkPlace", "Paskutinė darbovietė", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("Address", "Adresas", HorizontalAlignment.Left, 150, False, "")
        End With
    End Sub

    Private Sub FillPretenders()

        ' The wait cursor is restored on both the error exit and the normal end.
        Cursor.Current = Cursors.WaitCursor
        lvwPretenders.Items.Clear()

        Dim BOResult As DalriVan.BOResult
        ' The OriginalID is the parameter string. On a nonzero ErrCode the list stays empty
        ' because it was cleared above.
        BOResult = BCObjectUIO.Properties("GetPretenders", String.Format("{0}", ClickedRow.Item("OriginalID").ToString))
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BOResult.ErrDescription)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim Table As DataTable = BOResult.Table
        BOResult = Nothing

        lvwPretenders.FillRows(Table.Rows)
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuPretenders_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuPretenders.Opening
        ' Edit and Delete need a selected item. Add to users also needs that item's UsrAccDate
        ' cell to be empty; AndAlso keeps SelectedItems(0) from being read when nothing is
        ' selected.
        mnuPretenders_Edit.Enabled = If(lvwPretenders.Items.Count > 0 AndAlso lvwPretenders.SelectedItems.Count > 0, True, False)
        mnuPretenders_Delete.Enabled = mnuPretenders_Edit.Enabled
        mnuPretenders_AddToUsers.Enabled = If(mnuPretenders_Edit.Enabled AndAlso lvwPretenders.SelectedItems(0).SubItems("UsrAccDate").Text.Length = 0, True, False)
    End Sub

    ''' <summary>
    ''' Nothing means a new pretender: a fresh O0102100 object gets the clicked row's OriginalID and
    ''' the same defaults GetBCObject gives a null-ID record. Otherwise the object is fetched by the
    ''' selected item's OIDR rather than through Row.
    ''' </summary>
    Private Sub UpdatePretender(ByVal Row As DataRow)

        Dim frm As New frmStaffPretender
        Dim UIO As PersonalStaffPretenderUIO

        If Row Is Nothing Then
            UIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0102100")
            UIO.Fields("PersonalStaffOriginalID") = ClickedRow.Item("OriginalID")
            UIO.Fields("ParentID") = 0
            UIO.Fields("GroupFlag") = 0
            UIO.Fields("ParentCode") = String.Empty
            UIO.Fields("BirthDate") = Today
        Else
            UIO = BCObjectUIO.BCMainUI.GetObjectUIO(lvwPretenders.SelectedItems(0).Tag.Item("OIDR"))
        End If

        With frm
            .BCObjectUIO = UIO
            ' The list is reloaded only when the dialog returns OK. The dialog is disposed
            ' afterwards in either case.
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                FillPretenders()
            End If
        End With
        frm.Dispose()
    End Sub

    Private Sub mnuPretenders_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPretenders_Add.Click
        UpdatePretender(Nothing)
    End Sub

    Private Sub mnuPretenders_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPretenders_Edit.Click
        UpdatePretender(DirectCast(lvwPretenders.SelectedItems(0).Tag, System.Data.DataRow))
    End Sub

    Private Sub lvwPretenders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPretenders.DoubleClick
        ' With no selection a double-click does nothing. The Edit menu instead depends on its
        ' Opening handler to stay disabled.
        If lvwPretenders.SelectedItems.Count = 0 Then Exit Sub
        UpdatePretender(DirectCast(lvwPretenders.SelectedItems(0).Tag, System.Data.DataRow))
    End Sub

    Private Sub mnuPretenders_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPretenders_Delete.Click
        ' Answering No leaves the record untouched.
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The object is held as Object, so DeleteBCObject and ErrCode are late-bound calls on it.
        Dim UIO As Object = BCObjectUIO.BCMainUI.GetObjectUIO("O0102100")
        ' The list is reloaded only when the delete reports ErrCode 0; otherwise its error is shown.
        Dim ret As Object = UIO.DeleteBCObject(lvwPretenders.SelectedItems(0).Tag.item("OIDR").ToString)
        If ret.ErrCode = 0 Then
            FillPretenders()
        Else
            BCMainUI.MessageError(ret.ErrDescription)
        End If
    End Sub

    Private Sub mnuPretenders_AddToUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPretenders_AddToUsers.Click
        ' Starts a new O0100100 user prefilled from the selected pretender and stamped with today
        ' as UsrAccDate. It is linked to the clicked row through PersonalStaffOriginalID.
        Dim frm As New frmPersonal
        frm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0100100")
        frm.PersonalStaffOriginalID = ClickedRow.Item("OriginalID")

        With frm.BCObjectUIO
            .OType = "User"
            .Preview = My.Resources.con_mnuUserNew
            .Fields("OType") = "User"
            .Fields("Name") = lvwPretenders.SelectedItems(0).Tag.Item("FirstName").ToString
            .Fields("LastName") = lvwPretenders.SelectedItems(0).Tag.Item("LastName").ToString
            ' Pretender fields map onto differently named user fields: BirthDate goes to
            ' GimimoData and Address goes to NamuAdresas.
            .Fields("GimimoData") = lvwPretenders.SelectedItems(0).Tag.Item("BirthDate")
            .Fields("NamuAdresas") = lvwPretenders.SelectedItems(0).Tag.Item("Address").ToString
            .Fields("Email") = lvwPretenders.SelectedItems(0).Tag.Item("Email").ToString
            .Fields("Telephone") = lvwPretenders.SelectedItems(0).Tag.Item("Telephone").ToString
            .Fields("UsrAccDate") = Today
        End With
        ' The form is not shown here. The desktop event carries it together with the same OIDR
        ' used to create its object.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.OIDR = "O0100100", .Form = frm})

    End Sub

    Private Sub mnuPretenders_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPretenders_Refresh.Click
        ' Reloads the list from the current ClickedRow's OriginalID.
        FillPretenders()
    End Sub

#End Region

End Class
