' Edits one stored document or template in an embedded writer control. Load runs InitForm in the
' background, which reads the record's fields, picks "DOC" or "TEMPL" from the TYPE prefix and
' passes the content to the control through LoadWordDocument. A one-second timer polls the loaded
' document's isModified flag and hands changes to ValidateControls, which shows or hides the
' buttons and stops the polling. Save writes the name, the group and the bytes of the control's
' saved file into the record before closing the dialog. New swaps in a fresh record that keeps the
' parent, group flag, FOID and type.
Imports BCBaseViews
Imports BCSystem2007
Imports BCSystem2007.BCMainUI
Imports BCSystem2007.BCFunctions
Imports BCViews

Partial Public Class frmSWriterDocument

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Property DocumentFUIO As BCObjectUIO
    Public Property DocumentFOID As String
    Public Property TemplateUIO As ExportUIO
    Public Property IsSaved As Boolean = True
    Private Property _CanSave As Boolean = True
    ''' <summary>
    ''' Besides hiding the save, group, name and new controls, this value decides whether InitForm
    ''' starts the modification timer.
    ''' </summary>
    Public Property CanSave As Boolean
        Set(value As Boolean)
            btnSave.Visible = value
            txtSGroup.Visible = value
            txtlName.Visible = value
            btnNew.Visible = value
            _CanSave = value
        End Set
        Get
            Return _CanSave
        End Get
    End Property

    Dim FOID As String
    Dim DocumentTYPE As String

    Dim Row As DataRow
    Dim DocumentUIO As ExportUIO
    Private WithEvents wordCheckSavedTimer As New Timer

    Private Sub frmSWriterDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RunWorkerAsync(AddressOf InitForm, Nothing, False)
    End Sub
    Private Sub InitForm()
        DocumentUIO = BCObjectUIO
        btnCancel.Visible = False

        ' boolChanging keeps ValidateControls from toggling buttons while the fields are filled
        ' in.
        boolChanging = True

        Row = BCObjectUIO.Fields

        ' A record with no ID has not been stored yet, and LoadWordDocument and btnSave_Click
        ' treat it as new.
        boolNew = Row.IsNull("ID")

        If TemplateUIO Is Nothing Then
            TemplateUIO = BCObjectUIO
        End If

        ' If the control cannot be prepared, the error is shown, the form is disabled and the rest
        ' of the setup is skipped.
        Try
            SWriterControl.PreActivate()
            Application.DoEvents()
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(String.Format("Klaida!{0}{0}{1}", vbCrLf, If(ex.InnerException, ex).ToString))
            Me.Enabled = False
            Exit Sub
        End Try

        ' The group picker's object identifier is the fixed prefix followed by the parent ID, so
        ' ParentID 12 gives "O000500012".
        Dim aOIDR As String = "O0005000" & Row("ParentID").ToString

        txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(aOIDR, False)

        txtlName.TextBox.Text = Row("Name").ToString

        FOID = Row("FOID").ToString

        If Row("TYPE").ToString.StartsWith("TEMPL") Then
            DocumentTYPE = "TEMPL"
        Else
            DocumentTYPE = "DOC"
        End If

        LoadWordDocument()

        If aDocument IsNot Nothing AndAlso CanSave Then
            With wordCheckSavedTimer
                .Interval = 1000
                .Start()
            End With
        End If
        boolChanging = False
    End Sub
    Private Sub LoadWordDocument()
        Dim vTmpDocument As Object

        ' A new DOC record takes its content from the template with tags filled from DocumentFUIO,
        ' and the control opens the returned file. Other records load from TemplateUIO, which
        ' defaults to the record itself.
        If DocumentTYPE = "DOC" AndAlso BCObjectUIO.Fields.IsNull("ID") = True Then
            Dim aTemplateFileName As String = DocumentUIO.Word_OpenXML_FillTags(TemplateUIO, _DocumentFUIO, "")
            SWriterControl.LoadDocument(aTemplateFileName)
        Else
            SWriterControl.LoadDocument(TemplateUIO)
        End If
        aDocument = SWriterControl.document

        If aDocument IsNot Nothing Then
            vTmpDocument = SWriterControl.document.isModified
        Else
            btnSave.Visible = False
        End If
    End Sub


    Public Overrides Function QueryRemove() As Boolean
        Dim aRet As Boolean
        aRet = MyBase.QueryRemove()

        If aRet = False Then
            Exit Function
        End If

        ' The timer is stopped and released before the control is disposed. Disposal errors are
        ' ignored so closing still succeeds.
        wordCheckSavedTimer.Stop()
        wordCheckSavedTimer = Nothing
        Try
            SWriterControl.CloseControl()
            SWriterControl.Dispose()
        Catch ex As Exception
        End Try
        Return True

    End Function


    Private WithEvents aDocument As Object

    Private Sub ValidateControls()
        If boolChanging Then
            Exit Sub
        End If

        Dim aValid As Boolean = txtlName.TextBox.TextLength > 0

        ShowButtons(aValid)

        ' The timer stops in either case, so polling ends once the first change is reported.
        ' btnSave_Click restarts it.
        If aValid Then
            wordCheckSavedTimer.Stop()
        Else
            wordCheckSavedTimer.Stop()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Disabling the button before pumping messages keeps another click from starting a second
        ' save.
        btnSave.Enabled = False

        Application.DoEvents()


        Dim aRow As DataRow
        aRow = BCObjectUIO.Fields
        aRow("Name") = txtlName.TextBox.Text.Trim
        ' With no group selected, or when the ninth character of the selected OIDR is "T" or "D",
        ' ParentID becomes 0. Otherwise the group's ID is used.
        If txtSGroup.SelectedRow Is Nothing OrElse _
            txtSGroup.SelectedRow("OIDR").ToString.Substring(8, 1) = "T" OrElse _
            txtSGroup.SelectedRow("OIDR").ToString.Substring(8, 1) = "D" Then
            aRow("ParentID") = 0
        Else
            aRow("ParentID") = txtSGroup.SelectedRow("ID")
        End If

        aRow("Content") = System.DBNull.Value

        Dim aFileName As String

        ' An empty file name or missing file bytes means nothing was saved, so the button is
        ' re-enabled and the handler stops before storing.
        aFileName = SWriterControl.Save
        If aFileName.Length = 0 Then
            btnSave.Enabled = True
            Exit Sub
        End If

        Dim ImageContent() As Byte
        ImageContent = GetFileImage(aFileName)
        If ImageContent Is Nothing Then
            btnSave.Enabled = True
            Exit Sub
        End If
        aRow("ImageContent") = ImageContent

        ' Only new DOC records are linked to the owner. FOIDR comes from DocumentFUIO, and FOID
        ' comes from DocumentFOID or, if that is empty, the owner's OID.
        If boolNew AndAlso DocumentUIO.Fields("TYPE").ToString.StartsWith("DOC") Then
            DocumentUIO.Fields("FOIDR") = DocumentFUIO.OIDR

            If String.IsNullOrEmpty(DocumentFOID) Then
                DocumentFOID = DocumentFUIO.OID
            End If
            DocumentUIO.Fields("FOID") = DocumentFOID
        End If

        Save(BCObjectUIO.Fields("Name").ToString, Nothing)

        wordCheckSavedTimer.Start()


        CloseModalDialog(True)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim aBCObjectUIO_New As BCObjectUIO
        aBCObjectUIO_New = BCObjectUIO.GetBCObject(String.Empty)

        Dim aRow As DataRow
        aRow = BCObjectUIO.Fields
        aBCObjectUIO_New.Fields("ParentID") = aRow("ParentID")
        aBCObjectUIO_New.Fields("GroupFlag") = aRow("GroupFlag")
        aBCObjectUIO_New.Fields("ParentCode") = String.Empty
        aBCObjectUIO_New.Fields("FOID") = aRow("FOID")
        aBCObjectUIO_New.Fields("TYPE") = aRow("TYPE")
        aRow = Nothing
        txtlName.TextBox.Text = String.Empty

        ShowButtons(False)

        boolNew = True
        Dim aOldOIDR As String = BCObjectUIO.OIDR
        ' BCObjectUIO and DocumentUIO both point at the new object so a later save writes to it.
        ' The desktop is then told to replace the old OIDR with the new one.
        BCObjectUIO = aBCObjectUIO_New
        DocumentUIO = BCObjectUIO
        ToolTipText = String.Empty
        SWriterControl.LoadDocument(BCObjectUIO)

        RaiseEventRefreshObjectOnDesktop(aOldOIDR, aBCObjectUIO_New.OIDR)
    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        ValidateControls()
    End Sub

    Private Sub txtSGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSGroup.BCTreeViewBeforeRefresh
        If e.IsMainNodeRefresh Then
            ' For example, FOID "X1" on a template gives "X1TEMPL".
            e.Params = FOID & DocumentTYPE
        End If
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Rows with GroupFlag 0 are cancelled, so the picker lists only groups.
        e.Cancel = (e.Row("GroupFlag") = 0)
    End Sub

    Private Sub txtlName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlName.ValueChanged
        ValidateControls()
    End Sub

    Private Sub wordCheckSavedTamier_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles wordCheckSavedTimer.Tick
        Try
            ' isModified is read late-bound and may throw, so errors are swallowed to keep a
            ' failing tick from interrupting the form.
            If aDocument Is Nothing Then Exit Sub
            If aDocument.isModified Then
                ValidateControls()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
