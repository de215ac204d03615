' A dialog for adding or editing one party of a contract: a client is picked from two object
' types, and a person responsible is either picked from a list or typed as free text. The result
' is written to a row of the owner's "ContractSides" table. Load sets up the pickers from Row, or
' from defaults when Row is Nothing. After that, selection events reshape the inputs through
' PrepareManagerUIO and PrepareManager and re-run ValidateInput to enable Save.
Imports BCBaseViews
Imports BCViews
Imports BCSystem2007
Public Class ContractSideView
    Inherits BCDialog


    ''' <summary>
    ''' Owning object; it supplies the dataset, the settings, the contract GUID and object lookups.
    ''' </summary>
    Public BCObjectUIO As BCObjectUIO
    ''' <summary>
    ''' Row being edited; Nothing means a new side, which is created only when Save is clicked.
    ''' </summary>
    Public Row As DataRow
    ''' <summary>
    ''' Side marker written to "Sign"; the opposite side is stored as its negative.
    ''' </summary>
    Public iSign As Integer

    Private Sub frmContractSide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim Objects As New Collection
        Objects.Add(New BCMultiObject() With {.Caption = "Įmonės", .OID = "O0000100"})
        Objects.Add(New BCMultiObject() With {.Caption = "Fiziniai asmenys", .OID = "O0001402"})
        With txtSClient
            .MultiObject = True
            .Objects = Objects
        End With
        If Row Is Nothing Then


            txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", False)
            txtSResponsible.Enabled = False
            txtResponsible.Enabled = False

        Else
            txtSClient.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(Row("FOIDR"), False)

            ' The select button is shown only while the owner's row has no ID.
            txtSClient.ShowButtonSelect = BCObjectUIO.Row.IsNull("ID")

            PrepareManagerUIO()

            If Row.IsNull("ResponsibleOIDR") Then
                txtResponsible.Text = Row("Responsible").ToString
            Else
                ' A stored responsible reference is shown by its preview, and PrepareManager(True)
                ' forces the wide picker layout even though nothing is selected in the picker yet.
                txtSResponsible.textBox.Text = BCObjectUIO.BCMainUI.GetObjectUIOtemp(Row("ResponsibleOIDR"), False).Preview
                PrepareManager(True)
            End If
          
        End If
        ' Save starts disabled, and clearing boolChanging lets later selection events run their
        ' handlers.
        btnSave.Enabled = False
        boolChanging = False
    End Sub

    Private Sub txtSFirm_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClient.AfterSelect
        If boolChanging Then Exit Sub

        txtSResponsible.textBox.Tag = String.Empty 

        PrepareManagerUIO()

        PrepareManager()

        txtSResponsible.Enabled = True
        txtResponsible.Enabled = True
        ValidateInput()

    End Sub

    Private Sub PrepareManagerUIO()
        ' When the client is the application's own company, responsible people come from object
        ' "O0001401". Otherwise the picker lists the client's contacts through the
        ' "GetFirmContacts" command, with the client OIDR as its parameter.
        If txtSClient.SelectedOIDR = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR").ToString Then
            txtSResponsible.SelectType = 0 
            txtSResponsible.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
        Else
            txtSResponsible.textBox.Text = String.Empty
            txtSResponsible.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100", False)
            txtSResponsible.SelectType = enumTxtSelectType.SQLCommandText
            txtSResponsible.SQLCommandText = "GetFirmContacts"
            txtSResponsible.SQLCommandParameters = txtSClient.SelectedOIDR
        End If
    End Sub
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub

        ' Save needs a valid client, plus either a valid picker while the free-text box is hidden,
        ' or valid free text.
        btnSave.Enabled = txtSClient.IsValid AndAlso (((Not txtResponsible.Visible) AndAlso txtSResponsible.IsValid) OrElse txtResponsible.IsValid)
    End Sub

    Private Sub txtResponsible_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResponsible.TextChanged
        ValidateInput()
    End Sub

    Private Sub txtSManager_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSResponsible.AfterSelect
        If boolChanging Then Exit Sub
        PrepareManager()
        ValidateInput()

    End Sub
    Private Sub PrepareManager(Optional ByVal SetUpSResponseble As Boolean = False)

        ' With no picker selection and no forcing, the picker shrinks to a 42-pixel button at the
        ' client's right edge and the free-text box becomes required. Anchor is cleared before the
        ' move and set again afterwards, so the anchoring uses the new bounds.
        If txtSResponsible.SelectedRow Is Nothing AndAlso SetUpSResponseble = False Then
            txtSResponsible.Anchor = AnchorStyles.None
            txtSResponsible.Width = 42
            txtSResponsible.Left = txtSClient.Right - 42
            txtSResponsible.Anchor = AnchorStyles.Right Or AnchorStyles.Top

            txtSResponsible.AllowNull = False
            txtResponsible.Visible = True
            txtResponsible.IsCanBeEmpty = False

        Else

            txtSResponsible.Anchor = AnchorStyles.None
            txtSResponsible.Width = txtResponsible.Width + 47
            txtSResponsible.Left = txtResponsible.Left
            txtSResponsible.Visible = True
            txtSResponsible.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
            txtSResponsible.AllowNull = True
            txtResponsible.Visible = False
            txtResponsible.IsCanBeEmpty = True
        End If

        ' For clients whose OIDR starts with "O0001402", both responsible inputs and Label1 are
        ' hidden and made optional.
        If (txtSClient.SelectedRow IsNot Nothing AndAlso txtSClient.SelectedOIDR.StartsWith("O0001402")) Then
            txtResponsible.Visible = False
            txtSResponsible.Visible = False
            txtSResponsible.AllowNull = True
            txtResponsible.IsCanBeEmpty = True
            Label1.Visible = False
        Else

            txtSResponsible.Visible = True
            Label1.Visible = True
        End If
    End Sub

    Private Sub txtSFirm_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSClient.BCTreeViewNodeClick
        ' Clicks on group nodes (GroupFlag = 1) are cancelled, so only leaf items can be chosen.
        e.Cancel = (e.Row("GroupFlag") = 1)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Row Is Nothing Then
            Row = BCObjectUIO.Ds.Tables("ContractSides").Rows.Add()
        End If
 
        ' A picked responsible is stored by OIDR with empty text; otherwise the OIDR is set to
        ' null and the typed text is kept.
        If txtSResponsible.SelectedRow IsNot Nothing Then
            Row("ResponsibleOIDR") = txtSResponsible.SelectedOIDR
            Row("Responsible") = String.Empty
        Else
            Row("ResponsibleOIDR") = DBNull.Value
            Row("Responsible") = txtResponsible.Text

        End If
        Row("FOIDR") = txtSClient.SelectedOIDR


        With Row
            .Item("Sign") = iSign
            .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
        End With

        ' If the own company is saved on this side, its row on the opposite side is deleted. For
        ' example, with iSign = 1 the filter "Sign=-1 and FOIDR='…'" removes it, with single
        ' quotes doubled for the filter syntax.
        If txtSClient.SelectedOIDR = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR") Then
            Dim r = BCObjectUIO.Ds.Tables("ContractSides").Select(String.Format("Sign={0} and FOIDR='{1}'", -iSign, txtSClient.SelectedOIDR.Replace("'", "''"))).FirstOrDefault
            If r IsNot Nothing Then r.Delete()
        End If
        boolOK = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
