' Edits one registered-person entry for a renter client, either updating the given Row or adding a
' row to the RenterAreaRegisteredPersons table when Row is Nothing. Choosing a person runs a
' server-side check for a registration at another area, and the user may decline to continue. Save
' runs a second, date-aware check before adding a new row, then copies the person, note and
' validity dates into the row. The save button stays enabled only while a person is selected and
' the last duplicate check was not declined.
Imports BCSystem2007
Imports DalriVan
Imports DalriVan.Extensions

Public Class frmInputRegisteredPerson
    Public BCObjectUIO As BCObjectUIO
    Public Row As DataRow
    Public ClientID As Integer
    Private boolChange As Boolean
    ''' <summary>
    ''' Starts True so a fresh form is not blocked; set False only when the user answers No in the
    ''' selection check, and back to True by the next check that returns without error.
    ''' </summary>
    Private boolPersonDublicatRegistrationChecked As Boolean = True
    ''' <summary>
    ''' Holds the ID of a person whose other registration the user already agreed to replace, so the
    ''' final check on save does not ask the same question again. It stays 0 until then.
    ''' </summary>
    Private dublicatedRegistredPerson As Integer

    Private Sub frmInputRegisteredPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChange = True
        ' An existing row loads its values into the controls, while a new entry starts with both
        ' dates set to today and no end date.
        If Not Row Is Nothing Then
            With txtSPerson
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001402" & Row("PersonID").ToString, True)
                .ShowButtonAdd = BCObjectUIO.BCSecurity.IsInsert("O0001402")
            End With
            If Not Row.IsNull("ValidFrom") Then dtpFrom.DateTimePicker.Value = Row("ValidFrom").ToString
            dtpTo.DateTimePicker.ShowCheckBox = True
            ' An empty ValidTo is shown as an unchecked end date, which Save turns back into
            ' DBNull.
            If Not Row.IsNull("ValidTo") Then
                dtpTo.DateTimePicker.Value = Row("ValidTo")
                dtpTo.DateTimePicker.Checked = True
            Else
                dtpTo.DateTimePicker.Checked = False
            End If

            txtNote.Text = Row("Note").ToString
        Else
            With txtSPerson
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001402", True)
                .ShowButtonAdd = BCObjectUIO.BCSecurity.IsInsert("CPerson")
            End With
            dtpFrom.DateTimePicker.Value = Today
            dtpTo.DateTimePicker.Value = Today
            dtpTo.DateTimePicker.ShowCheckBox = True
            dtpTo.DateTimePicker.Checked = False
        End If
        boolChange = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' The new row is added only after the final check passes, so a refusal leaves the table
        ' unchanged; the added row is the last one, and only new rows get ClientID.
        If Row Is Nothing Then

            If Not ValidatePersonDublicatRegistrationFinally() Then Exit Sub
            Dim T As DataTable = BCObjectUIO.Ds.Tables("RenterAreaRegisteredPersons")
            T.Rows.Add()
            Row = T.Rows(T.Rows.Count - 1)
            Row("RenterAreaClientID") = ClientID
            T = Nothing

        End If
        Row("PersonID") = txtSPerson.SelectedRow("ID")
        Row("Note") = txtNote.Text
        Row("ValidFrom") = dtpFrom.DateTimePicker.Value.ToShortDate
        ' An end date earlier than the start is raised to the start, for example From 10 and To 5
        ' saves To as 10.
        If dtpTo.DateTimePicker.Checked Then
            Row("ValidTo") = CDate(dtpTo.DateTimePicker.Value.ToShortDate)
            If Row("ValidTo") < Row("ValidFrom") Then
                Row("ValidTo") = Row("ValidFrom")
            End If
        Else
            Row("ValidTo") = DBNull.Value
        End If
        boolOK = True
        Close()

    End Sub
    Private Sub txtSPerson_AfterCreateNewObject(ByVal NewBCObjectUIO As BCObjectUIO) Handles txtSPerson.AfterCreateNewObject
        ' Stores the new person's ParentID in user settings so BeforeCreateNewObject can offer it
        ' as the default next time.
        Dim intParentID As Integer = CInt(NewBCObjectUIO.Fields("ParentID"))
        BCSystem.BCSettings.SaveBCSettings("RenterRegisteredPersons", "RenterPersonParentID", CStr(intParentID), IBCSettings.conSaveSettings.UserSettings)
    End Sub

    Private Sub txtSPerson_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSPerson.AfterSelect
        ValidatePersonDublicatRegistration()
        ValidateInput()
    End Sub

    Private Sub txtSPerson_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSPerson.BCTreeViewNodeClick
        ' Cancels clicks on group nodes (GroupFlag 1) or nodes without a row, so only individual
        ' persons can be picked.
        e.Cancel = e.Row Is Nothing OrElse e.Row("GroupFlag") = 1
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged, dtpTo.ValueChanged
        ValidateInput()
    End Sub

    Private Sub txtSPerson_BeforeCreateNewObject(ByVal NewBCObjectUIO As BCObjectUIO) Handles txtSPerson.BeforeCreateNewObject
        Dim intParentID As Integer = 0
        ' Reads the last saved parent, with "0" used when no setting exists yet.
        intParentID = CInt(BCSystem.BCSettings.GetBCSettings("RenterRegisteredPersons", "RenterPersonParentID", "0", IBCSettings.conSaveSettings.UserSettings))
        NewBCObjectUIO.Fields("ParentID") = intParentID

    End Sub

    Private Sub txtNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        ' Requires a selected person and that the user did not decline the duplicate question.
        btnSave.Enabled = (txtSPerson.SelectedOIDR.Length > 0) AndAlso (boolPersonDublicatRegistrationChecked)
    End Sub

    Private Sub ValidatePersonDublicatRegistration()
        ' Passes only the person ID; if the query returns rows, the user gets a Yes/No question
        ' showing the other address, client id and name.
        Dim registredPersonsResult As BOResult = BCObjectUIO.Properties("CheckRegisteredPersonsForConntectedToOtherArea", txtSPerson.SelectedRow("ID").ToString)
        If registredPersonsResult.ErrCode <> 0 Then
            BCMainUI.MessageError(registredPersonsResult.ErrDescription)
            Return
        Else
            boolPersonDublicatRegistrationChecked = True

            If registredPersonsResult.Rows.Count > 0 Then
                If BCMainUI.MessageQuestionYesNo(String.Format("Asmuo jau deklaravęs gyvenamą vietą adresu:{0}{0}{1} {0}{0}Klientas: {2} {3}{0}{0}Ar pakeisti deklaruotą gyvenamą vietą?", vbNewLine, registredPersonsResult.Row("AddressName"), registredPersonsResult.Row("RenterClientId"), registredPersonsResult.Row("Name"))) = Windows.Forms.DialogResult.No Then
                    boolPersonDublicatRegistrationChecked = False
                Else
                    dublicatedRegistredPerson = txtSPerson.SelectedRow("ID")
                End If

            End If
        End If
        registredPersonsResult = Nothing

    End Sub

    Private Function ValidatePersonDublicatRegistrationFinally() As Boolean
        ' Also passes the From date as a quoted string, so the query can take the new start date
        ' into account.
        Dim registredPersonsResult As BOResult = BCObjectUIO.Properties("CheckRegisteredPersonsForConntectedToOtherArea", String.Format("{0},'{1}'", txtSPerson.SelectedRow("ID").ToString, dtpFrom.DateTimePicker.Value.ToShortDateString))
        If registredPersonsResult.ErrCode <> 0 Then
            BCMainUI.MessageError(registredPersonsResult.ErrDescription)
            Return False
        Else
            If registredPersonsResult.Rows.Count > 0 Then
                ' The question is asked only when it was not already confirmed for this person on
                ' selection and the other registration has no ValidFrom.
                If dublicatedRegistredPerson <> txtSPerson.SelectedRow("ID") AndAlso registredPersonsResult.Row.IsNull("ValidFrom") Then
                    If BCMainUI.MessageQuestionYesNo(String.Format("Asmuo jau deklaravęs gyvenamą vietą adresu:{0}{0}{1} {0}{0}Klientas: {2} {3}{0}{0}Ar pakeisti deklaruotą gyvenamą vietą?", vbNewLine, registredPersonsResult.Row("AddressName"), registredPersonsResult.Row("RenterClientId"), registredPersonsResult.Row("Name"))) = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If
                ' The other registration has no ValidFrom, or is open-ended and began before the new
                ' From, so the new one is allowed.
                If registredPersonsResult.Row.IsNull("ValidFrom") OrElse (registredPersonsResult.Row("ValidFrom") < dtpFrom.DateTimePicker.Value AndAlso registredPersonsResult.Row.IsNull("ValidTo")) Then
                    Return True
                ElseIf registredPersonsResult.Row.IsNull("ValidTo") OrElse ((dtpFrom.DateTimePicker.Value > registredPersonsResult.Row("ValidFrom")) AndAlso (dtpFrom.DateTimePicker.Value < registredPersonsResult.Row("ValidTo"))) Then
                    BCMainUI.MessageError(String.Format("Įrašymas negalimas! Neteisinga data ""Galioja nuo""!{0}{0}" & "Ankstesnėje registracijos vietoje: {1}{0}Klientas: {2} {3}{0}Galioja nuo: {4} Galioja iki: {5}", vbNewLine, registredPersonsResult.Row("AddressName"), registredPersonsResult.Row("RenterClientId"), registredPersonsResult.Row("Name"), CDate(registredPersonsResult.Row("ValidFrom")).ToShortDateString, BCFunctions.DateToShortDateString(registredPersonsResult.Row("ValidTo"))))
                    Return False
                End If
            End If
            registredPersonsResult = Nothing
            Return True
        End If
    End Function

End Class
