' A dialog that edits one medical certificate belonging to the record held in BCObjectUIO. On load
' it copies the supplied mRow into the controls, fetches that certificate's object, and fills a
' checkable list of detrimental factors. When mRow is Nothing, the certificate object is only
' fetched at save time. Saving copies control values into the object's fields, syncs the checked
' factors into its second data table, then closes with boolOK set. The boolChanging flag keeps the
' save button untouched while the form is being filled.
Imports BCSystem2007.BCMainUI
Imports BCBaseViews
Imports DalriVan.BOResult
Imports BCSystem2007


Public Class frmMedicalCertificate

	Public BCObjectUIO As BCSystem2007.BCObjectUIO

#Region " Vars; Consts "

    Dim MedicalCertificateUIO As BCObjectUIO
    Public mRow As DataRow
#End Region

#Region " Control vianresniklu ivykiai "

	Private Sub frmMedicalCertificate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' While this is True, SetWritePossibility ignores the change events raised by filling the
		' controls; it is reset once loading finishes.
		boolChanging = True
		Text = Text + String.Format(" ({0})", BCObjectUIO.Preview)

        If mRow Is Nothing = False Then
            txtNumber.TextBox.Text = mRow.Item("CertificateNumber").ToString
            txtComment.Text = mRow.Item("Comment").ToString
            dtpValidFrom.DateTimePicker.Value = CDate(mRow.Item("InspectionDate"))
            dtpValidTo.DateTimePicker.Value = CDate(mRow.Item("NextInspectionDate"))
            ' The object key is the eight-character prefix "O0600100" followed by the row's ID.
            MedicalCertificateUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600100" & mRow.Item("ID").ToString, False)


        End If
        ' This must run after MedicalCertificateUIO is set, because ListItemAdded reads that
        ' object's Tables(1) to decide each item's check state.
        FillDetrimentalFactors()
		boolChanging = False

    End Sub


#End Region

#Region " Metodai "
    Private Sub FillDetrimentalFactors()
        With lvwDetrimentalFactors
            .MultiSelect = False
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .Columns.Clear()
            .AddColumn("Code", "Kodas", HorizontalAlignment.Left, 80, False, "")
            .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 530, False, "")
        End With
        ' Substring(8) drops the first eight characters of the parent's OIDR. On an error the list
        ' keeps its columns but gets no rows.
        Dim Res As DalriVan.BOResult = BCObjectUIO.BCMainUI.Properties("DO0600100_GetAllDetrimentalFactors", BCObjectUIO.OIDR.Substring(8).ToString)
        If Res.ErrCode <> 0 Then
            MessageError(Res.ErrDescription)
            Exit Sub
        End If
        lvwDetrimentalFactors.FillRows(Res.Table)
        Res = Nothing
    End Sub


#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A new certificate's object is fetched here; if none is returned, the click does nothing
        ' and the form stays open.
        If mRow Is Nothing = True Then
            MedicalCertificateUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600100", False)
        End If
        If MedicalCertificateUIO Is Nothing Then Exit Sub

        ' Fields being Nothing is reported as the record having been removed by another user, yet
        ' the form still closes with boolOK True.
        If MedicalCertificateUIO.Fields Is Nothing Then
            MessageInformation("Įrašą panaikino kitas vartotojas!")

        Else
            PrepareObjectForSave()
            Dim Ress As DalriVan.BOResult = MedicalCertificateUIO.Save(Nothing)
            If Ress.ErrCode <> 0 Then
                MessageError(Ress.ErrDescription)
                Exit Sub
            Else
                Ress = Nothing
            End If

        End If
        boolOK = True
        Close()
    End Sub

    Private Sub PrepareObjectForSave()
        With MedicalCertificateUIO.Fields
            .Item("CertificateNumber") = txtNumber.TextBox.Text
            .Item("Comment") = txtComment.Text
            .Item("InspectionDate") = dtpValidFrom.DateTimePicker.Value.ToShortDateString
            .Item("NextInspectionDate") = dtpValidTo.DateTimePicker.Value.ToShortDateString
            ' UserID ties the certificate to the parent object's ID.
            .Item("UserID") = BCObjectUIO.Fields.Item("ID")
        End With

        Dim li As ListViewItem
        Dim CheckedAlreadedRows() As DataRow

        For Each li In lvwDetrimentalFactors.Items
            If li.Checked = True Then
                ' A link row is added only if none exists for this factor, so saving twice does
                ' not duplicate it. For example, checked factor ID 5 with no matching row gets one
                ' new row carrying a fresh GUID and the certificate's GUID.
                If MedicalCertificateUIO.Ds.Tables(1).Select("DetrimantalFactorID=" & li.Tag.item("ID").ToString).Length = 0 Then
                    With MedicalCertificateUIO.Ds.Tables(1).Rows.Add()
                        .Item("DetrimantalFactorID") = li.Tag.item("ID")
                        .Item("MedicalSertificatesGUID") = MedicalCertificateUIO.Fields.Item("GUID")
                        .Item("GUID") = System.Guid.NewGuid
                    End With
                End If
            Else
                ' For an unchecked factor, only the first matching link row is deleted.
                If MedicalCertificateUIO.Ds.Tables(1).Select("DetrimantalFactorID=" & li.Tag.item("ID").ToString).Length > 0 Then
                    CheckedAlreadedRows = (MedicalCertificateUIO.Ds.Tables(1).Select("DetrimantalFactorID=" & li.Tag.item("ID").ToString))
                    CheckedAlreadedRows(0).Delete()
                End If
            End If
		Next
	End Sub
	Private Sub SetWritePossibility()
		If boolChanging = False Then
            ' Save needs a non-empty number and at least one checked factor. Date and comment
            ' changes only trigger this check again.
            btnSave.Enabled = txtNumber.TextBox.TextLength > 0 And lvwDetrimentalFactors.CheckedItems.Count > 0
		End If
	End Sub

	Private Sub txtNumber_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.ValueChanged
		SetWritePossibility()
	End Sub

	Private Sub dtpValidFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidFrom.ValueChanged, dtpValidTo.ValueChanged
		SetWritePossibility()
	End Sub

	Private Sub lvwDetrimentalFactors_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwDetrimentalFactors.ItemChecked
		SetWritePossibility()
	End Sub

	Private Sub lvwDetrimentalFactors_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwDetrimentalFactors.ItemAdd
        If mRow Is Nothing Then
            ' For a new certificate the initial check comes from the factor row's Flag column;
            ' otherwise an item is checked when a link row exists.
            e.Item.Checked = e.Row.Item("Flag")
        Else

            e.Item.Checked = MedicalCertificateUIO.Ds.Tables(1).Select("DetrimantalFactorID=" & e.Row.Item("ID").ToString).Length > 0
        End If


	End Sub

	Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
		SetWritePossibility()
	End Sub
End Class
