' Shows the personal schedule row types and returns the one the user selects. On load, the list
' columns are set up, then InitForm fetches a table through ScheduleTemplateUIO and FillRows adds
' one list item per run of rows sharing an ID. Each item keeps its source DataRow in Tag. Save
' copies the selected item's row into SelectedRow and sets boolOK. ScheduleTemplateUIO must be set
' before the form loads.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews
Public Class frmPersonalScheduleRowTypes

    Public ScheduleTemplateUIO As BCObjectUIO
    Public SelectedRow As DataRow = Nothing


    Private Sub frmPersonalScheduleRowTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        boolOK = False

        CreateColumns()
        InitForm()

    End Sub

    Private Sub CreateColumns()
        With lvwRows
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            .Columns.Clear()

            .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 100, False, "")
            .AddColumn("VariantCode", "Kodas", HorizontalAlignment.Left, 50, False, "")
            .AddColumn("JobPeriod", "Darbo laikotarpis", HorizontalAlignment.Center, 95, False, "")
            .AddColumn("BreakPeriod", "Pietų pertrauka", HorizontalAlignment.Center, 95, False, "")
            .AddColumn("ExternalBreaks", "Papildomos pertraukos", HorizontalAlignment.Center, 120, False, "")
            .AddColumn("JobTime", "Darbo valandų", HorizontalAlignment.Center, 70, False, "")
            .AddColumn("BreakTime", "Poilsio valandų, viso", HorizontalAlignment.Center, 70, False, "")
        End With
    End Sub

    Private Sub InitForm()
        Dim resSP As BOResult

        ' If the fetch reports an error, the message is shown and the list stays empty.
        resSP = ScheduleTemplateUIO.BCMainUI.GetObjectUIOtemp("O0110200", False).Properties("GetPersonalScheduleRowTypes", "NONE")
        If resSP.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(resSP.ErrDescription)
        Else
            FillRows(resSP.Table)
        End If

        ' Save is disabled when the fetch gave no rows, including after an error.
        btnSave.Enabled = lvwRows.Items.Count > 0
    End Sub

    Private Sub FillRows(ByVal dtTable As DataTable)
        Dim i As Integer = 0
        Dim li As ListViewItem
        Dim dr As DataRow

        lvwRows.Items.Clear()

        ' A new item is created only when ID differs from the previous row's ID, so rows sharing
        ' an ID must be adjacent to collapse into one item.
        For Each dr In dtTable.Rows
            If i <> dr("ID") Then
                i = dr("ID")
                li = lvwRows.AddNewLI
                li.Tag = dr
                li.Text = dr("Name").ToString()
                li.SubItems("VariantCode").Text = dr("Code").ToString()
                li.SubItems("JobPeriod").Text = Catalogue.GetPeriodPreview(CInt(dr("WorkBegin_Hours")), CInt(dr("WorkBegin_Minutes")), CInt(dr("WorkEnd_Hours")), CInt(dr("WorkEnd_Minutes")))
                li.SubItems("JobTime").Text = Catalogue.GetTimePreview(CInt(dr("JobTime_DayHours")), CInt(dr("JobTime_DayMinutes")), CInt(dr("JobTime_NightHours")), CInt(dr("JobTime_NightMinutes")))
                ' Rows with no break start leave the break, external-break and rest columns blank.
                If Not dr.IsNull("BreakBegin_Hours") Then
                    li.SubItems("BreakPeriod").Text = Catalogue.GetPeriodPreview(CInt(dr("BreakBegin_Hours")), CInt(dr("BreakBegin_Minutes")), CInt(dr("BreakEnd_Hours")), CInt(dr("BreakEnd_Minutes")))
                    ' GetExternalBreaks receives the whole table together with this row type's ID.
                    li.SubItems("ExternalBreaks").Text = Catalogue.GetExternalBreaks(dtTable, CInt(dr("ID")))
                    li.SubItems("BreakTime").Text = Catalogue.GetTimePreview(CInt(dr("BreakTime_Hours")), CInt(dr("BreakTime_Minutes")), CInt(dr("RestTime_Hours")), CInt(dr("RestTime_Minutes")))
                End If
            End If
        Next

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If lvwRows.SelectedItems.Count = 0 Then
            BCMainUI.MessageExclamation("Pažymėkite įrašą.")
            Return
        End If

        ' Tag holds the first DataRow of that ID's run, so SelectedRow carries that row's values.
        SelectedRow = lvwRows.SelectedItems(0).Tag

        boolOK = True
        Me.Close()
    End Sub
End Class
