' Dialog that edits the view's date filter. The caller fills the public fields, and Load copies
' them into the radio buttons, the pickers and the day box. On OK, ValidateControls copies the
' controls back into the fields, and ReturnParam is built either as the day text or as "from_to".
' btnSaveSettings also stores that string under the same setting that ViewMode reads, while
' btnSave only returns it. Afterwards the caller reads boolOK and ReturnParam.
Option Explicit On
Public Class frmViewModeDlg

    Public boolByPeriod As Boolean
    Public DateFrom As Date
    Public DateTo As Date
    Public ViewDays As Integer
    Public ReturnParam As String
    
    Private Const conDelimiter As String = "_"
    Private Const conReg_Key_ViewDays As String = "Preview"
    Private Const conReg_MainUI As String = "MainUI"

    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click

        If Not ValidateControls() Then Exit Sub

        If Not boolByPeriod Then
            BCSystem.BCSettings.SaveBCSettings(conReg_MainUI, conReg_Key_ViewDays, txtDays.Text, DalriVan.IBCSettings.conSaveSettings.Registry)
            ReturnParam = txtDays.Text
        Else
            ' The period text joins dtpFrom's value with the validated DateTo, which may have been
            ' clamped or set to 12/31/9998.
            BCSystem.BCSettings.SaveBCSettings(conReg_MainUI, conReg_Key_ViewDays, dtpFrom.Value & conDelimiter & DateTo, DalriVan.IBCSettings.conSaveSettings.Registry)
            ReturnParam = dtpFrom.Value & conDelimiter & DateTo
        End If

        boolOK = True
        Me.Close() 'Just save and exit
    End Sub

    Private Sub frmViewModeDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        If Not boolByPeriod Then
            rdbDays.Checked = True
        Else
            rdbPeriod.Checked = True
        End If

        Try
            ' Called directly to set the enabled controls and boolByPeriod from the radio chosen
            ' above. The Try lets the dialog open even if assigning a value to a control throws.
            rdbDays_Click(Nothing, Nothing)
            dtpFrom.Value = DateFrom
            dtpTo.Value = DateTo
            txtDays.Text = ViewDays
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' One handler for both radios, so only the inputs of the selected mode stay editable.
    ''' </summary>
    Private Sub rdbDays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDays.Click, rdbPeriod.Click
        dtpFrom.Enabled = Not rdbDays.Checked
        dtpTo.Enabled = Not rdbDays.Checked
        txtDays.Enabled = Not rdbPeriod.Checked

        boolByPeriod = rdbPeriod.Checked
    End Sub

    Private Function ValidateControls() As Boolean
        boolByPeriod = rdbPeriod.Checked
        DateFrom = dtpFrom.Value
        With dtpTo
            ' An unchecked To picker means the period has no end date, so DateTo becomes
            ' 12/31/9998.
            If IsDate(.Value) And .Checked Then
                DateTo = dtpTo.Value
            Else
                DateTo = #12/31/9998#
            End If
        End With

        ' Keeps the range from running backwards. For example, From 5/10 with To 5/1 becomes 5/10
        ' to 5/10.
        If DateTo < DateFrom Then DateTo = DateFrom

        With txtDays
            Try
                ' Text that is not numeric blocks closing only in day mode, where the box is reset
                ' to 30. In period mode ViewDays becomes 0 and the dialog goes on.
                If IsNumeric(.Text) Then
                    ViewDays = .Text
                Else
                    ViewDays = 0
                    If Not boolByPeriod Then
                        txtDays.Text = 30
                        Return False
                    End If
                End If
                Return True
            Catch ex As Exception
                txtDays.Text = 30
                Return False
            End Try
        End With

    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not ValidateControls() Then Exit Sub

        ' Unlike btnSaveSettings, this button returns the choice without writing the setting.
        boolOK = True
        If Not boolByPeriod Then
            ReturnParam = txtDays.Text
        Else
            ReturnParam = dtpFrom.Value & conDelimiter & DateTo
        End If
        Me.Close()
    End Sub


End Class
