' Lists documents supplied by a document-type extender, sends each pending one as an e-mail
' attachment over SMTP, and records every successful send. Load runs InitForm on the worker, which
' fills the type combo from the registered extenders, asks the chosen extender for a filter
' control and list columns, and loads SMTP settings and per-type subject and body text. Filling
' asks the extender for query parameters and a callback that fills the list from a DataTable or
' DataSet, and the table name it records marks which rows may be sent. Sending builds a queue of
' pending rows, then a timer sends one row per tick, writes it to UpdateEMailRegistry and marks it
' sent, until the queue empties, a send fails or the elapsed timer stops. The boolChanging flag
' mutes change handlers while the code sets controls itself.
Imports DalriVan.Extensions
Imports System.Data.SqlClient
Imports DalriVan
Imports DalriVan.BCCommonView


Public Class EmailCenterView
    Inherits BCViews.BCBaseUCSimple

    ''' <summary>
    ''' ImageKey doubles as the row's send state: the blank icon means pending, the checked icon
    ''' means sent, and "DeletedDocument" means blocked. The send queue keeps only blank-icon items.
    ''' </summary>
    Private Const conIconBlankDocument As String = "BlankDocument"
    Private Const conIconCheckedDocument As String = "CheckedDocument"

    ''' <summary>
    ''' Read by InitForm to preselect the combo entry and to build the period's settings key, so it
    ''' must be set before Load.
    ''' </summary>
    Public Property ExtenderOID As String = String.Empty

    ''' <summary>
    ''' Shares the bcPeriod control (set in the constructor), and FillDocuments copies the radio
    ''' states into it before passing it to GetParameters.
    ''' </summary>
    Private ViewFilters As DalriVan.BCCommonView.ViewEmailSendingFilters = New DalriVan.BCCommonView.ViewEmailSendingFilters
    ''' <summary>
    ''' UI object of the selected extender. The send tick casts it to IBCObjectDocument and
    ''' IBCObjectEmail and stops if either cast fails.
    ''' </summary>
    Private CurrentBCCommonExtenderView As DalriVan.IBCCommonExtenderView
    ''' <summary>
    ''' Selected combo item. Its ExtenderOID goes into each registry row and prefixes the per-type
    ''' settings keys.
    ''' </summary>
    Private ViewExtender As DalriVan.BCCommonViewExtender
    ''' <summary>
    ''' Layout restored when a custom filter control is removed: standard filter box height and list
    ''' top.
    ''' </summary>
    Private Const conFilterStandardHeight As Integer = 88
    Private Const conListViewStandardTop As Integer = 101

    Sub New()
        InitializeComponent()
        ' Binds the period control into the filters so GetParameters sees the user's chosen
        ' period.
        ViewFilters.Period = bcPeriod
    End Sub

    Private Sub EmailCenterView_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        RunWorkerAsync(New delegateFillAsync(AddressOf InitForm), Nothing, False)
    End Sub

    Private Sub InitForm()
        ' Suppresses SelectedValueChanged and the settings handlers while controls are set in
        ' code. Without it ValidateSettingsInput would enable Save and drop SmtpClient during
        ' loading.
        boolChanging = True
        ' Each document type keeps its own remembered period, because ExtenderOID is part of the
        ' key.
        bcPeriod.KeySettingsName = "EMailSettings" & "_Period_" & ExtenderOID
        ' The combo must be filled first because InitListview reads its selected item, and
        ' InitListview must run before FillCommonSettings, whose FillEmailTextSettings reads
        ' CurrentBCCommonExtenderView.
        InitFormInitComboBox()
        InitListview()
        ' Server settings can be edited only with the "CAdmin" permission.
        tpServerSettings.Enabled = BCMainUI.BCSecurity.IsPermission("CAdmin")
        FillCommonSettings()
        ValidateInput()
        ' Stops the elapsed-time display whenever the worker finishes.
        AddHandler BWorker.RunWorkerCompleted, AddressOf SendingCompleted
        boolChanging = False
    End Sub

    Private Sub InitListview()
        ' With no selection this yields Nothing and the method leaves the filter and columns as
        ' they were.
        ViewExtender = CType(cmbDocumentType.SelectedItem, DalriVan.BCCommonViewExtender)
        If ViewExtender Is Nothing Then
            Exit Sub
        End If

        ' If the extender's UI object does not implement IBCCommonExtenderView,
        ' CurrentBCCommonExtenderView stays Nothing and FillDocuments then does nothing.
        CurrentBCCommonExtenderView = TryCast(BCMainUI.GetObjectUI(ViewExtender.ExtenderOID), IBCCommonExtenderView)
        If CurrentBCCommonExtenderView Is Nothing Then
            Exit Sub
        End If

        ' Exceptions from the extender are swallowed, so a failing extender can leave the filter
        ' or columns half set up.
        Try
            AddCustomFilter(CurrentBCCommonExtenderView)
            AddColumns(CurrentBCCommonExtenderView)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Swaps the filter shown in the filter group box for the extender's own control, resizing the
    ''' box and the list around it. Example: with bcPeriod.Top 20 and a filter 60 high, the box
    ''' becomes 85 high and the list starts 6 pixels below it.
    ''' </summary>
    Private Sub AddCustomFilter(CurrentBCCommonExtenderView As IBCCommonExtenderView)
        Try
            ' Restores the standard layout first, so that switching to a type without a custom
            ' filter brings the period control back.
            If Not CustomFilter Is Nothing Then
                gbCommonFilter.Controls.Remove(CustomFilter)
                CustomFilter = Nothing
                bcPeriod.Visible = True
                gbCommonFilter.Height = conFilterStandardHeight
                lvwDocuments.Top = conListViewStandardTop
                ' The list stretches down to 5 pixels above the fill button.
                lvwDocuments.Height = Me.btnFillDocumentList.Top - lvwDocuments.Top - 5
            End If
            CustomFilter = CurrentBCCommonExtenderView.GetFilterControl("O0002700")
            If CustomFilter Is Nothing Then
                Exit Sub
            End If

            CustomFilter.Visible = True
            ' The custom filter takes the period control's place and position.
            bcPeriod.Visible = False

            gbCommonFilter.Controls.Add(CustomFilter)
            CustomFilter.Left = bcPeriod.Left
            CustomFilter.Top = bcPeriod.Top
            CustomFilter.Width = gbCommonFilter.Width - 15
            CustomFilter.Anchor = gbCommonFilter.Anchor
            CustomFilter.BackColor = gbCommonFilter.BackColor
            gbCommonFilter.Height = bcPeriod.Top + CustomFilter.Height + 5

            lvwDocuments.Top = gbCommonFilter.Bottom + 6
            lvwDocuments.Height = Me.btnFillDocumentList.Top - lvwDocuments.Top - 5
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageExclamation(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the list columns: the extender's own columns, then the tracking columns.
    ''' UpdateUIAsyncSentFields, UncheckSentMark and the block menu look up the tracking columns by
    ''' key through SubItems, so those keys must stay unchanged.
    ''' </summary>
    Private Sub AddColumns(CurrentBCCommonExtenderView As IBCCommonExtenderView)
        Try
            CurrentBCCommonExtenderView.RemoveColumns("O0002700", lvwDocuments)
        Catch ex As Exception
        End Try

        Try
            CurrentBCCommonExtenderView.AddColumns("O0002700", lvwDocuments)
        Catch ex As Exception
        End Try
        With lvwDocuments.AddColumn("EMail", "E-mail", HorizontalAlignment.Left, 100)
            .DependentItemName = "EmptyEMail"
        End With

        With lvwDocuments.AddColumn("SentDate", "Išsiųsta", HorizontalAlignment.Center, 120, True, "G")
            .DependentItemName = "EmptySentDate"
        End With
        With lvwDocuments.AddColumn("SecondSentDate", "Išsiųsta pakartotinai", HorizontalAlignment.Left, 120, True, "G")
            .DependentItemName = "EmptySecondSentDate"
        End With
        With lvwDocuments.AddColumn("SentByUser", "Išsiuntė", HorizontalAlignment.Left, 100)
            .DependentItemName = "EmptySentByUser"
        End With
        With lvwDocuments.AddColumn("LastSentDate", "Paskutinis išsiuntimas", HorizontalAlignment.Left, 120, True, "G")
            .DependentItemName = "EmptyLastSentDate"
        End With
        With lvwDocuments.AddColumn("LastSentSumA", "Išsiųsta suma", HorizontalAlignment.Right, 100)
            .DependentItemName = "EmptyLastSentSumA"
        End With
        ' The block's date and user, which the block and unblock menu items write to their rows.
        With lvwDocuments.AddColumn("BlockDate", "Užblokuota", HorizontalAlignment.Left, 100)
            .DependentItemName = "EmptyBlockDate"
        End With
        With lvwDocuments.AddColumn("BlockByUser", "Užblokavo", HorizontalAlignment.Left, 100)
            .DependentItemName = "EmptyBlockByUser"
        End With


        Try
            CurrentBCCommonExtenderView.RemoveColumns("O0002700", lvwDocuments)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the combo with the extenders registered on the common view and selects the one whose
    ''' OID equals ExtenderOID. If none matches, FirstOrDefault gives Nothing and nothing is
    ''' selected.
    ''' </summary>
    Private Sub InitFormInitComboBox()
        cmbDocumentType.Items.Clear()
        Dim commonView As DalriVan.BCCommonView = DalriVan.BCCommonViews.GetBCCommonView("O0002700", "O0002700")
        If commonView Is Nothing Then
            Exit Sub
        End If

        For Each ext As DalriVan.BCCommonViewExtender In commonView.RegisteredExtenders
            cmbDocumentType.Items.Add(ext)
        Next


        ' Exits only when the combo is empty and no OID was given. In every other case the lookup
        ' runs.
        If cmbDocumentType.Items.Count = 0 AndAlso Me.ExtenderOID.Length = 0 Then
            Exit Sub
        End If
        CurentViewExtender = (From v In commonView.RegisteredExtenders Where v.ExtenderOID = ExtenderOID Select v).FirstOrDefault
        ' Setting SelectedItem raises SelectedValueChanged, but boolChanging makes that handler
        ' return, and InitForm calls InitListview itself.
        Me.cmbDocumentType.SelectedItem = CurentViewExtender
    End Sub

    ''' <summary>
    ''' The filter control currently in the filter group box, kept so the next AddCustomFilter can
    ''' remove it.
    ''' </summary>
    Private CustomFilter As UserControl
    Private CurentViewExtender As DalriVan.BCCommonViewExtender

#Region "Dokumentų užpildymas"

#Region "Dokumentų užpildymas - komponentai"

    Private Sub btnFillDocumentList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillDocumentList.Click
        ' The shared elapsed timer is labelled for filling here and for sending in
        ' btnSendByEMail_Click.
        BcElapsedTimer.LabelText = "Pildymosi trukmė"
        FillDocuments()
    End Sub

    ''' <summary>
    ''' Only one of the two callbacks is used per fill. FillDocuments decides which one from the
    ''' delegate type the extender returns.
    ''' </summary>
    Private callbackDelegateTable As DalriVan.BCCommonView.callbackViewDelegateTable
    Private callbackDelegateDS As DalriVan.BCCommonView.callbackViewDelegateDS
    Private sqlCmd As SqlClient.SqlCommand
    ''' <summary>
    ''' Name of the table whose rows may be sent. While it is empty SendDocumentsByEMail exits at
    ''' once.
    ''' </summary>
    Private _EmailinRowsTableName As String = String.Empty

    ''' <summary>
    ''' Starts an asynchronous fill: it builds parameters from the filters, picks the table or
    ''' DataSet callback and launches the query through PropertiesA.
    ''' </summary>
    Private Sub FillDocuments()
        If CurrentBCCommonExtenderView Is Nothing Then
            Exit Sub
        End If

        ViewFilters.booAllEmails = Me.optAll.Checked
        ViewFilters.booOnlyNotSentEmails = Me.optNotSent.Checked
        ViewFilters.booOnlySentEmails = Me.optSent.Checked
        ViewFilters.ShowOnlyWithDeliveryByEmail = Me.chkShowOnlyWithDeliveryByEmail.Checked

        Dim par As String = CurrentBCCommonExtenderView.GetParameters("O0002700", ViewFilters)
        ' The extender's filling delegate is tried as a table callback first, then as a DataSet
        ' callback. The type that matches decides which fill handler PropertiesA calls back.
        callbackDelegateTable = TryCast(CurrentBCCommonExtenderView.GetFillingDelegate("O0002700"), DalriVan.BCCommonView.callbackViewDelegateTable)
        If callbackDelegateTable Is Nothing Then
            callbackDelegateDS = TryCast(CurrentBCCommonExtenderView.GetFillingDelegate("O0002700"), DalriVan.BCCommonView.callbackViewDelegateDS)
        End If

        If callbackDelegateTable Is Nothing AndAlso callbackDelegateDS Is Nothing Then
            Exit Sub
        End If

        ' Disables the documents tab and enables Cancel while the query runs.
        BcElapsedTimer.StartTimerWithDisabling(Me.btnCancel, Me.tpDocuments)
        Dim boRes As DalriVan.BOResultCommon
        If Not callbackDelegateTable Is Nothing Then
            ' The result's BCProperty is kept as sqlCmd so that Cancel can abort the running
            ' command.
            boRes = BCObjectUIO.PropertiesA(par, "NATIVE", Me, AddressOf FillEMailDocuments)
        Else
            boRes = BCObjectUIO.PropertiesA(par, "NATIVE", Me, AddressOf FillEMailDocumentsDS)
        End If

        ' A failed start shows the error, forgets the command and stops the timer.
        If boRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(boRes.ErrDescription)
            sqlCmd = Nothing
            BcElapsedTimer.StopTimer(False)
            Exit Sub
        End If
        sqlCmd = boRes.BCProperty
        _EmailinRowsTableName = String.Empty
    End Sub

    ''' <summary>
    ''' Cancel aborts the query, halts the send timer and drops the queue. The next tick also finds
    ''' the elapsed timer inactive and exits.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelAsynchSQLCommand(sqlCmd)
        sqlCmd = Nothing
        TimeoutSendingTimer.Stop()
        arrNotSentItems = Nothing
        BcElapsedTimer.StopTimer(False)
        Me.ValidateInput()
    End Sub

    ''' <summary>
    ''' Fill callback for a DataTable. Invoke runs the extender's fill delegate on the control's
    ''' thread with the list and the table. An unnamed table is renamed "MainTable" so the rows'
    ''' Table.TableName matches the stored name in later comparisons. _DS is cleared so sending uses
    ''' the row-only GetDocumentImage overload.
    ''' </summary>
    Protected Sub FillEMailDocuments(ByVal table As DataTable)
        Try
            Invoke(callbackDelegateTable, lvwDocuments, table)
            _DS = Nothing
            _EmailinRowsTableName = table.TableName
            If _EmailinRowsTableName.Length = 0 Then
                _EmailinRowsTableName = "MainTable"
                table.TableName = _EmailinRowsTableName
            End If
        Catch ex As Exception

        End Try
        ' Failures in the callback are swallowed, but the timer is stopped and the Send button
        ' re-evaluated in any case.
        BcElapsedTimer.StopTimer(False)
        Me.ValidateInput()
    End Sub

    Private _DS As DataSet = Nothing
    ''' <summary>
    ''' Fill callback for a DataSet. Only rows of its first table count as sendable, and the whole
    ''' set is kept for the DataSet overload of GetDocumentImage.
    ''' </summary>
    Protected Sub FillEMailDocumentsDS(ds As DataSet)
        Try
            Invoke(callbackDelegateDS, lvwDocuments, ds)
            Dim table As DataTable = ds.Tables(0)
            _DS = ds
            _EmailinRowsTableName = table.TableName
            If _EmailinRowsTableName.Length = 0 Then
                _EmailinRowsTableName = "MainTable"
                table.TableName = _EmailinRowsTableName
            End If
        Catch ex As Exception

        End Try
        BcElapsedTimer.StopTimer(False)
        Me.ValidateInput()
    End Sub

#End Region

#End Region

#Region "Dokumentų siuntimas"
    Private Sub btnSendByEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendByEMail.Click
        ' Settings are checked before anything starts. Missing values block sending with an error
        ' message.
        If Not CheckEMailSettings() Then
            BCSystem2007.BCMainUI.MessageError("Nustatymai neužpildyti!")
            Exit Sub
        End If
        BcElapsedTimer.LabelText = "Siuntimo trukmė"
        BcElapsedTimer.StartTimerWithDisabling(Me.btnCancel, Nothing)
        SendDocumentsByEMail()
    End Sub

    ''' <summary>
    ''' Handler attached in InitForm to the worker's completion event.
    ''' </summary>
    Private Sub SendingCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Me.BcElapsedTimer.StopTimer(False)
    End Sub

    ''' <summary>
    ''' Server, port, sender, subject and body must be non-empty. Under Basic authentication the
    ''' user name and password must also be filled. The None and NTLM modes need no entered
    ''' credentials.
    ''' </summary>
    Private Function CheckEMailSettings() As Boolean
        Dim booCheck As Boolean = Me.txtServerName.Text.Length > 0 AndAlso _
                                  Me.txtServerPort.Text.Length > 0 AndAlso _
                                  Me.txtSenderEMail.Text.Length > 0 AndAlso _
                                  Me.txtSubject.Text.Length > 0 AndAlso Me.txtBody.Text.Length > 0
        If booCheck AndAlso Me.optBasic.Checked Then
            booCheck = (Me.txtUserName.Text.Length > 0 AndAlso _
                         Me.txtUserPassword.Text.Length > 0)
        End If

        Return booCheck
    End Function

    ''' <summary>
    ''' Prepares the SMTP client and a queue of pending rows, then starts the send timer. The actual
    ''' sending happens in the timer's ticks.
    ''' </summary>
    Private Sub SendDocumentsByEMail()
        If _EmailinRowsTableName.Length = 0 Then
            Exit Sub
        End If
        ' CreateEmailServer reuses a cached client. ValidateSettingsInput clears that cache
        ' whenever a setting changes, so the next run builds a new client.
        Dim boRes As DalriVan.BOResult = Me.CreateEmailServer()
        If boRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(boRes.ErrDescription)
            Exit Sub
        End If
        boRes = Nothing
        arrNotSentItems = lvwDocuments.Items.Cast(Of Object).Select(Function(li)
                                                                        Return CType(li, System.Windows.Forms.ListViewItem)
                                                                    End Function).Where(Function(li)
                                                                                            Return (li.ImageKey = conIconBlankDocument AndAlso _
                                                                                                    Not li.Tag Is Nothing AndAlso _
                                                                                                    CType(li.Tag, DataRow).Table.TableName = _EmailinRowsTableName AndAlso _
                                                                                                    CType(li.Tag, DataRow)("EMail").ToString.Length > 4)
                                                                                        End Function).Select(Function(li)
                                                                                                                 Return li
                                                                                                             End Function).ToArray()
        If arrNotSentItems.Length = 0 Then
            Exit Sub
        End If

        ' The default gap between sends is 100 ms. With human emulation and a timeout above zero
        ' the gap is that many seconds, e.g. 2.5 gives 2500 ms.
        TimeoutSendingTimer.Interval = 100
        If Me.rbSendWithHumanEmulation.Checked AndAlso Me.txtSendingTimout.NumericValue > 0 Then
            TimeoutSendingTimer.Interval = CDbl(txtSendingTimout.NumericValue * 1000)
        End If

        ' Subject and body are captured at start, so edits during a run do not change later
        ' messages.
        localSubject = Me.txtSubject.Text
        localBody = Me.txtBody.Text
        TimeoutSendingTimer.Start()
    End Sub

    ''' <summary>
    ''' Unless a SynchronizingObject is set, Elapsed runs on a thread-pool thread. That is why list
    ''' updates during sending go through UpdateUIAsync.
    ''' </summary>
    Private WithEvents TimeoutSendingTimer As New Timers.Timer(100)
    Private arrNotSentItems() As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Sends the head of the queue. The timer is stopped first so a slow send cannot overlap the
    ''' next tick, and it is restarted at the end only if more items remain.
    ''' </summary>
    Private Sub TimeoutSendinTimer_Elapsed(sender As System.Object, e As System.Timers.ElapsedEventArgs) Handles TimeoutSendingTimer.Elapsed
        TimeoutSendingTimer.Stop()
        System.Windows.Forms.Application.DoEvents()
        ' Checked on every tick, so stopping the elapsed timer (as Cancel does) ends the run.
        If Not BcElapsedTimer.IsActive Then
            arrNotSentItems = Nothing
            Exit Sub
        End If

        Dim DocImage As Object
        Dim strAttachmentName As String

        Dim DocumentIObject As DalriVan.IBCObjectDocument = TryCast(CurrentBCCommonExtenderView, DalriVan.IBCObjectDocument)
        Dim emailIObject As DalriVan.IBCObjectEmail = TryCast(CurrentBCCommonExtenderView, DalriVan.IBCObjectEmail)
        ' Returning here skips the restart, so a view lacking either interface sends nothing more
        ' in this run.
        If DocumentIObject Is Nothing Then
            Exit Sub
        End If
        If emailIObject Is Nothing Then
            Exit Sub
        End If

        ' The head is taken each tick. An item leaves the queue only after its icon stops being
        ' blank, which UpdateUIAsyncSentFields does by setting the checked icon.
        Dim li As System.Windows.Forms.ListViewItem = arrNotSentItems(0)
        Dim Row As DataRow = CType(li.Tag, DataRow)
        strAttachmentName = String.Empty
        Dim strSubject As String = String.Empty
        Dim strBody As String = String.Empty

        Try
            ' Gets the attachment name and, when the checkboxes ask for it, generated subject and
            ' body. Failures leave these empty, and SendDocumentByEmail then uses the fixed text
            ' alone.
            strAttachmentName = emailIObject.GetEMailAttachmentName(Row, chkExportToPDF.Checked)
            If Me.chkGenerateSubject.Checked Then
                strSubject = emailIObject.GetEMailSubject(Row)
            End If
            If Me.chkGenerateBody.Checked Then
                strBody = emailIObject.GetEMailBody(Row)
            End If
        Catch ex As Exception

        End Try

        ' The DataSet overload is used when the list was filled through the DataSet callback. Both
        ' overloads receive the selected template and the PDF flag.
        If Not _DS Is Nothing Then
            DocImage = DocumentIObject.GetDocumentImage(Row, _DS, Me.txtSTamplate.SelectedOIDR, chkExportToPDF.Checked)
        Else
            DocImage = DocumentIObject.GetDocumentImage(Row, Me.txtSTamplate.SelectedOIDR, chkExportToPDF.Checked)
        End If

        ' A single failed send or registry write ends the whole run and drops the remaining queue.
        If Not SendOneEMail(DocImage, Row("EMail").ToString, strSubject, strBody, strAttachmentName, li) Then
            arrNotSentItems = Nothing
            BcElapsedTimer.StopTimer(False)
            Exit Sub
        End If


        arrNotSentItems = arrNotSentItems.Where(Function(item)
                                                    Return (item.ImageKey = conIconBlankDocument)
                                                End Function).Select(Function(item)
                                                                         Return item
                                                                     End Function).ToArray()
        ' Once the queue is empty, the Send button is re-evaluated on the UI thread and the timer
        ' stops.
        If arrNotSentItems.Length = 0 Then
            Me.UpdateUIAsync(AddressOf UpdateUIAsyncValidateInput, Nothing, Me)
            BcElapsedTimer.StopTimer(False)
            Exit Sub
        End If
        TimeoutSendingTimer.Start()

    End Sub

    Private Sub UpdateUIAsyncValidateInput(Par As Object)
        Me.ValidateInput()
    End Sub

    ''' <summary>
    ''' Sends one message, then records it through UpdateEMailRegistry, then queues the row and list
    ''' update. It returns False after showing the error if either step fails. A sent mail whose
    ''' registry write fails is not marked in the list.
    ''' </summary>
    Private Function SendOneEMail(ByVal AttachmentContent As Object, EMail As String, Subject As String, Body As String, AttachmentName As String, LI As System.Windows.Forms.ListViewItem) As Boolean
        Dim strUpdateT As String

        Dim strSendedByUser As String = BCSystem2007.BCMainUI.BCSettings.UserSettings.FullName
        Dim strRecipientName As String = String.Empty
        Dim Row As DataRow = CType(LI.Tag, DataRow)
        ' RecipientName is optional, and without the column the address is used with an empty
        ' display name.
        If Row.Table.Columns.Contains("RecipientName") Then
            strRecipientName = Row("RecipientName").ToString
        End If

        ' The document image is passed as a byte array. Nothing means the message goes without an
        ' attachment.
        Dim boRes As DalriVan.BOResult = Me.SendDocumentByEmail(EMail, strRecipientName, Subject, Body, AttachmentName, CType(AttachmentContent, Byte()))

        If boRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(String.Format("Klaida!{0}{1}{0}Siuntimas nutrauktas.", vbCrLf, boRes.ErrDescription))
            Return False
        End If
        boRes = Nothing


        ' One timestamp serves both the registry write and the row update, so they match.
        Dim SentDate As DateTime = Now
        ' UID is written as an N-prefixed quoted literal with its quotes doubled, e.g. AB'12
        ' becomes N'AB''12'. It is followed by UID_ID, the extender OID, the send time, the user's
        ' ID, the formatted SumA and two Null literals.
        strUpdateT = String.Format("N'{0}',{1},'{2}','{3}',{4},{5:#0.00},{6},{7}",
                                   Row("UID").ToString.Replace("'", "''"),
                                   Row("UID_ID").ToString,
                                   ViewExtender.ExtenderOID,
                                   SentDate.ToUniversalSQLDateString(""),
                                   BCSystem2007.BCMainUI.BCSettings.UserSettings.Row("ID"),
                                   CDec(Row("SumA")).ToSQLString,
                                   "Null",
                                   "Null")

        boRes = BCObjectUIO.Properties("UpdateEMailRegistry", strUpdateT)
        If boRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(String.Format("Klaida!{0}{1}{0}Siuntimas nutrauktas.", vbCrLf, boRes.ErrDescription))
            Return False
        End If
        boRes = Nothing


        ' Row and list changes are handed to the UI thread because this code runs from the timer
        ' tick.
        Me.UpdateUIAsync(AddressOf UpdateUIAsyncSentFields, New ParSentField With {.li = LI, .Row = Row, .SentDate = SentDate, .UserFullName = strSendedByUser}, Me)

        Return True
    End Function

    ''' <summary>
    ''' Payload for UpdateUIAsyncSentFields. It arrives as Object and is read there by late binding.
    ''' </summary>
    Private Structure ParSentField
        Public li As System.Windows.Forms.ListViewItem
        Public Row As DataRow
        Public SentDate As DateTime
        Public UserFullName As String
    End Structure

    ''' <summary>
    ''' Marks an item as sent. If the row had no SentDate as last accepted, the send time becomes
    ''' SentDate. Otherwise the original first date is kept and the new time goes to SecondSentDate,
    ''' and a further resend overwrites SecondSentDate again. A row cleared by UncheckSentMark keeps
    ''' its original SentDate, so re-sending it is recorded as a second send.
    ''' </summary>
    Private Sub UpdateUIAsyncSentFields(Par As Object)
        Dim li As System.Windows.Forms.ListViewItem = Par.li
        Dim Row As DataRow = Par.row
        Dim SentDate As DateTime = CDate(Par.SentDate)
        Dim strSendedByUser As String = CStr(Par.UserFullName)

        li.ImageKey = conIconCheckedDocument
        If Row.IsNull(Row.Table.Columns("SentDate"), DataRowVersion.Original) Then
            Row("SentDate") = SentDate
            li.SubItems("SentDate").Text = SentDate.ToString
        Else
            Row("SentDate") = Row(Row.Table.Columns("SentDate"), DataRowVersion.Original)
            Row("SecondSentDate") = SentDate
            li.SubItems("SentDate").Text = CStr(Row("SentDate"))
            li.SubItems("SecondSentDate").Text = SentDate.ToString
        End If
        ' The user name shown is cut to the SentByUser column's MaxLength.
        li.SubItems("SentByUser").Text = strSendedByUser.SubstringTry(0, Row.Table.Columns("SentByUser").MaxLength)
    End Sub

#Region "Siuntimo el. paštu funkcijos"

    ''' <summary>
    ''' Builds the SMTP client once and caches it. An error while building, e.g. a non-numeric port
    ''' failing CInt, comes back as ErrCode 16 with the exception's message.
    ''' </summary>
    Private Function CreateEmailServer() As DalriVan.BOResult
        Dim boRes As New DalriVan.BOResult
        boRes.ErrCode = 0
        If Not SmtpClient Is Nothing Then
            Return boRes
        End If
        Try
            SmtpClient = New System.Net.Mail.SmtpClient(Me.txtServerName.Text, CInt(Me.txtServerPort.Text))
            With SmtpClient
                .EnableSsl = chkEnableSsl.Checked
                ' 300000 ms, so a single send may wait up to five minutes.
                .Timeout = 300000 ' penkios minutės
                ' NTLM and None both use the default network credentials. Only the Basic branch
                ' sends the entered user name and password.
                If Me.optNTML.Checked Then
                    .UseDefaultCredentials = True
                    .Credentials = Net.CredentialCache.DefaultNetworkCredentials()
                ElseIf Me.optNone.Checked Then
                    .UseDefaultCredentials = True
                    .Credentials = Net.CredentialCache.DefaultNetworkCredentials()
                Else
                    .UseDefaultCredentials = False
                    .Credentials = New Net.NetworkCredential(Me.txtUserName.Text, Me.txtUserPassword.Text)

                End If
            End With
        Catch ex As Net.Mail.SmtpException
            boRes.ErrCode = 16
            boRes.ErrDescription = ex.Message
        Catch ex As Exception
            boRes.ErrCode = 16
            boRes.ErrDescription = ex.Message
        End Try
        Return boRes
    End Function

    ''' <summary>
    ''' Builds and sends one message through the cached client. The fixed subject and body captured
    ''' at start are put before the generated text with one space and trimmed. Example: fixed
    ''' "Invoice" plus generated "No 12" gives "Invoice No 12", and an empty generated part leaves
    ''' "Invoice". With no fixed text the generated text is used as is.
    ''' </summary>
    Private Function SendDocumentByEmail(EMail As String, EMailName As String, Subject As String, Body As String, AttachmentName As String, AttachmentContent() As Byte) As DalriVan.BOResult
        Dim msg As Net.Mail.MailMessage = New Net.Mail.MailMessage()
        Dim boRes As New DalriVan.BOResult
        boRes.ErrCode = 0

        If Me.localSubject.Length > 0 Then
            Subject = String.Format("{0} {1}", Me.localSubject, Subject).Trim
        End If
        If Me.localBody.Length > 0 Then
            Body = String.Format("{0} {1}", Me.localBody, Body).Trim
        End If

        Try

            'Construct the message.
            msg.From = New Net.Mail.MailAddress(Me.txtSenderEMail.Text, BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("Name").ToString.RemoveString("""", CompareMethod.Binary))
            ' Double quotes are removed from the recipient's display name, as from the company
            ' name used for the sender.
            msg.To.Add(New Net.Mail.MailAddress(EMail, EMailName.RemoveString("""", CompareMethod.Binary)))
            msg.Subject = Subject
            msg.Body = Body
            If Not AttachmentContent Is Nothing Then
                ' The attachment is read from the byte array through a MemoryStream under the name
                ' supplied by the extender.
                msg.Attachments.Add(New Net.Mail.Attachment(New System.IO.MemoryStream(AttachmentContent), AttachmentName))

            End If

            'Sends the message.
            SmtpClient.Send(msg)

        Catch ex As Net.Mail.SmtpException
            ' For SMTP errors the description joins the message and the status code on separate
            ' lines.
            boRes.ErrCode = Err.Number
            boRes.ErrDescription = String.Format("{1}{0}{2}{0}", vbCrLf, ex.Message, ex.StatusCode)

        Catch ex As Exception
            boRes.ErrCode = Err.Number
            boRes.ErrDescription = ex.Message
            Return boRes
        End Try
        Return boRes
    End Function

    ''' <summary>
    ''' Final parameter of UpdateEMailBlocking: 1 blocks, and conUnBlockSending's 0 unblocks.
    ''' </summary>
    Private conBlockSending As Integer = 1
    ''' <summary>
    ''' After confirmation, calls UpdateEMailBlocking for each selected row with its RenterClientID,
    ''' today's date and the current user. On success it fills the block fields and gives the item
    ''' the blocked icon, which keeps it out of the send queue. The first failure stops the loop,
    ''' and rows handled before it stay blocked.
    ''' </summary>
    Private Sub mnuEMail_BlockSending_Click(sender As System.Object, e As System.EventArgs) Handles mnuEMail_BlockSending.Click
        Dim strCurrentUser As String = BCSystem2007.BCMainUI.BCSettings.UserSettings.FullName
        Dim bR As DialogResult = BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite užblokuoti pranešimų siuntimą pažymėtiems klientams?")
        ' Only an explicit No cancels.
        If bR = Windows.Forms.DialogResult.No Then Exit Sub

        For Each li As ListViewItem In Me.lvwDocuments.SelectedItems
            Dim boRes As DalriVan.BOResult = BCObjectUIO.Properties("UpdateEMailBlocking", _
                                                                        li.Tag.Item("RenterClientID").ToString & ",'" & _
                                                                        Today.ToShortDateString & "','" & strCurrentUser.Replace("'", "''") & "'," & _
                                                                        conBlockSending.ToString)
            If boRes.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(boRes.ErrDescription)
                Exit For
            End If
            li.Tag.Item("BlockDate") = Today.ToShortDateString
            li.Tag.Item("BlockByUser") = strCurrentUser

            li.SubItems("BlockDate").Text = Today.ToShortDateString
            li.SubItems("BlockByUser").Text = strCurrentUser

            li.ImageKey = "DeletedDocument"

            boRes = Nothing
        Next

        Me.lvwDocuments.SelectedItems.Clear()
        Me.ValidateInput()
    End Sub

    Private conUnBlockSending As Integer = 0
    ''' <summary>
    ''' Reverses blocking for the selected rows with flag 0 and clears the block fields. The icon
    ''' goes back to checked if the row has a SentDate, otherwise to blank, so the row is pending
    ''' again.
    ''' </summary>
    Private Sub mnuEMail_UnblockSending_Click(sender As System.Object, e As System.EventArgs) Handles mnuEMail_UnblockSending.Click
        Dim strCurrentUser As String = BCSystem2007.BCMainUI.BCSettings.UserSettings.FullName
        Dim bR As DialogResult = BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite atblokuoti pranešimų siuntimą pažymėtiems klientams?")
        If bR = Windows.Forms.DialogResult.No Then Exit Sub

        For Each li As ListViewItem In Me.lvwDocuments.SelectedItems
            Dim boRes As DalriVan.BOResult = BCObjectUIO.Properties("UpdateEMailBlocking", _
                                                                        li.Tag.Item("RenterClientID").ToString & ",'" & _
                                                                        Today.ToShortDateString & "','" & strCurrentUser.Replace("'", "''") & "'," & _
                                                                        conUnBlockSending.ToString)

            If boRes.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(boRes.ErrDescription)
                Exit For
            End If
            li.Tag.Item("BlockDate") = String.Empty
            li.Tag.Item("BlockByUser") = String.Empty

            li.SubItems("BlockDate").Text = String.Empty
            li.SubItems("BlockByUser").Text = String.Empty
            If li.Tag.IsNull("SentDate") Then
                li.ImageKey = conIconBlankDocument
            Else
                li.ImageKey = conIconCheckedDocument
            End If

            boRes = Nothing
        Next

        Me.lvwDocuments.SelectedItems.Clear()
        Me.ValidateInput()
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Ctrl+click on a sent or blocked item clears its sent mark. The modifier test is an exact
    ''' match, so Ctrl+Shift+click does nothing.
    ''' </summary>
    Private Sub lvwDocuments_ItemClick(sender As Object, e As BCBaseViews.BCListViewEventArgs) Handles lvwDocuments.ItemClick
        If System.Windows.Forms.Control.ModifierKeys = System.Windows.Forms.Keys.Control Then
            If e.Item.ImageKey = conIconBlankDocument Then Exit Sub
            If Not e.Row.Table.Columns.Contains("SentDate") Then
                Exit Sub
            End If

            Me.UncheckSentMark(e.Row, e.Item)
        End If
    End Sub

    ''' <summary>
    ''' Makes a row pending again: the list texts and the current SentDate are cleared, so it
    ''' re-enters the send queue and counts in CheckNotSendedInvoices. The original row version is
    ''' left untouched.
    ''' </summary>
    Private Sub UncheckSentMark(Row As DataRow, Item As System.Windows.Forms.ListViewItem)
        Item.ImageKey = conIconBlankDocument
        Item.SubItems("SentDate").Text = String.Empty
        Item.SubItems("SecondSentDate").Text = String.Empty
        Item.SubItems("SentByUser").Text = String.Empty
        Row("SentDate") = DBNull.Value

        ValidateInput()
    End Sub

    ''' <summary>
    ''' Sets each new item's starting icon. The item is blank when neither SentDate nor BlockDate is
    ''' set, checked whenever SentDate is set (even if blocked), and blocked when only BlockDate is
    ''' set.
    ''' </summary>
    Private Sub lvwInvoices_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwDocuments.ItemAdd
        If Not e.Row.Table.Columns.Contains("SentDate") Then
            Exit Sub
        End If

        If e.Row.IsNull("SentDate") AndAlso e.Row.IsNull("BlockDate") Then
            e.Item.ImageKey = conIconBlankDocument
        ElseIf Not e.Row.IsNull("SentDate") Then
            e.Item.ImageKey = conIconCheckedDocument
        Else
            e.Item.ImageKey = "DeletedDocument"
        End If
    End Sub

#Region "Validavimas"

    ''' <summary>
    ''' True when at least one item from the last filled table has a null SentDate. Take(1) stops
    ''' the scan at the first match. It does not look at icons or addresses, so the button can
    ''' enable while the queue would be empty.
    ''' </summary>
    Private Function CheckNotSendedInvoices()
        Dim iCount As Integer = lvwDocuments.Items.Cast(Of Object).Select( _
                                                        Function(li)
                                                            Return CType(li, System.Windows.Forms.ListViewItem)
                                                        End Function).Where( _
                                                        Function(li)
                                                            Return CType(li.Tag, DataRow).Table.TableName = _EmailinRowsTableName _
                                                                                                                                    AndAlso _
                                                                   CType(li.Tag, DataRow).IsNull("SentDate")
                                                        End Function).Select( _
                                                        Function(li)
                                                            Return li
                                                        End Function).Take(1).Count

        Return iCount > 0


    End Function

    ''' <summary>
    ''' Send is enabled only when the list has items and CheckNotSendedInvoices finds a pending row.
    ''' </summary>
    Private Sub ValidateInput()
        btnSendByEMail.Enabled = lvwDocuments.Items.Count > 0 AndAlso CheckNotSendedInvoices()
    End Sub

#End Region

    ''' <summary>
    ''' The Uncheck item is enabled only when the first selected row has a SentDate column with a
    ''' value.
    ''' </summary>
    Private Sub mnuEMail_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuEMail.Opening
        Me.mnuEMail_UncheckSentMark.Enabled = lvwDocuments.SelectedItems.Count > 0 AndAlso _
            CType(lvwDocuments.SelectedItems.Item(0).Tag, DataRow).Table.Columns.Contains("SentDate") AndAlso _
            Not lvwDocuments.SelectedItems.Item(0).Tag.Isnull("SentDate")
    End Sub

    Private Sub mnuEMail_UncheckSentMark_Click(sender As System.Object, e As System.EventArgs) Handles mnuEMail_UncheckSentMark.Click
        If lvwDocuments.SelectedItems.Count = 0 Then Exit Sub
        UncheckSentMark(CType(lvwDocuments.SelectedItems.Item(0).Tag, DataRow), lvwDocuments.SelectedItems.Item(0))
    End Sub

    ''' <summary>
    ''' Switching document type rebuilds the filter and columns and reloads that type's subject,
    ''' body and template settings. The flag stops re-entry and ignores the selection made during
    ''' InitForm.
    ''' </summary>
    Private Sub cmbDocumentType_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbDocumentType.SelectedValueChanged
        If boolChanging Then
            Exit Sub
        End If
        boolChanging = True
        InitListview()
        FillEmailTextSettings()
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Cached client, built by CreateEmailServer. Nothing means the next send builds a new one from
    ''' the current control values.
    ''' </summary>
    Private WithEvents SmtpClient As System.Net.Mail.SmtpClient

    ''' <summary>
    ''' Default for the four '#'-separated anti-spam parts, in the order btnSaveSettings_Click
    ''' writes them: human emulation flag, seconds between sends, generate-subject state,
    ''' generate-body state.
    ''' </summary>
    Private Const constStandardAntispamSettings As String = "1#0#1#1"

    ''' <summary>
    ''' Loads the locally stored SMTP, anti-spam and authentication settings into the controls.
    ''' </summary>
    Private Sub FillCommonSettings()
        Me.txtServerName.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailServerNameKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)
        Me.txtServerPort.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailServerPortKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)
        Me.txtSenderEMail.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailSenderEMailKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)

        FillEmailTextSettings()

        Dim strStandardSettings As String = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailAntiSPAMSettings", constStandardAntispamSettings, DalriVan.IBCSettings.conSaveSettings.Locally)
        Dim arrAntispamSettings() As String = strStandardSettings.Split("#"c)
        ' A stored value without exactly four parts is replaced by the default, e.g. "1#5" has two
        ' parts and falls back.
        If constStandardAntispamSettings.Split("#"c).Length <> arrAntispamSettings.Length Then
            arrAntispamSettings = constStandardAntispamSettings.Split("#"c)
        End If
        ' A parse failure, e.g. a non-numeric timeout, is swallowed. Controls set before the
        ' failing part keep their new values.
        Try
            Me.rbSendWithHumanEmulation.Checked = arrAntispamSettings(0) = "1"
            Me.pnlAntiSPAMsettings.Visible = Me.rbSendWithHumanEmulation.Checked
            Me.txtSendingTimout.NumericValue = CDec(arrAntispamSettings(1))
            Me.chkGenerateSubject.CheckState = CType(CInt(arrAntispamSettings(2)), CheckState)
            Me.chkGenerateBody.CheckState = CType(CInt(arrAntispamSettings(3)), CheckState)

        Catch ex As Exception

        End Try
        ' The authentication mode is stored as 0, 1 or 2 and defaults to None.
        Dim intAuthentication As Integer = CInt(BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailAuthenticationKey", CStr(conModeNone), DalriVan.IBCSettings.conSaveSettings.Locally))
        Me.txtUserName.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailSenderNameKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)
        Me.txtUserPassword.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailSenderPasswordKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)
        Me.chkEnableSsl.Checked = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailuthenticationEnableSSLKey", "0", DalriVan.IBCSettings.conSaveSettings.Locally) = "1"

        ' A stored value outside 0–2 leaves all three options unchecked. CheckEMailSettings then
        ' asks for no credentials, while CreateEmailServer takes its Basic branch.
        Me.optNone.Checked = intAuthentication = conModeNone
        Me.optBasic.Checked = intAuthentication = conModeBasic
        Me.txtUserName.Enabled = Me.optBasic.Checked
        Me.txtUserPassword.Enabled = Me.optBasic.Checked
        Me.optNTML.Checked = intAuthentication = conModeNTLM

        ' Freshly loaded values count as saved.
        Me.btnSaveSettings.Enabled = False
    End Sub

#Region "Nustatymų sąsajų komponentų metodai"

#Region "svarbiausių el. pašto programos nustatymų metodai"

    ''' <summary>
    ''' Numbers stored under EMailAuthenticationKey, read in FillCommonSettings and written in
    ''' btnSaveSettings_Click.
    ''' </summary>
    Private conModeNone As Integer = 0
    Private conModeBasic As Integer = 1
    Private conModeNTLM As Integer = 2

    ''' <summary>
    ''' Saves server and authentication settings locally. The send timeout is saved as the textbox's
    ''' raw text, which FillCommonSettings later converts with CDec.
    ''' </summary>
    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailServerNameKey", Me.txtServerName.Text, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailServerPortKey", Me.txtServerPort.Text, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailuthenticationEnableSSLKey", Me.chkEnableSsl.CheckState.ToInt.ToString, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailSenderEMailKey", Me.txtSenderEMail.Text, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailSenderNameKey", Me.txtUserName.Text, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailSenderPasswordKey", Me.txtUserPassword.Text, DalriVan.IBCSettings.conSaveSettings.Locally)

        Dim arr(3) As String
        arr(0) = Me.rbSendWithHumanEmulation.Checked.ToInt.ToString
        arr(1) = Me.txtSendingTimout.TextBox.Text
        arr(2) = Me.chkGenerateSubject.CheckState.ToInt.ToString
        arr(3) = Me.chkGenerateBody.CheckState.ToInt.ToString

        ' Example: emulation on, 3 seconds, subject checked, body unchecked gives "1#3#1#0".
        Dim strVal As String = Join(arr, "#")
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailAntiSPAMSettings", strVal, DalriVan.IBCSettings.conSaveSettings.Locally)
        Dim intAuthentication As Integer
        If Me.optNone.Checked Then
            intAuthentication = conModeNone
        ElseIf Me.optBasic.Checked Then
            intAuthentication = conModeBasic
        Else
            ' Anything other than None or Basic is saved as NTLM.
            intAuthentication = conModeNTLM
        End If
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", "EMailAuthenticationKey", CStr(intAuthentication), DalriVan.IBCSettings.conSaveSettings.Locally)
        Me.ValidateInput()
        Me.btnSaveSettings.Enabled = False


    End Sub

#End Region

    ''' <summary>
    ''' Any change to server, credential, authentication or anti-spam controls marks the settings as
    ''' unsaved.
    ''' </summary>
    Private Sub txtSenderEMail_TextChanged(sender As Object, e As System.EventArgs) Handles txtServerName.TextChanged, txtServerPort.TextChanged, _
        txtUserName.TextChanged, txtUserPassword.TextChanged, txtSenderEMail.TextChanged, optBasic.Click, optNone.Click, optNTML.Click, txtSendingTimout.ValueChanged, _
        chkGenerateSubject.CheckStateChanged, chkGenerateBody.CheckStateChanged
        ValidateSettingsInput()
    End Sub

    ''' <summary>
    ''' The label shows the usual default port, 465 with SSL and 25 without. It does not change the
    ''' port field.
    ''' </summary>
    Private Sub chkEnableSsl_CheckStateChanged(sender As Object, e As System.EventArgs) Handles chkEnableSsl.CheckStateChanged
        If Me.chkEnableSsl.CheckState = Windows.Forms.CheckState.Checked Then
            Me.lblDefaultPort.Text = "(465)"
        Else
            Me.lblDefaultPort.Text = "(25)"
        End If
        ValidateSettingsInput()
    End Sub

    Private Sub rbSendWithHumanEmulation_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbSendWithHumanEmulation.CheckedChanged, rbSendWithoutTimeout.CheckedChanged
        Me.pnlAntiSPAMsettings.Visible = Me.rbSendWithHumanEmulation.Checked
        Me.ValidateSettingsInput()

    End Sub
    ''' <summary>
    ''' Ignored while boolChanging is set. Dropping the cached client means the next send uses the
    ''' current values even if they have not been saved.
    ''' </summary>
    Private Sub ValidateSettingsInput()
        If boolChanging Then Exit Sub
        SmtpClient = Nothing
        Me.txtUserName.Enabled = Me.optBasic.Checked
        Me.txtUserPassword.Enabled = Me.txtUserName.Enabled
        Me.btnSaveSettings.Enabled = True
    End Sub

    Private Sub FillEmailTextSettings()
        ' Subject and body are stored per document type under the extender OID. If the per-type
        ' value is empty, or no type is chosen, the shared keys are used instead.
        Me.txtSubject.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", ViewExtender?.ExtenderOID & "EMailSubjectKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)
        Me.txtBody.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", ViewExtender?.ExtenderOID & "EMailBodyKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)

        If txtSubject.Text.Length = 0 Then
            txtSubject.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailSubjectKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)
        End If
        If txtBody.Text.Length = 0 Then
            txtBody.Text = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", "EMailBodyKey", String.Empty, DalriVan.IBCSettings.conSaveSettings.Locally)
        End If
        ' The template picker and PDF box are shown only when the extender's view implements
        ' IBCObjectEmail and reports an attachment template.
        Me.IsTemplateAvailable = False
        Dim objectEmail As DalriVan.IBCObjectEmail = TryCast(CurrentBCCommonExtenderView, DalriVan.IBCObjectEmail)
        If Not objectEmail Is Nothing Then
            Me.IsTemplateAvailable = objectEmail.IsAttachmentTemplateAvailable
        End If
        Me.txtSTamplate.Visible = IsTemplateAvailable
        chkExportToPDF.Visible = IsTemplateAvailable
        If IsTemplateAvailable Then
            chkExportToPDF.Enabled = objectEmail.IsAttachmentConvertibleToPDF
            ' A stored template OID shorter than 8 characters falls back to the default OID.
            Dim strTemplateOID As String = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", ViewExtender.ExtenderOID & "EMailAttachmentTemplateKey", "O0005000", DalriVan.IBCSettings.conSaveSettings.Locally)
            If strTemplateOID.Length < 8 Then
                strTemplateOID = "O0005000"
            End If
            txtSTamplate.BCObjectUIO = BCMainUI.GetObjectUIO(strTemplateOID, True)
            If objectEmail.IsAttachmentConvertibleToPDF Then
                ' The key string here matches the one written in btnSaveSettingsEmailText_Click,
                ' so the two must change together.
                Dim boo As Boolean = BCSystem2007.BCSystem.BCSettings.GetBCSettings("EMailSettings", ViewExtender.ExtenderOID & "EMailSendAttachmentAsPDFKe", "0", DalriVan.IBCSettings.conSaveSettings.Locally) = "1"
                chkExportToPDF.Checked = boo
            End If

        End If
    End Sub

    ''' <summary>
    ''' Changes to subject, body, template or PDF choice enable the text Save button, except while
    ''' the form sets them itself.
    ''' </summary>
    Private Sub txtSubject_Click(sender As Object, e As System.EventArgs) Handles txtSTamplate.AfterSelect, txtSubject.TextChanged, chkExportToPDF.CheckStateChanged, txtBody.TextChanged
        If boolChanging Then Exit Sub
        ValidateSettingsEmailTextInput()
    End Sub


    ''' <summary>
    ''' Saves the text settings under the current extender's OID prefix. With no type selected the
    ''' prefix is empty, so the shared keys that FillEmailTextSettings falls back to are written.
    ''' </summary>
    Private Sub btnSaveSettingsEmailText_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveSettingsEmailText.Click
        btnSaveSettingsEmailText.Enabled = False
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", ViewExtender?.ExtenderOID & "EMailSubjectKey", Me.txtSubject.Text, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", ViewExtender?.ExtenderOID & "EMailBodyKey", Me.txtBody.Text, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", ViewExtender?.ExtenderOID & "EMailAttachmentTemplateKey", Me.txtSTamplate.SelectedOIDR, DalriVan.IBCSettings.conSaveSettings.Locally)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("EMailSettings", ViewExtender?.ExtenderOID & "EMailSendAttachmentAsPDFKe", Me.chkExportToPDF.CheckState.ToInt.ToString, DalriVan.IBCSettings.conSaveSettings.Locally)
    End Sub

    Private Sub txtSTamplate_BCTreeViewBeforeRefresh(sender As Object, e As BCViews.ViewEventRefreshArgs) Handles txtSTamplate.BCTreeViewBeforeRefresh

        ' Only a refresh of the main node gets these fixed parameters.
        If e.IsMainNodeRefresh Then
            e.Params = "O0002700" & "TEMPL"
        End If
    End Sub

    Private Sub ValidateSettingsEmailTextInput()
        btnSaveSettingsEmailText.Enabled = True
    End Sub

#Region "Kintamieji"

    ''' <summary>
    ''' Recomputed on every FillEmailTextSettings call from the current extender's view.
    ''' </summary>
    Private IsTemplateAvailable As Boolean

    ''' <summary>
    ''' Fixed subject and body captured when a send run starts and put before the generated text of
    ''' each message.
    ''' </summary>
    Protected localSubject As String = String.Empty
    Protected localBody As String = String.Empty

#End Region

#End Region
End Class
