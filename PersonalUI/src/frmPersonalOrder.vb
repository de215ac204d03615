' Edits one personnel order: a header (order type, number, name, order date and valid-from date)
' plus a list of member employees, each backed by a row in the object's PersonalOrderMembers table
' and shown through that row in the list item's Tag. The chosen order type gives an extension type
' string, which picks a pluggable extension control docked in pnlExtentions; that control edits
' the selected member, and its verdict sets the item's "WarningItem" or "BlankDocument" image,
' which gates Save. InitForm rebuilds everything on load, after a save and after New, with
' boolChanging set so event handlers ignore programmatic changes. Saving validates, then in one
' transaction may replace the stored order with a copy, closes earlier salary norms or staff links
' for some extension types, saves, and may update user cards.
Imports System.ComponentModel
Imports DalriVan
Imports BCSystem2007

Public Class frmPersonalOrder

    ''' <summary>
    ''' When above zero on a new order, InitForm adds this user as the first member and
    ''' CheckFirstOrder may preset the order type; btnNew_Click sets it back to 0 so the next blank
    ''' order starts empty.
    ''' </summary>
    Public Property mUserID As Integer = 0
    ''' <summary>
    ''' Loaded at form load before InitForm runs; its insert and update flags feed
    ''' GetUpdatePermission and CheckUpdatePermissionForOrderTypes.
    ''' </summary>
    Private PersonalOrderSec As BCSecurity.BCPermission
    ''' <summary>
    ''' UserID of the member whose data is loaded into the extension; 0 means none.
    ''' SaveCurrentMember writes back only for this user, and the selection handler uses it to skip
    ''' reselecting the same member.
    ''' </summary>
    Private CurrentUserID As Integer
    ''' <summary>
    ''' Set only by GetUpdatePermission; it gates the header controls, the member buttons, the Save
    ''' button and whether SaveCurrentMember writes extension data back.
    ''' </summary>
    Private boolUpdatePermission As Boolean
    ''' <summary>
    ''' Interface type of the selected order type's category; an empty string means no extension,
    ''' which keeps the member buttons and Save disabled and leaves FillInterfaceType doing nothing.
    ''' </summary>
    Private OrderExtentionType As String = String.Empty
    ''' <summary>
    ''' Category SortOrder set by GetOrderExtentionType, 999 when the lookup fails. Saving compares
    ''' it with 100 and 300 and CheckOrderMembers with 99 and 300; for example a value of 50 makes
    ''' an edited order be replaced by a copy and the user cards be updated, while 999 triggers
    ''' neither.
    ''' </summary>
    Private CategorySortOrder As Integer = 999
    ''' <summary>
    ''' OType value written into freshly created order objects in CopyBCObjectUIO and btnNew_Click.
    ''' </summary>
    Private conOrderOType As String = "Order"

    ''' <summary>
    ''' The permission object must exist before InitForm, because GetUpdatePermission reads it
    ''' during initialisation.
    ''' </summary>
    Private Sub frmPersonalOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PersonalOrderSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalOrders")
        btnCancel.Visible = False
        lvwMembers.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
        InitForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form from BCObjectUIO. The order matters: the order type (and so the
    ''' extension type) must be known before FillInterfaceType creates the extension, and the
    ''' extension must exist before FillMemberData hands it the selected member.
    ''' </summary>
    Private Sub InitForm()
        ' Keeps the ValueChanged, TextChanged and selection handlers from reacting while controls
        ' are filled from the row.
        boolChanging = True
        ' OIDRs in this file are built as an eight-character prefix followed by the numeric ID, so
        ' fewer than nine characters means the object has no ID yet and has never been saved.
        boolNew = BCObjectUIO.OIDR.Length < 9 'Creating new object
        CurrentUserID = 0

        ' Runs before OrderTypeID is read below, so an order type it presets for a first order is
        ' picked up in the same pass.
        CheckFirstOrder()

        With BCObjectUIO.Row
            If Not .IsNull("OrderTypeID") AndAlso .Item("OrderTypeID") > 0 Then
                ' Binds the type selector to the order-type object whose OIDR is the prefix plus
                ' this ID; a new order takes the type's text as its default name.
                txtOrderType.BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO("O0100600" & .Item("OrderTypeID").ToString, True), BCObjectUIO)
                If boolNew Then
                    txtName.Text = txtOrderType.textBox.Text
                End If
                ' Also sets CategorySortOrder as a side effect, which the save path later relies
                ' on.
                OrderExtentionType = GetOrderExtentionType(CInt(txtOrderType.SelectedRow.Item("OrderCategoryID")))
            Else
                ' With no order type the selector is bound to the bare prefix, so nothing is
                ' selected and Save stays disabled until a type is chosen.
                txtOrderType.BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO("O0100600", True), BCObjectUIO)
            End If
            txtNumber.Text = .Item("Number").ToString
            If Not boolNew Then
                txtName.Text = .Item("Name").ToString
            End If
            ' Missing dates on the row default to today for both pickers.
            If Not .IsNull("DateD") Then
                dtpDate.Value = .Item("DateD")
            Else
                dtpDate.Value = Today
            End If

            If Not .IsNull("DateFrom") Then
                dtpValidFrom.Value = .Item("DateFrom")
            Else
                dtpValidFrom.Value = Today
            End If
            ' For saved orders carrying OrderContext text, the third layout row is given half the
            ' height so the old text box becomes visible.
            If boolNew = False AndAlso .Item("OrderContext").ToString.Length > 0 Then
                tlpOrderCategoryExtention.RowStyles.Item(2).SizeType = SizeType.Percent
                tlpOrderCategoryExtention.RowStyles.Item(2).Height = 50
                txtOldOrderText.Text = .Item("OrderContext").ToString
            End If
        End With
        ' Printing and starting a new order from this one both need a saved order.
        btnPrint.Enabled = Not boolNew
        btnNew.Enabled = Not boolNew

        FillInterfaceType()


        ' A new order opened for a specific user gets that user as its first member, then asks the
        ' object for an automatic number.
        If boolNew Then
            If mUserID > 0 Then
                CreateNewMember(mUserID, Nothing, "")
            End If
            txtNumber.Text = CType(BCObjectUIO, PersonalUI.PersonalOrderUIO).GetAutoNumber(0) 'Paziurim ar nereik duoti sekancio numerio
        End If
        ' Filling the list selects its first item; permission is computed next, because
        ' FillMemberData and ShowButtons depend on it.
        FillOrderMemebers()
        GetUpdatePermission()

        FillMemberData()
        If lvwMembers.SelectedItems.Count > 0 Then
            ' Sets the icon of the selected member from the extension's verdict after its data was
            ' loaded.
            ValidateInput(lvwMembers.SelectedItems.Item(0).Tag.Item("UserID"))
        End If

        ' boolChanging is still True here, so this call disables Save; it is enabled again by the
        ' next user edit that calls ShowButtons.
        ShowButtons()
        boolChanging = False
    End Sub

    ''' <summary>
    ''' New orders follow the insert permission alone; saved orders also run the earlier-order
    ''' check, either for one UserID or, when it is 0, for every listed member. The order type can
    ''' only be changed on new orders, and adding or removing members also needs an extension type.
    ''' </summary>
    Private Sub GetUpdatePermission(Optional ByVal UserID As Integer = 0)
        If boolNew Then
            boolUpdatePermission = PersonalOrderSec.InsertPermission
        Else
            boolUpdatePermission = CheckUpdatePermissionForOrderTypes(UserID)
        End If
        txtNumber.Enabled = boolUpdatePermission
        dtpDate.Enabled = boolUpdatePermission
        dtpValidFrom.Enabled = boolUpdatePermission
        btnRefreshComeIntoForce.Enabled = boolUpdatePermission
        txtOrderType.Enabled = boolNew AndAlso boolUpdatePermission
        btnAddMember.Enabled = boolUpdatePermission AndAlso (OrderExtentionType.Length > 0)
        btnDeleteMember.Enabled = boolUpdatePermission AndAlso (OrderExtentionType.Length > 0)
        gbUser.Enabled = boolUpdatePermission
    End Sub

    ''' <summary>
    ''' Returns False without update permission. For extension types other than EMPLOY and
    ''' WORK_CONTRACT it returns True at once; otherwise it loads each member's work data and fails
    ''' if any row has an OrderDateFrom later than this order's date, unless that row belongs to
    ''' this very order. Example: order dated the 1st, member with a row from another order dated
    ''' the 15th, result False.
    ''' </summary>
    Private Function CheckUpdatePermissionForOrderTypes(ByVal UserID As Integer, Optional ByVal WithMessage As Boolean = False) As Boolean
        Dim boolResult As BOResult

        If PersonalOrderSec.UpdatePermission = False Then
            Return False
        End If
        If Not (OrderExtentionType = Catalogue.conOrderInterfaceType_EMPLOY OrElse _
                OrderExtentionType = Catalogue.conOrderInterfaceType_WORK_CONTRACT) _
                        Then Return True
        'jei pridedant darbuotoja arba darbo sutarti, tikrina ar nera buvusiu isakymu
        For Each item As ListViewItem In lvwMembers.Items
            ' A nonzero UserID limits the check to that member; 0 checks all listed members.
            If UserID <> 0 AndAlso Not item.Tag.Item("UserID") = UserID Then
                Continue For
            End If
            ' Arguments are the user ID, 0, and a fixed date literal, passed as one
            ' comma-separated parameter string.
            boolResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserWorkData", String.Format("{0},0,'{1}'", item.Tag.Item("UserID").ToString, "2999.12.31"))
            ' A failed lookup always shows its message and refuses, whether or not WithMessage was
            ' requested.
            If boolResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(boolResult.ErrDescription)
                Return False
            End If
            Dim dtWorkData As DataTable = boolResult.Table
            boolResult = Nothing
            For Each dt As DataRow In dtWorkData.Rows
                If Not dt.IsNull("OrderDateFrom") AndAlso dt.Item("OrderDateFrom") > dtpDate.Value Then
                    ' For saved orders, rows produced by this same order are ignored so that
                    ' re-saving it does not block itself.
                    If boolNew OrElse dt.Item("OrderID") <> BCObjectUIO.Fields.Item("ID") Then
                        ' Only the save path asks for the message; GetUpdatePermission calls this
                        ' silently and just disables controls.
                        If WithMessage Then
                            BCMainUI.MessageExclamation(String.Format("Darbuotojas {0} turi {1} datos įsakymą.{2}Ankstesnės datos įsakymo kūrimas draudžiamas.", item.Text, CDate(dt.Item("OrderDateFrom")).ToShortDateString, vbNewLine))
                        End If
                        Return False
                    End If
                End If
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Applies only to a new order opened for a user (mUserID set) with no order type yet. If the
    ''' user has no orders at all, it presets the order type to the row returned for the EMPLOY
    ''' code; any error or empty result leaves the type unset.
    ''' </summary>
    Private Sub CheckFirstOrder()
        If boolNew AndAlso Not mUserID = 0 AndAlso BCObjectUIO.Fields.IsNull("OrderTypeID") Then 'Uzpildom duomenis
            'tikrinam, ar jau buvo darbuotojo isakymu
            Dim boolResult As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserOrders", mUserID.ToString)
            If boolResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(boolResult.ErrDescription)
                Exit Sub
            End If
            ' The user already has at least one order, so no type is preset.
            If boolResult.Table.Rows.Count > 0 Then
                Exit Sub
            End If
            boolResult = Nothing

            boolResult = BCObjectUIO.BCMainUI.Properties("DO0100700_GetOrderTypes", String.Format("'{0}'", "EMPLOY"))
            If boolResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(boolResult.ErrDescription)
                Exit Sub
            End If
            If boolResult.Table.Rows.Count = 0 Then
                Exit Sub
            End If
            BCObjectUIO.Fields("OrderTypeID") = boolResult.Row.Item("ID")

            boolResult = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a PersonalOrderMembers row for a user and adds it to the dataset, but not to the
    ''' list; callers add the list item. Returns Nothing, adding nothing, when UserID is 0, a lookup
    ''' fails, the person is not found, no open contract exists or the user info lookup fails.
    ''' dtContracts is fetched when not supplied.
    ''' </summary>
    Private Function CreateNewMember(ByVal UserID As Integer, ByVal dtContracts As DataTable, Optional ByVal ContractOIDR As String = "") As DataRow
        Dim Contracts() As DataRow
        Dim Contract As Integer
        Dim newRowMember, newRowStaff, newRowPerson As DataRow
        Dim boolResult As BOResult

        If UserID = 0 Then Return Nothing
        If dtContracts Is Nothing Then
            boolResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetContracts", String.Format("'{0}'", "O0100100" & UserID.ToString))
            If boolResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(boolResult.ErrDescription)
                Return Nothing
            Else
                dtContracts = boolResult.Table
            End If
            boolResult = Nothing
        End If
        Contract = 0
        Contracts = Nothing
        ' A ContractOIDR longer than eight characters carries an ID after the prefix; it is used
        ' only if that contract exists and has no BreakOffDate. Example: the prefix followed by 42
        ' gives contract 42.
        If ContractOIDR.Length > 8 Then
            Contracts = dtContracts.Select("OIDR = '" & ContractOIDR & "'")
            If Contracts.Length > 0 AndAlso Contracts(0).IsNull("BreakOffDate") Then
                Contract = CInt(ContractOIDR.Substring(8))
            End If
        End If
        ' Fallback choice: an open contract flagged as main, otherwise the open contract with the
        ' latest ContractDate. Example: two open non-main contracts dated the 3rd and the 20th
        ' give the one from the 20th.
        If Contract = 0 Then
            Contracts = dtContracts.Select("BreakOffDate Is NULL AND MainContractIndication <> 0")
            If Contracts.Length = 0 Then
                Contracts = dtContracts.Select("BreakOffDate Is NULL", "ContractDate desc")
            End If
            If Contracts.Length > 0 Then
                Contract = CInt(Contracts(0).Item("ID"))
            End If
        End If
        'tikrinam ar yra darbuotojas, kuris gali buti irasytas kaip narys
        boolResult = BCObjectUIO.BCMainUI.Properties("DO0001401_GetBCObject", "O0001401" & UserID.ToString)
        If boolResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boolResult.ErrDescription)
            Return Nothing
        End If
        ' An empty person result returns Nothing without a message.
        If boolResult.Table.Rows.Count = 0 Then
            Return Nothing
        End If
        newRowPerson = boolResult.Row
        boolResult = Nothing

        ' With no usable contract the user is told by name and no row is added.
        If Contract = 0 OrElse Contracts.Length = 0 Then
            BCMainUI.MessageExclamation(newRowPerson.Item("Preview") + vbNewLine + "Nėra darbo sutarties!")
            Return Nothing
        End If

        boolResult = BCObjectUIO.Properties("GetUserInfo", Contract.ToString)
        If boolResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boolResult.ErrDescription)
            Return Nothing
        Else
            newRowStaff = boolResult.Row
        End If

        boolResult = Nothing

        ' Only for the first member of an employment order: the order and valid-from dates are
        ' taken from the chosen contract's ContractDate and ValidFromDate.
        If lvwMembers.Items.Count = 0 AndAlso OrderExtentionType = Catalogue.conOrderInterfaceType_EMPLOY Then
            dtpDate.Value = CDate(Contracts(0).Item("ContractDate"))
            dtpValidFrom.Value = CDate(Contracts(0).Item("ValidFromDate"))
        End If
        'pridedam nauja nari
        newRowMember = BCObjectUIO.Ds.Tables("PersonalOrderMembers").Rows.Add()
        With newRowMember
            .Item("GUID") = System.Guid.NewGuid()
            .Item("OrderGUID") = BCObjectUIO.Fields("GUID")
            .Item("UserID") = UserID
            .Item("Preview") = newRowStaff.Item("Preview")
            .Item("DepartmentName") = newRowStaff.Item("DepartmentName")
            .Item("TitleName") = newRowStaff.Item("TitleName")
            .Item("PersonalContractID") = Contract
        End With 'newRowMember
        Return newRowMember
    End Function

    ''' <summary>
    ''' Columns are created only on the first call. The list is then rebuilt from the member table,
    ''' each item carrying its DataRow in Tag, and the first item is selected, which during InitForm
    ''' does not trigger the selection handler because boolChanging is set.
    ''' </summary>
    Private Sub FillOrderMemebers()
        If lvwMembers.Columns.Count = 0 Then
            lvwMembers.AddColumn("Preview", "Darbuotojas", HorizontalAlignment.Left, 300, False, "")
            lvwMembers.AddColumn("DepartmentName", "Skyrius", HorizontalAlignment.Left, 200, False, "")
            lvwMembers.AddColumn("TitleName", "Pareigos", HorizontalAlignment.Left, 200, False, "")
        End If
        lvwMembers.Items.Clear()
        lvwMembers.FillRows(BCObjectUIO.Ds.Tables("PersonalOrderMembers").Rows)
        If lvwMembers.Items.Count > 0 Then
            lvwMembers.Items.Item(0).Selected = True
        End If
        SetBackgroundText()
    End Sub

    ''' <summary>
    ''' Loads the selected member: records CurrentUserID, titles the group box, refills the
    ''' contracts combo, then passes the row and valid-from date to the extension and flags the item
    ''' if the extension rejects it. Does nothing when nothing is selected.
    ''' </summary>
    Private Sub FillMemberData()
        Dim boolSave As Boolean
        Dim MemberRow As DataRow

        If lvwMembers.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        With lvwMembers.SelectedItems.Item(0)
            CurrentUserID = .Tag.Item("UserID")
            gbUser.Text = .Text
        End With
        ' The caller's boolChanging value is saved and restored, so filling the combo cannot fire
        ' SelectAnotherContract, and an outer InitForm keeps its own suppression.
        boolSave = boolChanging
        boolChanging = True

        MemberRow = CType(lvwMembers.SelectedItems.Item(0).Tag, DataRow)
        FillUserContracts(CInt(MemberRow.Item("UserID")))
        boolChanging = boolSave

        If COrderExtension Is Nothing Then Exit Sub

        COrderExtension.OrderMemberSelect(MemberRow, dtpValidFrom.Value)
        If COrderExtension.ValidateInput = False Then
            lvwMembers.SelectedItems.Item(0).ImageKey = "WarningItem"
        End If
    End Sub

    ''' <summary>
    ''' Writes the extension's edits back for CurrentUserID, but only with update permission and
    ''' only while that user is still listed, so a removed member is never written back. Then it
    ''' refreshes that member's icon and re-syncs CurrentUserID to the item now selected. It is
    ''' called before switching members, before adding one and at the start of saving.
    ''' </summary>
    Private Sub SaveCurrentMember()
        If COrderExtension Is Nothing Then
            Exit Sub
        End If
        If CurrentUserID = 0 Then
            Exit Sub
        End If
        If boolUpdatePermission Then
            If CheckIfUserExist(CurrentUserID) Then
                COrderExtension.SaveData()
            End If
        End If
        If lvwMembers.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ValidateInput(CurrentUserID)

        With lvwMembers.SelectedItems.Item(0)
            CurrentUserID = .Tag.Item("UserID")
            gbUser.Text = .Text
        End With
    End Sub

    ''' <summary>
    ''' Sets the icon of the first list item whose UserID matches: blank when the extension
    ''' validates and the contracts combo has entries, a warning otherwise.
    ''' </summary>
    Private Sub ValidateInput(ByVal UserID As Integer)
        If COrderExtension Is Nothing Then Exit Sub
        For Each item As ListViewItem In lvwMembers.Items
            If item.Tag.Item("UserID") = UserID Then
                If COrderExtension.ValidateInput AndAlso cmbContracts.Items.Count > 0 Then
                    item.ImageKey = "BlankDocument"
                Else
                    item.ImageKey = "WarningItem"
                End If
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Looks up the category by ID among all categories and returns its InterfaceType. It returns
    ''' an empty string on a lookup error, a missing row or a null InterfaceType, leaving
    ''' CategorySortOrder at 999 in those cases. The PENALTY category without the checked
    ''' authorization yields the NoData type instead.
    ''' </summary>
    Private Function GetOrderExtentionType(ByVal OrderCategoryID As Integer) As String
        Dim rows() As DataRow
        CategorySortOrder = 999
        Dim boolResult As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100600_GetOrderCategories", "None")
        If boolResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boolResult.ErrDescription)
            Return String.Empty
        End If
        rows = boolResult.Table.Select("ID = " & OrderCategoryID.ToString)
        boolResult = Nothing
        If rows.Length = 0 OrElse rows(0).IsNull("InterfaceType") Then Return String.Empty
        CategorySortOrder = CInt(rows(0).Item("SortOrder"))
        If rows(0).Item("Code") = "PENALTY" AndAlso Not BCMainUI.CheckAuthorization("0101", "0003") Then
            Return Catalogue.conOrderInterfaceType_NoData
        End If
        Return CStr(rows(0).Item("InterfaceType"))
    End Function

    ''' <summary>
    ''' The extension for the current type; its uc member is the control shown in pnlExtentions.
    ''' </summary>
    Private COrderExtension As DalriVan.IOrderCategoryExtention
    ''' <summary>
    ''' Declared WithEvents so the extension control's ValueChanged reaches
    ''' ucOrderExtension_ValueChanged.
    ''' </summary>
    Private WithEvents ucOrderExtension As DalriVan.IUserControlExtention

    ''' <summary>
    ''' Replaces the extension only when the type string differs from the current extension's Code;
    ''' an empty type keeps whatever extension is loaded. The old control is removed from the panel
    ''' first, and if the factory returns Nothing the panel stays empty.
    ''' </summary>
    Private Sub FillInterfaceType()
        If OrderExtentionType.Length = 0 Then
            Exit Sub
        End If
        If Not COrderExtension Is Nothing AndAlso COrderExtension.Code = OrderExtentionType Then
            Exit Sub
        End If
        If Not COrderExtension Is Nothing Then
            pnlExtentions.Controls.Remove(COrderExtension.uc)
            COrderExtension = Nothing
        End If
        COrderExtension = OrderCategoryExtetions.GetCategoryExtension(OrderExtentionType, BCObjectUIO)
        If COrderExtension Is Nothing Then Exit Sub
        Dim ucExtention As UserControl = COrderExtension.uc
        ucOrderExtension = ucExtention
        pnlExtentions.Controls.Add(ucExtention)
        ucExtention.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Save is enabled only when every condition holds: permission, no flagged members, at least
    ''' one contract for the current member, a valid-from date not before the order date, at least
    ''' one member, a name and a number, a selected order type with an ID, and a known extension
    ''' type. While boolChanging is set it is always disabled.
    ''' </summary>
    Public Overrides Sub ShowButtons(Optional ByVal boolOK As Boolean = True)
        If boolChanging Then
            btnSave.Enabled = False
            Exit Sub
        End If
        btnSave.Enabled = boolUpdatePermission AndAlso CheckWarnings() AndAlso _
                          cmbContracts.Items.Count > 0 AndAlso _
                          dtpValidFrom.Value >= dtpDate.Value AndAlso _
                          lvwMembers.Items.Count > 0 AndAlso _
                          txtName.Text.Length > 0 AndAlso _
                          txtNumber.Text.Length > 0 AndAlso _
                          txtOrderType.SelectedOIDR.Length > 8 AndAlso _
                          OrderExtentionType.Length > 0

    End Sub

    ''' <summary>
    ''' Any item showing the warning image blocks saving; ShowButtons and btnSave_Click both depend
    ''' on this.
    ''' </summary>
    Private Function CheckWarnings() As Boolean
        For Each item As ListViewItem In lvwMembers.Items
            If item.ImageKey = "WarningItem" Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Re-evaluates the selected member whenever the extension reports a change, then recomputes
    ''' the Save button; CheckDateFrom also calls it directly for the selected item.
    ''' </summary>
    Private Sub ucOrderExtension_ValueChanged() Handles ucOrderExtension.ValueChanged
        If lvwMembers.SelectedItems.Count > 0 Then
            If Not COrderExtension.ValidateInput() OrElse cmbContracts.Items.Count = 0 Then
                lvwMembers.SelectedItems.Item(0).ImageKey = "WarningItem"
            Else
                lvwMembers.SelectedItems.Item(0).ImageKey = "BlankDocument"
            End If
        End If
        ShowButtons()
    End Sub

    Private Sub btnAddMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMember.Click
        AddMember()
    End Sub

    ''' <summary>
    ''' Two dialogs: first a department from a tree in which group nodes cannot be picked, then
    ''' users of that department chosen with check boxes. Cancelling either dialog, or choosing
    ''' nothing, ends without changes.
    ''' </summary>
    Private Sub AddMember()
        Dim newRowMember As DataRow
        Dim oidrDepartment As String

        Dim treeSelect As New BCViews.BCSelect
        treeSelect.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0001604", True)
        treeSelect.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ShowLabelLeft
        treeSelect.boolAllowNull = False
        AddHandler treeSelect.BCTreeViewNodeClick, AddressOf BCSelect_BCTreeViewNodeClick
        treeSelect.ShowDialog()
        If treeSelect.boolOK Then
            If treeSelect.SelectedItem Is Nothing Then Exit Sub
            oidrDepartment = treeSelect.SelectedItem.Item("OIDR")
        Else
            Exit Sub
        End If

        treeSelect = Nothing

        Dim SelectUsers As New BCViews.BCGroupSelect
        SelectUsers.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0100700")
        SelectUsers.ShowCheckBox = True
        SelectUsers.SQLCommandText = "GetDepartmentUsers"
        SelectUsers.SQLCommandParameters = String.Format("'{0}'", oidrDepartment)
        SelectUsers.ShowCheckBox = True
        SelectUsers.ShowDialog()
        If Not SelectUsers.boolOK Then Exit Sub
        If SelectUsers.SelectedItems.Length = 0 Then Exit Sub
        ' Users already in the list are skipped. A failed CreateNewMember has already shown its
        ' message, and that user is simply left out.
        For Each Row As DataRow In SelectUsers.SelectedItems
            If Not CheckIfUserExist(CInt(Row.Item("ID"))) Then
                newRowMember = CreateNewMember(CInt(Row.Item("ID")), Nothing, "")
                If Not newRowMember Is Nothing Then
                    AddMemberToList(Row, newRowMember)
                    ' Permission is rechecked for the added user only, so a member with a later
                    ' order can disable editing controls at this point.
                    GetUpdatePermission(CInt(Row.Item("ID")))
                End If

            End If
        Next
        SelectUsers = Nothing
        ShowButtons()
        SetBackgroundText()
    End Sub

    ''' <summary>
    ''' Cancels clicks on group nodes (nonzero GroupFlag), so only leaf departments can be selected.
    ''' </summary>
    Private Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        e.Cancel = e.Row.Item("GroupFlag") <> 0
    End Sub

    ''' <summary>
    ''' Membership is decided by the list items, not the table, so only members that are currently
    ''' listed count.
    ''' </summary>
    Private Function CheckIfUserExist(ByVal UserID As Integer) As Boolean
        For Each item As ListViewItem In lvwMembers.Items
            If item.Tag.Item("UserID") = UserID Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The current member is saved first so its extension edits are not overwritten. Selecting the
    ''' new last item then raises the selection handler, which loads it into the extension after
    ''' InicializeData has set its defaults from the valid-from date.
    ''' </summary>
    Private Sub AddMemberToList(ByVal Row As DataRow, ByVal MemberRow As DataRow)
        If lvwMembers.SelectedItems.Count > 0 Then
            SaveCurrentMember()
        End If
        lvwMembers.AddRow(MemberRow)
        COrderExtension.InicializeData(MemberRow, dtpValidFrom.Value)
        lvwMembers.Items.Item(lvwMembers.Items.Count - 1).Selected = True

    End Sub

    ''' <summary>
    ''' An empty list shows a prompt in its background and clears the group box title.
    ''' </summary>
    Private Sub SetBackgroundText()
        If lvwMembers.Items.Count = 0 Then
            lvwMembers.BackgroundText = "Pasirinkite darbuotoją"
            gbUser.Text = String.Empty
        Else
            lvwMembers.BackgroundText = String.Empty
        End If
    End Sub

    Private Sub btnDeleteMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteMember.Click
        RemoveMember()
        SetBackgroundText()
    End Sub

    ''' <summary>
    ''' Deletes the member's row and the first salary norm row linked to it through
    ''' PersonalOrderGUID, removes the list item and recomputes permission for all members. An
    ''' emptied list clears the contracts combo and the extension; otherwise the last item is
    ''' selected.
    ''' </summary>
    Private Sub RemoveMember()
        If lvwMembers.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim newRowMember As DataRow = lvwMembers.SelectedItems.Item(0).Tag
        Dim selectedRows() As DataRow = _
        BCObjectUIO.Ds.Tables("SalaryPersonalNorms").Select(String.Format("PersonalOrderGUID='{0}'", newRowMember.Item("GUID")))
        If selectedRows.Length > 0 Then
            selectedRows(0).Delete()
        End If
        newRowMember.Delete()
        lvwMembers.SelectedItems.Item(0).Remove()
        ' Called with no UserID, so for saved orders the earlier-order check runs over all
        ' remaining members.
        GetUpdatePermission()

        If lvwMembers.Items.Count = 0 Then
            CurrentUserID = 0
            gbUser.Text = String.Empty
            cmbContracts.Items.Clear()
            If Not COrderExtension Is Nothing Then
                COrderExtension.CleanData()
            End If
            ShowButtons(False)
        Else
            ShowButtons()
            lvwMembers.Items.Item(lvwMembers.Items.Count - 1).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the list adds members only when the Add button itself is enabled, so
    ''' permissions and extension type still apply.
    ''' </summary>
    Private Sub lvwMembers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMembers.DoubleClick
        If Not btnAddMember.Enabled Then Exit Sub
        AddMember()
    End Sub

    ''' <summary>
    ''' Every new item starts unflagged; validation sets the warning image later.
    ''' </summary>
    Private Sub lvwMembers_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwMembers.ItemAdd
        e.Item.ImageKey = "BlankDocument"
    End Sub

    ''' <summary>
    ''' ItemSelectionChanged fires for deselection too; only a selection of a different member is
    ''' acted on, saving the outgoing member before loading the incoming one.
    ''' </summary>
    Private Sub lvwMembers_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwMembers.ItemSelectionChanged
        If boolChanging Then Exit Sub
        If Not e.IsSelected Then Exit Sub
        If e.Item.Tag.Item("UserID") = CurrentUserID Then
            Exit Sub
        Else
            SaveCurrentMember()
            FillMemberData()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the order date from being later than the valid-from date, passes the new date to the
    ''' extension and rechecks the members' icons; without a selection or an extension it stops
    ''' after the date correction.
    ''' </summary>
    Private Sub dtpComeIntoForce_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidFrom.ValueChanged
        If boolChanging Then Exit Sub
        If dtpDate.Value > dtpValidFrom.Value Then
            dtpDate.Value = dtpValidFrom.Value
        End If

        If lvwMembers.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        If COrderExtension Is Nothing Then Exit Sub
        COrderExtension.RefreshOrderDateFrom(dtpValidFrom.Value.ToShortDateString)
        CheckDateFrom()
    End Sub

    ''' <summary>
    ''' The selected member is revalidated through the extension. Any other member whose own
    ''' DateFrom is earlier than the new valid-from date is flagged, and flags are never cleared
    ''' here. Example: valid-from moved to the 10th, an unselected member dated the 5th gets the
    ''' warning image. The caller must ensure an item is selected.
    ''' </summary>
    Private Sub CheckDateFrom()
        Dim DataRow As DataRow

        For Each item As ListViewItem In lvwMembers.Items
            If item.Index = lvwMembers.SelectedItems(0).Index Then
                ucOrderExtension_ValueChanged()
            Else
                If item.ImageKey <> "WarningItem" Then
                    DataRow = item.Tag
                    If DataRow.Item("DateFrom") < dtpValidFrom.Value Then
                        item.ImageKey = "WarningItem"
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' The mirror rule: an order date pushed past the valid-from date drags valid-from forward with
    ''' it, which in turn runs the valid-from handler.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If boolChanging Then Exit Sub
        If dtpDate.Value > dtpValidFrom.Value Then
            dtpValidFrom.Value = dtpDate.Value
        End If
    End Sub

    ''' <summary>
    ''' Handles both the number and the name box, since both are required for Save.
    ''' </summary>
    Private Sub txtNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtName.TextChanged
        If boolChanging Then Exit Sub
        ShowButtons()
    End Sub

    ''' <summary>
    ''' Stores the chosen type on the object and recomputes the extension type before comparing it
    ''' with the previous one. The number is requested again while the name is empty. If the
    ''' extension type is unchanged nothing else happens; otherwise a new order takes the type's
    ''' text as its name, the extension is swapped, permissions are recomputed and the selected
    ''' member is loaded into the new extension.
    ''' </summary>
    Private Sub txtOrderType_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderType.AfterSelect
        Dim orderType As String
        If txtOrderType.SelectedRow Is Nothing Then
            Exit Sub
        End If
        orderType = OrderExtentionType
        BCObjectUIO.Fields("OrderTypeID") = txtOrderType.SelectedRow.Item("ID")
        OrderExtentionType = GetOrderExtentionType(CInt(txtOrderType.SelectedRow.Item("OrderCategoryID")))
        If txtName.TextLength = 0 Then
            txtNumber.Text = CType(BCObjectUIO, PersonalUI.PersonalOrderUIO).GetAutoNumber(0) 'Paziurim ar nereik duoti sekancio numerio
        End If
        If orderType = OrderExtentionType Then
            Exit Sub
        End If
        If boolNew Then
            txtName.Text = txtOrderType.textBox.Text
        End If
        FillInterfaceType()
        GetUpdatePermission()

        FillMemberData()
    End Sub

    ''' <summary>
    ''' Same rule as the department tree: group nodes cannot be picked as order types.
    ''' </summary>
    Private Sub txtOrderType_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtOrderType.BCTreeViewNodeClick
        e.Cancel = e.Row.Item("GroupFlag") <> 0
    End Sub

    ''' <summary>
    ''' Only employment and dismissal orders are checked. For each member the object is asked
    ''' whether another order of this type exists for the member's contract, excluding this order's
    ''' OIDR; a hit or a lookup error returns True, which stops the save. The loop returns False at
    ''' the first flagged item, but btnSave_Click has rejected flagged items before calling this.
    ''' </summary>
    Private Function IsDoubleOrder() As Boolean
        If Not (OrderExtentionType = Catalogue.conOrderInterfaceType_EMPLOY OrElse _
                OrderExtentionType = Catalogue.conOrderInterfaceType_DISMISS) Then
            Return False
        End If
        Dim boolResult As BOResult
        Dim strText As String
        strText = " priemimą į darbą!"
        If OrderExtentionType = Catalogue.conOrderInterfaceType_DISMISS Then
            strText = " atleidimą iš darbo"
        End If

        For Each item As ListViewItem In lvwMembers.Items
            If item.ImageKey = "WarningItem" Then
                Return False
            End If
            Dim dr As DataRow = CType(item.Tag, DataRow)
            boolResult = BCObjectUIO.Properties("CheckDoubleOrders", String.Format("{0},'{1}','{2}'", dr.Item("PersonalContractID").ToString, OrderExtentionType, BCObjectUIO.OIDR))
            If boolResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(boolResult.ErrDescription)
                Return True
            End If
            If boolResult.Table.Rows.Count > 0 Then
                BCMainUI.MessageExclamation(String.Format("Pakartotinas įsakymas apie {0}{1}", item.Text, strText))
                Return True
            End If
            boolResult = Nothing
        Next
        Return False
    End Function

    ''' <summary>
    ''' Saves the order. The steps run in this order: flush the current member, validate, copy the
    ''' header into the object, open a transaction, possibly replace the order, close earlier data
    ''' for contract and dismissal orders, save, update user cards, commit, then rebuild the form.
    ''' Every failure after the transaction opens rolls it back.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim oidr As String
        Dim boolResult As BOResult
        Dim TransactionResult As sqlTransactionResult
        Dim newObjectUIO As BCObjectUIO

        ' The extension's pending edits must reach the member rows before they are validated and
        ' saved.
        SaveCurrentMember()

        ' The checks short-circuit left to right. CheckOrderMembers can already delete norm rows
        ' or fill dates before the later checks run, and only the permission check is asked to
        ' show its message.
        If CheckWarnings() = False OrElse Not CheckOrderMembers() OrElse _
            Not CheckUpdatePermissionForOrderTypes(0, True) OrElse IsDoubleOrder() Then
            btnSave.Enabled = False
            Exit Sub
        End If
        UpdateObject(BCObjectUIO)

        ' The OIDR is taken before a possible replacement, so the desktop refresh at the end
        ' targets the entry that was open.
        oidr = BCObjectUIO.OIDR

        TransactionResult = BCMainUI.BeginTransaction(0)
        If TransactionResult.ErrCode <> 0 Then
            BCMainUI.MessageError(TransactionResult.ErrDescription)
            Exit Sub
        End If
        ' An edited order whose category sorts below 300 is replaced: a copy with new GUIDs is
        ' built from the current data first, the stored object is deleted, and the copy becomes
        ' the object that gets saved.
        If boolNew = False AndAlso CategorySortOrder < 300 Then
            newObjectUIO = CopyBCObjectUIO()
            boolResult = BCObjectUIO.Properties("DeleteBCObject ", String.Format("'{0}'", oidr))
            If boolResult.ErrCode <> 0 Then
                BCMainUI.RollbackTransaction(0)
                BCMainUI.MessageExclamation(boolResult.ErrDescription)
                Exit Sub
            End If
            boolResult = Nothing

            BCObjectUIO = newObjectUIO
        End If
        ' Contract orders close the previous salary norm and link staff positions; dismissal
        ' orders close the norm and end staff connections. These helpers show their own messages,
        ' so only a rollback is needed here.
        If OrderExtentionType = Catalogue.conOrderInterfaceType_WORK_CONTRACT Then
            If CloseLastWorkData() = False OrElse UpdateStaffUsers() = False Then
                BCMainUI.RollbackTransaction(0)
                Exit Sub
            End If
        End If
        If OrderExtentionType = Catalogue.conOrderInterfaceType_DISMISS Then
            If CloseLastWorkData() = False OrElse CloseStaffUsers() = False Then
                BCMainUI.RollbackTransaction(0)
                Exit Sub
            End If
        End If


        boolResult = BCObjectUIO.Save(Nothing)
        If boolResult.ErrCode <> 0 Then
            BCMainUI.RollbackTransaction(0)
            BCMainUI.MessageExclamation(boolResult.ErrDescription)
            Exit Sub
        End If
        boolResult = Nothing
        ' Desktop caption in the form date, " Nr. ", number, name; CopyBCObjectUIO builds the same
        ' text.
        BCObjectUIO.Preview = dtpDate.Value.ToShortDateString & _
                                     " Nr. " & txtNumber.Text & _
                                     " " & txtName.Text
        ' Categories sorting below 100 also update the user cards from this order, identified by
        ' its GUID, inside the same transaction.
        If CategorySortOrder < 100 Then
            Dim boolResultUpdateUsers As BOResult = BCObjectUIO.Properties("UpdateUserCards", String.Format("'{0}'", BCObjectUIO.Fields.Item("GUID").ToString))
            If boolResultUpdateUsers.ErrCode <> 0 Then
                BCMainUI.RollbackTransaction(0)
                BCMainUI.MessageExclamation(boolResultUpdateUsers.ErrDescription)
                Exit Sub
            End If
            boolResultUpdateUsers = Nothing
        End If
        BCMainUI.CommitTransaction(0)

        ' The extension is dropped so that InitForm's FillInterfaceType creates a fresh one for
        ' the saved object.
        pnlExtentions.Controls.Remove(COrderExtension.uc)
        COrderExtension = Nothing

        ' Business trip data is reloaded, since it is stored in its own table.
        If OrderExtentionType = Catalogue.conOrderInterfaceType_BUSINESS_TRIP Then
            BCObjectUIO.RefreshTable("PersonalOrderMemberExtention_BusinessTrip")
        End If

        InitForm()
        BCMainUI.RaiseEventRefreshObjectOnDesktop(oidr)
    End Sub

    ''' <summary>
    ''' Builds a new order object holding the current header and every member row, each with a new
    ''' GUID linked to the new order. For each member the first current salary norm row is cloned
    ''' and linked to the new member GUID, and its business trip rows are cloned and linked to the
    ''' new member's ID. Values are copied with ItemArray, then the link columns are overwritten.
    ''' </summary>
    Private Function CopyBCObjectUIO() As BCObjectUIO
        Dim NewBCObjectUIO As BCObjectUIO = BCObjectUIO.GetBCObject("O0100700")
        UpdateObject(NewBCObjectUIO)
        NewBCObjectUIO.Fields.Item("OType") = conOrderOType
        NewBCObjectUIO.OType = conOrderOType
        NewBCObjectUIO.Preview = dtpDate.Value.ToShortDateString & _
                                 " Nr. " & txtNumber.Text & _
                                 " " & txtName.Text
        Dim NormExistRow() As DataRow
        Dim NewRow, NewNormRow, OldRow, RowMemberExtention, NewRowMemberExtention As DataRow
        For Each OldRow In BCObjectUIO.Ds.Tables("PersonalOrderMembers").Select()
            NewRow = NewBCObjectUIO.Ds.Tables("PersonalOrderMembers").Rows.Add()
            NewRow.ItemArray = OldRow.ItemArray
            NewRow.Item("GUID") = System.Guid.NewGuid
            NewRow.Item("OrderGUID") = NewBCObjectUIO.Fields.Item("GUID")
            NormExistRow = BCObjectUIO.Ds.Tables("SalaryPersonalNorms").Select("PersonalOrderGUID = '" & OldRow.Item("GUID").ToString & "'", String.Empty, DataViewRowState.CurrentRows)
            If NormExistRow.Length > 0 Then
                NewNormRow = NewBCObjectUIO.Ds.Tables("SalaryPersonalNorms").Rows.Add()
                NewNormRow.ItemArray = NormExistRow(0).ItemArray
                NewNormRow.Item("GUID") = System.Guid.NewGuid
                NewNormRow.Item("PersonalOrderGUID") = NewRow.Item("GUID")
            End If
            For Each RowMemberExtention In BCObjectUIO.Ds.Tables("PersonalOrderMemberExtention_BusinessTrip").Select("PersonalOrderMemberID=" & OldRow.Item("ID"))
                NewRowMemberExtention = NewBCObjectUIO.Ds.Tables("PersonalOrderMemberExtention_BusinessTrip").Rows.Add()
                NewRowMemberExtention.ItemArray = RowMemberExtention.ItemArray
                NewRowMemberExtention.Item("PersonalOrderMemberID") = NewRow.Item("ID")
            Next


        Next
        Return NewBCObjectUIO
    End Function

    ''' <summary>
    ''' Does nothing unless the IsStaffUsed setting is nonzero; the setting is stored with "0" if it
    ''' does not exist. Otherwise each current member's staff connection is closed, stopping at the
    ''' first failure.
    ''' </summary>
    Private Function CloseStaffUsers() As Boolean
        If (BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "IsStaffUsed", "0", IBCSettings.conSaveSettings.SaveIfNotExists)) = 0 Then
            Return True
        End If

        Dim rows() As DataRow

        rows = BCObjectUIO.Ds.Tables("PersonalOrderMembers").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        For Each row As DataRow In rows
            If CloseLastStaffUsers(row) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Finds the member's staff connection for its user and contract, using a fixed date literal in
    ''' the query. With no connection there is nothing to close; otherwise that connection object
    ''' gets DateTo set to the member's DateFrom and is saved, and a missing object counts as an
    ''' error.
    ''' </summary>
    Private Function CloseLastStaffUsers(ByVal PersonalOrderMemberRow As DataRow) As Boolean
        Dim StaffUserUIO As PersonalStaffUserUIO
        Dim BOResult As BOResult


        BOResult = BCObjectUIO.BCMainUI.Properties("DO0102000_GetUserConnections", String.Format("{0},'{1}',{2}", PersonalOrderMemberRow.Item("UserID").ToString, "2999.12.31", PersonalOrderMemberRow.Item("PersonalContractID").ToString))
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Return False
        End If
        If BOResult.Table.Rows.Count = 0 Then
            Return True
        End If

        StaffUserUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(BOResult.Row.Item("OIDR")), PersonalUI.PersonalStaffUserUIO)
        If StaffUserUIO Is Nothing Then
            BCMainUI.MessageError("Nerastas objektas " + BOResult.Row.Item("OIDR"))
            Return False
        End If
        BOResult = Nothing

        StaffUserUIO.Fields.Item("DateTo") = PersonalOrderMemberRow.Item("DateFrom")


        Dim boolResult As BOResult = StaffUserUIO.Save(Nothing)
        If boolResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boolResult.ErrDescription)
            Return False
        End If
        boolResult = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Under the same IsStaffUsed setting, links staff for every current salary norm row, stopping
    ''' at the first failure.
    ''' </summary>
    Private Function UpdateStaffUsers() As Boolean
        If (BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "IsStaffUsed", "0", IBCSettings.conSaveSettings.SaveIfNotExists)) = 0 Then
            Return True
        End If

        Dim rows() As DataRow

        rows = BCObjectUIO.Ds.Tables("SalaryPersonalNorms").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        For Each row As DataRow In rows
            If UpdateStaffUser(row) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Norm rows without PersonalStaffID need no link. Otherwise the staff object is loaded, a
    ''' missing one being an error, and a connection is created from its OriginalID, starting on the
    ''' norm's DateFrom for the norm's contract.
    ''' </summary>
    Private Function UpdateStaffUser(ByVal SalaryPersonalNormsRow As DataRow) As Boolean
        Dim boolResult As BOResult

        If SalaryPersonalNormsRow.IsNull("PersonalStaffID") Then
            Return True
        End If

        boolResult = BCObjectUIO.BCMainUI.Properties("DO0101900_GetBCObject", "O0101900" + SalaryPersonalNormsRow.Item("PersonalStaffID").ToString)
        If boolResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boolResult.ErrDescription)
            Return False
        End If
        If boolResult.Table.Rows.Count = 0 Then
            BCMainUI.MessageError("Nerastas objektas PersonalStaff " & " ID = " & SalaryPersonalNormsRow.Item("PersonalStaffID").ToString)
            Return False
        End If

        Return Catalogue.CreateUserConnectionToStaff(SalaryPersonalNormsRow.Item("PersonalID"), boolResult.Row.Item("OriginalID"), CDate(SalaryPersonalNormsRow.Item("DateFrom")), SalaryPersonalNormsRow.Item("PersonalContractID"))
    End Function

    ''' <summary>
    ''' Closes the running salary norm of each current member and stops at the first failure,
    ''' leaving the rollback to btnSave_Click.
    ''' </summary>
    Private Function CloseLastWorkData() As Boolean
        Dim rows() As DataRow

        rows = BCObjectUIO.Ds.Tables("PersonalOrderMembers").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        For Each row As DataRow In rows
            If CloseLastSalaryNorm(row) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Closing date is the member's DateFrom, one day later for dismissals. The norm in force on
    ''' that date ends the day before if it started earlier, or on the closing date otherwise.
    ''' Example: member dated the 10th on a contract order, norm started the 1st, DateTo is the 9th;
    ''' on a dismissal the closing date is the 11th, so DateTo is the 10th.
    ''' </summary>
    Private Function CloseLastSalaryNorm(ByVal PersonalOrderMemberRow As DataRow) As Boolean
        Dim ClosingDate, DateTo As Date
        Dim BOResult As BOResult

        ClosingDate = CDate(PersonalOrderMemberRow.Item("DateFrom"))
        If OrderExtentionType = Catalogue.conOrderInterfaceType_DISMISS Then
            ClosingDate = DateAdd(DateInterval.Day, 1, ClosingDate)
        End If

        BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserWorkData", String.Format("{0},{1},'{2}'", PersonalOrderMemberRow.Item("UserID").ToString, PersonalOrderMemberRow.Item("PersonalContractID").ToString, ClosingDate.ToShortDateString))
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BOResult.ErrDescription)
            Return False
        End If
        ' No work data at that date means there is no norm to close.
        If BOResult.Table.Rows.Count = 0 Then
            Return True 'Nera ko uzdaryti
        End If
        If BOResult.Row.Item("DateFrom") < ClosingDate Then
            DateTo = DateAdd(DateInterval.Day, -1, ClosingDate)
        Else
            DateTo = ClosingDate
        End If

        BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_CloseSalaryNorm", String.Format("{0},'{1}'", BOResult.Row.Item("ID").ToString, DateTo.ToShortDateString))

        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BOResult.ErrDescription)
            Return False
        End If
        BOResult = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Copies the header controls into an object's fields; used for both the current object and its
    ''' copy. An order type must be selected, which the Save button already requires.
    ''' </summary>
    Private Sub UpdateObject(ByVal ObjectUIO As BCObjectUIO)
        With ObjectUIO.Fields
            .Item("Name") = txtName.Text
            .Item("OrderTypeID") = txtOrderType.SelectedRow.Item("ID")
            .Item("Number") = txtNumber.Text
            .Item("DateD") = dtpDate.Value
            .Item("DateFrom") = dtpValidFrom.Value
        End With
    End Sub

    ''' <summary>
    ''' At a sort order of 99 or more all current salary norm rows are deleted. At 300 or more,
    ''' members without DateFrom take the valid-from date and no further date check runs; below 300
    ''' the date check in Catalogue decides. Example: 150 deletes norms and then runs the check, 40
    ''' keeps norms and runs the check.
    ''' </summary>
    Private Function CheckOrderMembers() As Boolean
        Dim newRow As DataRow
        If CategorySortOrder >= 99 Then
            For Each newRow In BCObjectUIO.Ds.Tables("SalaryPersonalNorms").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
                newRow.Delete()
            Next
        End If
        If CategorySortOrder >= 300 Then
            For Each newRow In BCObjectUIO.Ds.Tables("PersonalOrderMembers").Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
                If newRow.IsNull("DateFrom") Then
                    newRow.Item("DateFrom") = dtpValidFrom.Value
                End If
            Next
            Return True
        End If
        Return Catalogue.CheckFixDates(BCObjectUIO)
    End Function

    ''' <summary>
    ''' The desktop menu item is shown when the list has items and enabled only when one is
    ''' selected.
    ''' </summary>
    Private Sub mnuUsers_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuUsers.Opening
        mnuOnDeskTop.Visible = lvwMembers.Items.Count > 0
        mnuOnDeskTop.Enabled = lvwMembers.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' Opens the selected employee's card as a desktop tab through the main window's event, using
    ''' an OIDR built from the prefix and the UserID.
    ''' </summary>
    Private Sub mnuOnDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnDeskTop.Click
        Dim oidr As String = String.Format("{0}{1}", "O0100100", lvwMembers.SelectedItems.Item(0).Tag.Item("UserID"))
        Dim frm As New frmPersonal
        frm.BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(oidr), BCObjectUIO)
        Dim e2 As New BCMainUI.BCDeskTopEventArgs 'ivyksta desktopas - kreiptis i MDI formos callback, taip galima sukurti nauja lapeli desktope. 
        e2.OIDR = oidr
        e2.Form = frm
        BCObjectUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, e2)
    End Sub

    ''' <summary>
    ''' Refills the combo from the user's contracts and keeps the table in Tag, so combo indexes map
    ''' to table rows in the same order. Each entry shows the contract date, number and any
    ''' break-off date. The chosen contract ID is written back to the member row, and the combo is
    ''' enabled only when there is more than one contract.
    ''' </summary>
    Private Sub FillUserContracts(ByVal UserID As Integer)
        Dim boolResult As BOResult
        Dim strText As String
        Dim dtContracts As DataTable
        Dim SelectRows() As DataRow
        Dim newRow As DataRow
        cmbContracts.Items.Clear()
        boolResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetContracts", String.Format("'{0}'", "O0100100" & UserID.ToString))
        If boolResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boolResult.ErrDescription)
            Exit Sub
        End If
        dtContracts = boolResult.Table
        boolResult = Nothing
        cmbContracts.Tag = dtContracts

        'sitos dvi dirba bendrai
        'sitas jeigu jau isaugota kokia sutartis
        SelectRows = BCObjectUIO.Ds.Tables("PersonalOrderMembers").Select("UserID = " & UserID.ToString, String.Empty, DataViewRowState.CurrentRows)
        Dim ContractID As Integer = 0
        If SelectRows.Length > 0 AndAlso Not SelectRows(0).IsNull("PersonalContractID") Then
            ContractID = SelectRows(0).Item("PersonalContractID")
        End If
        Dim i As Integer = -1 'combo indexas
        Dim IDMainContract As Integer = -1
        Dim MainContractID As Integer = 0

        For Each newRow In dtContracts.Rows
            i = i + 1
            ' Without a stored contract, the last main contract (indicator 1) that has a
            ' BreakOffDate is chosen; with one, the row whose ID matches it. Later matches
            ' override earlier ones.
            If ContractID = 0 Then
                'sitas jei jau buvo ka uzdares, imam pagr sut.
                If Not newRow.IsNull("BreakOffDate") AndAlso newRow.Item("MainContractIndication") = 1 Then
                    IDMainContract = i
                    MainContractID = newRow.Item("ID")
                End If
            Else
                'jei atejo is bazes
                If ContractID > 0 AndAlso ContractID = newRow.Item("ID") Then
                    IDMainContract = i
                    MainContractID = ContractID
                End If
            End If
            strText = CDate(newRow.Item("ContractDate")).ToShortDateString & " Nr. " & newRow.Item("Number").ToString
            If Not newRow.IsNull("BreakOffDate") Then
                strText = strText & " Nutraukta " & CDate(newRow.Item("BreakOffDate")).ToShortDateString
            End If
            cmbContracts.Items.Add(strText)
        Next
        ' Without a match the first contract is selected and stored. Example: stored ID 7 found in
        ' the third row gives index 2.
        If cmbContracts.Items.Count > 0 Then
            'jei isaugota - rodyti ta 
            If IDMainContract >= 0 Then
                cmbContracts.SelectedIndex = IDMainContract
                SelectRows(0).Item("PersonalContractID") = MainContractID
                'jei neisaugota - rodyti pirma
            Else
                cmbContracts.SelectedIndex = 0
                SelectRows(0).Item("PersonalContractID") = dtContracts.Rows(0).Item("ID")
            End If
        End If
        cmbContracts.Enabled = cmbContracts.Items.Count > 1
    End Sub

    ''' <summary>
    ''' Ignored while the form or FillMemberData fills the combo, so only user choices change the
    ''' member's contract.
    ''' </summary>
    Private Sub cmbContracts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbContracts.SelectedIndexChanged
        If boolChanging Then Exit Sub
        SelectAnotherContract()
    End Sub

    ''' <summary>
    ''' Stores the ID of the table row at the selected combo index on the current member, then
    ''' resends the member to the extension, revalidates it and recomputes Save.
    ''' </summary>
    Private Sub SelectAnotherContract()
        Dim SelectRows() As DataRow

        SelectRows = BCObjectUIO.Ds.Tables("PersonalOrderMembers").Select("UserID = " & CurrentUserID.ToString, String.Empty, DataViewRowState.CurrentRows)
        If SelectRows.Length = 0 Then
            Exit Sub
        End If

        SelectRows(0).Item("PersonalContractID") = cmbContracts.Tag.Rows(cmbContracts.SelectedIndex).Item("ID")
        If COrderExtension Is Nothing Then Exit Sub
        COrderExtension.OrderMemberSelect(SelectRows(0), dtpValidFrom.Value)
        ValidateInput(CurrentUserID)
        ShowButtons()
    End Sub

    ''' <summary>
    ''' Changing valid-from here runs its ValueChanged handler, which updates the extension and the
    ''' members' icons.
    ''' </summary>
    Private Sub btnRefreshComeIntoForce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshComeIntoForce.Click
        dtpValidFrom.Value = dtpDate.Value
        ShowButtons()
    End Sub

    ''' <summary>
    ''' Starts a blank order of the same type with the current dates. The old OIDR, OType and type
    ''' ID are captured before QueryRemove, and the form continues only if it returns True. The old
    ''' extension is removed, the old desktop entry refreshed, mUserID cleared so no member is
    ''' pre-added, and InitForm rebuilds the form.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim oidr As String = BCObjectUIO.OIDR
        Dim OType As String = BCObjectUIO.OType
        Dim OrderTypeID As Integer = CType(BCObjectUIO.Fields.Item("OrderTypeID"), Integer)

        If QueryRemove() = False Then
            Exit Sub
        End If

        If Not COrderExtension Is Nothing Then
            pnlExtentions.Controls.Remove(COrderExtension.uc)
            COrderExtension = Nothing
        End If

        BCObjectUIO = BCObjectUIO.GetBCObject("O0100700")
        With BCObjectUIO
            .OType = OType
            .Fields.Item("OrderTypeID") = OrderTypeID
            .Fields.Item("OType") = conOrderOType
            .Fields.Item("DateD") = dtpDate.Value
            .Fields.Item("DateFrom") = dtpValidFrom.Value
            .Preview = My.Resources.con_mnuNewOrder
        End With

        BCMainUI.RaiseEventRefreshObjectOnDesktop(oidr)
        mUserID = 0
        cmbContracts.Items.Clear()
        InitForm()
    End Sub

    ''' <summary>
    ''' Shows the order's existing exported document if there is one. Otherwise the order type's
    ''' default template is used; if its OIDR is too short or it does not load, the user picks one
    ''' from the type's template group, and an empty choice ends printing. The document title is the
    ''' order preview followed by the template name in brackets.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

        Dim exportUIO As IExportUIO
        exportUIO = CType(BCMainUI.GetObjectUIOtemp("O0005000", True), IExportUIO)

        If exportUIO.ShowExistingDocument(BCObjectUIO.Fields("OIDR")) Then Exit Sub

        Dim oidrTemplate As String = txtOrderType.SelectedRow("DocumentExportTemplateOIDR").ToString
        Dim uio As BCObjectUIO
        uio = BCMainUI.GetObjectUIOtemp(oidrTemplate, True)
        If oidrTemplate.Length < 9 OrElse uio.Row Is Nothing Then
            oidrTemplate = exportUIO.TemplateSelect("O0100700", String.Empty, txtOrderType.SelectedRow("DocumentExportTemplatesGroupOIDR").ToString, False)
        End If

        If oidrTemplate.Length < 9 Then Exit Sub

        If uio Is Nothing OrElse uio.Row Is Nothing Then
            uio = BCMainUI.GetObjectUIOtemp(oidrTemplate, True)
        End If

        If uio.Row Is Nothing Then Exit Sub

        ' The format places the preview first and the template name in brackets, since the
        ' arguments are listed the other way round.
        exportUIO.CreateDocumentFromTemplate(oidrTemplate, txtOrderType.SelectedRow("DocumentExportGroupOIDR").ToString, BCObjectUIO, "O0100700", False, String.Format("{1} ({0})", uio.Row.Item("Name").ToString, BCObjectUIO.Preview), True)

    End Sub
End Class
