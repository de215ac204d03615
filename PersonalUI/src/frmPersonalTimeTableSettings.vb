' Lets the user edit the titles and names printed on a timetable, plus a three-line option, kept
' per user as one "#"-separated settings string. Loading splits that string into the fields, any
' edit shows the buttons, and saving joins the fields back in the same order.
Imports BCBaseViews
Imports BCViews
Imports BCSystem2007
Imports DalriVan

Public Class frmPersonalTimeTableSettings
    Inherits BCBaseUC

    Private Sub frmPersonalTimeTableSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True

        Dim parameters As String = BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100200", "TimeTablePrintParameters", String.Empty, IBCSettings.conSaveSettings.bcUser)
        If parameters.Length > 0 Then
            Dim ar() As String = parameters.Split("#"c)
            ' With fewer than eight parts every field keeps its default; the ninth part is checked
            ' separately so strings without the checkbox value still fill the text fields.
            If ar.Length >= 8 Then
                txtDirectorTitle.TextBox.Text = ar(0)
                txtDirectorName.TextBox.Text = ar(1)
                txtUserTitle.TextBox.Text = ar(2)
                txtUserName.TextBox.Text = ar(3)
                txtTitle1.TextBox.Text = ar(4)
                txtName1.TextBox.Text = ar(5)
                txtTitle2.TextBox.Text = ar(6)
                txtName2.TextBox.Text = ar(7)
            End If
            If ar.Length >= 9 Then
                ' Only "1" checks the box; any other ninth value unchecks it.
                chkThreeLines.Checked = ar(8) = "1"
            End If

        End If
        boolChanging = False
        ShowButtons(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ShowButtons(False)
        ' {0} is the "#" separator and also follows the last value, so a saved string such as
        ' "A#B#C#D#E#F#G#H#1#" splits into ten parts, the last empty and ignored on load.
        Dim t As String = "{1}{0}{2}{0}{3}{0}{4}{0}{5}{0}{6}{0}{7}{0}{8}{0}{9}{0}"
        Dim parameters As String = String.Format(t, "#", _
            txtDirectorTitle.TextBox.Text, _
            txtDirectorName.TextBox.Text, _
            txtUserTitle.TextBox.Text, _
            txtUserName.TextBox.Text, _
            txtTitle1.TextBox.Text, _
            txtName1.TextBox.Text, _
            txtTitle2.TextBox.Text, _
            txtName2.TextBox.Text, _
            chkThreeLines.Checked.ToInt())
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("O0100200", "TimeTablePrintParameters", parameters, IBCSettings.conSaveSettings.bcUser)
    End Sub

    Private Sub txt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirectorTitle.ValueChanged, chkThreeLines.CheckStateChanged, txtDirectorName.ValueChanged, txtUserTitle.ValueChanged, txtUserName.ValueChanged, txtTitle1.ValueChanged, txtName1.ValueChanged, txtTitle2.ValueChanged, txtName2.ValueChanged
        ' Any text or checkbox change shows the buttons again.
        ShowButtons(True)
    End Sub
End Class
