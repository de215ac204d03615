' Moves a staff item, and the items under it, to a different parent as of a chosen date. The form
' opens with the item's current parent and the change date, and lets the user pick a new parent in
' a tree picker. Save copies every affected row into a new item under the new parent, in one
' transaction. It then closes each old item's parent history the day before the change date. The
' selection rules in the picker and the Save button's enabled state keep the choice valid.
Imports BCSystem2007

Public Class frmStaffParentChanging

    Public BCObjectUIO As BCObjectUIO
    Public ClickedRow As DataRow = Nothing
    Public DateChanging As DateTime
    ''' <summary>
    ''' Read once when the form is created. The setting's value is converted to a number and
    ''' compared with 1, and it defaults to "0" (false) when unset.
    ''' </summary>
    Private IsStaffUsed As Boolean = CDbl(BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "IsStaffUsed", "0", DalriVan.IBCSettings.conSaveSettings.Save)) = 1

    Private Sub frmPersonalStaffReconnect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag makes ValidateInput return at once while controls are being filled, so filling
        ' the picker and the date cannot toggle the Save button.
        boolChanging = True
        boolOK = False
        txtObjectName.Text = BCObjectUIO.Fields.Item("Preview").ToString()
        ' The picker is loaded with the object built from "O0101900" plus the item's current
        ' ParentID.
        txtParentObject.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0101900" & BCObjectUIO.Fields("ParentID").ToString, False)
        dtpDate.Value = DateChanging
        boolChanging = False
    End Sub

#Region " Data Validations "
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' Save is enabled only when a node is selected and it is not the row the form was opened
        ' for (ClickedRow).
        btnSave.Enabled = Not ((txtParentObject.SelectedRow Is Nothing) OrElse (txtParentObject.SelectedRow("ID") = ClickedRow("ID")))
    End Sub
#End Region

#Region " Form Events "
    Private Sub txtParentObject_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParentObject.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtParentObject_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtParentObject.BCTreeViewNodeClick
        If IsStaffUsed Then
            ' The restriction applies only when the setting is on and the clicked row has no
            ' DepartmentID.
            If Not ClickedRow.IsNull("DepartmentID") Then Exit Sub
            ' Cancels the click unless both rows have the same ParentDepartmentID. Two nulls count
            ' as a match, while null against a value, or two different values, are rejected.
            e.Cancel = (e.Row.IsNull("ParentDepartmentID") AndAlso Not ClickedRow.IsNull("ParentDepartmentID")) _
                OrElse (Not e.Row.IsNull("ParentDepartmentID") AndAlso ClickedRow.IsNull("ParentDepartmentID")) _
                OrElse (Not e.Row.IsNull("ParentDepartmentID") AndAlso Not ClickedRow.IsNull("ParentDepartmentID") AndAlso e.Row("ParentDepartmentID") <> ClickedRow("ParentDepartmentID"))
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Choosing the current parent again does nothing. The form still closes, and boolOK stays
        ' False.
        If txtParentObject.SelectedRow.Item("ID") <> Me.BCObjectUIO.Fields("ParentID") Then
            If ChangeItemParentID() Then
                boolOK = True
                BCSystem2007.BCMainUI.MessageInformation("Padaryta!")
            End If
        End If

        Me.Close()
    End Sub
#End Region


#Region " Additional Functions "
    Private Function ChangeItemParentID() As Boolean
        Dim rows() As DataRow
        Dim allRows() As DataRow
        Dim newDate As DateTime
        Dim data As DataTable = New DataTable
        data.Columns.Add("ParentID", System.Type.GetType("System.Int32"))
        data.Columns.Add("NewParentID", System.Type.GetType("System.Int32"))

        ' The server returns the item and its descendants as of the chosen date. The parameters
        ' come from CreateParametersForNodeData.
        Dim res As DalriVan.BOResult = BCObjectUIO.Properties("GetNodeData", CreateParametersForNodeData)

        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(res.ErrDescription)
            Return False
        End If
        Dim tbl As DataTable = res.Table
        For Each rowT As DataRow In tbl.Rows
            rowT.Item("NormalizedOwnCode") = Catalogue.GetNormalizedCode(CType(rowT.Item("NormalizedOwnCode"), String))
            ' Builds a map from old ParentID to new ParentID, one entry per distinct ParentID.
            ' Only the first row seen for a ParentID sets the entry. It gets the picked parent's
            ' ID when that row is the moved item itself, and 0 otherwise.
            If data.Select("ParentID = " & rowT.Item("ParentID").ToString).Length = 0 Then
                Dim row As DataRow = data.Rows.Add()
                row.Item("ParentID") = rowT.Item("ParentID")
                If rowT.Item("OIDR") = BCObjectUIO.OIDR Then
                    row.Item("NewParentID") = txtParentObject.SelectedRow.Item("ID")
                Else
                    row.Item("NewParentID") = 0
                End If
            End If
        Next
        ' Sorting by normalized code sets the processing order. A row's map entry is filled only
        ' after its parent row has been copied (see the update after the first save). If a child
        ' comes up while its entry is still 0, the whole transaction is rolled back.
        allRows = tbl.Select(String.Empty, "NormalizedOwnCode")
        ' The old records end one day before the change date, with the time part dropped.
        newDate = DateAdd(DateInterval.Day, -1, Me.dtpDate.Value).ToShortDateString

        Dim personalstaff As PersonalStaffUIO = New PersonalStaffUIO
        Dim newParentId As Integer
        ProgressBar.Visible = True
        ProgressBar.Maximum = allRows.Length
        Dim transRes As sqlTransactionResult = BCSystem2007.BCMainUI.BeginTransaction(0)
        If transRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(transRes.ErrDescription)
            Return False
        End If
        For Each rowE As DataRow In allRows
            ProgressBar.PerformStep()
            'Get NewParentID
            rows = data.Select("ParentID = " & rowE.Item("ParentID").ToString())
            ' A missing or zero new parent aborts silently, with rollback and no message.
            If rows.Length = 0 OrElse rows(0).Item("NewParentID") = 0 Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                Return False
            End If
            newParentId = CInt(rows(0).Item("NewParentID"))

            'Create a new item
            personalstaff = CType(BCObjectUIO.GetBCObject(String.Empty), PersonalStaffUIO)
            If personalstaff.OIDR.Length > 8 AndAlso personalstaff.Fields Is Nothing Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                Return False
            End If

            With personalstaff.Fields
                .Item("ParentID") = newParentId
                .Item("ParentCode") = String.Empty
                .Item("GroupFlag") = rowE.Item("GroupFlag")
                .Item("Name") = rowE.Item("Name")
                .Item("DateFrom") = rowE.Item("DateFrom")
                .Item("DateTo") = rowE.Item("DateTo")
                .Item("DepartmentID") = rowE.Item("DepartmentID")
                .Item("PersonalTitleID") = rowE.Item("PersonalTitleID")
                .Item("SalaryValue") = rowE.Item("SalaryValue")
                .Item("OriginalID") = rowE.Item("OriginalID")
            End With

            'Update "PersonalStaffParentHistory" table
            Dim newRow As DataRow = personalstaff.Ds.Tables("PersonalStaffParentHistory").Rows.Add()
            newRow.Item("PersonalStaffGUID") = personalstaff.Fields.Item("GUID")
            newRow.Item("DateFrom") = CDate(Me.dtpDate.Value.ToShortDateString)
            ' Only the moved item records its old ID and old parent. Copied descendants get just
            ' the GUID and the start date.
            If rowE.Item("OIDR") = BCObjectUIO.OIDR Then
                newRow.Item("OldPersonalStaffID") = rowE.Item("ID")
                newRow.Item("OldParentID") = rowE.Item("ParentID")
            End If

            Dim res2 As DalriVan.BOResult = personalstaff.Save(Nothing)
            If res2.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                BCSystem2007.BCMainUI.MessageError(res2.ErrDescription)
                Return False
            End If
            'Update variable DATA(list of old/new ID)
            rows = data.Select("ParentID = " & rowE.Item("ID").ToString)
            If rows.Length > 0 Then rows(0).Item("NewParentID") = personalstaff.Fields.Item("ID")

            personalstaff = CType(BCObjectUIO.GetBCObject(CType(rowE.Item("OIDR"), String)), PersonalStaffUIO)
            ' Closes the old item's history, adding a history row when it has none or setting
            ' DateTo on the first row it has.
            If personalstaff.Ds.Tables("PersonalStaffParentHistory").Rows.Count = 0 Then
                newRow = personalstaff.Ds.Tables("PersonalStaffParentHistory").Rows.Add()
                newRow.Item("PersonalStaffGUID") = personalstaff.Fields.Item("GUID")
                newRow.Item("DateTo") = newDate
            Else
                personalstaff.Ds.Tables("PersonalStaffParentHistory").Rows(0).Item("DateTo") = newDate
            End If
            Dim res3 As DalriVan.BOResult = personalstaff.Save(Nothing)
            If res3.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
                BCSystem2007.BCMainUI.MessageError(res3.ErrDescription)
                Return False
            End If
        Next
        BCSystem2007.BCMainUI.CommitTransaction(0)
        ProgressBar.Visible = False
        Return True
    End Function

    Private Function CreateParametersForNodeData() As String
        ' Both values are wrapped in single quotes and joined by a comma, in the order OIDR then
        ' date.
        Return String.Format("'{0}','{1}'", BCObjectUIO.OIDR, Me.dtpDate.Value.ToShortDateString)
    End Function

#End Region


End Class
