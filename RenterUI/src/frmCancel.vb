''' <summary>
''' Records or clears a cancellation on a DataRow that the caller supplies through Row, with the
''' user name taken from BCObjectUIO. On load, the row's cancellation fields fill the date picker
''' and the reason box. The change handlers keep the two controls consistent. Save writes the values
''' back to Row and sets boolOK before closing, and both fields must be set before the form is
''' shown.
''' </summary>
Public Class frmCancel
    Inherits BCBaseViews.BCDialog

    Public Row As DataRow
    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Private Sub frmCancel_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' boolChanging stops the change handlers while the controls are filled in code. Without
        ' it, loading the date could clear the reason or switch the checkbox.
        boolChanging = True
        dtpDate.DateTimePicker.Value = Now.ToShortDateString()
        With Row
            If .IsNull(conCanceledDate) Then
                dtpDate.DateTimePicker.Value = Now.ToShortDateString()
                dtpDate.DateTimePicker.Checked = False
            Else
                dtpDate.DateTimePicker.Checked = True
                dtpDate.DateTimePicker.Value = .Item(conCanceledDate)
                txtReason.Text = .Item(conCanceledReason).ToString
            End If
            ' The table name comparison ignores case. Rows from RenterAreaClients show the client
            ' name, and all other rows show the tax type name.
            If String.Compare(.Table.TableName, "RenterAreaClients", True) = 0 Then
                Me.txtTaxName.TextBox.Text = .Item("ClientName").ToString
            Else
                Me.txtTaxName.TextBox.Text = .Item("TaxTypeName").ToString
            End If

        End With

        boolChanging = False
    End Sub

    Private Sub ValidateInput()
        Dim boolOK As Boolean = False
        If dtpDate.DateTimePicker.Checked Then
            ' A checked date needs a non-empty reason. An unchecked date is always valid, because
            ' it means the cancellation is being removed.
            boolOK = txtReason.TextLength > 0
        Else
            boolOK = True
        End If
        btnSave.Enabled = boolOK
    End Sub

    Private Sub txtReason_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtReason.TextChanged
        If boolChanging Then
            Return
        End If
        ' Typing a reason checks the date, and emptying the reason unchecks it.
        Me.dtpDate.DateTimePicker.Checked = Me.txtReason.TextLength > 0
        ValidateInput()
    End Sub

    Private Sub dtpDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpDate.ValueChanged
        If boolChanging Then
            Return
        End If
        If Not dtpDate.DateTimePicker.Checked Then
            Me.txtReason.Text = String.Empty
        End If
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        With Row
            ' An unchecked date sets all three columns to DBNull. A checked date also stamps the
            ' current user's name.
            If Not dtpDate.DateTimePicker.Checked Then
                .Item(conCanceledDate) = DBNull.Value
                .Item(conCanceledReason) = DBNull.Value
                .Item(conCanceledUser) = DBNull.Value
            Else
                .Item(conCanceledDate) = dtpDate.DateTimePicker.Value
                .Item(conCanceledReason) = Me.txtReason.Text
                .Item(conCanceledUser) = BCObjectUIO.BCSettings.UserSettings.Name
            End If
        End With
        boolOK = True
        Me.Close()
    End Sub
End Class
