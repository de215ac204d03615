' Edits one area entry (number, client area, common area, description) and writes it into a
' DataRow of a shared DataSet. Load copies an existing Row into the text boxes. The TextChanged
' handlers check the input and keep the two area fields in step, then ValidateControls decides
' whether Save is enabled. Save fills Row, or first creates a new row in
' "RenterObjectAddressAreas", then closes the form. Init resets the fields for the next entry.
Imports System.Windows.Forms


Public Class frmInputArea
    Public DS As DataSet
    Public Row As DataRow
    ''' <summary>
    ''' While True, the TextChanged handlers and validation do nothing. It starts True so that
    ''' filling the fields on Load triggers no mirroring.
    ''' </summary>
    Dim boolChange As Boolean = True


    Private Sub frmInputArea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Row Is Nothing Then

            Me.txtNumber.Text = Row("Number").ToString
            Me.txtClientArea.Text = Row("ClientArea").ToString
            Me.txtCommonArea.Text = Row("CommonArea").ToString
            Me.txtDescription.Text = Row("Description").ToString

        End If
        boolChange = False

    End Sub

    Private Function ValidateControls() As Boolean
        ' When skipped, the function returns the default False and leaves btnSave unchanged.
        If boolChange = True Then Exit Function
        If Me.txtNumber.TextLength = 0 Then
            Me.btnSave.Enabled = False : Return False
        Else
            ' Common area may be empty, but client area must be numeric.
            If Me.txtCommonArea.TextLength > 0 AndAlso Not IsNumeric(Me.txtCommonArea.Text) Then
                Me.btnSave.Enabled = False
                Return False
            End If
            If Not IsNumeric(Me.txtClientArea.Text) Then
                Me.btnSave.Enabled = False
                Return False
            End If

            Me.btnSave.Enabled = True
            Return True
        End If

    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A new row is appended, read back as the last row, and linked to the ID of the first row
        ' of table 0.
        If Row Is Nothing Then
            With DS.Tables("RenterObjectAddressAreas")
                .Rows.Add()
                Row = .Rows(.Rows.Count - 1)
                Row("RenterObjectAddressID") = DS.Tables(0).Rows(0)("ID")
            End With

        End If

        With Row
            .Item("Number") = Me.txtNumber.Text
            .Item("ClientArea") = Me.txtClientArea.Text
            .Item("CommonArea") = Me.txtCommonArea.Text
            .Item("Description") = Me.txtDescription.Text
        End With
        boolOK = True
        Me.Close()
    End Sub

    Private Sub txtClientArea_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientArea.TextChanged
        If boolChange = True Then Exit Sub

        ' Tag True marks a field that was filled by copying. Typing in a field clears its own Tag.
        ' Example: typing 12 in client area while common area is 0 sets common area to 12 and its
        ' Tag to True. Changing client area to 15 then copies 15 as well.
        Me.txtClientArea.Tag = False

        If Not IsNumeric(Me.txtClientArea.Text) Then
            ' Setting "0" raises TextChanged again. That pass sees a numeric value and mirrors or
            ' validates.
            Me.txtClientArea.Text = "0"
        Else
            If Val(Me.txtCommonArea.Text) = 0 OrElse (Not Me.txtCommonArea.Tag Is Nothing AndAlso Me.txtCommonArea.Tag) Then
                boolChange = True
                Me.txtCommonArea.Text = Me.txtClientArea.Text
                Me.txtCommonArea.Tag = True
                boolChange = False
            End If
        End If

        Me.ValidateControls()
    End Sub

    Private Sub txtCommonArea_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommonArea.TextChanged
        If boolChange = True Then Exit Sub

        Me.txtCommonArea.Tag = False

        If Not IsNumeric(Me.txtCommonArea.Text) Then
            Me.txtCommonArea.Text = "0"
        Else
            If Val(Me.txtClientArea.Text) = 0 OrElse (Not Me.txtClientArea.Tag Is Nothing AndAlso Me.txtClientArea.Tag) Then
                boolChange = True
                Me.txtClientArea.Text = Me.txtCommonArea.Text
                Me.txtClientArea.Tag = True
                boolChange = False
            End If
        End If

        Me.ValidateControls()
    End Sub

    Public Sub Init()
        boolChange = True
        ' A numeric number goes up by one, so "7" becomes 8.
        If IsNumeric(Me.txtNumber.Text) Then Me.txtNumber.Text = Val(Me.txtNumber.Text) + 1

        Me.txtClientArea.Text = "0"
        Me.txtCommonArea.Text = "0"
        Me.txtDescription.Text = ""
        boolChange = False
        Me.btnSave.Enabled = False : Me.boolOK = False
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged, txtNumber.TextChanged
        Me.ValidateControls()
    End Sub
End Class
