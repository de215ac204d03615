' Edits a renter tax group's name and can start a sibling group once the current one is saved.
' InitForm loads permissions and fills the controls from BCObjectUIO.Row under the boolChanging
' flag. ValidateControls uses those permissions and flags to decide whether the edit buttons are
' shown. Saving and creating a new group both change the object's key, so each keeps the old OIDR
' to refresh the matching desktop entry.
Imports BCSystem2007
Imports DalriVan
Imports RenterUI.RP
Imports BCViews
Imports BCSystem2007.ConstFuncEventArgsReference
Imports BCSystem2007.ConstsFunc
Imports BCSystem2007.Const
Imports BCSystem2007.ConstValue
Imports BCSystem2007.ConstException

Public Class RenterTaxGroupView
    Inherits BCViews.BCBaseUC

#Region " Prefix Consts "
    Const conField_MeasureID As String = "MeasureID"
    Const conField_MunicipalityID As String = "MunicipalityID"
#End Region

    Dim mSec As BCSecurity.BCPermissionShort

    Private Sub RenterTaxGroupView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mSchema = BCObjectUIO.GetTableSchema
        With mSchema
            txtName.MaxLength = .Item("Name").ColumnSize
        End With
        InitForm()
    End Sub

    Private Sub InitForm()
        mSec = BCMainUI.BCSecurity.GetPermissionShort("CRenterTaxes", "")
        boolChanging = True
        ' The parent-group picker first looks for an object keyed by the fixed prefix plus this
        ' row's ParentID, and falls back to the prefix alone when none is found.
        txtSGroup.BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO("O1200200" + BCObjectUIO.Row("ParentID").ToString, False), BCObjectUIO)
        If txtSGroup.BCObjectUIO Is Nothing Then
            txtSGroup.BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO("O1200200", False), BCObjectUIO)
        End If
        txtSGroup.Fields = BCObjectUIO.Row
        ' A null ID marks an unsaved row; New stays disabled because btnNew_Click only copies from
        ' a saved row.
        If BCObjectUIO.Row.IsNull("ID") Then
            boolNew = True
            btnNew.Enabled = False
        End If
        txtName.Text = BCObjectUIO.Row("Name").ToString
        boolChanging = False
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        ValidateControls()
    End Sub
    Private Sub ValidateControls()
        If boolChanging Then Exit Sub
        ' Buttons only change when the user may insert a new row or update an existing one.
        If boolNew AndAlso Not mSec.IsInsert Then Exit Sub
        If Not boolNew AndAlso Not mSec.IsUpdate Then Exit Sub

        ShowButtons(txtName.IsValid)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        BCObjectUIO.Row("Name") = txtName.Text
        ' Captured before saving because the OIDR is rebuilt below as OID followed by the newly
        ' saved ID (ID 42 appends "42"), and the desktop refresh must find the entry under its old
        ' key.
        Dim strOIDR As String = BCObjectUIO.OIDR
        Dim boRes As BOResult
        Dim x = BCMainUI.BeginTransaction(0)
        If x.ErrCode <> 0 Then
            BCMainUI.MessageError(x.ErrDescription)
            Exit Sub
        End If
        Dim sqlTransaction = x.sqlTransaction
        boRes = BCObjectUIO.Save(Nothing, sqlTransaction)
        If boRes.ErrCode = 0 Then
            BCMainUI.CommitTransaction(0)
            BCObjectUIO.OIDR = BCObjectUIO.OID & BCObjectUIO.Row("ID").ToString
            BCObjectUIO.Preview = txtName.Text
            BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(strOIDR)
            ShowButtons(False)
            boolNew = False
            btnNew.Enabled = True
            CloseModalDialog(True)
        Else
            BCMainUI.RollbackTransaction(0)
            BCMainUI.MessageExclamation(boRes.ErrDescription)
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If BCObjectUIO.Row.IsNull("ID") Then Exit Sub
        Dim RenterTaxTypesUIO As RenterTaxTypesUIO
        ' The new group takes the current one's measure, municipality, group flag and parent, so
        ' it is created beside it; InitForm then sees its null ID and treats it as new.
        RenterTaxTypesUIO = CType(BCObjectUIO.GetBCObject(String.Empty), RenterTaxTypesUIO)
        With RenterTaxTypesUIO
            Dim Row As DataRow = BCObjectUIO.Row
            .Row(conField_MeasureID) = Row(conField_MeasureID)
            .Row(conField_MunicipalityID) = Row(conField_MunicipalityID)
            .Row("GroupFlag") = Row("GroupFlag")
            .Row("ParentID") = Row("ParentID")
            .Preview = My.Resources.con_mnu_GroupNew
        End With
        Dim strOIDR As String = BCObjectUIO.OIDR
        BCObjectUIO = RenterTaxTypesUIO
        InitForm()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(strOIDR)
        txtName.Focus()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Every row in the dataset returns to its last accepted values before the form is
        ' refilled.
        BCObjectUIO.Ds.RejectChanges()
        InitForm()
        ShowButtons(False)
    End Sub

    Private Sub txtSGroup_AfterSelect(sender As Object, e As EventArgs) Handles txtSGroup.AfterSelect
        ValidateControls()
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(sender As Object, e As ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        If e.Row.Table.Columns.Contains("GroupFlag") Then
            ' Only rows whose GroupFlag equals 1 are added, so only groups can be chosen as
            ' parent; tables without that column are not filtered.
            e.Cancel = Not (e.Row("GroupFlag") = 1)
        End If
    End Sub
End Class
