' Implements the employee card: loading the record, choosing which tabs may be used, numbering new
' employees, creating a new employee from the current one, editing the personal-data sub-lists and
' filling the employment-contract list and combo box. Load combines the security permissions and
' then runs InitForm through the base class. InitForm sets boolNew from the current object's OIDR,
' shows or restores tabs, and calls the Fill methods while boolChanging is True. PersonalSec gates
' the New button and the add, edit and delete menu items. btnNew_Click swaps in a fresh object and
' reruns InitForm directly.
Partial Public Class frmPersonal
    Inherits BCViews.BCBaseUC

#Region "Darbuotojo kortelė"

    Private Sub frmPersonal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PersonalSec starts as the CPersonalRights permission. Only when that grants update is it
        ' replaced by CPersonalDepartments merged with the department-specific permission. For
        ' example, if CPersonalDepartments denies insert but CPersonalDepartments plus the
        ' employee's DepartmentID grants it, insert is allowed. Without update rights, the
        ' CPersonalRights permission is kept unchanged.
        PersonalSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalRights")
        If PersonalSec.UpdatePermission Then
            PersonalSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalDepartments")
            Dim DepartmentSec As BCSystem2007.BCSecurity.BCPermission
            If Not BCObjectUIO.Fields.IsNull("DepartmentID") Then
                DepartmentSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalDepartments" & BCObjectUIO.Fields.Item("DepartmentID").ToString)
            Else
                DepartmentSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonal")
            End If

            With PersonalSec
                .SelectPermission = PersonalSec.SelectPermission OrElse DepartmentSec.SelectPermission
                .InsertPermission = PersonalSec.InsertPermission OrElse DepartmentSec.InsertPermission
                .UpdatePermission = PersonalSec.UpdatePermission OrElse DepartmentSec.UpdatePermission
                .DeletePermission = PersonalSec.DeletePermission OrElse DepartmentSec.DeletePermission
            End With
        End If
        SocialFundsSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalSocialFunds")
        ' Both permissions are settled before InitForm is handed to RunWorkerAsync, because
        ' InitForm reads PersonalSec and SocialFundsSec.
        MyBase.RunWorkerAsync(New BCViews.BCBaseUC.delegateFillAsync(AddressOf InitForm), Nothing, False)
    End Sub

    Private Sub InitForm()
        boolChanging = True
        ' An OIDR shorter than nine characters marks a record not yet saved. SetTabsPermission and
        ' the numbering step below both depend on this flag, so it must be set first.
        boolNew = BCObjectUIO.OIDR.Length < 9

        SetTabsPermission()

        ' dtUserOrders is fetched with 0 before any Fill call runs.
        dtUserOrders = GetUserOrders(BCObjectUIO, 0)

        If boolNew Then
            GetPersonalNumber()
        End If

        Fill_UserData()
        FillContractData()
        FillHolidays()
        FillOrders()
        FillInsurance()
        FillIllness()
        FillPrintableDocuments()

        FillSocialFunds()

        FillPersonalSalarySettings()

        boolChanging = False
        ' The New button is enabled only after all fills finish and boolChanging is cleared.
        btnNew.Enabled = PersonalSec.InsertPermission
    End Sub

    Private Sub CreateTabPageReferences()
        ' Each page is stored by index, so pages that SetTabsPermission removes can be re-added
        ' later by RestoreTabPages.
        For i As Integer = 0 To tcCard.TabCount - 1
            tcCardTabPages(i) = tcCard.TabPages(i)
        Next
    End Sub

    Private Sub RestoreTabPages()
        ' More than one page means the full set is already showing. Only a card reduced to
        ' tpUserData is rebuilt.
        If tcCard.TabPages.Count > 1 Then Exit Sub

        ' Indexes 0 to 10 are scanned, stopping at the first empty slot. Stored pages are appended
        ' after tpUserData in their stored order, and tpUserData is skipped because it was never
        ' removed.
        For i As Integer = 0 To 10
            If tcCardTabPages(i) Is Nothing Then Exit Sub
            If tcCardTabPages(i) IsNot tpUserData Then tcCard.TabPages.Add(tcCardTabPages(i))
        Next
    End Sub

    Private Sub SetTabsPermission()
        If boolNew Then
            CreateTabPageReferences()

            ' tpUserData is selected first and the pages are removed over a copy: Mono shows no page in place of a
            ' removed selected one, and it enumerates the live page list, so a removal skips the page after it.
            tcCard.SelectedTab = tpUserData
            For Each tp As TabPage In tcCard.TabPages.Cast(Of TabPage).ToArray
                If tp IsNot tpUserData Then tcCard.TabPages.Remove(tp)
            Next
        Else
            RestoreTabPages()
        End If

        ' Enabling rules: tpUserData is always enabled. The social funds tab needs an existing
        ' record, SocialFundsSec select permission and a non-null UsrAccDate. Every other tab is
        ' enabled only for an existing record.
        For Each tp As TabPage In tcCard.TabPages
            If tp Is tpUserData Then
                tp.Enabled = True
                If boolNew Then
                    tcCard.SelectedTab = tp
                End If
            ElseIf tp Is tpSocialFunds Then
                tp.Enabled = Not boolNew AndAlso SocialFundsSec.SelectPermission AndAlso Not BCObjectUIO.Fields.IsNull("UsrAccDate")
            Else
                tp.Enabled = Not boolNew
            End If
        Next

        ' Inside tcUserData, a new record can use only the page named tpUserData_Main.
        For Each tp As TabPage In tcUserData.TabPages
            If tp.Name = "tpUserData_Main" Then
                tp.Enabled = True
            Else
                tp.Enabled = Not boolNew
            End If
        Next
    End Sub

    Private Sub GetPersonalNumber()
        Dim br As DalriVan.BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetMaxPersonalNumber", "None")

        If br.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(br.ErrDescription)
            Exit Sub
        End If

        ' Sudedame prasminį numerį
        Dim max As String = br.Row("PersonalNumber").ToString
        ' The next number keeps the width of the current maximum. For example, max "0042" gives
        ' Val 42 + 1 = 43, then "0000" & "43" = "000043", and Right 4 gives "0043". For max
        ' "9999", Right 4 of "000010000" gives "0000".
        BCObjectUIO.Fields("PersonalNumber") = Microsoft.VisualBasic.Right( _
           StrDup(max.Length, "0") & (Val(max) + 1).ToString, max.Length)
        br = Nothing
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The empty object inherits GroupFlag, ParentID, OType and DepartmentID, so the new
        ' employee is placed under the same parent and department.
        Dim NewBCObjectUIO As PersonalUIO = DirectCast(BCObjectUIO.GetBCObject(String.Empty), PersonalUIO)
        With BCObjectUIO.Fields
            NewBCObjectUIO.Fields("GroupFlag") = .Item("GroupFlag")
            NewBCObjectUIO.Fields("ParentID") = .Item("ParentID")
            NewBCObjectUIO.Fields("OType") = .Item("OType")
            NewBCObjectUIO.Fields("DepartmentID") = .Item("DepartmentID")
        End With

        ' The old OIDR is captured before BCObjectUIO is replaced, because afterwards the field
        ' refers to the new object. It is then passed to RaiseEventRefreshObjectOnDesktop together
        ' with the new OIDR.
        Dim OldOIDR As String = BCObjectUIO.OIDR.Replace("O0001401", "O0100100")

        BCObjectUIO = NewBCObjectUIO
        BCObjectUIO.Preview = My.Resources.con_mnuUserNew

        ' InitForm is called directly here, not through RunWorkerAsync. It re-evaluates boolNew
        ' from the new object's OIDR.
        InitForm()
        RaiseEventRefreshObjectOnDesktop(OldOIDR, NewBCObjectUIO.OIDR)
    End Sub

#End Region

#Region "Darbuotojo duomenys"

    Private Sub mnuBasic_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuBasic.Opening
        Dim lvw As BCBaseViews.BCListView = DirectCast(GetUserDataLVW(), BCBaseViews.BCListView)
        ' When the selected page has no list, the menu items keep whatever enabled state they had
        ' before.
        If lvw Is Nothing Then Exit Sub

        mnuAdd.Enabled = PersonalSec.InsertPermission
        ' Edit and Delete also require a selected item. Their click handlers read SelectedItems(0)
        ' without checking, so they rely on this gate.
        mnuEdit.Enabled = PersonalSec.UpdatePermission AndAlso lvw.SelectedItems.Count > 0
        mnuDelete.Enabled = PersonalSec.DeletePermission AndAlso lvw.SelectedItems.Count > 0
    End Sub

    Private Function GetUserDataLVW() As ListView
        ' Select Case True returns the list of the first matching page. Any other page gives
        ' Nothing.
        Select Case True
            Case tcUserData.SelectedTab Is tpUserData_FamilyMembers
                Return lvwFamilyMembers

            Case tcUserData.SelectedTab Is tpUserData_Education
                Return lvwEducation

            Case tcUserData.SelectedTab Is tpUserData_Accounts
                Return lvwUserAccounts

            Case tcUserData.SelectedTab Is tpUserData_Invalidity
                Return lvwInvalidity
        End Select
        Return Nothing
    End Function

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        Select Case True
            Case tcUserData.SelectedTab Is tpUserData_FamilyMembers
                ' Nothing asks each Update method to create a new row. Edit passes the selected
                ' item's DataRow instead.
                UpdateFamilyMembers(Nothing)

            Case tcUserData.SelectedTab Is tpUserData_Education
                UpdateEducation(Nothing)

            Case tcUserData.SelectedTab Is tpUserData_Accounts
                UpdateAccount(Nothing)

            Case tcUserData.SelectedTab Is tpUserData_Invalidity
                UpdateInvalidity(Nothing)
        End Select
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        Select Case True
            Case tcUserData.SelectedTab Is tpUserData_FamilyMembers
                UpdateFamilyMembers(DirectCast(lvwFamilyMembers.SelectedItems(0).Tag, DataRow))

            Case tcUserData.SelectedTab Is tpUserData_Education
                UpdateEducation(DirectCast(lvwEducation.SelectedItems(0).Tag, DataRow))

            Case tcUserData.SelectedTab Is tpUserData_Accounts
                UpdateAccount(DirectCast(lvwUserAccounts.SelectedItems(0).Tag, DataRow))

            Case tcUserData.SelectedTab Is tpUserData_Invalidity
                UpdateInvalidity(DirectCast(lvwInvalidity.SelectedItems(0).Tag, DataRow))
        End Select
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If BCSystem2007.BCMainUI.MessageQuestionYesNo("Ar tikrai norite panaikinti?") = Windows.Forms.DialogResult.No Then Exit Sub

        ' ret stays Nothing when no list page is selected, which is why the final error check
        ' tests for Nothing first.
        Dim ret As Object = Nothing
        Select Case True
            Case tcUserData.SelectedTab Is tpUserData_FamilyMembers
                ' Tag holds the row's DataRow and Item is resolved late bound. The list is
                ' refilled only when the delete reports ErrCode 0; otherwise its error is shown.
                ret = BCObjectUIO.BCMainUI.GetObjectUIO("O0101000").DeleteBCObject( _
                   lvwFamilyMembers.SelectedItems(0).Tag.Item("OIDR").ToString)
                If ret.ErrCode = 0 Then
                    Fill_UserData_FamilyMembers()
                End If

            Case tcUserData.SelectedTab Is tpUserData_Education
                ret = BCObjectUIO.BCMainUI.GetObjectUIO("O0101100").DeleteBCObject( _
                   lvwEducation.SelectedItems(0).Tag.Item("OIDR").ToString)
                If ret.ErrCode = 0 Then
                    Fill_UserData_Education()
                End If

            Case tcUserData.SelectedTab Is tpUserData_Accounts
                ret = BCObjectUIO.BCMainUI.GetObjectUIO("O0000500").DeleteBCObject( _
                   lvwUserAccounts.SelectedItems(0).Tag.Item("OIDR").ToString)
                If ret.ErrCode = 0 Then
                    Fill_UserData_Accounts()
                End If

            Case tcUserData.SelectedTab Is tpUserData_Invalidity
                ret = BCObjectUIO.BCMainUI.GetObjectUIO("O0101400").DeleteBCObject( _
                   lvwInvalidity.SelectedItems(0).Tag.Item("OIDR").ToString)
                If ret.ErrCode = 0 Then
                    Fill_UserData_Invalidity()
                End If
        End Select
        If ret IsNot Nothing AndAlso ret.ErrCode <> 0 Then BCSystem2007.BCMainUI.MessageError(ret.ErrDescription)
    End Sub

#End Region

#Region "Darbo sutartys"

    Private Sub FillContractData()
        ' Contracts are filled before the not-main workplace data.
        FillContracts()

        FillNotMainWorkPlace()
    End Sub

    Private Sub FillContracts()
        ' Columns are built only on the first call. Later calls clear and refill just the rows and
        ' the combo box.
        If lvwContracts.Columns.Count = 0 Then
            With lvwContracts
                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False

                .Columns.Clear()
                .AddColumn("Number", "Darbo sutarties Nr", HorizontalAlignment.Left, 70, False, String.Empty)
                .AddColumn("ContractDate", "Darbo sutarties data", HorizontalAlignment.Center, 80, False, String.Empty)
                .AddColumn("ContractType", "Tipas", HorizontalAlignment.Left, 80, False, String.Empty)
                .AddColumn("TerminDate", "Terminas", HorizontalAlignment.Center, 80, False, String.Empty)
                .AddColumn("TestPeriod", "Išbandymo laikotarpis", HorizontalAlignment.Left, 100, False, String.Empty)
                .AddColumn("WorkFromDate", "Darbo pradžia", HorizontalAlignment.Center, 80, False, String.Empty)
                .AddColumn("BreakOffDate", "Nutraukimo data", HorizontalAlignment.Center, 80, False, String.Empty)
                .AddColumn("BreakOffComment", "Sutarties nutraukimo pagrindas", HorizontalAlignment.Left, 200, False, String.Empty)
            End With
        End If

        lvwContracts.Items.Clear()
        cmbContracts.Items.Clear()

        ' užpildo darbo sutartis
        Dim br As DalriVan.BOResult
        br = BCObjectUIO.BCMainUI.Properties("DO0100100_GetContracts", "'" + BCObjectUIO.OIDR + "'")
        ' On a query error the message is shown and the cursor is reset. The list and combo box
        ' stay empty, because both were cleared above.
        If br.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(br.ErrDescription)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If


        Dim tb As DataTable = br.Table
        br = Nothing

        Dim oldChanging As Boolean = boolChanging
        Dim lvi As System.Windows.Forms.ListViewItem
        For Each r As DataRow In tb.Rows
            lvi = lvwContracts.AddNewLI
            lvi.Tag = r
            With r
                ' The image is chosen in priority order: a break-off date wins even for a main
                ' contract, then a non-zero MainContractIndication, and otherwise a blank
                ' document.
                If Not .IsNull("BreakOffDate") Then
                    lvi.ImageKey = "DeletedDocument"
                ElseIf Not .IsNull("MainContractIndication") AndAlso .Item("MainContractIndication") <> 0 Then
                    lvi.ImageKey = "CheckedDocument"
                Else
                    lvi.ImageKey = "BlankDocument"
                End If

                ' Combo items are added in table-row order, one per row. The later IndexOf lookups
                ' depend on this, since they use a row's position in tb as a combo index.
                cmbContracts.Items.Add(CDate(.Item("ContractDate")).ToShortDateString & " Nr. " & .Item("Number").ToString)
                ' The flag is raised only around the selection and then restored to its value on
                ' entry, so a caller such as InitForm that already set it keeps it set.
                boolChanging = True
                If lvi.ImageKey = "CheckedDocument" Then
                    cmbContracts.SelectedIndex = cmbContracts.Items.Count - 1
                End If
                boolChanging = oldChanging
                lvi.Text = .Item("Number").ToString
                lvi.SubItems("ContractDate").Text = CDate(.Item("ContractDate")).ToShortDateString
                lvi.SubItems("ContractType").Text = .Item("ContractType").ToString
                If Not .IsNull("TerminDate") Then
                    lvi.SubItems("TerminDate").Text = CDate(.Item("TerminDate")).ToShortDateString
                End If
                lvi.SubItems("TestPeriod").Text = .Item("TestPeriod").ToString
                If Not .IsNull("WorkFromDate") Then
                    lvi.SubItems("WorkFromDate").Text = CDate(.Item("WorkFromDate")).ToShortDateString
                End If
                If Not .IsNull("BreakOffDate") Then
                    lvi.SubItems("BreakOffDate").Text = CDate(.Item("BreakOffDate")).ToShortDateString
                End If
                lvi.SubItems("BreakOffComment").Text = .Item("BreakOffComment").ToString
            End With
        Next

        If cmbContracts.Items.Count > 0 Then

            ' Prefers the latest contract whose MainContractIndication is non-zero. LINQ
            ' ordering is stable, so among equal dates the earliest row in the table wins.
            Dim tmp As DataRow = (From r As DataRow In tb.Rows _
                                  Where _
                                  Not r.IsNull("MainContractIndication") AndAlso r.Item("MainContractIndication") <> 0 _
                                  Order By r.Item("ContractDate") Descending Select r).FirstOrDefault

            cmbContracts.SelectedIndex = -1
            boolChanging = True
            If Not tmp Is Nothing Then
                cmbContracts.SelectedIndex = tmp.Table.Rows.IndexOf(tmp)
            Else

                ' With no main contract, the latest contract of all is selected. Because the combo
                ' box holds at least one item here, tmp cannot be Nothing.
                tmp = (From r As DataRow In tb.Rows _
                       Order By r.Item("ContractDate") Descending Select r).FirstOrDefault

                cmbContracts.SelectedIndex = tmp.Table.Rows.IndexOf(tmp)
            End If
            boolChanging = oldChanging
        End If
    End Sub

#End Region

End Class
