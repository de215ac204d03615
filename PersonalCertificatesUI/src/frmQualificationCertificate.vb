''' <summary>
''' Edits or creates one qualification certificate record, either starting empty or loading from the
''' supplied mRow, and writes it back when the user saves. On load the three pickers are pointed at
''' their object types, then at the row's selected values, permissions are applied, and
''' QualificationCertificateUIO is fetched and the IsAppraising box is bound to its table. Picker
''' and field change events all call ValidateInput, which is silenced by boolChanging while values
''' are set in code. On save, PrepareObjectForSave copies picker IDs and field values into the
''' object's fields before Save runs, and the form sets boolOK and closes unless Save reports an
''' error.
''' </summary>
Public Class frmQualificationCertificate


    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public mRow As DataRow

    Private QualificationCertificateUIO As BCSystem2007.BCObjectUIO

#Region " constructor "

    Private Sub frmQualificationCertificate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & String.Format(" ({0})", BCObjectUIO.Preview())

        ' Raising boolChanging makes ValidateInput ignore the change events fired while the
        ' controls are filled in below.
        boolChanging = True
        '
        ' Pažymejimo tipas
        '
        Me.txtSCertificateTypes.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601602", True)
        '
        ' Kvalifikacija 
        '
        Me.txtSQualifications.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601603", True)
        '
        ' Kas issave pažymėjima
        '
        Me.txtSCertificateDrawer.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", True)

        If Not mRow Is Nothing Then
            '
            ' Pažymejimo tipas
            '
            If Not IsDBNull(mRow("QualificationCertificateTypeID")) Then _
            Me.txtSCertificateTypes.BCObjectUIO = _
                BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601602" & mRow("QualificationCertificateTypeID").ToString, True)
            '
            ' Kvalifikacija 
            '
            If Not IsDBNull(mRow("QualificationID")) Then _
            Me.txtSQualifications.BCObjectUIO = _
                BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601603" & mRow("QualificationID").ToString, True)
            '
            ' Kas issave pažymėjima
            '
            If Not IsDBNull(mRow("FirmID")) Then Me.txtSCertificateDrawer.BCObjectUIO = _
                BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100" & mRow("FirmID").ToString, True)

            Me.txtCertificateNumber.Text = mRow.Item("CertificateNumber").ToString
            Me.dtpCertificateDate.Value = CType(mRow.Item("CertificateDate"), Date)
            ' The checkbox is the inverse of the stored flag. A stored 1 leaves it unchecked and
            ' any other value checks it, matching PrepareObjectForSave, which writes 0 when
            ' checked and 1 when not.
            Me.chkRelevanceIdentification.Checked = mRow("ActualIdentification") <> 1
        Else
            Me.dtpCertificateDate.Value = Today
        End If

        '
        ' Saugumas
        '
        Dim CanModify As Boolean = BCObjectUIO.BCMainUI.BCSecurity.IsSelect("CPersonalSReference")
        Dim CanInsert As Boolean = BCObjectUIO.BCMainUI.BCSecurity.IsInsert("CPersonalSReference")

        Me.txtSCertificateTypes.Enabled = CanModify
        Me.txtSQualifications.Enabled = CanModify
        Me.txtSQualifications.NewObjectCreateEnable = CanInsert
        Me.txtSCertificateTypes.NewObjectCreateEnable = CanInsert
        Me.txtSCertificateDrawer.NewObjectCreateEnable = _
            BCObjectUIO.BCMainUI.BCSecurity.IsInsert("CFirms")


        With txtSQualifications
            .Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resize
            Dim smallr As New Rectangle
            ' The qualification dialog is sized to the form's width and to 80% of the screen's
            ' working height, starting 10% down. With a 1000-pixel working area it is 800 tall
            ' with its top at 100.
            Dim screenHeight As Integer = My.Computer.Screen.WorkingArea.Height
            smallr.Height = screenHeight * 0.8
            smallr.Width = Me.Width
            smallr.Location = New Point(Me.Left, screenHeight * 0.1)
            .DialogCustomSize = smallr
        End With

        ' A new record is requested with the bare prefix; an existing one with the prefix plus the
        ' row's ID.
        If mRow Is Nothing Then
            Me.QualificationCertificateUIO = _
                 BCObjectUIO.BCMainUI.GetObjectUIO("O0600200")
        Else
            Me.QualificationCertificateUIO = _
                 BCObjectUIO.BCMainUI.GetObjectUIO("O0600200" & mRow("ID").ToString)
        End If

        ' IsAppraising is bound to the table, so its value reaches the record through the binding
        ' rather than through PrepareObjectForSave.
        Me.BindControl(Me.QualificationCertificateUIO.Table, Me.IsAppraising, "IsAppraising")

        boolChanging = False
    End Sub

#End Region

#Region " expressions "

    Private Sub txtSCertificateTypes_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSCertificateTypes.AfterSelect
        Me.ValidateInput()
    End Sub

    Private Sub txtSCertificateTypes_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSCertificateTypes.BCTreeViewNodeClick
        ' Nodes whose OType is GROUP, in any letter case, cannot be picked, so only leaf entries
        ' are selectable.
        e.Cancel = e.Row.Item("OType").ToString.ToUpper = "GROUP"
    End Sub

    Private Sub txtSQualifications_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSQualifications.AfterSelect
        ' The default from the chosen qualification is only copied for new records, so editing
        ' keeps the stored value. It is checked only when the column is non-null and true.
        If mRow Is Nothing Then
            boolChanging = True
            Me.IsAppraising.Checked = IIf(txtSQualifications.SelectedRow.IsNull("IsAppraising") OrElse Not CBool(txtSQualifications.SelectedRow.Item("IsAppraising")), False, True)
            boolChanging = False
        End If
        Me.ValidateInput()
    End Sub

    Private Sub txtSQualifications_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSQualifications.BCTreeViewNodeClick
        e.Cancel = e.Row.Item("OType").ToString.ToUpper = "GROUP"
    End Sub

    Private Sub ValidateInput()
        ' Save is enabled only when the number and the qualification are valid. The type and
        ' drawer pickers do not affect it.
        If boolChanging Then Exit Sub
        Me.btnSave.Enabled = _
          Me.txtCertificateNumber.IsValid AndAlso _
          Me.txtSQualifications.IsValid
    End Sub

    Private Sub txtCertificateNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificateNumber.TextChanged
        Me.ValidateInput()
    End Sub

    Private Sub txtSCertificateDrawer_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSCertificateDrawer.AfterSelect
        Me.ValidateInput()
    End Sub

    Private Sub txtSCertificateDrawer_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSCertificateDrawer.BCTreeViewNodeClick
        ' Unlike the other pickers, only nodes whose OType is exactly C can be picked.
        e.Cancel = Not e.Row.Item("OType").ToString.ToUpper = "C"
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.QualificationCertificateUIO Is Nothing Then Exit Sub

        ' When the object has no fields, an information message is shown and the form still closes
        ' with boolOK set, without saving.
        If QualificationCertificateUIO.Fields Is Nothing Then
            BCSystem2007.BCMainUI.MessageInformation("Įrašą panaikino kitas vartotojas!")
        Else
            ' EndEdit commits pending bound edits, such as IsAppraising, before the other fields
            ' are written.
            QualificationCertificateUIO.Fields.EndEdit()
            Call PrepareObjectForSave()
            Dim BOResult As DalriVan.BOResult = QualificationCertificateUIO.Save
            ' A nonzero ErrCode shows the description and leaves the form open so the user can
            ' retry.
            If BOResult.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(BOResult.ErrDescription)
                Exit Sub
            End If
        End If

        boolOK = True
        Me.Close()
    End Sub

    Private Sub PrepareObjectForSave()
        With QualificationCertificateUIO.Fields
            '
            ' Pažymejimo tipas
            '
            If txtSCertificateTypes.SelectedOIDR.Length > 8 Then
                .Item("QualificationCertificateTypeID") = CInt(txtSCertificateTypes.SelectedOIDR.Substring(8))
            Else
                .Item("QualificationCertificateTypeID") = DBNull.Value
            End If

            '
            ' Kvalifikacija 
            '
            If txtSQualifications.SelectedOIDR.Length > 8 Then
                .Item("QualificationID") = CInt(txtSQualifications.SelectedOIDR.Substring(8))
            Else
                .Item("QualificationID") = DBNull.Value
            End If

            ' 
            ' Kas issave pažymejima
            '
            If txtSCertificateDrawer.SelectedOIDR.Length > 8 Then
                .Item("FirmID") = CInt(txtSCertificateDrawer.SelectedOIDR.Substring(8))
            Else
                .Item("FirmID") = DBNull.Value
            End If

            .Item("CertificateNumber") = Me.txtCertificateNumber.Text
            .Item("CertificateDate") = Me.dtpCertificateDate.Value
            If chkRelevanceIdentification.Checked Then
                .Item("ActualIdentification") = 0
            Else
                .Item("ActualIdentification") = 1
            End If

            ' The certificate is tied to the ID of the object passed in through BCObjectUIO.
            .Item("UserID") = Me.BCObjectUIO.Fields("ID")
        End With

    End Sub

    ''' <summary>
    ''' This handler serves both checkboxes, so toggling either one re-evaluates the save button.
    ''' </summary>
    Private Sub chkRelevanceIdentification_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IsAppraising.CheckedChanged, chkRelevanceIdentification.CheckedChanged
        Me.ValidateInput()
    End Sub

    Private Sub dtpCertificateDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCertificateDate.ValueChanged
        Me.ValidateInput()
    End Sub

#End Region

End Class
