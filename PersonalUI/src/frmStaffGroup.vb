' Edits one staff group record held in BCObjectUIO.Fields through a name box and two optional date
' pickers. On load, the parent is set from ClickedRow and the fields are copied into the controls,
' with the buttons hidden. They appear only once an edit leaves a non-empty name. Save copies the
' controls back, saves, rebuilds OIDR and Preview, then refreshes the desktop entry and tree node.
' New swaps in a blank object under the same parent, and Cancel re-reads the stored record.
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports System.Drawing.Printing

Imports DalriVan.Extensions
Imports BCSystem2007
Imports DalriVan

Public Class frmStaffGroup
    ''' <summary>
    ''' Set before the form loads. For a new group it is the parent row (ID and Preview are read).
    ''' For an existing group it is the group's own row (ParentPreview is read).
    ''' </summary>
    Public ClickedRow As DataRow = Nothing
    Public ClickedBCNode As BCViews.BCTreeNode

    Private Sub frmStaffGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before InitForm because it decides boolNew from whether ID is null.
        Me.SetParentID()
        InitForm()

        ShowButtons(False)
    End Sub

    Private Sub SetParentID()
        boolNew = BCObjectUIO.Fields.IsNull("ID")
        If Not ClickedRow Is Nothing Then
            If boolNew Then
                txtUpperLevelItem.Text = ClickedRow("Preview").ToString
                BCObjectUIO.Fields.Item("ParentID") = ClickedRow("ID")
            Else
                txtUpperLevelItem.Text = ClickedRow("ParentPreview").ToString
            End If
        ElseIf boolNew Then
            ' With no clicked row, a new group is placed at ParentID 0.
            BCObjectUIO.Fields.Item("ParentID") = 0
        End If
    End Sub


    Private Sub InitForm()

        boolChanging = True

        txtName.Text = BCObjectUIO.Fields.Item("Name").ToString

        If Not BCObjectUIO.Fields.IsNull("DateFrom") Then
            dtpDateFrom.Value = BCObjectUIO.Fields.Item("DateFrom")
            dtpDateFrom.Checked = True
        Else
            dtpDateFrom.Checked = False
            ' An unchecked picker still needs a value, so a placeholder date is shown.
            ' UpdateObjectData writes DBNull for unchecked pickers, so placeholders are never
            ' saved.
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


    ''' <summary>
    ''' Shared by both pickers, so any date change enables the buttons only while the name is
    ''' non-empty.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged, dtpDateFrom.ValueChanged
        ShowButtons(txtName.Text.Length > 0)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ShowButtons(txtName.Text.Length > 0)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The blank object is created before the prompt and dropped if the user answers No.
        Dim objObjectUIO As BCSystem2007.BCObjectUIO = BCObjectUIO.GetBCObject("")
        ' The old identifier is kept so RaiseEventRefreshObjectOnDesktop can replace the old
        ' desktop entry with the new one.
        Dim strOIDR As String = BCObjectUIO.OIDR

        If btnSave.Enabled Then
            If BCSystem2007.BCMainUI.MessageQuestionYesNo("Uždaryti be išsaugojimo?") = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        If Not objObjectUIO Is Nothing Then
            With BCObjectUIO.Fields
                objObjectUIO.Fields("ParentID") = .Item("ParentID")
                ' The new object keeps the current ParentID and OType, has GroupFlag set to 1 and
                ' starts with an empty ParentCode.
                objObjectUIO.Fields("GroupFlag") = 1
                objObjectUIO.Fields("OType") = .Item("OType")

                objObjectUIO.Fields("ParentCode") = String.Empty
            End With

            BCObjectUIO = objObjectUIO
            BCObjectUIO.Preview = My.Resources.con_GroupNew
            boolNew = True

            InitForm()
            RaiseEventRefreshObjectOnDesktop(strOIDR, objObjectUIO.OIDR)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Read(False) reloads the stored values over any edits. On error, the controls and buttons
        ' stay as they were.
        Dim objBOResult As BOResult = BCObjectUIO.Read(False)

        If objBOResult.ErrCode <> eErrorCode.NoError Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If

        InitForm()
        ShowButtons(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strOIDR As String = BCObjectUIO.OIDR

        ' Controls must be copied into the fields before Save. SalaryValue is always written as 0
        ' for groups.
        UpdateObjectData()

        Dim objBOResult As BOResult = BCObjectUIO.Save(Nothing)

        If objBOResult.ErrCode <> eErrorCode.NoError Then
            BCMainUI.MessageError(objBOResult.ErrDescription)
            Exit Sub
        End If

        With BCObjectUIO
            ' A new record's ID is known only after saving, so OIDR is rebuilt as OID followed by
            ' ID. For example, OID "G" and ID 15 give "G15".
            .OIDR = .OID & .Fields("ID").ToString
            .Preview = .Fields.Item("Name").ToString
            RaiseEventRefreshObjectOnDesktop(strOIDR, BCObjectUIO.OIDR)
        End With

        boolNew = False
        If Not ClickedBCNode Is Nothing Then
            ClickedBCNode.NodeRefresh()
        End If
        ShowButtons(False)
    End Sub

    Private Sub UpdateObjectData()
        With BCObjectUIO.Fields
            .Item("Name") = txtName.Text

            .Item("SalaryValue") = 0

            If dtpDateFrom.Checked Then .Item("DateFrom") = dtpDateFrom.Value.ToShortDate Else .Item("DateFrom") = DBNull.Value
            If dtpDateTo.Checked Then .Item("DateTo") = dtpDateTo.Value.ToShortDate Else .Item("DateTo") = DBNull.Value

            ' A null ParentCode is stored as an empty string.
            If .IsNull("ParentCode") Then .Item("ParentCode") = String.Empty
        End With
    End Sub
End Class
