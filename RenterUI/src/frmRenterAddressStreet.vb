' Edits one street (or street group) record: InitForm copies the record's fields into the text
' boxes and binds the group and region lookups to the same field row, and btnNew_Click replaces
' the edited object with a fresh one that inherits region, group flag and parent. Text and lookup
' changes run ValidateControls, which shows the save buttons only with the right permission, a
' region and a name. Saving writes the text boxes back and reports the region text plus the name,
' while cancelling rolls the dataset back and reloads.
Imports BCSystem2007

Public Class frmRenterAddressStreet
    Inherits BCViews.BCBaseUC
    Const conField_RegionID As String = "RegionID"
    ''' <summary>
    ''' True while InitForm fills the controls, so the change events it triggers don't call
    ''' ShowButtons.
    ''' </summary>
    Private boolChange As Boolean = True
    ' Apsauga
    Dim mSec As BCSystem2007.BCSecurity.BCPermissionShort

    Private Sub frmRenterAddressStreet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        boolChange = True
        ' Reread on each load; ValidateControls checks IsInsert for new records and IsUpdate for
        ' existing ones.
        mSec = BCMainUI.BCSecurity.GetPermissionShort("CRenterStreets", "")
        With BCObjectUIO.Fields

            txtCode.Text = .Item("Code").ToString
            txtName.Text = .Item("Name").ToString
        End With

        With BCObjectUIO
            ' The lookup object key is the prefix joined to the current ParentID, and Fields with
            ' ColumnName bind it to that column of this record.
            txtGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O1200500" & .Fields.Item("ParentID").ToString, False)
            txtGroup.Fields = .Fields
            txtGroup.ColumnName = "ParentID"
            txtRegion.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0001619" & .Fields.Item(conField_RegionID).ToString, False)
            txtRegion.Fields = .Fields
            txtRegion.ColumnName = conField_RegionID
            ' Naujas atvejis
            If .Fields.IsNull("ID") Then
                boolNew = True
                btnNew.Enabled = False
            End If
        End With
        boolChange = False
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If BCObjectUIO.Fields.IsNull("ID") Then Exit Sub
        Dim obj As RenterAddressStreetUIO = DirectCast(BCObjectUIO.GetBCObject(""), RenterAddressStreetUIO)
        With BCObjectUIO.Fields
            obj.Fields(conField_RegionID) = .Item(conField_RegionID)
            obj.Fields("GroupFlag") = .Item("GroupFlag")
            obj.Fields("ParentID") = .Item("ParentID")
        End With
        ' Kept before BCObjectUIO is replaced so the desktop refresh targets the previous object.
        Dim strOIDR As String = BCObjectUIO.OIDR
        ' GroupFlag 0 gets the street caption, any other value the group caption.
        If obj.Fields("GroupFlag") = 0 Then
            obj.Preview = My.Resources.con_mnu_AddressStreetNew
        Else
            obj.Preview = My.Resources.con_mnu_GroupNew
        End If
        BCObjectUIO = obj
        ' The new object has no ID, so InitForm marks it new and disables btnNew.
        InitForm()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(strOIDR)
        Me.txtCode.Focus()
    End Sub

    Private Sub ValidateControls()
        If boolChange Then Exit Sub
        ' Without permission the buttons are left as they are.
        If boolNew AndAlso (Not mSec.IsInsert) Then Exit Sub
        If (Not boolNew) AndAlso (Not mSec.IsUpdate) Then Exit Sub
        Dim bool As Boolean
        With BCObjectUIO.Fields
            ' For example, a region is set but the name is empty, so ShowButtons gets False.
            bool = Not .IsNull(conField_RegionID) AndAlso txtName.TextLength > 0
        End With
        ShowButtons(bool)
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtCode.TextChanged
        ValidateControls()
    End Sub

    Private Sub txtGroup_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegion.AfterSelect, txtGroup.AfterSelect
        ValidateControls()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With BCObjectUIO.Fields
            .Item("Code") = txtCode.Text
            .Item("Name") = txtName.Text
        End With
        With BCObjectUIO
            ' Only a successful save clears the new state and re-enables btnNew.
            If Save(String.Format("{0} {1}", txtRegion.textBox.Text, .Fields("Name").ToString), Nothing) Then
                btnNew.Enabled = True
                boolNew = False
            End If
        End With
    End Sub

    Private Sub txtGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeAdd
        ' Rows with GroupFlag 0 are dropped, so the tree lists only groups.
        e.Cancel = e.Row.Table.Columns.Contains("GroupFlag") AndAlso e.Row.Item("GroupFlag") = 0
    End Sub

    Private Sub txtGroup_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeClick
        e.Cancel = Not e.Row.Table.Columns.Contains("GroupFlag")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Reverts the rows to their last accepted values before InitForm refills the controls.
        BCObjectUIO.Ds.RejectChanges()
        InitForm()
        ShowButtons(False)
    End Sub

End Class
