' Lets the user pick a date for a report filter. The caller sets FilterValue before showing the
' dialog. Save writes the chosen date back to FilterValue and clears mCancel.
Imports BCBaseViews

Public Class frmBCReportDate
    Inherits BCDialog

    Public FilterCaption As String
    Public FilterValue As String
    ''' <summary>
    ''' Starts False, so closing the dialog without pressing either button reads as not cancelled.
    ''' </summary>
    Public mCancel As Boolean

    Private BCCaption As String

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With dtpDate
            ' Or evaluates both sides, so FilterValue must not be Nothing. Empty or unparsable
            ' values fall back to today.
            If FilterValue.Length = 0 Or Not IsDate(FilterValue) Then
                .Value = Date.Today
            Else
                .Value = FilterValue
            End If
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mCancel = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If IsDate(dtpDate.Value) Then
            FilterValue = dtpDate.Value
        Else
            FilterValue = ""
        End If
        mCancel = False
        Me.Close()
    End Sub
End Class
