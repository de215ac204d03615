' Edits one account-plan entry that sits under a parent account. On load it reads the permission,
' then fills the text boxes from the account class, the parent record and the entry itself, and
' lists property assignments with checkboxes. Every edit goes through ValidateInput, which decides
' whether ShowButtons offers saving. Save writes the fields and at most one checked property back
' to the row, Cancel rereads and refills, and New clones the current row into a fresh object.
' While boolChanging is set, handlers skip their work as the form fills itself.
Imports BCBaseViews
Imports BCSystem2007
Imports DalriVan

Public Class BRAccountPlanAccountView
    Inherits BCViews.BCBaseUC

#Region " BCO Declarations "


    ''' <summary>
    ''' Typed view of the same object that the base class holds; the property setter below keeps
    ''' both in step.
    ''' </summary>
    Private mvarBRAccountPlanUIO As BRAccountPlanUIO
    Private mSec As BCSecurity.BCPermission
    ''' <summary>
    ''' Holds insert permission for a new record and update permission for an existing one;
    ''' ValidateInput requires it.
    ''' </summary>
    Private boolIsPermission As Boolean
    Private ParentUIO As BCObjectUIO
    ''' <summary>
    ''' The parent's account number, a prefix that txtAccountNr must keep and must outgrow.
    ''' </summary>
    Private strParentAccount As String

    Public Overrides Property BCObjectUIO() As BCObjectUIO
        Get
            Return mvarBRAccountPlanUIO
        End Get
        Set(ByVal Value As BCObjectUIO)
            ' CType throws if the value is not a BRAccountPlanUIO.
            mvarBRAccountPlanUIO = CType(Value, BRAccountPlanUIO)
            MyBase.BCObjectUIO = Value
        End Set
    End Property

#End Region

    Private Sub InitForm()
        Dim objBRAAccountClass As BCObjectUIO

        objBRAAccountClass = mvarBRAccountPlanUIO.GetAccountClass
        ' A null ID marks an unsaved record, which picks the permission kind and seeds the account
        ' number from the parent.
        boolNew = Me.BCObjectUIO.Fields.IsNull("ID")
        If boolNew Then
            boolIsPermission = mSec.InsertPermission
        Else
            boolIsPermission = mSec.UpdatePermission
        End If
        With objBRAAccountClass
            txtAccountClass.Text = .Row("Account").ToString
            txtName.Text = .Row("Name").ToString
            txtTypeClass.Text = .Row("Type").ToString
        End With
        ' The parent is looked up by this object's OID joined with the ParentID text.
        ParentUIO = BCMainUI.GetObjectUIOtemp(Me.BCObjectUIO.OID & Me.BCObjectUIO.Fields("ParentID").ToString, False)
        strParentAccount = ParentUIO.Row("Account").ToString

        With Me.BCObjectUIO
            If boolNew Then
                ' A new entry starts with the parent's number, so the user only appends digits;
                ' for parent "40" the box shows "40" and the user types on to "401".
                txtAccountNr.Text = strParentAccount
                Me.txtAccountType.Text = Me.txtTypeClass.Text
            Else
                txtAccountNr.Text = .Row("Account").ToString
                Me.txtAccountType.Text = .Row("Type").ToString
            End If
            txtAccountName.TextBox.Text = .Row("Name").ToString
            ' GroupFlag 1 titles the group as an account; any other value titles it as a
            ' sub-account.
            If .Fields("GroupFlag") = 1 Then
                grpAccountType.Text = My.Resources.conAccountPlan_Account
            Else
                grpAccountType.Text = My.Resources.conAccountPlan_SubAccount
            End If
        End With

        FillProperties()
    End Sub
    Private Sub FillProperties()
        Dim DT As DataTable
        Dim DTSettings As DataTable
        Dim objResult As BOResult
        Dim objItem As ListViewItem
        Dim objRow As DataRow
        Dim objRows() As DataRow
        Dim sb As Text.StringBuilder
        Dim objRowAccount As DataRow

        lvwProperty.Items.Clear()
        With lvwProperty
            .Columns.Clear()
            .AddColumn("Name", My.Resources.conAccountView_Accordance, HorizontalAlignment.Left, 400)
            .AddColumn("Account", My.Resources.conAccountPlan_Account, HorizontalAlignment.Left, 350)
        End With

        objResult = Me.BCObjectUIO.Properties("GetBRAProperties", Me.BCObjectUIO.OIDR)
        ' If either query fails, the list keeps its columns and stays empty.
        If objResult.ErrCode Then Exit Sub
        DT = objResult.Ds.Tables(0)

        objResult = Me.BCObjectUIO.Properties("GetBRASettings", Me.BCObjectUIO.OIDR)
        If objResult.ErrCode Then Exit Sub
        DTSettings = objResult.Ds.Tables(0)

        If DT.Rows.Count > 0 Then
            For Each objRow In DT.Rows
                objItem = lvwProperty.Items.Add(objRow("Name"))

                ' Collects the settings rows sharing this property's Code and joins their
                ' accounts, so accounts 4000 and 4010 give "4000;4010;".
                objRows = DTSettings.Select(String.Format("Code='{0}'", objRow("Code").ToString))
                sb = New Text.StringBuilder
                For Each objRowAccount In objRows
                    sb.Append(objRowAccount("Account").ToString)
                    sb.Append(";")

                    ' Once any matching account equals this record's account, the item stays
                    ' checked.
                    If Not objItem.Checked Then
                        objItem.Checked = objRowAccount("Account") = Me.BCObjectUIO.Fields("Account")
                    End If
                Next

                ' The Tag keeps the source row so that saving can read its ID.
                objItem.Tag = objRow
                objItem.SubItems.Add(sb.ToString)
            Next
        End If
    End Sub

    Private Sub frmBRAccountPlanAccountBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag stops the change handlers from validating while InitForm fills the controls.
        boolChanging = True
        mSec = Me.BCObjectUIO.BCSecurity.GetPermission("CAccountPlanRights", "")
        Call InitForm()
        boolChanging = False
    End Sub

    Private Sub txtAccountType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountType.TextChanged
        If boolChanging Then Exit Sub
        ' Any type text without "K" is replaced with "D".
        If Me.txtAccountType.Text.IndexOf("K") < 0 Then
            Me.txtAccountType.Text = "D"
        End If
        Call ValidateInput()
    End Sub
    Private Sub ValidateInput()
        Dim boolBool As Boolean

        If boolChanging Then Exit Sub

        ' With parent "40", the text "40" fails the length test and "401" passes.
        boolBool = (Me.txtAccountName.TextBox.TextLength > 0 _
        AndAlso Me.txtAccountType.TextLength > 0 _
        AndAlso txtAccountNr.TextLength > strParentAccount.Length _
        AndAlso IsNumeric(txtAccountNr.Text))

        boolBool = boolBool AndAlso boolIsPermission
        ShowButtons(boolBool)
    End Sub

    Private Sub txtAccountName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountName.ValueChanged
        If boolChanging Then Exit Sub

        Call ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objResult As BOResult
        Dim strOID As String

        strOID = MyBase.BCObjectUIO.OIDR
        With Me.BCObjectUIO
            .Row("Account") = txtAccountNr.Text
            .Row("Name") = txtAccountName.TextBox.Text
            .Row("Type") = txtAccountType.Text

            ' When zero or several items are checked, the property link is cleared; the
            ' ItemChecked handler normally keeps at most one.
            If Me.lvwProperty.CheckedItems.Count <> 1 Then
                .Row("BRAPropertyID") = System.DBNull.Value
            Else
                .Row("BRAPropertyID") = CType(Me.lvwProperty.CheckedItems.Item(0).Tag, DataRow).Item("ID")
            End If
        End With

        objResult = Me.BCObjectUIO.Save()
        If objResult.ErrCode = 0 Then
            ' Passes the identifier from before and after the save, so the desktop entry can be
            ' matched even if saving changes it.
            RaiseEventRefreshObjectOnDesktop(strOID, Me.BCObjectUIO.OIDR)
            ShowButtons(False)
            ' The list is refilled under the flag, so the checks set during filling do not fire
            ' validation.
            boolChanging = True
            FillProperties()
            boolChanging = False
        Else
            BCMainUI.MessageError(objResult.ErrDescription)
            ShowButtons(True)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim objResult As BOResult

        ' Rereads the stored values and drops the unsaved edits, then refills the form.
        objResult = MyBase.BCObjectUIO.Read()

        If objResult.ErrCode Then
            BCMainUI.MessageError(objResult.ErrDescription)
        Else
            boolChanging = True
            Call InitForm()
            boolChanging = False
            Call MyBase.ShowButtons(False)
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim objNewUIO As BRAccountPlanUIO
        Dim strOID As String
        Dim objRow As DataRow

        ' The copy takes parent, group flag, type, name and account but no ID, so InitForm treats
        ' it as new and seeds its number from the parent.
        objNewUIO = CType(mvarBRAccountPlanUIO.GetBCObject(""), BRAccountPlanUIO)
        With objNewUIO
            objRow = Me.BCObjectUIO.Row
            .Row("GroupFlag") = objRow("GroupFlag")
            .Row("ParentID") = objRow("ParentID")
            .Row("OType") = objRow("OType")
            .Row("Name") = objRow("Name")
            .Row("Type") = objRow("Type")
            .Row("Account") = objRow("Account")
        End With

        strOID = Me.BCObjectUIO.OIDR
        ' Assigning through the property updates both the typed field and the base object.
        Me.BCObjectUIO = objNewUIO
        Call InitForm()
        RaiseEventRefreshObjectOnDesktop(strOID, objNewUIO.OIDR)
    End Sub

    Private Sub lvwProperty_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwProperty.ItemChecked
        Dim objItem As ListViewItem

        If boolChanging Then Exit Sub

        boolChanging = True
        ' Unchecks every checked item except the one just changed, like a radio group; the flag
        ' keeps those unchecks from re-entering this handler.
        For Each objItem In Me.lvwProperty.CheckedItems
            If objItem.Checked Then
                objItem.Checked = objItem Is e.Item
            End If
        Next

        boolChanging = False
        Call ValidateInput()
    End Sub

    Private Sub txtAccountNr_KeyPress(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountNr.KeyPress
        ' Only digits and control keys such as backspace reach the box.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAccountNr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountNr.TextChanged
        With txtAccountNr
            ' If an edit or paste removes the parent prefix, the text resets to the prefix alone
            ' and the caret moves to its end.
            If Not .Text.StartsWith(strParentAccount) Then
                .Text = strParentAccount
                .SelectionStart = .Text.Length
            End If
        End With

        Call ValidateInput()
    End Sub
End Class
