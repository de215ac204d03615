' Edits one work-time norm record held in BCObjectUIO. When GroupFlag is 0 it shows a year and a
' per-month list of working days and hours; when GroupFlag is 1 it shows a name and a main-group
' checkbox. Load fetches the permission, then InitForm fills the controls from the record and
' ValidateInput sets the buttons after every change. Save checks the year, copies the controls
' into the fields through UpdateObject and saves. New replaces BCObjectUIO with a fresh object,
' and Cancel re-reads the record and rebuilds the form. The boolChanging flag suppresses button
' enabling and the checkbox handler while the form is being filled.
Option Strict Off

Public Class frmPersonalWorkTimeNorms
    Public ClickedBCNode As BCViews.BCTreeNode

    Private mSec As BCSystem2007.BCSecurity.BCPermission
    Private dtNormYears As DataTable

    Private Sub frmPersonalWorkTimeNorms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The permission must be loaded before InitForm, because ValidateInput reads
        ' mSec.UpdatePermission.
        mSec = CType(BCObjectUIO.BCMainUI.GetObjectUI("O0100900"), PersonalWorkTimeNormsUIO).GetTimeNormPermission()

        InitForm()
    End Sub
    Private Sub InitForm()

        ' Keeps Save disabled and makes chkMainGroupFlag_CheckedChanged ignore the Checked value
        ' set below.
        boolChanging = True

        ' Runs before NormYear is read into txtYear, because it may overwrite NormYear with a
        ' proposed next year.
        GetNormYears()

        With BCObjectUIO.Fields

            gbNorms.Visible = (.Item("GroupFlag") = 0)
            chkMainGroupFlag.Visible = (.Item("GroupFlag") = 1)
            chkMainGroupFlag.Checked = (.Item("MainGroupFlag") = 1)
            txtName.Enabled = (.Item("GroupFlag") = 1)
            txtName.TextBox.Text = .Item("Name").ToString

            If .Item("GroupFlag") = 0 Then
                ' Uses the same OIDR length threshold as GetNormYears, so the list of existing
                ' years is loaded only when the year can be edited.
                txtYear.Enabled = BCObjectUIO.OIDR.Length < 9
                txtYear.TextBox.Text = .Item("NormYear").ToString

                FillNorms()

            End If
        End With

        ValidateInput()
        boolChanging = False

    End Sub
    Private Sub GetNormYears()

        dtNormYears = Nothing
        ' dtNormYears stays Nothing here, which makes CheckNormYear skip its duplicate-year test.
        If BCObjectUIO.OIDR.Length > 8 Then Exit Sub
        If BCObjectUIO.Fields.Item("GroupFlag") = 1 Then Exit Sub

        Dim BOR As DalriVan.BOResult = BCObjectUIO.Properties("GetNormYears", BCObjectUIO.Fields.Item("ParentID").ToString)

        ' On error dtNormYears also stays Nothing and NormYear is left unchanged.
        If BOR.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(BOR.ErrDescription)
            Exit Sub
        End If

        dtNormYears = BOR.Table
        BOR = Nothing

        ' With no rows the current year is proposed; otherwise the first row's NormYear plus one
        ' is proposed, so a first row holding N gives N+1.
        If dtNormYears.Rows.Count = 0 Then
            BCObjectUIO.Fields.Item("NormYear") = Year(Today)
        Else
            BCObjectUIO.Fields.Item("NormYear") = dtNormYears.Rows(0).Item("NormYear") + 1
        End If


    End Sub

    ''' <summary>
    ''' Without update permission all three buttons are disabled, whatever the input.
    ''' </summary>
    Private Sub ValidateInput()

        'Teises nustatom mygtukų būsenas:
        If Not mSec.UpdatePermission Then
            btnSave.Enabled = False
            btnNew.Enabled = False
            btnCancel.Enabled = False
            Exit Sub
        End If

        If boolChanging Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = (txtName.TextBox.Text.Length > 0)
        End If

        ' New and Cancel are never enabled together: New needs Save disabled and Cancel needs it
        ' enabled, and both need an OIDR longer than 8 characters.
        btnNew.Enabled = (Not btnSave.Enabled AndAlso BCObjectUIO.OIDR.Length > 8)
        btnCancel.Enabled = (btnSave.Enabled AndAlso BCObjectUIO.OIDR.Length > 8)

    End Sub

    Private Sub FillNorms()

        Dim dr As DataRow

        ' Columns are built only on the first call; later calls only refill the rows.
        If lvwNorms.Columns.Count = 0 Then
            With lvwNorms

                .MultiSelect = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .EnableLineAutoNumeration = False
                .ShowTotalRow = False
                .CheckBoxes = False

                .Columns.Clear()

                .AddColumn("MonthNumber", "Nr", HorizontalAlignment.Left, 30, False, "")
                .AddColumn("MonthName", "Mėnuo", HorizontalAlignment.Left, 100, False, "")
                .AddColumn("Days", "Darbo dienų", HorizontalAlignment.Center, 120, False, "")
                .AddColumn("Hours", "Darbo valandų", HorizontalAlignment.Center, 120, False, "")

            End With
        End If

        lvwNorms.Items.Clear()

        For Each dr In BCObjectUIO.Ds.Tables("PersonalWorkTimeNormRows").Rows
            With lvwNorms.AddNewLI

                ' The DataRow is kept in Tag so EditNorms can hand it to the month dialog and read
                ' the edited values back.
                .Tag = dr
                .Text = dr.Item("MonthNumber").ToString
                .SubItems("MonthName").Text = Catalogue.GetMonthName(CInt(dr.Item("MonthNumber")))
                ' A null Days or Hours leaves that cell blank.
                If Not dr.IsNull("Days") Then .SubItems("Days").Text = dr.Item("Days").ToString
                If Not dr.IsNull("Hours") Then .SubItems("Hours").Text = dr.Item("Hours").ToString
            End With

        Next

    End Sub

    Private Sub lvwNorms_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNorms.DoubleClick
        ' EditNorms reads SelectedItems(0), so a double-click with nothing selected is ignored.
        If lvwNorms.SelectedItems.Count = 0 Then Exit Sub

        EditNorms()
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged, txtYear.ValueChanged
        ValidateInput()
    End Sub

    Private Sub chkMainGroupFlag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMainGroupFlag.CheckedChanged
        If boolChanging Then Exit Sub

        Dim OID As Integer = 0
        ' OID stays 0 when the record has no ID yet.
        If BCObjectUIO.Fields.IsNull("ID") = False Then OID = CInt(BCObjectUIO.Fields.Item("ID"))

        If chkMainGroupFlag.Checked Then

            ' Checking the box immediately calls DeleteMainGroupFlag with this record's ID.
            ' Unchecking makes no call, and the flag itself is written only on save in
            ' UpdateObject.
            Dim BOR As DalriVan.BOResult = BCObjectUIO.Properties("DeleteMainGroupFlag", OID.ToString)
            If BOR.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(BOR.ErrDescription)
                Exit Sub
            End If
            BOR = Nothing

        End If

        ValidateInput()

    End Sub


    Private Sub mnuActions_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuActions.Opening
        ' Applies the same selection guard as the double-click handler.
        mnuEditNorm.Enabled = lvwNorms.SelectedItems.Count > 0
    End Sub

    Private Sub mnuEditNorm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditNorm.Click
        EditNorms()
    End Sub
    Private Sub EditNorms()
        Using FE As New frmPersonalMonthWorkTimeNorms
        With FE
            .Row = DirectCast(lvwNorms.SelectedItems(0).Tag, DataRow)
            .ShowDialog()

            ' If the dialog is not confirmed, the list and the buttons are left unchanged; leaving
            ' the Using block still disposes the dialog.
            If Not .boolOK Then Exit Sub

            lvwNorms.SelectedItems(0).SubItems("Days").Text = .Row.Item("Days").ToString
            lvwNorms.SelectedItems(0).SubItems("Hours").Text = .Row.Item("Hours").ToString
        End With
        End Using

        ValidateInput()

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' If the reload fails, an error is shown and the form keeps its current contents.
        Dim BOR As DalriVan.BOResult = BCObjectUIO.Read(False)

        If BOR.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(BOR.ErrDescription)
            Exit Sub
        End If

        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' The new object inherits GroupFlag, ParentID and OType. Only year records also copy the
        ' name, and the preview text depends on the record kind.
        Dim O As PersonalWorkTimeNormsUIO = CType(MyBase.BCObjectUIO.GetBCObject(""), PersonalWorkTimeNormsUIO)
        Dim OIDR As String

        With MyBase.BCObjectUIO.Fields

            O.Fields.Item("GroupFlag") = .Item("GroupFlag")
            O.Fields.Item("ParentID") = .Item("ParentID") 'tas pats laboras
            O.Fields.Item("OType") = .Item("OType")
            If .Item("GroupFlag") = 0 Then
                O.Fields.Item("Name") = .Item("Name")
                O.Preview = My.Resources.conNewWorkTimeNormYear
            Else
                O.Preview = My.Resources.conNewWorkTimeNormVariant
            End If

        End With

        ' The old OIDR is kept so the desktop refresh can replace the old entry with the new
        ' object.
        OIDR = MyBase.BCObjectUIO.OIDR
        MyBase.BCObjectUIO = O

        InitForm()
        RaiseEventRefreshObjectOnDesktop(OIDR, O.OIDR)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim BOR As DalriVan.BOResult
        Dim OIDR As String = BCObjectUIO.OIDR

        ' Order matters: a failed year check returns before UpdateObject, so the fields stay
        ' untouched.
        If Not CheckNormYear() Then Exit Sub

        UpdateObject()

        BOR = BCObjectUIO.Save(Nothing)
        If BOR.ErrCode <> 0 Then BCSystem2007.BCMainUI.MessageError(BOR.ErrDescription) : Exit Sub
        BOR = Nothing

        With BCObjectUIO

            If .Fields.Item("GroupFlag") = 0 Then
                ' After saving, the preview shows the year for year records and the name for group
                ' records.
                .Preview = .Fields.Item("NormYear").ToString
            Else
                .Preview = CStr(.Fields.Item("Name"))
            End If
            .BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)

        End With

        If ClickedBCNode IsNot Nothing Then ClickedBCNode.NodeRefresh()


        ' Running ValidateInput with boolChanging set leaves Save disabled after a successful save
        ' until the next edit.
        boolChanging = True
        ValidateInput()
        boolChanging = False

    End Sub

    ''' <summary>
    ''' Returns False when a year record has a non-integer year, or when the year already exists in
    ''' dtNormYears. For example, text "abc" fails the parse, and a year already present in
    ''' dtNormYears fails the Select.
    ''' </summary>
    Private Function CheckNormYear()

        Dim intYear As Integer
        If BCObjectUIO.Fields.Item("GroupFlag") = 0 AndAlso Not Integer.TryParse(txtYear.TextBox.Text, intYear) Then
            BCSystem2007.BCMainUI.MessageExclamation("Neteisingai nurodyti metai!")
            Return False
        End If

        ' Group records and failed year loads leave dtNormYears as Nothing, so they pass here.
        If dtNormYears Is Nothing Then Return True
        If dtNormYears.Select("NormYear = " & CInt(Val(txtYear.TextBox.Text)).ToString()).Length > 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(txtYear.TextBox.Text & " metų normos jau įrašytos!")
            Return False
        End If
        Return True


    End Function
    Private Sub UpdateObject()

        With BCObjectUIO.Fields

            .Item("Name") = txtName.TextBox.Text

            If .Item("GroupFlag") = 0 Then
                ' CheckNormYear has already confirmed that the text parses as an integer.
                .Item("NormYear") = CInt(txtYear.TextBox.Text)
            Else
                ' Group records store no year; the checkbox state is written to MainGroupFlag as 1
                ' or 0.
                .Item("NormYear") = DBNull.Value
                If chkMainGroupFlag.Checked Then .Item("MainGroupFlag") = 1 Else .Item("MainGroupFlag") = 0
            End If

        End With

    End Sub

End Class
