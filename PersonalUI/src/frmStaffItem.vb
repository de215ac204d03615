' Drives an edit form for a staff position record held in the form's BCObjectUIO, reached from a
' clicked list row or tree node. On load, SetParentID picks the parent for a new record and shows
' the upper-level item, InitForm copies the record's fields into the controls and looks up its
' department and assigned user, and the buttons stay hidden until a name and a title are present.
' Save copies the controls back in UpdateObjectData, saves, rebuilds OIDR and Preview, and tells
' the desktop and the clicked node to refresh. New swaps in a fresh object under the same parent,
' and Cancel re-reads the stored data.
Imports BCViews.BCPropertyForm
Imports DalriVan
Imports BCSystem2007
Imports BCBaseViews
Imports BCViews
Imports BCCommonUI

Public Class frmStaffItem

#Region " Variables "

    ''' <summary>
    ''' Row chosen in the calling list; SetParentID and FillStaffDepartment use it only while the
    ''' record has no ID yet.
    ''' </summary>
    Public ClickedRow As DataRow = Nothing  ' nurodo it_rasu sarso ir programu ijungimo pasirinkta eilute
    ''' <summary>
    ''' When set, its NodeRefresh is called after each successful save.
    ''' </summary>
    Public ClickedBCNode As BCTreeNode

#End Region

#Region " Form code "

    Private Sub frmPersonalStaffItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetParentID()
        InitForm()
        ShowButtons(False)
    End Sub

    'Nustato kaip priskirti paskirtaji:
    'Nustato tevine ID - 
    Private Sub SetParentID()
        ' Parent is assigned only for a new record. A clicked leaf (GroupFlag 0) gives its own
        ' ParentID, so the new item becomes its sibling. A clicked group gives its ID, so a group
        ' with ID 5 yields ParentID 5 and the lookup key "O0101900" & "5".
        If ClickedRow IsNot Nothing Then
            If Me.BCObjectUIO.Fields.IsNull("ID") Then
                If ClickedRow("GroupFlag") = 0 Then
                    Me.BCObjectUIO.Fields("ParentID") = ClickedRow("ParentID")
                Else
                    Me.BCObjectUIO.Fields("ParentID") = ClickedRow("ID")
                End If
            End If
        End If

        'Pasiimam upper lvl item
        If Me.BCObjectUIO.Fields("ParentID") = 0 Then Return

        ' A ParentID of 0 returned above, so the upper-level text is left as it was; a failed
        ' lookup shows "???".
        With Me.BCObjectUIO.Properties("GetBCObject", String.Format("'{0}'", "O0101900" & Me.BCObjectUIO.Fields("ParentID").ToString))
            If .ErrCode <> ResultError.NoError Then BCMainUI.MessageError(.ErrDescription) : txtUpperLevelItem.Text = "???" : Exit Sub
            txtUpperLevelItem.Text = .Row("Preview")
        End With
    End Sub

    Private Sub InitForm()
        Dim ObjectType As String = Me.BCObjectUIO.Fields("OType").ToString.ToUpper

        ' The flag stays raised for the whole copy from fields to controls and is lowered at the
        ' end.
        boolChanging = True

        txtName.Text = Me.BCObjectUIO.Fields("Name").ToString

        'Pareigybes skyriaus nustatymas
        FillStaffDepartment()

        txtTitle.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(String.Concat("O0001623", Me.BCObjectUIO.Fields("PersonalTitleID").ToString), False)

        If Not Me.BCObjectUIO.Fields.IsNull("SalaryValue") Then
            ' Two decimals without digit grouping, e.g. 1234.5 becomes "1234.50" in the current
            ' culture's decimal format.
            txtSalary.Text = FormatNumber(Me.BCObjectUIO.Fields("SalaryValue"), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
        End If

        If Not BCObjectUIO.Fields.IsNull("DateFrom") Then
            dtpDateFrom.Value = CDate(BCObjectUIO.Fields("DateFrom"))
            dtpDateFrom.Checked = True
        Else
            dtpDateFrom.Checked = False 'Tuscias galioja nuo
            ' The placeholder date is only shown; with Checked False, UpdateObjectData stores
            ' DBNull, not this value.
            dtpDateFrom.Value = New Date(2000, 1, 1)
        End If

        If Not BCObjectUIO.Fields.IsNull("DateTo") Then
            dtpDateTo.Value = CDate(BCObjectUIO.Fields("DateTo"))
            dtpDateTo.Checked = True
        Else
            dtpDateTo.Checked = False 'Tuscias galioja iki
            dtpDateTo.Value = New Date(2099, 12, 31)
        End If

        ' A record with an assigned user, or one whose user lookup failed, gets its title and both
        ' dates locked.
        txtTitle.Enabled = Not FillUserData()
        dtpDateFrom.Enabled = txtTitle.Enabled
        dtpDateTo.Enabled = txtTitle.Enabled
        boolChanging = False
    End Sub

    'Pareigybes skyriaus nustatymas:
    Private Sub FillStaffDepartment()
        Dim StaffDepartmentID As Integer

        txtStaffDepartment.Text = String.Empty
        ' A saved record asks the server for its department; an empty result leaves the box blank.
        ' An unsaved one takes DepartmentID from the clicked row, falling back to
        ' ParentDepartmentID.
        If Not BCObjectUIO.Fields.IsNull("ID") Then
            'Yra pareigybes ID
            With Me.BCObjectUIO.Properties("GetStaffItemDepartment", Me.BCObjectUIO.Fields("ID").ToString)
                If .ErrCode <> ResultError.NoError Then
                    BCMainUI.MessageError(.ErrDescription)
                    txtStaffDepartment.Text = "???"
                    Exit Sub
                End If
                If .Table.Rows.Count > 0 Then
                    txtStaffDepartment.Text = .Row("DepartmentName")
                    Exit Sub
                End If
            End With
        Else
            'Pareigybes ID nera
            If ClickedRow Is Nothing Then Exit Sub
            If Not ClickedRow.IsNull("DepartmentID") Then
                StaffDepartmentID = ClickedRow("DepartmentID")
            ElseIf Not ClickedRow.IsNull("ParentDepartmentID") Then
                StaffDepartmentID = ClickedRow("ParentDepartmentID")
            Else
                Exit Sub
            End If

            With BCObjectUIO.BCMainUI.Properties("DO0001604_GetBCObject", String.Concat("O0001604", StaffDepartmentID.ToString))
                If .ErrCode <> ResultError.NoError Then
                    BCMainUI.MessageError(.ErrDescription)
                    txtStaffDepartment.Text = "???"
                    Exit Sub
                End If
                txtStaffDepartment.Text = .Row("Preview")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the user lookup fails or finds a user row, and False for an unsaved record
    ''' or no row; InitForm uses this to lock fields.
    ''' </summary>
    Private Function FillUserData()

        txtUserPreview.Text = String.Empty
        txtUserTitle.Text = String.Empty
        txtUserDepartment.Text = String.Empty

        If Me.BCObjectUIO.Fields.IsNull("ID") Then Return False

        With Me.BCObjectUIO.Properties("GetStaffItemUser", Me.BCObjectUIO.Fields("ID").ToString)
            If .ErrCode <> ResultError.NoError Then BCMainUI.MessageError(.ErrDescription) : Return True

            If .Table.Rows.Count > 0 Then
                txtUserPreview.Text = .Row("UserPreview")
                txtUserTitle.Text = .Row("TitleName")
                txtUserDepartment.Text = .Row("DepartmentName")
                Return True

            End If
        End With

        Return False

    End Function

    Private Sub txtTitle_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.AfterSelect
        Dim BCSelect As txtSelect = CType(sender, txtSelect)

        ' Clearing the title also sets PersonalTitleID to 0 and empties the name; a chosen title
        ' fills the name only when it is empty, so a typed name survives.
        If BCSelect.SelectedRow Is Nothing Then
            Me.BCObjectUIO.Fields("PersonalTitleID") = 0
            txtName.Text = String.Empty
        Else
            Me.BCObjectUIO.Fields("PersonalTitleID") = BCSelect.SelectedRow("ID")
            If txtName.Text.Length = 0 Then txtName.Text = BCSelect.textBox.Text
        End If

        ' Buttons need a non-empty name and a title identifier longer than 8 characters, so a bare
        ' 8-character prefix does not count as a selection.
        ShowButtons(txtName.Text.Length > 0 AndAlso txtTitle.SelectedOIDR.Length > 8)
    End Sub

    Private Sub txtTitle_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtTitle.BCTreeViewNodeClick
        ' Group rows cannot be picked, so only leaf titles reach AfterSelect.
        e.Cancel = (e.Row("GroupFlag") = 1)
    End Sub

    ''' <summary>
    ''' The same button check is shared by both date pickers and, below, by the name and salary
    ''' boxes.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        ShowButtons(txtName.Text.Length > 0 AndAlso txtTitle.SelectedOIDR.Length > 8)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtSalary.TextChanged
        ShowButtons(txtName.Text.Length > 0 AndAlso txtTitle.SelectedOIDR.Length > 8)
    End Sub

#End Region

#Region " Button "

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim BCBase As BCObjectUIO = Me.BCObjectUIO.GetBCObject("")
        Dim OIDR As String = Me.BCObjectUIO.OIDR

        ' Enabled Save means unsaved edits, so the user must confirm that they are discarded
        ' first.
        If btnSave.Enabled AndAlso BCMainUI.MessageQuestionYesNo("Uždaryti be išsaugojimo?") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If BCBase Is Nothing Then Exit Sub

        With Me.BCObjectUIO.Fields
            ' The new record inherits the current ParentID, so it lands under the same parent.
            BCBase.Fields("ParentID") = .Item("ParentID")     'jei rasoma subitema, is kurios mygtuko nueita, nustatoma aukstesnio lygio ID
            BCBase.Fields("OType") = "Title"
        End With

        Me.BCObjectUIO = BCBase
        Me.BCObjectUIO.Preview = My.Resources.con_ItemNew

        InitForm()
        ' The old OIDR, captured before the swap, lets the desktop replace the old entry with the
        ' new one.
        RaiseEventRefreshObjectOnDesktop(OIDR, BCBase.OIDR)

        ShowButtons(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        With BCObjectUIO.Read(False)
            If .ErrCode <> ResultError.NoError Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
            InitForm()
        End With
        ShowButtons(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' OIDR is captured before saving because a new record only gets its ID during Save.
        Dim OIDR As String = Me.BCObjectUIO.OIDR

        UpdateObjectData()

        With BCObjectUIO.Save(Nothing)
            If .ErrCode <> ResultError.NoError Then BCMainUI.MessageError(.ErrDescription) : Exit Sub
        End With

        '= '' Mandatory '= ''
        With BCObjectUIO
            ' OIDR is OID followed by the ID, e.g. ID 42 appends "42"; Preview follows the saved
            ' Name.
            .OIDR = .OID & .Fields("ID").ToString()
            .Preview = .Fields("Name").ToString()
        End With
        RaiseEventRefreshObjectOnDesktop(OIDR, BCObjectUIO.OIDR)
        '= '' Mandatory end'= ''

        If Me.ClickedBCNode IsNot Nothing Then Me.ClickedBCNode.NodeRefresh()

        '= UI Updates =
        ShowButtons(False)
    End Sub

    Private Sub UpdateObjectData()
        With Me.BCObjectUIO.Fields
            .Item("Name") = txtName.Text
            If txtSalary.Text.Trim.Length = 0 Then
                .Item("SalaryValue") = DBNull.Value
            Else
                ' Blank salary is stored as DBNull; any other text goes through CDec in the
                ' current culture.
                .Item("SalaryValue") = CDec(txtSalary.Text)
            End If
            ' DepartmentID is cleared on every save; the form shows the department only from
            ' FillStaffDepartment's lookups.
            .Item("DepartmentID") = DBNull.Value
            .Item("PersonalTitleID") = Me.txtTitle.SelectedRow("ID")

            'Date From:
            If Me.dtpDateFrom.Checked Then
                ' Dates are written as the current culture's short date text, not as Date values.
                .Item("DateFrom") = dtpDateFrom.Value.ToShortDateString
            Else
                .Item("DateFrom") = DBNull.Value
            End If

            'Date To:
            If Me.dtpDateTo.Checked Then
                .Item("DateTo") = dtpDateTo.Value.ToShortDateString
            Else
                .Item("DateTo") = DBNull.Value
            End If

            ' A null ParentCode is replaced with an empty string before saving.
            If BCObjectUIO.Fields.IsNull("ParentCode") Then .Item("ParentCode") = String.Empty

        End With
    End Sub

#End Region

End Class
