' Edits one dated information note for the object in BCObjectUIO, held as a DataRow of the
' caller's table. When no row is given, a new one is added with today's start date and priority 1.
' Priority and colour edits are written straight into the row. Text and dates are read from the
' controls only on Save, which sends everything as one comma-separated argument string to
' AddUpdateFirmInfo. The boolChanging flag mutes the change handlers while loading.
Imports BCSystem2007
Imports DalriVan
Public Class frmFirmInfo
	Inherits BCBaseViews.BCDialog
	''' <summary>
	''' The caller sets these before the form loads. tableInfo is used only when rowInfo is Nothing,
	''' and BCObjectUIO supplies the owning ID on save.
	''' </summary>
	Public BCObjectUIO As BCSystem2007.BCObjectUIO
	Public rowInfo As DataRow
	Public tableInfo As DataTable
	Private Sub frmFirmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		boolChanging = True
		If rowInfo Is Nothing Then
			rowInfo = tableInfo.Rows.Add()
			dtFrom.DateTimePicker.Value = Now.ToShortDateString
			dtTo.DateTimePicker.Value = Now.ToShortDateString
			dtTo.DateTimePicker.Checked = False
			rowInfo.Item("DateFrom") = Today
			rowInfo.Item("Priority") = 1
		End If
		txtInfo.Text = rowInfo.Item("Info").ToString
		dtFrom.DateTimePicker.Value = rowInfo.Item("DateFrom")
		' Today is shown when DateTo is null, with the picker unchecked.
		dtTo.DateTimePicker.Value = Today
		dtTo.DateTimePicker.MinDate = dtFrom.DateTimePicker.Value
		If rowInfo.IsNull("DateTo") Then
			dtTo.DateTimePicker.Checked = False
		Else
			dtTo.DateTimePicker.Checked = True
			dtTo.DateTimePicker.Value = rowInfo.Item("DateTo")
		End If
		' Priority is 1-based and combo indices are 0-based, so priority 3 selects index 2.
		cmbProperty.SelectedIndex = CInt(rowInfo.Item("Priority") - 1)
		fillColorForLabel()
		boolChanging = False
	End Sub
	Private Sub cmbProperty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProperty.SelectedIndexChanged
		If boolChanging = True Then Exit Sub
		' Clearing the custom colours makes fillColorForLabel fall back to the priority default,
		' for example blue text for priority 2.
		rowInfo.Item("Priority") = sender.selectedindex + 1
		rowInfo.Item("Color") = DBNull.Value
		rowInfo.Item("BColor") = DBNull.Value
		fillColorForLabel()
		btnSave.Enabled = True
	End Sub
	''' <summary>
	''' Stored colours are ARGB integers. A missing back colour is shown as white. A missing fore
	''' colour is black, blue or red for priority 1, 2 or 3.
	''' </summary>
	Private Sub fillColorForLabel()
		Dim BColor As Color
		If Not rowInfo.IsNull("BColor") Then
			BColor = Color.FromArgb(rowInfo.Item("BColor"))
		Else
			BColor = System.Drawing.SystemColors.Control
		End If
		Dim FColor As Color
		If Not rowInfo.IsNull("Color") Then
			FColor = Color.FromArgb(rowInfo.Item("Color"))
		Else
			If rowInfo.Item("Priority") = 1 Then
				FColor = Color.Black
			ElseIf rowInfo.Item("Priority") = 2 Then
				FColor = Color.Blue
			ElseIf rowInfo.Item("Priority") = 3 Then
				FColor = Color.Red
			End If
		End If
		txtInfo.ForeColor = FColor
		lblForeColor.BackColor = FColor
		If BColor = System.Drawing.SystemColors.Control Then
			BColor = Color.White
		End If
		txtInfo.BackColor = BColor
		lblBackColor.BackColor = BColor
	End Sub

	Private Sub txtInfo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfo.TextChanged
		If boolChanging = True Then Exit Sub
		If lblBackColor.BackColor <> System.Drawing.SystemColors.Control Then _
		txtInfo.BackColor = lblBackColor.BackColor
		btnSave.Enabled = True
	End Sub

	Private Sub dt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtTo.EnabledChanged
		If boolChanging = True Then Exit Sub
		btnSave.Enabled = True
	End Sub
	Private Sub dtFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
	Handles dtFrom.ValueChanged, dtTo.ValueChanged
		If boolChanging = True Then Exit Sub
		btnSave.Enabled = True
	End Sub

	Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If boolChanging = True Then Exit Sub
		btnSave.Enabled = True
	End Sub

	''' <summary>
	''' The colour is stored even on cancel, because selectColor then returns the label's current
	''' colour.
	''' </summary>
	Private Sub lblColor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblForeColor.DoubleClick
		lblForeColor.BackColor = selectColor(lblForeColor.BackColor)
		rowInfo.Item("Color") = lblForeColor.BackColor.ToArgb
		fillColorForLabel()
	End Sub
	Private Sub lblBackColor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBackColor.DoubleClick
		lblBackColor.BackColor = selectColor(lblBackColor.BackColor)
		' Picking the system Control colour clears the custom back colour.
		If lblBackColor.BackColor = System.Drawing.SystemColors.Control Then
			rowInfo.Item("BColor") = DBNull.Value
		Else
			rowInfo.Item("BColor") = lblBackColor.BackColor.ToArgb
		End If
		fillColorForLabel()
	End Sub
	''' <summary>
	''' Returns the given colour on cancel. Only a confirmed choice enables Save.
	''' </summary>
	Private Function selectColor(ByVal Color As Color) As Color
		Using ColorDialog As New ColorDialog
			ColorDialog.Color = Color
			If ColorDialog.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Return Color
			btnSave.Enabled = True
			Return ColorDialog.Color
		End Using
	End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Absent values are sent as the literal text Null, and the ID is sent as 0 when the row
        ' has none.
        Dim ID As Integer = 0
        Dim Color As String = "Null"
        Dim BColor As String = "Null"
        Dim dateto As String = "Null"
        If Not rowInfo.IsNull("ID") Then ID = rowInfo.Item("ID")
        If Not rowInfo.IsNull("Color") Then Color = rowInfo.Item("Color").ToString
        If Not rowInfo.IsNull("BColor") Then BColor = rowInfo.Item("BColor").ToString


        If dtTo.DateTimePicker.Checked Then dateto = "'" & dtTo.DateTimePicker.Value.ToUniversalSQLDateString("") & "'"

        ' Single quotes become double quotes so the text cannot close its quoted argument early.
        txtInfo.Text = Trim(Replace(txtInfo.Text, "'", """"))
        ' Argument order is row ID, text, start date, end date, BCObjectUIO's ID, current user ID,
        ' priority, fore colour, back colour.
        Dim sqlSQLID As String = _
                    String.Format("{0},'{1}','{2}',{3},{4},{5},{6},{7},{8}", _
                        ID, _
                        txtInfo.Text, _
                        dtFrom.DateTimePicker.Value.ToUniversalSQLDateString(""), _
                        dateto, _
                        BCObjectUIO.Fields.Item("ID"), _
                        CInt(BCSystem.BCSettings.UserSettings.Row.Item("ID")), _
                        cmbProperty.SelectedIndex + 1, _
                        Color, _
                        BColor)
        Dim borSave As BOResult = _
        BCObjectUIO.Methods("AddUpdateFirmInfo", sqlSQLID)
        If borSave.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(borSave.ErrDescription)
            Exit Sub
        End If
        borSave = Nothing
        ' Setting DialogResult closes the dialog and reports success to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
