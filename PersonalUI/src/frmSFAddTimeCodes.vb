' A dialog lets the user tick time-table codes and save the selection through
' BCObjectUIO.BCMainUI.Properties action calls. The caller sets BCObjectUIO, boolWithIntervals and
' DaysToStopAccumulating before the form loads. Load sets the interval text, builds the list view
' columns, fills the rows and only then clears boolChanging. Ticking items or editing the interval
' re-runs ValidateInput, and Save sends the checked IDs to the server as one quoted, comma-joined
' argument.
Imports DalriVan
Imports BCSystem2007
Public Class frmSFAddTimeCodes

    Public BCObjectUIO As BCObjectUIO
    Public boolWithIntervals As Boolean = False
    Public DaysToStopAccumulating As Integer

    ''' <summary>
    ''' Starts True so that ItemChecked and TextChanged events raised while Load fills the form keep
    ''' btnSave disabled.
    ''' </summary>
    Dim boolChanging As Boolean = True

#Region "Form"
    Private Sub frmSFAddTimeCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtInterval.Enabled = boolWithIntervals

        If boolWithIntervals Then
            ' With intervals the box is editable and starts from the caller's value; otherwise it
            ' is locked at "1", which only satisfies ValidateInput's non-empty check.
            txtInterval.Text = DaysToStopAccumulating.ToString
        Else
            txtInterval.Text = "1"
        End If

        CreateLVW()
        FillTimeCodes()

        boolChanging = False
    End Sub

    Private Sub CreateLVW()
        With lvwSFTimeTableCodes
            .MultiSelect = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable

            .EnableLineAutoNumeration = False
            .ShowTotalRow = False

            .CheckBoxes = True

            .Columns.Clear()

            .AddColumn("Code", "Kodas", HorizontalAlignment.Left, 80, False, "")
            .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 300, False, "")
        End With
    End Sub
    Private Sub FillTimeCodes()
        Dim tbl As DataTable
        Dim li As ListViewItem
        Dim strAction As String
        Dim r1 As DataRow

        If Not boolWithIntervals Then
            strAction = "DO0101800_GetTimeTableCodes"
        Else
            strAction = "DO0101800_GetTimeTableCodesWithInterval"
        End If

        ' The flag selects which action runs. On an error the message is shown and the list is
        ' left empty.
        With BCObjectUIO.BCMainUI.Properties(strAction, "None")
            If .ErrCode <> 0 Then
                BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            Else
                tbl = .Table
            End If
        End With

        lvwSFTimeTableCodes.Items.Clear()

        For Each r1 In tbl.Rows
            With r1
                li = lvwSFTimeTableCodes.AddNewLI
                li.Text = .Item("Code").ToString
                li.Tag = .Item("ID").ToString
                ' A row starts checked only when PersonalTimeCodeID is present and above zero.
                li.Checked = If((Not .IsNull("PersonalTimeCodeID") AndAlso .Item("PersonalTimeCodeID") > 0), True, False)
                li.SubItems("Name").Text = .Item("Name").ToString
            End With
        Next

    End Sub

    Private Sub ValidateInput()
        If boolChanging Then
            btnSave.Enabled = False
            Exit Sub
        End If

        ' With intervals the text must parse to at least 30, so "45" enables Save and "20" does
        ' not. Without intervals any non-empty text is enough.
        btnSave.Enabled = (txtInterval.Text.Length > 0 AndAlso (Not boolWithIntervals OrElse Decimal.Parse(txtInterval.Text) >= 30))
    End Sub

    Private Sub lvwSFTimeTableCodes_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwSFTimeTableCodes.ItemChecked
        ValidateInput()
    End Sub

    Private Sub txtInterval_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterval.TextChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateObject()
    End Sub

    Private Sub UpdateObject()
        Dim strAction As String
        Dim li As ListViewItem
        ' The argument is built as in this example: checked tags 5 and 9 give "',5,9,'", or
        ' "',5,9,',45" with interval 45.
        Dim str As String = "',"


        For Each li In lvwSFTimeTableCodes.Items
            If li.Checked Then str += li.Tag + ","
        Next

        If Not boolWithIntervals Then
            strAction = "DO0101800_UpdateSF_TimeCodes"
            str += "'"
        Else
            strAction = "DO0101800_UpdateSF_TimeCodesWithInterval"
            str += "'," + txtInterval.Text
        End If

        With BCObjectUIO.BCMainUI.Properties(strAction, str)
            If .ErrCode <> 0 Then
                BCMainUI.MessageError(.ErrDescription)
            Else
                ' boolOK is set and the dialog closes only on success.
                boolOK = True
                Me.Close()
            End If
        End With
    End Sub

#End Region


End Class
