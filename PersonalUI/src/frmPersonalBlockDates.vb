''' <summary>
''' Lets the user set one blocking date for a department picked from a tree, starting from the
''' values in ClickedRow, which the caller supplies. It edits the main date when mPermissionMain is
''' set and the primary date otherwise. On save it packs the date, the department ID and a
''' main/primary flag into one argument string for DO0100100_UpdateFixDate. It sets boolOK on
''' success so the caller knows to reload.
''' </summary>
Public Class frmPersonalBlockDates
    Public PersonalUIO As PersonalUIO
    Public mPermissionMain, mPermissionPrimary As Boolean
    Public ClickedRow As DataRow

    Private Sub frmPersonalBlockDates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag stays raised while the controls are filled so that change events fired by
        ' filling them leave Save disabled.
        boolChanging = True
        FillControls()
        boolChanging = False
    End Sub

    Private Sub FillControls()
        ' The tree control is bound from a key built from a fixed prefix and the clicked row's ID.
        txtDepartment.BCObjectUIO = PersonalUIO.BCMainUI.GetObjectUIOtemp("O0001604" & ClickedRow("ID").ToString, False)
        ' When the user has both permissions, the main date takes precedence.
        If mPermissionMain Then
            Me.Text = "Galutinis blokavimas"
            If Not ClickedRow.IsNull("DateMain") Then
                dtpDate.DateTimePicker.Value = CType(ClickedRow("DateMain"), DateTime)
                dtpDate.Checked = True
            Else
                dtpDate.Checked = False
            End If
        Else 
            Me.Text = "Tarpinis blokavimas"
            If Not ClickedRow.IsNull("DatePrimary") Then
                dtpDate.DateTimePicker.Value = CType(ClickedRow("DatePrimary"), DateTime)
                dtpDate.Checked = True
            Else
                dtpDate.Checked = False
            End If
        End If
    End Sub

    Private Sub ShowControls()
        ' Save stays off until the user makes a real change after loading.
        If boolChanging Then
            btnSave.Enabled = False
            Exit Sub
        End If
        btnSave.Enabled = True
    End Sub

    Private Sub txtDepartment_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDepartment.AfterSelect
        ShowControls()
    End Sub

    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtDepartment.BCTreeViewNodeClick
        ' Only nodes whose OType is "T", in any case, can be selected. All other nodes are
        ' cancelled.
        If e.Row.Item("OType").ToString.ToUpper = "T" Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ShowControls()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateObject()
        ' The dialog closes only after a successful update (boolOK). If the user declined or the
        ' update failed, it stays open with the entered data.
        If boolOK Then Me.Close()
    End Sub

    Private Sub UpdateObject()
        Dim lngFixDateMain As Integer = 0
        Dim lngOIDR As Integer = 0
        Dim strDate As String = ""
        Dim objResult As DalriVan.BOResult

        'masinuojame reiksmes
        If mPermissionMain Then lngFixDateMain = 1
        ' An OIDR shorter than 9 characters counts as no specific department. After confirmation,
        ' ID 0 is sent, which the prompt presents as applying to all departments.
        If txtDepartment.SelectedOIDR.Length < 9 Then
            If MessageBox.Show("Įrašyti visiems skyriams?", "SyroLix", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            lngOIDR = CType(txtDepartment.SelectedRow("ID"), Integer)
        End If

        ' An unchecked picker sends a SQL NULL so the stored date is cleared.
        If dtpDate.Checked Then strDate = String.Format("'{0}',", dtpDate.DateTimePicker.Value.ToShortDateString) Else strDate = "NULL,"

        ' For example, an unchecked date, department ID 12 and the primary permission only give
        ' "NULL,12,0".
        strDate = String.Format("{0}{1},{2}", strDate, lngOIDR, lngFixDateMain)
        objResult = PersonalUIO.BCMainUI.Properties("DO0100100_UpdateFixDate", strDate)
        If objResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(objResult.ErrDescription)
            Exit Sub
        Else
            objResult = Nothing
        End If
        boolOK = True
    End Sub
End Class
