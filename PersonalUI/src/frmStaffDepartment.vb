' Edits one staff department record held in BCObjectUIO. On load, SetParentID fixes the parent
' link, InitForm copies the fields into the controls, and the Save and Cancel buttons start
' hidden. Each name, date or department edit shows them again, but only while the name is
' non-empty and the department selection key is longer than eight characters. Save writes the
' controls back through UpdateObjectData, stores the record and rebuilds its key. Cancel re-reads
' the record, and New swaps in a fresh object under the same parent.
Imports System.Windows.Forms
Imports DalriVan
Imports BCSystem2007
Imports BCViews

Public Class frmStaffDepartment
    Public ClickedRow As DataRow = Nothing
    Public ClickedBCNode As BCTreeNode
    Private Sub frmStaffDepartment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetParentID()
        InitForm()
        ShowButtons(False)
    End Sub
    Private Sub SetParentID()
        ' A missing ID marks an unsaved record. When new, ClickedRow is the parent, so its Preview
        ' is shown and its ID becomes ParentID. When not new, ClickedRow is the record itself, so
        ' its ParentPreview is shown.
        boolNew = BCObjectUIO.Fields.IsNull("ID")
        If Not ClickedRow Is Nothing Then
            If boolNew Then
                Me.txtUpperLevelItem.Text = ClickedRow.Item("Preview").ToString
                BCObjectUIO.Fields.Item("ParentID") = ClickedRow.Item("ID")
            Else
                Me.txtUpperLevelItem.Text = ClickedRow.Item("ParentPreview").ToString
            End If
        Else
            If boolNew Then
                ' With no clicked row, a new record gets ParentID 0.
                BCObjectUIO.Fields.Item("ParentID") = 0
            End If
        End If
    End Sub
    Private Sub InitForm()
        ' The flag stays True while the fields are copied into the controls.
        boolChanging = True
        Me.txtName.Text = BCObjectUIO.Fields.Item("Name").ToString
        ' The picker's object key is the fixed prefix followed by the current DepartmentID.
        Me.txtDepartment.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001604" & BCObjectUIO.Fields("DepartmentID").ToString, False)
        If Not BCObjectUIO.Fields.IsNull("DateFrom") Then
            dtpDateFrom.Value = BCObjectUIO.Fields.Item("DateFrom")
            dtpDateFrom.Checked = True
        Else
            dtpDateFrom.Checked = False
            ' A null date leaves the picker unchecked and shows a fixed placeholder.
            ' UpdateObjectData turns an unchecked picker back into DBNull.
            dtpDateFrom.Value = New Date(2000, 1, 1)
        End If
        If Not BCObjectUIO.Fields.IsNull("DateTo") Then
            dtpDateTo.Value = BCObjectUIO.Fields.Item("DateTo")
            dtpDateTo.Checked = True
        Else
            dtpDateTo.Checked = False
            dtpDateTo.Value = New Date(2099, 12, 31)
        End If
        boolChanging = False
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        ShowButtons(Me.txtName.Text.Length > 0 AndAlso txtDepartment.SelectedOIDR.Length > 8)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ShowButtons(Me.txtName.Text.Length > 0 AndAlso txtDepartment.SelectedOIDR.Length > 8)
    End Sub


    Private Sub txtDepartment_AfterSelect(ByVal sender As Object, ByVal e As EventArgs) Handles txtDepartment.AfterSelect
        ' A cleared selection nulls DepartmentID and empties the name. A selected row sets
        ' DepartmentID, and it fills the name only if the name is still blank, so a typed name is
        ' kept.
        If txtDepartment.SelectedRow Is Nothing Then
            BCObjectUIO.Fields.Item("DepartmentID") = DBNull.Value
            Me.txtName.Text = String.Empty
        Else
            BCObjectUIO.Fields.Item("DepartmentID") = txtDepartment.SelectedRow("ID")
            If Me.txtName.Text.Length = 0 Then Me.txtName.Text = txtDepartment.textBox.Text
        End If
        ShowButtons(Me.txtName.Text.Length > 0 AndAlso txtDepartment.SelectedOIDR.Length > 8)
    End Sub
    Private Sub txtDepartment_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtDepartment.BCTreeViewNodeClick
        ' Group rows, where GroupFlag is 1, cannot be picked as the department.
        e.Cancel = e.Row.Item("GroupFlag") = 1
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim objectNew As BCObjectUIO
        ' The new object is fetched before the unsaved-changes question. Answering No returns
        ' without using it.
        objectNew = BCObjectUIO.GetBCObject(String.Empty)
        Dim oldOIDR As String = BCObjectUIO.OIDR
        If btnSave.Enabled Then
            If BCMainUI.MessageQuestionYesNo("Uždaryti be išsaugojimo?") = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If
        If Not objectNew Is Nothing Then
            With BCObjectUIO.Fields
                ' The new record takes the current ParentID and OType and becomes a group
                ' (GroupFlag 1).
                objectNew.Fields.Item("ParentID") = .Item("ParentID")
                objectNew.Fields.Item("GroupFlag") = 1
                objectNew.Fields.Item("OType") = .Item("OType")
                objectNew.Fields.Item("ParentCode") = String.Empty
            End With
            BCObjectUIO = objectNew
            BCObjectUIO.Preview = My.Resources.Resources.con_mnuDepartmentNew
            boolNew = True
            InitForm()
            ' Passes the old and new keys so the desktop entry can be swapped.
            Me.RaiseEventRefreshObjectOnDesktop(oldOIDR, objectNew.OIDR)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim result As BOResult
        result = BCObjectUIO.Read(False)
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
        Else
            Me.InitForm()
            ShowButtons(False)
        End If
        result = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim result As BOResult
        Dim oidr As String
        ' The old key is captured first, because OIDR is rebuilt after saving.
        oidr = BCObjectUIO.OIDR
        UpdateObjectData()
        result = BCObjectUIO.Save(Nothing)
        If result.ErrCode <> 0 Then
            BCMainUI.MessageError(result.ErrDescription)
            ' On a failed save the buttons stay visible and OIDR is unchanged.
            Exit Sub
        End If
        result = Nothing
        With BCObjectUIO
            ' The key is OID joined with the saved ID, so a new record receives its real key here.
            .OIDR = .OID & .Fields.Item("ID").ToString
            .Preview = .Fields.Item("Name").ToString
            Me.RaiseEventRefreshObjectOnDesktop(oidr, BCObjectUIO.OIDR)
            Me.boolNew = False
            If Not ClickedBCNode Is Nothing Then ClickedBCNode.NodeRefresh()
        End With
        ShowButtons(False)
    End Sub
    Private Sub UpdateObjectData()
        With BCObjectUIO.Fields
            .Item("Name") = txtName.Text
            .Item("SalaryValue") = 0
            ' This assumes a department row is selected. Save is only shown once the selection key
            ' passes the length check.
            .Item("DepartmentID") = txtDepartment.SelectedRow.Item("ID")
            If dtpDateFrom.Checked Then
                .Item("DateFrom") = dtpDateFrom.Value.ToShortDate
            Else
                .Item("DateFrom") = DBNull.Value
            End If
            If dtpDateTo.Checked Then
                .Item("DateTo") = dtpDateTo.Value.ToShortDate
            Else
                .Item("DateTo") = DBNull.Value
            End If
            ' A null ParentCode is stored as an empty string before saving.
            If .IsNull("ParentCode") Then .Item("ParentCode") = String.Empty
        End With
    End Sub
End Class
