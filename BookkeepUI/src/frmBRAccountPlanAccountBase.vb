' Edits one account-plan account. On load it reads the rights, fills the text boxes from the
' account's class, its parent group and the record itself, and lists the assignable properties
' together with the accounts already mapped to each. The inherited boolChanging flag silences the
' change handlers while the form fills itself. strParentAccount is set in InitForm and later
' limits what the account number may be. Every edit runs through ValidateInput, which enables the
' buttons only for complete input and the matching right. Save writes the fields back, Cancel
' rereads the record, and New starts a record that copies the current group fields.
Imports System.Windows.Forms
Imports BCSystem2007
Imports BCSystem2007.BCSecurity
Imports BCSystem2007.BCMainUI

Public Class frmBRAccountPlanAccountBase
    Inherits BCViews.BCBaseUC

    Dim mvarBRAccountPlanUIO As BookkeepUI.BRAccountPlanUIO

    Dim mSec As BCPermission
    ''' <summary>
    ''' Set in InitForm to the insert right for a new record or to the update right for an existing
    ''' one; ValidateInput ANDs it into the button state.
    ''' </summary>
    Dim boolIsPermission As Boolean

    Dim ParentUIO As BCObjectUIO
    ''' <summary>
    ''' Account number of the parent group. A new account's number starts with it and must be
    ''' strictly longer than it.
    ''' </summary>
    Dim strParentAccount As String

    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return mvarBRAccountPlanUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            mvarBRAccountPlanUIO = Value
            MyBase.BCObjectUIO = Value
        End Set
    End Property


    Private Sub InitForm()
        Dim AccountClassUIO As BCSystem2007.BCObjectUIO = mvarBRAccountPlanUIO.GetAccountClass

        ' A record with a null ID has not been saved yet, so it is treated as new.
        boolNew = BCObjectUIO.Fields.IsNull("ID")

        If boolNew = True Then
            boolIsPermission = mSec.InsertPermission
        Else
            boolIsPermission = mSec.UpdatePermission
        End If

        With AccountClassUIO
            txtAccountClass.Text = .Fields("Account").ToString
            txtName.Text = .Fields("Name").ToString
            txtTypeClass.Text = .Fields("Type").ToString
        End With

        ''parent group account number
        ParentUIO = BCMainUI.GetObjectUIOtemp("O0200400" & BCObjectUIO.Fields("ParentID").ToString, False)
        strParentAccount = ParentUIO.Fields("Account").ToString

        With BCObjectUIO
            ' A new record starts with the parent's number as its prefix and takes its type from
            ' the account class.
            If boolNew = True Then
                txtAccountNr.Text = strParentAccount
                txtAccountType.Text = txtTypeClass.Text
            Else
                txtAccountNr.Text = .Fields("Account").ToString
                txtAccountType.Text = .Fields("Type").ToString
            End If
            txtAccountName.TextBox.Text = .Fields("Name").ToString

            If .Fields("GroupFlag") = 1 Then
                grpAccountType.Text = "Sąskaita"
            Else
                grpAccountType.Text = "Subsąskaita"
            End If

        End With

        FillProperties()

    End Sub

    Private Sub FillProperties()
        
        ' Rebuilds the list from scratch, so it can be called again after a save without
        ' duplicating rows.
        lvwProperty.Items.Clear()

        With lvwProperty
            .Columns.Clear()
            .AddColumn("Name", "Atitikimas", System.Windows.Forms.HorizontalAlignment.Left, 400, True, "")
            .AddColumn("Account", "Sąskaita", System.Windows.Forms.HorizontalAlignment.Left, 350, True, "")

        End With

        Dim BRes As DalriVan.BOResult = BCObjectUIO.Properties("GetBRAProperties", BCObjectUIO.OIDR)

        ' If either query fails, the method returns with the columns set up and no rows listed.
        If BRes.ErrCode <> 0 Then
            Exit Sub
        End If

        Dim dt As DataTable = BRes.Ds.Tables(0)

        Dim BResSel As DalriVan.BOResult = BCObjectUIO.Properties("GetBRASettings", BCObjectUIO.OIDR)
        If BResSel.ErrCode <> 0 Then
            Exit Sub
        End If

        Dim dtSel As DataTable = BResSel.Ds.Tables(0)
        If dt.Rows.Count > 0 Then
            For Each rec As DataRow In dt.Rows
                Dim lvi As ListViewItem
                lvi = lvwProperty.Items.Add(rec("Name"))
                ' Collects every settings row with the same Code. For example, rows with accounts
                ' 2410 and 2411 give the sub-item "2410;2411;".
                Dim arr() As DataRow = dtSel.Select("Code='" & rec("Code").ToString & "'")
                Dim sb As New System.Text.StringBuilder


                For Each selRec As DataRow In arr
                    sb.Append(selRec("Account").ToString)
                    sb.Append(";")
                    ' Once one settings row matches the current account, the item stays checked
                    ' for the rest of the loop. Callers set boolChanging first so that this
                    ' checking does not run the ItemChecked handler.
                    If lvi.Checked = False Then
                        lvi.Checked = (selRec("Account") = BCObjectUIO.Fields("Account"))
                    End If
                Next

                ' The property row is kept in Tag so that btnSave_Click can read its ID.
                lvi.Tag = rec
                lvi.SubItems.Add(sb.ToString)

            Next
        End If

    End Sub
    Private Sub frmBRAccountPlanAccountBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the change handlers quiet while InitForm fills the controls; mSec has to be loaded
        ' before InitForm reads it.
        boolChanging = True
        mSec = BCObjectUIO.BCSecurity.GetPermission("CAccountPlanRights", "")

        InitForm()

        boolChanging = False
    End Sub
    Private Sub txtAccountType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccountType.TextChanged
        If boolChanging Then Exit Sub
        ' Any text that contains no "K" is replaced with "D".
        If txtAccountType.Text.IndexOf("K") < 0 Then
            txtAccountType.Text = "D"
        End If

        ValidateInput()
    End Sub
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        Dim boolShow As Boolean
        ' The number must be numeric and longer than the parent prefix. For example, with parent
        ' 24, "24" fails and "241" passes.
        If txtAccountName.TextBox.TextLength > 0 AndAlso txtAccountType.TextLength > 0 _
            AndAlso txtAccountNr.TextLength > strParentAccount.Length AndAlso IsNumeric(txtAccountNr.Text) Then
            boolShow = True
        Else
            boolShow = False
        End If

        boolShow = boolShow AndAlso boolIsPermission

        ShowButtons(boolShow)
    End Sub

    Private Sub txtAccountName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountName.ValueChanged
        If boolChanging Then Exit Sub

        ValidateInput()
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim RecordOIDR As String = MyBase.BCObjectUIO.OIDR

        Dim AccountUIO As BCObjectUIO = BCObjectUIO

        With AccountUIO
            .Fields("Account") = txtAccountNr.Text
            .Fields("Name") = txtAccountName.TextBox.Text
            .Fields("Type") = txtAccountType.Text
            ' A property link is stored only when exactly one item is checked; otherwise the link
            ' is cleared to DBNull.
            If Me.lvwProperty.CheckedItems.Count <> 1 Then
                .Fields("BRAPropertyID") = DBNull.Value
            Else
                .Fields("BRAPropertyID") = CType(Me.lvwProperty.CheckedItems(0).Tag, DataRow)("ID")
            End If
        End With

        Dim BRes As DalriVan.BOResult = BCObjectUIO.Save(Nothing)
        If BRes.ErrCode = 0 Then
            ' The OIDR is captured before saving, and that same value is used to refresh the
            ' desktop entry.
            BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(RecordOIDR)
            ShowButtons(False)

            ' The list is reloaded after the save so that it shows the updated mappings;
            ' boolChanging stops the reload's checkmarks from running ItemChecked.
            boolChanging = True
            FillProperties()
            boolChanging = False

        Else
            MessageError(BRes.ErrDescription)
            ShowButtons(True)
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim BRes As DalriVan.BOResult = MyBase.BCObjectUIO.Read(False)
        If BRes.ErrCode = 0 Then
            boolChanging = True
            InitForm()
            boolChanging = False
            ShowButtons(False)
        Else
            MessageError(BRes.ErrDescription)
        End If
    End Sub
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' A blank record of the same kind is created, and it copies the current record's group,
        ' parent, type and account values as defaults.
        Dim AccountUIO As BRAccountPlanUIO = mvarBRAccountPlanUIO.GetBCObject("", "", False)

        With BCObjectUIO.Fields
            AccountUIO.Fields("GroupFlag") = .Item("GroupFlag")
            AccountUIO.Fields("ParentID") = .Item("ParentID")
            AccountUIO.Fields("OType") = .Item("OType")
            AccountUIO.Fields("Name") = .Item("Name")
            AccountUIO.Fields("Type") = .Item("Type")
            AccountUIO.Fields("Account") = .Item("Account")
        End With

        Dim RecordOIDR As String = BCObjectUIO.OIDR

        ' Switching BCObjectUIO also updates the base property, and InitForm then shows the new
        ' record as unsaved because its ID is null.
        BCObjectUIO = AccountUIO
        InitForm()

        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(RecordOIDR)

    End Sub

    Private Sub lvwProperty_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwProperty.ItemChecked
        If boolChanging Then Exit Sub
        ' Turns on boolChanging so the unchecks below do not re-enter this handler. The result
        ' keeps at most one item checked, which is the one just changed.
        boolChanging = True
        For Each lvi As ListViewItem In lvwProperty.CheckedItems
            If lvi.Checked Then
                lvi.Checked = (lvi Is e.Item)
            End If
        Next
        boolChanging = False
        ValidateInput()

    End Sub

    Private Sub txtAccountNr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountNr.KeyPress
        ' Only digits and control keys such as Backspace are accepted; text pasted in is still
        ' checked in TextChanged.
        If Char.IsDigit(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAccountNr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccountNr.TextChanged
        With txtAccountNr
            ' If the user deletes into the parent prefix, the text resets to the prefix and the
            ' caret moves to its end.
            If .Text.StartsWith(strParentAccount) = False Then
                .Text = strParentAccount
                .SelectionStart = .Text.Length
            End If
        End With
        ValidateInput()
    End Sub
End Class
