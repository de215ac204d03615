' Shows one year's holiday calendar in four list views: lvwHolidays, lvwShortDays,
' lvwExternalHolidays and lvwMovedDays. All four are filled from a single "GetYearHolidays" result
' that is split by indicator columns. On load the form checks permissions, picks the year, builds
' the columns and fills the lists. The context menu enables add, edit, delete and create according
' to the active tab, the selection and those permissions. Every change goes through
' BCObjectUIO.Properties calls and then refills all lists through FillData.
Imports DalriVan
Imports BCSystem2007
Imports BCBaseViews

Public Class frmPersonalHolidays
    ''' <summary>
    ''' Set by the caller before the form loads; it is used only when it is exactly four characters
    ''' long, otherwise the year comes from GetNextYear.
    ''' </summary>
    Public HolidaysYear As String = String.Empty
    ''' <summary>
    ''' Loaded once in the Load handler and read every time the context menu opens, so the menu
    ''' depends on Load having run first.
    ''' </summary>
    Private mSec As BCSecurity.BCPermission

    Private Sub frmPersonalHolidays_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mSec = Me.BCObjectUIO.BCSecurity.CheckPermission("CPersonalHolidays")
        InitForm()
    End Sub

    Private Sub InitForm()
        ' boolChanging stays True while the year box and lists are being set up, and is cleared
        ' only after FillData finishes.
        boolChanging = True
        If HolidaysYear.Length = 4 Then
            Me.txtHolidaysYear.Text = HolidaysYear
        Else
            Me.txtHolidaysYear.Text = GetNextYear()
        End If
        ' Columns are created once here, before the first FillData fills rows into them.
        CreateColumns()
        FillData()
        boolChanging = False
    End Sub

    Private Sub CreateColumns()
        With lvwHolidays
            .AddColumn("DateD", "Data", HorizontalAlignment.Left, 80, False, "d")
            .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 700, False, "")
        End With
        With lvwShortDays
            .AddColumn("DateD", "Data", HorizontalAlignment.Left, 80, False, "d")
        End With
        With lvwExternalHolidays
            .AddColumn("DateD", "Data", HorizontalAlignment.Left, 80, False, "d")
        End With
        With lvwMovedDays
            .AddColumn("DateD", "Data", HorizontalAlignment.Left, 80, False, "d")
            .AddColumn("DateMoveTo", "Perkelta į", HorizontalAlignment.Center, 80, False, "d")
        End With
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row from "GetNextYear"; if the call fails or returns
    ''' no rows, it falls back to the current calendar year.
    ''' </summary>
    Private Function GetNextYear() As String
        Dim dsData As BOResult
        dsData = Me.BCObjectUIO.Properties("GetNextYear", "None")
        If dsData.ErrCode <> 0 Then
            BCMainUI.MessageError(dsData.ErrDescription)
            Return Year(Today).ToString
        End If
        If dsData.Table.Rows.Count = 0 Then Return Year(Today).ToString
        Return dsData.Row.Item(0).ToString
    End Function

    ''' <summary>
    ''' Clears all four lists and reloads them from one result, each list taking a filtered subset
    ''' sorted by DateD.
    ''' </summary>
    Private Sub FillData()
        lvwHolidays.Items.Clear()
        lvwExternalHolidays.Items.Clear()
        lvwShortDays.Items.Clear()
        lvwMovedDays.Items.Clear()
        txtHolidaysYear.Enabled = True
        Dim dtData As DataTable
        Dim dsData As BOResult
        dsData = Me.BCObjectUIO.Properties("GetYearHolidays", Me.txtHolidaysYear.Text)
        If dsData.ErrCode <> 0 Then
            BCMainUI.MessageError(dsData.ErrDescription)
            ' An error or an empty result returns early and leaves the year box enabled, so the
            ' user can still change the year.
            Exit Sub
        End If
        If dsData.Table.Rows.Count = 0 Then
            Exit Sub
        Else
            dtData = dsData.Table
            dsData = Nothing
            lvwHolidays.FillRows(dtData.Select("HolidayIndication <> 0", "DateD"))
            lvwExternalHolidays.FillRows(dtData.Select("ExternalHolidayIndication <> 0", "DateD"))
            lvwShortDays.FillRows(dtData.Select("ShortDayIndication <> 0", "DateD"))
            lvwMovedDays.FillRows(dtData.Select("NOT DateMoveTo IS NULL", "DateD"))
            ' The year box is locked as soon as any list holds a row, which keeps edits tied to
            ' the loaded year.
            txtHolidaysYear.Enabled = (lvwHolidays.Items.Count = 0 AndAlso lvwShortDays.Items.Count = 0 AndAlso lvwExternalHolidays.Items.Count = 0 AndAlso lvwMovedDays.Items.Count = 0)
        End If
    End Sub

    Private Sub mnuBasic_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuBasic.Opening
        mnuAdd.Enabled = mSec.InsertPermission
        ' Edit needs update permission plus a selected row in the list of the active tab (index 0
        ' to 3).
        mnuEdit.Enabled = mSec.UpdatePermission AndAlso ((tcCard.SelectedIndex = 0 AndAlso lvwHolidays.SelectedItems.Count > 0) OrElse (tcCard.SelectedIndex = 1 AndAlso lvwShortDays.SelectedItems.Count > 0) OrElse (tcCard.SelectedIndex = 2 AndAlso lvwExternalHolidays.SelectedItems.Count > 0) OrElse (tcCard.SelectedIndex = 3 AndAlso lvwMovedDays.SelectedItems.Count > 0))
        ' Delete reuses the Edit result, so it also needs update permission as well as delete
        ' permission.
        mnuDelete.Enabled = mSec.DeletePermission AndAlso mnuEdit.Enabled
        ' Create is offered on tab 0 only when there are no holidays yet, and on tab 1 only when
        ' there are no short days but holidays already exist, because short days are derived from
        ' the holiday list.
        mnuCreate.Enabled = mSec.InsertPermission AndAlso ((tcCard.SelectedIndex = 0 AndAlso lvwHolidays.Items.Count = 0) OrElse (tcCard.SelectedIndex = 1 AndAlso lvwShortDays.Items.Count = 0 AndAlso lvwHolidays.Items.Count > 0))
        mnuCreate.Visible = tcCard.SelectedIndex < 2
        ToolStripSeparator1.Visible = tcCard.SelectedIndex < 2
    End Sub

    Private Sub mnuCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreate.Click
        ' The menu item is visible only on tabs 0 and 1, so the Else branch means tab 1.
        If tcCard.SelectedIndex = 0 Then CreateHolidays() Else CreateShortDays()
    End Sub

    Private Sub CreateHolidays()
        ' All three dates are computed before the existence check and are sent to "CreateHolidays"
        ' as quoted, comma-separated values after the year.
        Dim LabourDayDate As Date = GetSundayDate(5, 1)
        Dim EasterSundayDate As Date = GetEasterSundayDate()
        Dim PentecosDate As Date = GetSundayDate(6, 1)
        Dim dsData As BOResult = Me.BCObjectUIO.Properties("IsHolidaysExists", String.Format("'{0}'", Me.txtHolidaysYear.Text))
        If dsData.ErrCode <> 0 Then
            BCMainUI.MessageError(dsData.ErrDescription)
            Exit Sub
        End If
        ' If the year already has holidays, nothing is created.
        If CBool(dsData.Row("IsExist")) Then
            BCMainUI.MessageError(String.Format("{0} m. švenčių dienų žinynas jau sukurtas!", Me.txtHolidaysYear.Text))
            Exit Sub
        End If
        dsData = Nothing
        If BCMainUI.MessageQuestionYesNo("Sukurti " & Me.txtHolidaysYear.Text & " m. švenčių dienų sąrašą?") = Windows.Forms.DialogResult.No Then Exit Sub
        dsData = Me.BCObjectUIO.Properties("CreateHolidays", String.Format("'{0}','{1}','{2}','{3}'", Me.txtHolidaysYear.Text, EasterSundayDate, LabourDayDate, PentecosDate))
        If dsData.ErrCode <> 0 Then
            BCMainUI.MessageError(dsData.ErrDescription)
            Exit Sub
        End If
        dsData = Nothing
        FillData()
    End Sub

    ''' <summary>
    ''' Walks day by day from the first of DateMonth and stops on the SundayCount-th Sunday (Weekday
    ''' = 1). For example, May 2024 starts on a Wednesday, so GetSundayDate(5, 1) returns 5 May. If
    ''' the month runs out first, the loop ends on the first day of the next month.
    ''' </summary>
    Private Function GetSundayDate(ByVal DateMonth As Integer, ByVal SundayCount As Integer) As Date
        Dim HolidayDate As Date
        Dim i As Integer = 0
        ' The date is built from the year box text as year.month.01 and parsed with CDate.
        HolidayDate = CDate(String.Format("{0}.{1}.01", Me.txtHolidaysYear.Text, DateMonth.ToString))
        Do
            If Weekday(HolidayDate, FirstDayOfWeek.Sunday) = 1 Then
                i += 1
                If i = SundayCount Then Exit Do
            End If
            HolidayDate = DateAdd(DateInterval.Day, 1, HolidayDate)
        Loop While Month(HolidayDate) = DateMonth
        Return HolidayDate
    End Function

    ''' <summary>
    ''' Returns Easter Sunday (Gregorian calendar) of the selected year.
    ''' </summary>
    Private Function GetEasterSundayDate() As Date
        ' Worked case for 2024: a=10, b=20, c=24, d=5, e=0, f=1, g=6, h=4, i=6, k=0, l=5, m=0,
        ' which gives month 123\31=3 and day (123 Mod 31)+1=31, so Easter Sunday is 31 March 2024.
        Dim y As Integer = CInt(Me.txtHolidaysYear.Text)
        Dim a As Integer = y Mod 19
        Dim b As Integer = y \ 100
        Dim c As Integer = y Mod 100
        Dim d As Integer = b \ 4
        Dim e As Integer = b Mod 4
        Dim f As Integer = (b + 8) \ 25
        Dim g As Integer = (b - f + 1) \ 3
        Dim h As Integer = (19 * a + b - d - g + 15) Mod 30
        Dim i As Integer = c \ 4
        Dim k As Integer = c Mod 4
        Dim l As Integer = (32 + 2 * e + 2 * i - h - k) Mod 7
        Dim m As Integer = (a + 11 * h + 22 * l) \ 451
        Dim EasterMonth As Integer = (h + l - 7 * m + 114) \ 31
        Dim EasterDay As Integer = ((h + l - 7 * m + 114) Mod 31) + 1
        Return New Date(y, EasterMonth, EasterDay)
    End Function

    ''' <summary>
    ''' For each holiday falling on Tuesday through Saturday, asks the server to create a short day
    ''' on the day before. Holidays on Sunday or Monday are skipped, so no short day falls on a
    ''' Saturday or Sunday.
    ''' </summary>
    Private Sub CreateShortDays()
        If BCMainUI.MessageQuestionYesNo("Sukurti " & Me.txtHolidaysYear.Text & " m. sutrumpintų prieššventinių darbo dienų sąrašą?") = Windows.Forms.DialogResult.No Then Exit Sub
        Dim item As ListViewItem
        For Each item In lvwHolidays.Items
            With item.Tag
                If Weekday(.Item("DateD"), FirstDayOfWeek.Sunday) <> 1 AndAlso Weekday(.Item("DateD"), FirstDayOfWeek.Sunday) <> 2 Then
                    Dim dsData As BOResult = Me.BCObjectUIO.Properties("CreateShortDays", String.Format("'{0}'", DateAdd(DateInterval.Day, -1, .Item("DateD"))))
                    If dsData.ErrCode <> 0 Then
                        BCMainUI.MessageError(dsData.ErrDescription)
                        ' The first error stops the loop, but the lists are still refreshed, so
                        ' any short days already created will show.
                        Exit For
                    End If
                End If
            End With
        Next
        FillData()
    End Sub

    ''' <summary>
    ''' Mode 0 opens the data dialog for a new row; any other mode opens it for the row selected on
    ''' the active tab. FormMode passes the tab index so the dialog knows which kind of day it is
    ''' editing.
    ''' </summary>
    Private Sub UpdateRow(ByVal Mode As Integer)
        Dim hData As New frmPersonalHolidaysData
        Dim UIO As PersonalHolidaysUIO
        If Mode = 0 Then
            UIO = Me.BCObjectUIO.BCMainUI.GetObjectUIO("O0100300")
        Else
            UIO = Me.BCObjectUIO.BCMainUI.GetObjectUIO(GetOIDR)
        End If
        If UIO Is Nothing Then Exit Sub
        With hData
            .PersonalHolidaysUIO = UIO
            .FormMode = tcCard.SelectedIndex
            .HolidaysYear = Me.txtHolidaysYear.Text
            .ShowDialog()
            ' The lists are reloaded only when the dialog reports a confirmed change.
            If .boolOK Then FillData()
        End With
        hData.Dispose()
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        UpdateRow(0)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        UpdateRow(1)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Exit Sub
        Dim dsData As BOResult = Me.BCObjectUIO.Properties("DeleteBCObject", String.Format("'{0}'", GetOIDR))
        ' The lists are refreshed even when the delete fails.
        If dsData.ErrCode <> 0 Then BCMainUI.MessageError(dsData.ErrDescription)
        FillData()
    End Sub

    ''' <summary>
    ''' Reads OIDR from the Tag of the first selected item on the active tab, and any index of 3 or
    ''' higher falls through to lvwMovedDays. It needs a selection; callers ensure this through the
    ''' menu enabling rules or the double-click guards.
    ''' </summary>
    Private Function GetOIDR() As String
        If tcCard.SelectedIndex = 0 Then
            Return lvwHolidays.SelectedItems.Item(0).Tag.item("OIDR")
        ElseIf tcCard.SelectedIndex = 1 Then
            Return lvwShortDays.SelectedItems.Item(0).Tag.item("OIDR")
        ElseIf tcCard.SelectedIndex = 2 Then
            Return lvwExternalHolidays.SelectedItems.Item(0).Tag.item("OIDR")
        Else
            Return lvwMovedDays.SelectedItems.Item(0).Tag.item("OIDR")
        End If
    End Function

    Private Sub lvwHolidays_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwHolidays.DoubleClick
        ' Double-click edits only when a row is selected, which keeps GetOIDR from indexing an
        ' empty selection.
        If lvwHolidays.Items.Count = 0 OrElse lvwHolidays.SelectedItems.Count = 0 Then Exit Sub
        UpdateRow(1)
    End Sub

    Private Sub lvwShortDays_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwShortDays.DoubleClick
        If lvwShortDays.Items.Count = 0 OrElse lvwShortDays.SelectedItems.Count = 0 Then Exit Sub
        UpdateRow(1)
    End Sub

    Private Sub lvwMovedDays_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMovedDays.DoubleClick
        If lvwMovedDays.Items.Count = 0 OrElse lvwMovedDays.SelectedItems.Count = 0 Then Exit Sub
        UpdateRow(1)
    End Sub

    Private Sub lvwExternalHolidays_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwExternalHolidays.DoubleClick
        If lvwExternalHolidays.Items.Count = 0 OrElse lvwExternalHolidays.SelectedItems.Count = 0 Then Exit Sub
        UpdateRow(1)
    End Sub
End Class
