' Edits an existing training document row or creates a new one. On load it binds three lookup
' pickers and fills the fields from mRow in edit mode, then applies role rights. Picker, text and
' date changes all go through ValidateInput, which gates the Save button. Save loads the target
' object, copies the form values into its Fields row via PrepareObjectForSave, saves it and closes
' with boolOK set, while boolChanging mutes validation during loading.
Imports BCViews

Public Class frmTrainingDocument

    ''' <summary>
    ''' Owner object whose Preview is shown in the caption and whose Fields("ID") is written as
    ''' UserID on save.
    ''' </summary>
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' When set, the form is in edit mode and the row's ID picks the record to save; when Nothing,
    ''' a new record is created.
    ''' </summary>
    Public mRow As DataRow

    Private PersonalSTrainingUIO As BCSystem2007.BCObjectUIO

    Private Sub frmTrainingDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text &= String.Format(" ({0})", BCObjectUIO.Preview)
        ' Keeps ValidateInput from running while the pickers and fields are filled in code.
        boolChanging = True
        ' Each picker first gets the bare prefix object; in edit mode it is replaced by prefix
        ' plus the stored ID, e.g. "O0601604" & 7 gives "O06016047".
        Me.txtSTrainingMethods.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601605", False)
        Me.txtSTrainingDocumentTypes.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601604", False)
        Me.txtSDocumentDrawer.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", True)
        If Not mRow Is Nothing Then
            'redagavimo režimas
            If Not IsDBNull(mRow("TrainingDocumentTypeID")) Then Me.txtSTrainingDocumentTypes.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601604" & mRow("TrainingDocumentTypeID").ToString, True)
            If Not IsDBNull(mRow("TrainingMethodID")) Then Me.txtSTrainingMethods.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0601605" & mRow("TrainingMethodID").ToString, True)
            If Not IsDBNull(mRow("FirmID")) Then Me.txtSDocumentDrawer.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100" & mRow("FirmID").ToString, True)
            Me.txtDocumentNumber.Text = mRow("DocumentNumber").ToString
            Me.txtTrainingName.Text = mRow("TrainingName").ToString
            Me.dtpTrainingDate.Value = mRow("TrainingDate")
        Else
            'iveskimo režimas
            Me.dtpTrainingDate.Value = Today
        End If

        'Roles security
        Dim blnSelectEnabled As Boolean = BCObjectUIO.BCMainUI.BCSecurity.IsSelect("CPersonalSReference", "")
        ' Select rights enable the two reference pickers, and insert rights allow creating new
        ' entries from them.
        Dim blnInsertEnabled As Boolean = BCObjectUIO.BCMainUI.BCSecurity.IsInsert("CPersonalSReference", "")
        Me.txtSTrainingDocumentTypes.Enabled = blnSelectEnabled
        Me.txtSTrainingMethods.Enabled = blnSelectEnabled
        Me.txtSTrainingDocumentTypes.NewObjectCreateEnable = blnInsertEnabled
        Me.txtSTrainingMethods.NewObjectCreateEnable = blnInsertEnabled
        Me.txtSDocumentDrawer.NewObjectCreateEnable = BCObjectUIO.BCMainUI.BCSecurity.IsInsert("CFirms", "")
        ' From here on, user edits re-evaluate the Save button.
        boolChanging = False
    End Sub

    Private Sub txtSTrainingDocumentTypes_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTrainingDocumentTypes.BCTreeViewNodeClick
        ' Group nodes are folders only and cannot be picked as a document type.
        e.Cancel = (e.Row("OType").ToString.ToUpper = "GROUP")
    End Sub

    Private Sub txtSDocumentDrawer_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDocumentDrawer.AfterSelect, txtSTrainingMethods.AfterSelect, txtSTrainingDocumentTypes.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSDocumentDrawer_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSDocumentDrawer.BCTreeViewNodeClick
        ' Only nodes whose OType is "C" may be picked as the drawer.
        e.Cancel = (e.Row("OType").ToString.ToUpper <> "C")
    End Sub

    Private Sub txtSTrainingMethods_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTrainingMethods.BCTreeViewNodeClick
        e.Cancel = (e.Row("OType").ToString.ToUpper = "GROUP")
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' Document number and date trigger this check but do not affect the result.
        Me.btnSave.Enabled = (Me.txtSTrainingMethods.IsValid AndAlso Me.txtSDocumentDrawer.IsValid AndAlso Me.txtSTrainingDocumentTypes.IsValid AndAlso Me.txtTrainingName.IsValid)
    End Sub

    Private Sub dtpTrainingDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTrainingDate.ValueChanged
        ValidateInput()
    End Sub

    Private Sub txtDocumentNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocumentNumber.TextChanged, txtTrainingName.TextChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'sukuriu arba aktyvavimuoju esama
        If mRow Is Nothing Then
            ' Without an ID suffix the object is a new record; with one, the existing record is
            ' loaded.
            PersonalSTrainingUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600400", False)
        Else
            PersonalSTrainingUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0600400" & mRow("ID").ToString, False)
        End If

        ' Nothing loaded leaves the form open with no message.
        If PersonalSTrainingUIO Is Nothing Then Exit Sub

        ' A missing Fields row means another user deleted the record; the form still closes with
        ' boolOK set after the notice.
        If PersonalSTrainingUIO.Fields Is Nothing Then
            BCSystem2007.BCMainUI.MessageInformation("Įrašą panaikino kitas vartotojas!")
        Else
            PrepareObjectForSave()
            'issaugojimas
            Dim mBOResult As DalriVan.BOResult = PersonalSTrainingUIO.Save(Nothing)
            ' A nonzero ErrCode shows the error and keeps the form open so the user can retry.
            If mBOResult.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(mBOResult.ErrDescription)
                Exit Sub
            End If
        End If
        boolOK = True
        Me.Close()
    End Sub

    Private Sub PrepareObjectForSave()
        ' This local row shadows the form's mRow and holds the object's Fields being filled.
        Dim mRow As DataRow

        mRow = PersonalSTrainingUIO.Fields

        ' SelectedOIDR is the 8-character object prefix plus the ID, so "O06016047" stores 7; a
        ' bare prefix of 8 or fewer characters stores DBNull.
        If txtSTrainingDocumentTypes.SelectedOIDR.Length > 8 Then
            mRow("TrainingDocumentTypeID") = CInt(Me.txtSTrainingDocumentTypes.SelectedOIDR.Substring(8))
        Else
            mRow("TrainingDocumentTypeID") = DBNull.Value
        End If

        If txtSTrainingMethods.SelectedOIDR.Length > 8 Then
            mRow("TrainingMethodID") = CInt(Me.txtSTrainingMethods.SelectedOIDR.Substring(8))
        Else
            mRow("TrainingMethodID") = DBNull.Value
        End If

        If txtSDocumentDrawer.SelectedOIDR.Length > 8 Then
            mRow("FirmID") = CInt(Me.txtSDocumentDrawer.SelectedOIDR.Substring(8))
        Else
            mRow("FirmID") = DBNull.Value
        End If

        ' Links the training document to the owner object's ID.
        mRow("UserID") = BCObjectUIO.Fields("ID")

        mRow("DocumentNumber") = Me.txtDocumentNumber.Text()
        mRow("TrainingName") = Me.txtTrainingName.Text()
        mRow("TrainingDate") = Me.dtpTrainingDate.Value()

    End Sub

End Class
