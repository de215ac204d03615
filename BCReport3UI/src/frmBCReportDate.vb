' Date-picker dialog for one filter value: loading shows FilterValue as a date, or today when it
' is empty or not a date, and Save writes the picker's date back, sets boolOK and closes.
Imports System.Windows.Forms

Public Class frmBCReportDate


  Public FilterCaption As String
  Public FilterValue As String

  Private BCCaption As String


  Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    With Me.dtpDate

      If (Me.FilterValue Is Nothing) OrElse (Me.FilterValue.Length = 0) OrElse Not IsDate(Me.FilterValue) Then
        .Value = Date.Today
      Else
        .Value = CDate(Me.FilterValue)
      End If

    End With

  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

    If IsDate(Me.dtpDate.Value) Then
      ' The Date is converted to text implicitly when stored in the String field.
      Me.FilterValue = Me.dtpDate.Value
    Else
      Me.FilterValue = String.Empty
    End If

    Me.boolOK = True

    Me.Close()

  End Sub


End Class
