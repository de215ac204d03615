''' <summary>
''' Edits one work safety book record that belongs to the user held in BCObjectUIO, either an
''' existing row passed in mRow or a new one when mRow is Nothing. Load fills the lookups, text box
''' and date pickers while boolChanging is set, so the change handlers do not re-evaluate the Save
''' button yet. After that, each edit calls ValidateInput, which enables Save only when the three
''' checked inputs are valid. Save fetches the book object by key, copies the controls into its
''' Fields row through PrepareObjectForSave, saves it and closes with boolOK set.
''' </summary>
Public Class frmWorkSafetyBook

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public mRow As DataRow
    Private SafetyWorkBookUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Used to prefill the book number when a new record is opened.
    ''' </summary>
    Public LastCertificateNumber As String = String.Empty 'Paskutinis įrašytos knygelės numeris
    ''' <summary>
    ''' Used to prefill the issue date when a new record is opened.
    ''' </summary>
    Public LastCertificateIssueDate As Date = Today 'Paskutinis įrašytos knygelės išdavimo data 

    Private Sub frmWorkSafetyBook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & String.Format(" ({0})", BCObjectUIO.Preview)
        boolChanging = True
        ' Starts with an object that has no record ID, which means no firm is selected; the FirmID
        ' branch below replaces it for existing rows.
        txtSCertificateDrawer.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", False) '<- Imones klasė
        txtSQualificationCertificates.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600200", False)
        txtSQualificationCertificates.SQLCommandText = "GetUserQualificationCertificates"
        ' The certificate list comes from this command, with the owning user's ID as its
        ' parameter.
        txtSQualificationCertificates.SQLCommandParameters = CStr(BCObjectUIO.Fields.Item("ID"))

        If Not mRow Is Nothing Then
            If Not IsDBNull(mRow.Item("FirmID")) Then txtSCertificateDrawer.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100" & mRow.Item("FirmID").ToString, True) '<- Imonė
            If Not IsDBNull(mRow.Item("QualificationCertificateID")) Then
                txtSQualificationCertificates.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600200" & mRow.Item("QualificationCertificateID").ToString, False)
                txtSQualificationCertificates.textBox.Text = txtSQualificationCertificates.BCObjectUIO.Preview
            End If
            txtQualification.Text = mRow.Item("QualificationName").ToString
            txtBookNumber.Text = mRow.Item("BookNumber").ToString
            ' If CDate throws, for example on a DBNull value, the pickers after the failing one
            ' keep their current values.
            Try
                dtpValidFrom.DateTimePicker.Value = CDate(mRow.Item("CertificationDateFrom"))
                dtpIssueDate.DateTimePicker.Value = CDate(mRow.Item("BookDate"))
                dtpValidTo.DateTimePicker.Value = CDate(mRow.Item("CertificationDateTo"))
            Catch ex As Exception
            End Try
        Else
            ' Setting this picker raises dtpValidFrom_ValueChanged, but ValidateInput exits early
            ' because boolChanging is still set.
            dtpValidFrom.DateTimePicker.Value = Today
            dtpIssueDate.DateTimePicker.Value = LastCertificateIssueDate
            txtBookNumber.Text = LastCertificateNumber
            dtpValidTo.DateTimePicker.Value = dtpValidFrom.DateTimePicker.Value.AddYears(5)
        End If

        ' The certificate picker is enabled only for users with select rights on certificates.
        Dim boolSelect As Boolean = BCObjectUIO.BCMainUI.BCSecurity.IsSelect("CQualificationCertificate", "")
        Me.txtSQualificationCertificates.Enabled = boolSelect

        txtSCertificateDrawer.NewObjectCreateEnable = BCObjectUIO.BCMainUI.BCSecurity.IsInsert("CFirms", "")
        boolChanging = False
    End Sub

    Private Sub txtSCertificateDrawer_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSCertificateDrawer.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSCertificateDrawer_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSCertificateDrawer.BCTreeViewNodeClick
        ' Only nodes whose OType is "C", in any letter case, can be chosen; clicks on all other
        ' nodes are cancelled.
        e.Cancel = Not (e.Row.Item("OType").ToString.ToUpper = "C")
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' The date pickers are not part of this check.
        Me.btnSave.Enabled = (txtBookNumber.IsValid AndAlso txtSQualificationCertificates.IsValid AndAlso txtSCertificateDrawer.IsValid)
    End Sub

    ''' <summary>
    ''' One handler serves both the valid-to and the issue-date pickers.
    ''' </summary>
    Private Sub dtpIssueDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidTo.ValueChanged, dtpIssueDate.ValueChanged
        ValidateInput()
    End Sub

    Private Sub txtBookNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBookNumber.TextChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A new record uses the bare 8-character key, and an existing one uses that key followed
        ' by its ID.
        If mRow Is Nothing Then
            SafetyWorkBookUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600300", False)
        Else
            SafetyWorkBookUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600300" & mRow.Item("ID").ToString, False)
        End If

        If SafetyWorkBookUIO Is Nothing Then Exit Sub

        ' A missing Fields row means another user deleted the record. The message is shown, and
        ' the form still closes with boolOK set.
        If SafetyWorkBookUIO.Fields Is Nothing Then
            BCSystem2007.BCMainUI.MessageInformation("Įrašą panaikino kitas vartotojas!")
        Else
            PrepareObjectForSave()
            Dim bo As DalriVan.BOResult = SafetyWorkBookUIO.Save(Nothing)
            ' On a save error the form stays open and boolOK stays unset.
            If bo.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(bo.ErrDescription)
                Exit Sub
            End If
            bo = Nothing
        End If
        boolOK = True
        Me.Close()
    End Sub

    Private Sub PrepareObjectForSave()
        Dim row As DataRow = SafetyWorkBookUIO.Fields
        ' Keys are an 8-character prefix plus the ID. For example, "O0000100" & "42" gives
        ' "O000010042", and Substring(8) returns "42". A shorter key clears the firm.
        If txtSCertificateDrawer.SelectedOIDR.Length > 8 Then
            row.Item("FirmID") = CType(txtSCertificateDrawer.SelectedOIDR.Substring(8), Integer)
        Else
            row.Item("FirmID") = System.DBNull.Value
        End If
        ' Unlike FirmID, the stored certificate is kept when none is selected.
        If txtSQualificationCertificates.SelectedOIDR.Length > 8 Then
            row.Item("QualificationCertificateID") = CType(txtSQualificationCertificates.SelectedOIDR.Substring(8), Integer)
        End If
        row.Item("BookNumber") = txtBookNumber.Text
        row.Item("BookDate") = dtpIssueDate.DateTimePicker.Value
        row.Item("CertificationDateFrom") = dtpValidFrom.DateTimePicker.Value
        row.Item("CertificationDateTo") = dtpValidTo.DateTimePicker.Value
        row.Item("UserID") = BCObjectUIO.Fields.Item("ID")
        row = Nothing
    End Sub

    Private Sub dtpValidFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidFrom.ValueChanged
        ' Every change to valid-from resets valid-to to exactly five years later, which discards
        ' any manual valid-to entry. AddYears turns 29 February into 28 February.
        dtpValidTo.DateTimePicker.Value = dtpValidFrom.DateTimePicker.Value.AddYears(5)
        ValidateInput()
    End Sub

    Private Sub txtSQualificationCertificates_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSQualificationCertificates.AfterSelect
        ' The certificate's QualificationID is used to fetch the qualification object, whose
        ' preview text fills the qualification box.
        Me.txtQualification.Text = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601603" & txtSQualificationCertificates.BCObjectUIO.Fields.Item("QualificationID").ToString, False).Preview
        ValidateInput()
    End Sub

    Private Sub txtSQualificationCertificates_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSQualificationCertificates.BCTreeViewNodeAdd
        ' Only rows with IsAppraising true are added. OrElse checks IsNull first, so a DBNull
        ' value is never converted to Boolean.
        e.Cancel = (e.Row.IsNull("IsAppraising") OrElse Not e.Row.Item("IsAppraising"))
    End Sub


End Class
