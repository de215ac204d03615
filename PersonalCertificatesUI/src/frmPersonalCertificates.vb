' Shows one employee's certificate records in a tabbed panel: qualification certificates, medical
' certificates, trainings, work safety books, plus personal data and education. On load, five
' permissions are read once; SetTabsSecurityPermission then removes each tab the user may not view
' and fills the others from named Properties queries keyed by the bound object's OIDR. A shared
' context menu works out which list opened it, limits add/edit/delete by that list's permissions,
' and routes each action by the selected tab to an Add/Edit/Fill trio. Each of those opens a
' dialog and refills the list only when the dialog reports success.
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007
Imports System.IO

Public Class frmPersonalCertificates
    Inherits BCViews.BCBaseUCSimple

    ''' <summary>
    ''' Permission objects filled once in the Load handler and read again by the tab setup, the
    ''' double-click handlers and the context menu.
    ''' </summary>
    Dim SecQualification As BCSecurity.BCPermission
    Dim SecMedical As BCSecurity.BCPermission
    Dim SecSafety As BCSecurity.BCPermission
    Dim SecTraining As BCSecurity.BCPermission
    Dim SecPersonalInfo As BCSecurity.BCPermission

    ''' <summary>
    ''' QualificationID of the last row drawn black in the "show all" safety book list. It carries
    ''' over between ItemAdd events, so FillSafetyBook resets it to 0 before each full fill.
    ''' </summary>
    Dim _qualificationID As Integer = 0

    Private Sub frmPersonalCertificates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Raised before anything is filled so the safety book radio handlers ignore CheckedChanged
        ' events during setup. InitForm lowers it when setup ends.
        boolChanging = True

        SecQualification = BCMainUI.BCSecurity.CheckPermission("CQualificationCertificate")
        SecMedical = BCMainUI.BCSecurity.CheckPermission("CMedicalCertificate")
        SecTraining = BCMainUI.BCSecurity.CheckPermission("CTraining")
        SecSafety = BCMainUI.BCSecurity.CheckPermission("CSafetyCertificate")
        SecPersonalInfo = BCMainUI.BCSecurity.CheckPermission("CCertificateManagement")

        InitForm()
    End Sub

    Private Sub InitForm()

        'Užkraunama nuotrauka
        LoadFoto()

        'Suformuojamos visos dalys ir tikrinamos teisės į jas (Peržiūra, Įvedimas, Pakeitimas)
        SetTabsSecurityPermission()

        ' From here on, toggling the safety book radio buttons refills the list.
        boolChanging = False
    End Sub

    'Užpildome bendros informacijos laukus
    Private Sub FillGeneralInfo()
        ' Reads the bound object's Fields row. Dates are optional and stay blank when null; every
        ' other column goes through ToString, so nulls show as empty text.
        Dim row As DataRow
        Dim Info As String
        row = Me.BCObjectUIO.Fields

        txtUserName.Text = row("Name").ToString
        txtUserLastName.Text = row("LastName").ToString
        txtPersonalGroup.Text = row("GroupName").ToString
        txtPersonalNumber.Text = row("PersonalNumber").ToString
        txtTitle.Text = row("TitleName").ToString
        txtDepartment.Text = row("DepartmentName").ToString

        If Not row.IsNull("UsrAccDate") Then
            txtWorkDateFrom.Text = CType(row.Item("UsrAccDate"), Date).ToShortDateString
        End If
        If Not row.IsNull("UsrRelDate") Then
            txtWorkDateTo.Text = CType(row.Item("UsrRelDate"), Date).ToShortDateString
        End If

        If Not row.IsNull("GimimoData") Then
            FillPersonalDataRow("Gimimo data", CType(row.Item("GimimoData"), Date).ToShortDateString)
        Else
            FillPersonalDataRow("Gimimo data", "")
        End If
       
        FillPersonalDataRow("Gimimo vieta", row("GimimoVieta").ToString)

        FillPersonalDataRow("Asmens kodas", row("UsrPersCode").ToString)

        FillPersonalDataRow("SoDra pažymėjimo serija, numeris", row("SodraSerija").ToString & row("SodraNumeris").ToString)

        ' Builds one passport line from series and number glued together, then the issue date, the
        ' expiry date and the issuer. A missing date shows as "?", e.g. series AB, number 123, no
        ' issue date gives "AB123 Išdavimo data ? Galiojimo data ..." with the expiry and issuer
        ' following.
        Info = row("PasoSerija").ToString & row("PasoNum").ToString & " Išdavimo data "
        If Not row.IsNull("PasoisdData") Then
            Info = Info & row.Item("PasoisdData").ToShortDateString
        Else
            Info = Info & "?"
        End If
        Info = Info & " Galiojimo data "
        If Not row.IsNull("GaliojaIki") Then
            Info = Info & row.Item("GaliojaIki").ToShortDateString
        Else
            Info = Info & "?"
        End If
        Info = Info & " Išdavė: " & row("KienoIsduotas").ToString
        FillPersonalDataRow("Paso duomenys", Info)
       
        FillPersonalDataRow("Tautybė", row("NationalityName").ToString)

        FillPersonalDataRow("Pilietybė", row("CitizenshipName").ToString)

        ' A null flag counts as "Taip" just like any non-zero value; only an explicit 0 gives
        ' "Ne".
        If row.IsNull("PermanentResidenceIndetification") OrElse row("PermanentResidenceIndetification") <> 0 Then
            Info = "Taip"
        Else
            Info = "Ne"
        End If
        FillPersonalDataRow("Nuolatinis Lietuvos gyventojas", Info)

        FillPersonalDataRow("Nuolatinio gyvenimo valstybė", row("CitizenshipStateName").ToString)

        FillPersonalDataRow("Savivaldybė", row("MunicipalityName").ToString)

        FillPersonalDataRow("Namų adresas", row("NamuAdresas").ToString)

        FillPersonalDataRow("Telefonas", row("Telephone").ToString)

        FillPersonalDataRow("E-mail", row("Email").ToString)

        FillPersonalDataRow("Pastabos", row("Comments").ToString)

        FillPersonalDataRow("Darbuotojo kodas", row("UserPref").ToString)

        txtEducation.Text = row("EducationName").ToString
        row = Nothing
    End Sub

    ''' <summary>
    ''' Appends one label/value pair to lvwPersonalData, with the label in the first column and the
    ''' value as the only subitem.
    ''' </summary>
    Private Sub FillPersonalDataRow(ByVal DataName As String, ByVal DataPreview As String)
        Dim li As ListViewItem
        li = lvwPersonalData.Items.Add(DataName)
        li.SubItems.Add(DataPreview)
    End Sub

    'Užkrauname darbuotojo nuotrauką
    Private Sub LoadFoto()

        Try
            Dim m As MemoryStream
            ' Passes the OIDR with its first eight characters cut off, like the certificate
            ' queries; FillEducations passes the whole OIDR instead.
            Dim res As BOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserFoto", Me.BCObjectUIO.OIDR.Substring(8))
            If res.ErrCode <> 0 Then
                MessageError(res.ErrDescription)
                Exit Sub
            End If

            ' An employee with no stored photo leaves the picture box as it is.
            If res.Table.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim img() As Byte = CType(res.Row.Item("Foto"), Byte())
            res = Nothing
            ' The stream is left open on purpose, since Image.FromStream needs its source stream
            ' to stay open for the image's whole lifetime. Any exception here, such as a null Foto
            ' value or bytes that are not an image, is swallowed and the picture stays unchanged.
            m = New MemoryStream(img)
            pictFoto.Image = Image.FromStream(m)


        Catch ex As Exception

        End Try
    End Sub

    'Užpildom darbuotojo išsimokymus
    Private Sub FillEducations()
        ' Cleared first, so refilling does not duplicate rows.
        lvwEducation.Items.Clear()

        ' The whole OIDR is sent wrapped in single quotes, unlike the other queries, which send it
        ' unquoted and without its first eight characters.
        Dim res As BOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0100100_GetEducation", "'" & Me.BCObjectUIO.OIDR & "'")
        If res.ErrCode <> 0 Then
            MessageError(res.ErrDescription)
            Exit Sub
        End If

        Dim dt As DataTable = res.Ds.Tables.Item(0)
        res = Nothing

        ' Columns are filled in order: from date, to date, institution, speciality, document.
        ' Missing dates become empty cells so the later subitems stay in their columns. The source
        ' DataRow is kept in Tag.
        For Each DR As DataRow In dt.Rows
            Dim LI As ListViewItem
            If Not DR.IsNull("DateFrom") Then
                LI = lvwEducation.Items.Add(DR.Item("DateFrom"))
            Else
                LI = lvwEducation.Items.Add(String.Empty)
            End If
            LI.Tag = DR

            With LI.SubItems
                If Not DR.IsNull("DateTo") Then
                    .Add(DR.Item("DateTo"))
                Else
                    .Add(String.Empty)
                End If

                .Add(DR.Item("Institution").ToString)
                .Add(DR.Item("Speciality").ToString)
                .Add(DR.Item("Document").ToString)
            End With
        Next

    End Sub

    

#Region " Popup menu "
    Private Sub mnuActions_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        ' The same menu serves all four lists, so the list that opened it is taken from
        ' SourceControl.
        Dim LW As ListView = CType(CType(sender, ContextMenuStrip).SourceControl, ListView)
        ' Edit and Delete need exactly one selected row, because both read SelectedItems(0). The
        ' permission check runs after this and can only narrow these values.
        mnuEdit.Enabled = (LW.Items.Count > 0) AndAlso (LW.SelectedItems.Count = 1)
        mnuDelete.Enabled = mnuEdit.Enabled

        SetSelectedObjectMenuSecurity(LW)
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        With TabControl1
            If .SelectedTab Is tpQualificationCertificates Then
                AddQualificationCertificates()
            ElseIf .SelectedTab Is tpWorkSafetyBooks Then
                If lvwWorkSafetyBook.SelectedItems.Count > 0 Then
                    AddSafetyBook(lvwWorkSafetyBook.SelectedItems(0))
                Else
                    AddSafetyBook()
                End If
            ElseIf .SelectedTab Is tpTrainings Then
                AddTraining()
            ElseIf .SelectedTab Is tpMedicalCertificates Then
                AddMedical()
            End If
        End With
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        With TabControl1
            If .SelectedTab Is tpQualificationCertificates Then
                EditQualificationCertificates()
            ElseIf .SelectedTab Is tpWorkSafetyBooks Then
                EditSafetyBook()
            ElseIf .SelectedTab Is tpTrainings Then
                EditTraining()
            ElseIf .SelectedTab Is tpMedicalCertificates Then
                EditMedical()
            End If
        End With
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' The menu item's owner is the context menu, and its SourceControl is the list that was
        ' right-clicked. The selected row's Tag must hold a DataRow with an OIDR column, which is
        ' used to build a temporary object for deletion.
        Dim MRow As DataRow = CType(CType(CType(sender.owner, ContextMenuStrip).SourceControl, ListView).SelectedItems(0).Tag, DataRow)
        Dim UIO As BCSystem2007.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(MRow.Item("OIDR")), False)
        Try
            Dim res As BOResult = UIO.DeleteBCObject(True)
            If res.ErrCode <> 0 Then
                ' Error code 16 ends the delete silently; any other error is shown. Either way the
                ' list is not refreshed.
                If res.ErrCode <> 16 Then
                    MessageError(res.ErrDescription)
                End If
                Exit Sub
            End If
        Catch ex As Exception
            MessageError(ex.Message)
        End Try

        ' Reached after a successful delete, and also after a caught exception, since the Catch
        ' does not exit. The list on the current tab is then reloaded.
        If TabControl1.SelectedTab Is tpQualificationCertificates Then
            FillQualificationCertificates()
        ElseIf TabControl1.SelectedTab Is tpTrainings Then
            FillTraining()
        ElseIf TabControl1.SelectedTab Is tpWorkSafetyBooks Then
            FillSafetyBook()
        ElseIf TabControl1.SelectedTab Is tpMedicalCertificates Then
            FillMedical()
        End If
    End Sub

    Private Sub SetSelectedObjectMenuSecurity(ByVal Lvw As ListView)
        Dim ListSec As BCSecurity.BCPermission
        ' Matched by control name, so renaming a list in the designer drops it into Case Else. In
        ' that case the method returns and mnuAdd keeps whatever state it had from the last
        ' opening.
        Select Case Lvw.Name
            Case "lvwWorkSafetyBook"
                ListSec = SecSafety
            Case "lvwMedicalCertificates"
                ListSec = SecMedical
            Case "lvwQualificationCertificates"
                ListSec = SecQualification
            Case "lvwTrainings"
                ListSec = SecTraining
            Case Else
                Exit Sub
        End Select

        ' Add depends only on insert permission. Edit and Delete are ANDed with the selection
        ' checks already made in mnuActions_Opening.
        mnuAdd.Enabled = ListSec.InsertPermission
        mnuEdit.Enabled = mnuEdit.Enabled AndAlso ListSec.UpdatePermission
        mnuDelete.Enabled = mnuDelete.Enabled AndAlso ListSec.DeletePermission
    End Sub
#End Region

    Private Sub SetTabsSecurityPermission()
        ' Each certificate tab is either removed or given its columns and then filled; columns are
        ' created first so the fill has columns to place data in.
        If Not SecQualification.SelectPermission Then
            Me.TabControl1.TabPages.Remove(tpQualificationCertificates)
        Else
            CreateColumns_QualificationCertificates()
            FillQualificationCertificates()
        End If

        If Not SecMedical.SelectPermission Then
            Me.TabControl1.TabPages.Remove(tpMedicalCertificates)
        Else
            CreateColumns_Medical()
            FillMedical()
        End If

        If Not SecTraining.SelectPermission Then
            Me.TabControl1.TabPages.Remove(tpTrainings)
        Else
            CreateColumns_Training()
            FillTraining()
        End If

        If Not SecSafety.SelectPermission Then
            Me.TabControl1.TabPages.Remove(tpWorkSafetyBooks)
        Else
            CreateColumns_SavetyBook()
            FillSafetyBook()
        End If

        'Čia tikrinama Personalo skiltinių teisės
        If Not SecPersonalInfo.SelectPermission Then
            Me.TabControl1.TabPages.Remove(tpEducation)
            Me.TabControl1.TabPages.Remove(tpPersonalData)

        Else
            FillGeneralInfo()
            FillEducations()

        End If
    End Sub


#Region "Medicinos pažymėjimai "

    Private Sub CreateColumns_Medical()
        With lvwMedicalCertificates
            ' Single selection keeps SelectedItems(0), used by the edit and delete paths,
            ' unambiguous. The trailing "d" passed to the date columns is the .NET short-date
            ' format string.
            .MultiSelect = False
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False

            .Columns.Clear()
            .AddColumn("CertificateNumber", "Sveikatos paso numeris", HorizontalAlignment.Left, 140)
            .AddColumn("Factors", "Kenksmingi faktorai", HorizontalAlignment.Left, 400)
            .AddColumn("InspectionDate", "Medicininio apžiūrėjimo data", HorizontalAlignment.Left, 100, , "d")
            .AddColumn("NextInspectionDate", "Sekančio medicininio apžiūrėjimo data", HorizontalAlignment.Left, 100, , "d")
            .AddColumn("Comment", "Gydytojo rekomendacijos", HorizontalAlignment.Left, 100)
        End With
    End Sub

    Private Sub FillMedical()
        ' The query result's ErrCode is checked before filling; on error a message is shown and
        ' the list keeps its previous rows.
        Dim objBOResult As BOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0600100_GetMedicalCertificates", Me.BCObjectUIO.OIDR.Substring(8).ToString())
        If objBOResult.ErrCode <> 0 Then
            MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If

        lvwMedicalCertificates.FillRows(objBOResult.Table)
        objBOResult = Nothing
    End Sub

    Private Sub AddMedical()
        Dim F As New frmMedicalCertificate
        With F
            .BCObjectUIO = BCObjectUIO
            ' A Nothing row tells the dialog to create a new record. If the dialog ends without
            ' boolOK, the list is not reloaded.
            .mRow = Nothing
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillMedical()
    End Sub

    Private Sub EditMedical()
        Dim F As New frmMedicalCertificate
        ' The selected position is saved before the dialog because FillMedical rebuilds the list,
        ' and the same index is selected again afterwards.
        Dim Index As Integer = lvwMedicalCertificates.SelectedItems(0).Index
        With F
            .BCObjectUIO = BCObjectUIO
            .mRow = CType(lvwMedicalCertificates.SelectedItems(0).Tag, DataRow)
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillMedical()

        'select previously selected item
        lvwMedicalCertificates.Items.Item(Index).Selected = True
        lvwMedicalCertificates.Items.Item(Index).EnsureVisible()
    End Sub

    Private Sub lvwMedicalCertificates_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMedicalCertificates.DoubleClick
        ' Double-click editing is allowed only with update permission, matching the menu's Edit
        ' rule.
        If Not SecMedical.UpdatePermission Then Exit Sub
        If lvwMedicalCertificates.SelectedItems.Count > 0 Then
            EditMedical()
        End If
    End Sub

    Private Sub lvwMedicalCertificates_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwMedicalCertificates.ItemAdd
        ' Once the list already holds more than one item, each newly added row is greyed; the
        ' first row added keeps the default colour.
        If lvwMedicalCertificates.Items.Count > 1 Then
            e.Item.ForeColor = Drawing.Color.DarkGray
        End If
    End Sub
#End Region

#Region "Darbų saugos knygelių įrašai"
    Private Sub CreateColumns_SavetyBook()
        With lvwWorkSafetyBook
            .MultiSelect = False
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False

            .Columns.Clear()
            .AddColumn("BookNumber", "Knygelės Nr", HorizontalAlignment.Left, 140)
            .AddColumn("BookDate", "Išdavimo data", HorizontalAlignment.Left, 90, , "d")
            .AddColumn("QualificationName", "Kvalifikacija", HorizontalAlignment.Left, 200)
            .AddColumn("CertificationDateFrom", "Atestacijos data", HorizontalAlignment.Left, 100, , "d")
            .AddColumn("CertificationDateTo", "Atestacijos pabaiga", HorizontalAlignment.Left, 100, , "d")
            .AddColumn("FirmName", "Įstaigos pavadinimas", HorizontalAlignment.Left, 200)
        End With
    End Sub

    Private Sub FillSafetyBook()
        ' Returns quietly when no object is bound, because the query key comes from BCObjectUIO.
        If Me.BCObjectUIO Is Nothing Then Exit Sub
        Dim objBOResult As BOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0600300_GetWorkSafetyBooks", Me.BCObjectUIO.OIDR.Substring(8).ToString())
        If objBOResult.ErrCode <> 0 Then
            MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If

        ' Show-all lists every row and lets lvwWorkSafetyBook_ListItemAdded colour them, which is
        ' why the tracker is reset first; otherwise only the latest active book per qualification
        ' is shown.
        If rbWorkSafetyBools_ShowAll.Checked Then
            _qualificationID = 0
            lvwWorkSafetyBook.FillRows(objBOResult.Table)
        Else
            GetActualLastSafetyBook(objBOResult.Table)
        End If

        objBOResult = Nothing
    End Sub

    Private Sub AddSafetyBook(Optional ByVal LI As ListViewItem = Nothing)
        Dim F As New frmWorkSafetyBook
        With F
            .BCObjectUIO = BCObjectUIO
            .mRow = Nothing
            If LI IsNot Nothing Then
                ' When a row is selected, its book number (first column) and issue date (second
                ' column, parsed from the shown text) are passed to the new-book dialog as the
                ' previous certificate.
                .LastCertificateNumber = LI.Text
                .LastCertificateIssueDate = DateTime.Parse(LI.SubItems(1).Text)
            End If
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillSafetyBook()
    End Sub

    Private Sub EditSafetyBook()
        Dim F As New frmWorkSafetyBook
        ' The index is saved before the refill so the same position can be selected again
        ' afterwards. The Try tolerates the list having become shorter.
        Dim Index As Integer = lvwWorkSafetyBook.SelectedItems(0).Index
        With F
            .BCObjectUIO = BCObjectUIO
            .mRow = CType(lvwWorkSafetyBook.SelectedItems(0).Tag, DataRow)
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillSafetyBook()

        'select previously selected item
        Try
            lvwWorkSafetyBook.Items.Item(Index).Selected = True
            lvwWorkSafetyBook.Items.Item(Index).EnsureVisible()
        Catch ex As Exception
            'Just in case
        End Try
    End Sub

    Private Sub lvwWorkSafetyBook_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwWorkSafetyBook.DoubleClick
        If Not SecSafety.UpdatePermission Then Exit Sub
        If lvwWorkSafetyBook.SelectedItems.Count > 0 Then
            EditSafetyBook()
        End If
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, since either one changing means the list must be refilled. It is
    ''' skipped while boolChanging is set during load.
    ''' </summary>
    Private Sub rbWorkSafetyBooks_OnlyLast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWorkSafetyBooks_OnlyLast.CheckedChanged, rbWorkSafetyBools_ShowAll.CheckedChanged
        If boolChanging Then Exit Sub
        FillSafetyBook()
    End Sub

    Private Sub GetActualLastSafetyBook(ByVal datatable As DataTable)
        ' Clone copies only the schema, giving an empty table with the same columns for the picked
        ' rows.
        Dim copyTable As DataTable = datatable.Clone
        Dim intQualificationID As Integer = 0
        ' Only active rows are considered, sorted by qualification name and then newest
        ' certification first, so the first row of each run is the latest. The row is kept only
        ' when its QualificationID differs from the previous kept one; rows with a null
        ' QualificationID are skipped. Example: A newer, A older, B gives A newer and B.
        For Each dr As DataRow In datatable.Select("ActualIdentification=1", "QualificationName, CertificationDateFrom Desc")
            If Not dr.IsNull("QualificationID") AndAlso intQualificationID <> dr("QualificationID") Then
                intQualificationID = CType(dr("QualificationID"), Integer)
                copyTable.ImportRow(dr)
            End If
        Next

        ' The kept rows are re-sorted newest certification first across all qualifications before
        ' display.
        lvwWorkSafetyBook.FillRows(copyTable.Select("", "CertificationDateFrom Desc"))
    End Sub

    Private Sub lvwWorkSafetyBook_ListItemAdded(ByVal sender As System.Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwWorkSafetyBook.ItemAdd
        ' In "only last" mode every row is already the current one, so colours are left alone.
        If rbWorkSafetyBooks_OnlyLast.Checked Then Exit Sub
        If e.Row("ActualIdentification") = 0 Then
            e.Item.ForeColor = System.Drawing.Color.DarkGray
            Exit Sub
        End If

        ' Among active rows, the first row seen for a new QualificationID is black and becomes the
        ' tracked ID, and later rows for it are greyed. This relies on the query returning rows
        ' grouped by qualification in order of importance.
        If Not e.Row.IsNull("QualificationID") AndAlso _qualificationID <> e.Row("QualificationID") Then
            e.Item.ForeColor = System.Drawing.Color.Black
            _qualificationID = CInt(e.Row("QualificationID"))
        Else
            e.Item.ForeColor = System.Drawing.Color.DarkGray
        End If
    End Sub
#End Region

#Region "Mokymai"
    Private Sub CreateColumns_Training()
        With lvwTrainings
            .MultiSelect = False
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False

            .Columns.Clear()
            ' Dokumento tipas is the only centred column; the document date column uses the
            ' short-date format.
            .AddColumn("DocumentDate", "Dokumentų data", HorizontalAlignment.Left, 120, , "d")
            .AddColumn("TrainingName", "Mokymų tema", HorizontalAlignment.Left, 140)
            .AddColumn("TrainingMethod", "Mokymo metodas", HorizontalAlignment.Left, 200)
            .AddColumn("DocumentNumber", "Dokumento numeris", HorizontalAlignment.Left, 100)
            .AddColumn("DocumentType", "Dokumento tipas", HorizontalAlignment.Center, 100)
            .AddColumn("FirmName", "Įstaigos pavadinimas", HorizontalAlignment.Left, 200)
        End With
    End Sub

    Private Sub FillTraining()
        ' Same pattern as the other certificate lists: an error shows a message and leaves the
        ' list unchanged.
        Dim objBOResult As BOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0600400_GetTrainings", Me.BCObjectUIO.OIDR.Substring(8).ToString())
        If objBOResult.ErrCode <> 0 Then
            MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If

        lvwTrainings.FillRows(objBOResult.Table)
        objBOResult = Nothing
    End Sub

    Private Sub AddTraining()
        Dim F As New frmTrainingDocument
        With F
            .BCObjectUIO = BCObjectUIO
            .mRow = Nothing
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillTraining()
    End Sub

    Private Sub EditTraining()
        Dim F As New frmTrainingDocument
        ' The index is saved before the dialog because FillTraining rebuilds the list, and the
        ' same position is selected again afterwards.
        Dim Index As Integer = lvwTrainings.SelectedItems(0).Index
        With F
            .BCObjectUIO = BCObjectUIO
            .mRow = CType(lvwTrainings.SelectedItems(0).Tag, DataRow)
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillTraining()

        'select previously selected item
        lvwTrainings.Items.Item(Index).Selected = True
        lvwTrainings.Items.Item(Index).EnsureVisible()
    End Sub

    Private Sub lvwTrainings_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTrainings.DoubleClick
        ' Double-click editing requires the training update permission and a selected row.
        If Not SecTraining.UpdatePermission Then Exit Sub
        If lvwTrainings.SelectedItems.Count > 0 Then
            EditTraining()
        End If
    End Sub
#End Region

#Region "Kvalifikacijos pažymėjimai"
    Private Sub CreateColumns_QualificationCertificates()
        With lvwQualificationCertificates
            .MultiSelect = False
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False

            .Columns.Clear()
            .AddColumn("Actual", "Aktualus", HorizontalAlignment.Left, 60)
            .AddColumn("QualificationName", "Kvalifikacija", HorizontalAlignment.Left, 200)
            ' IsAppraising is a boolean column, shown as text through the list's converter; the
            ' False argument comes before that converter.
            .AddColumn("IsAppraising", "Atestuojama", HorizontalAlignment.Left, 100, False, _
                    AddressOf BCListView.Converter_BoolToString)
            .AddColumn("CertificateDate", "Išdavimo data", HorizontalAlignment.Left, 80, , "d")
            .AddColumn("CertificateNumber", "Pažymėjimo numeris", HorizontalAlignment.Left, 100)
            .AddColumn("QualificationTypeName", "Pažymėjimo tipas", HorizontalAlignment.Left, 150)
            .AddColumn("FirmName", "Kas išdavė", HorizontalAlignment.Left, 300)
        End With
    End Sub

    Private Sub FillQualificationCertificates()
        ' The query key is the OIDR without its first eight characters, as in the other
        ' certificate queries.
        Dim objBOResult As BOResult = Me.BCObjectUIO.BCMainUI.Properties("DO0600200_GetQualificationCertificates", Me.BCObjectUIO.OIDR.Substring(8).ToString())
        If objBOResult.ErrCode <> 0 Then
            MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If

        lvwQualificationCertificates.FillRows(objBOResult.Table)
        objBOResult = Nothing
    End Sub

    Private Sub AddQualificationCertificates()
        Dim F As New frmQualificationCertificate
        With F
            .BCObjectUIO = BCObjectUIO
            ' A Nothing row makes the dialog add a new certificate. The list is reloaded only when
            ' the dialog sets boolOK.
            .mRow = Nothing
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillQualificationCertificates()
    End Sub

    Private Sub EditQualificationCertificates()
        Dim F As New frmQualificationCertificate
        ' The position is captured before the dialog so it can be selected again after
        ' FillQualificationCertificates rebuilds the rows.
        Dim Index As Integer = lvwQualificationCertificates.SelectedItems(0).Index
        With F
            .BCObjectUIO = BCObjectUIO
            .mRow = CType(lvwQualificationCertificates.SelectedItems(0).Tag, DataRow)
            .ShowDialog()
        End With
        If Not F.boolOK Then Exit Sub
        F = Nothing
        FillQualificationCertificates()

        'select previously selected item
        lvwQualificationCertificates.Items.Item(Index).Selected = True
        lvwQualificationCertificates.Items.Item(Index).EnsureVisible()
    End Sub

    Private Sub lvwQualificationCertificates_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwQualificationCertificates.DoubleClick
        ' Editing by double-click needs update permission, the same rule the context menu applies.
        If Not SecQualification.UpdatePermission Then Exit Sub
        If lvwQualificationCertificates.SelectedItems.Count > 0 Then
            EditQualificationCertificates()
        End If
    End Sub

    Private Sub lvwQualificationCertificates_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwQualificationCertificates.ItemAdd
        ' Only rows flagged as actual (1) are black; every other value is greyed.
        If e.Row("ActualIdentification") = 1 Then
            e.Item.ForeColor = System.Drawing.Color.Black
        Else
            e.Item.ForeColor = System.Drawing.Color.DarkGray
        End If
    End Sub
#End Region

End Class
