' Edits one personal order type, or a group of such types, in a form bound to the inherited
' BCObjectUIO. Load checks permission, fills the auto-numbering grouping choices, then calls
' InitForm, which reads the object's fields into the controls while boolChanging holds off change
' handlers. Edits and picker selections run ValidateInput, which gates the Save and New buttons.
' Save writes the controls back through UpdateObject and SaveAutoNumber before calling the
' object's Save. New swaps in a fresh object and reruns InitForm.
Imports DalriVan
Imports BCSystem2007
Imports BCViews

Public Class frmPersonalOrderType
    Inherits BCBaseUC

    '*************************************************************
    'PURPOSE: Form uses ObjectType IPersonalOrderType
    '*************************************************************

    Private PersonalOrderSec As BCSecurity.BCPermission
    ''' <summary>
    ''' Written into the new object's OType field by btnNew_Click, and compared with the previous
    ''' object's OType to decide whether the new object is a type or a group.
    ''' </summary>
    Private conOType As String = "OrderType"
    ''' <summary>
    ''' True when the bound row's GroupFlag is 1; set once per InitForm call and used there to hide
    ''' the controls that apply only to order types.
    ''' </summary>
    Private boolGroup As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmPersonalOrderType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '*************************************************************
        'PURPOSE: Atributai pasikeitus objektui
        '*************************************************************

        PersonalOrderSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalOrders")
        btnCancel.Visible = False
        ' The five grouping options are cleared and re-added on each load, so the list never holds
        ' duplicates.
        With BcAutoNumber.cmbGroupBy.Items
            .Clear()
            .Add("Pagal bendrą skaitliuką")
            .Add("Pagal įsakymo tipą")
            .Add("Pagal vartotoją")
            .Add("Pagal įsakymo tipą ir vartotoją")
            .Add("Pagal bendrą įsakymo grupę")
        End With
        ' Runs last, so the form is filled only after the permission check and the grouping list
        ' are set up.
        InitForm()
    End Sub

    ''' <summary>
    ''' Reloads every control from BCObjectUIO; btnNew_Click calls it again after swapping in a new
    ''' object.
    ''' </summary>
    Private Sub InitForm()
        '**********************************************************
        'PURPOSE: Atributu uzpildymas ir nustatymas OK
        '**********************************************************

        boolChanging = True ' draudziam reaguoti i formoje vykstancius pasikeitimus

        With BCObjectUIO ' objekto darbui aktyvinam with, kad nera desimcia editoriaus lauk.
            ' An object counts as new when its OIDR is shorter than nine characters, so an
            ' eight-character OIDR sets boolNew.
            boolNew = (.OIDR.Length < 9)
            boolGroup = (.Row("GroupFlag") = 1)

            gbData.Visible = Not boolGroup
            cmbOrderCategories.Visible = Not boolGroup
            Label1.Visible = Not boolGroup
            gbAutoNumber.Visible = Not boolGroup

            ' The parent is looked up by joining the OID with the row's ParentID.
            txtGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Row.Item("ParentID").ToString, False)
            txtName.Text = .Row.Item("Name").ToString

            If Not boolGroup Then
                FillOrderCategories()
                ' The category can change only on a new object, or when NotUsedInOrders finds no
                ' orders of this type; that lookup also returns False on an error.
                cmbOrderCategories.Enabled = (boolNew OrElse NotUsedInOrders())

                txtSTemplatesGroup.ClearForRebinding()
                ' A stored reference longer than eight characters is opened; otherwise, or if the
                ' lookup returns Nothing, the picker falls back to the fixed object on the next
                ' line.
                If .Fields.Item("DocumentExportTemplatesGroupOIDR").ToString.Length > 8 Then
                    txtSTemplatesGroup.BCObjectUIO = BCMainUI.GetObjectUIO(.Fields.Item("DocumentExportTemplatesGroupOIDR").ToString, True)
                End If
                If txtSTemplatesGroup.BCObjectUIO Is Nothing Then txtSTemplatesGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)

                txtSTemplate.ClearForRebinding()
                If .Fields.Item("DocumentExportTemplateOIDR").ToString.Length > 8 Then
                    txtSTemplate.BCObjectUIO = BCMainUI.GetObjectUIO(.Fields.Item("DocumentExportTemplateOIDR").ToString, True)
                End If
                If txtSTemplate.BCObjectUIO Is Nothing Then txtSTemplate.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
                ' Limits the template picker's tree to the chosen template group.
                txtSTemplate.HierarchyStartOIDR = .Fields.Item("DocumentExportTemplatesGroupOIDR").ToString

                txtSDocumentsGroup.ClearForRebinding()
                If .Fields.Item("DocumentExportGroupOIDR").ToString.Length > 8 Then
                    txtSDocumentsGroup.BCObjectUIO = BCMainUI.GetObjectUIO(.Fields.Item("DocumentExportGroupOIDR").ToString, True)
                End If
                If txtSDocumentsGroup.BCObjectUIO Is Nothing Then txtSDocumentsGroup.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)

                ' A new type takes its name from the category selected by FillOrderCategories.
                If boolNew Then txtName.Text = cmbOrderCategories.Text

                FillAutonumber()
            End If

        End With

        boolChanging = False
    End Sub

    ''' <summary>
    ''' Fills the category combo from the "GetOrderCategories" table and keeps that table in Tag, so
    ''' a SelectedIndex maps back to a row ID.
    ''' </summary>
    Private Sub FillOrderCategories()
        Dim vDB As Data.DataTable
        Dim vRow As Data.DataRow
        Dim vIDCurrent As Integer
        Dim index As Integer
        Dim vSel As Integer

        vIDCurrent = 0
        ' Categories load once per form; later InitForm calls keep the existing list and its
        ' selection.
        If cmbOrderCategories.Items.Count > 0 Then Exit Sub

        With BCObjectUIO
            Dim vBoResult As BOResult

            vBoResult = .Properties("GetOrderCategories", "None")
            ' On an error the combo stays empty and Tag unset, which makes ValidateInput keep Save
            ' disabled for order types.
            If vBoResult.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(vBoResult.ErrDescription)
                Exit Sub
            End If
            vDB = vBoResult.Table
            vBoResult = Nothing

            If Not .Fields.IsNull("OrderCategoryID") Then
                vIDCurrent = .Fields.Item("OrderCategoryID")
            End If

        End With

        cmbOrderCategories.Items.Clear()
        index = -1
        vSel = 0
        ' Picks the index of the row whose ID matches the stored category. With row IDs 4, 7, 9
        ' and a stored ID of 7, vSel becomes 1. With no match or no stored ID, the first item is
        ' selected.
        For Each vRow In vDB.Rows
            index = index + 1
            If vIDCurrent > 0 Then
                If vIDCurrent = vRow.Item("ID") Then
                    vSel = index
                End If
            End If

            cmbOrderCategories.Items.Add(vRow.Item("Name"))

        Next

        If Not cmbOrderCategories.Items.Count = 0 Then
            ' Tag is set only when rows exist; btnNew_Click and UpdateObject read rows from it by
            ' the combo's index, which equals row order because items are added in that order.
            cmbOrderCategories.Tag = vDB
            cmbOrderCategories.SelectedIndex = vSel
        End If

    End Sub

    ''' <summary>
    ''' Asks the business object for the number of orders that use this type's ID and is True only
    ''' when the first value of the returned row is zero.
    ''' </summary>
    Private Function NotUsedInOrders() As Boolean
        Dim vBoResult As BOResult = BCObjectUIO.Properties("GetOrdersCountByType", BCObjectUIO.Fields("ID").ToString)
        If vBoResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(vBoResult.ErrDescription)
            Return False
        End If
        Return (vBoResult.Row(0) = 0)
    End Function

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        '*************************************************************
        'PURPOSE: Paspaudus New mygtuka - sukuriam nauja nustatyta visam naujam objektam
        '*************************************************************

        Dim vOIDR As String = BCObjectUIO.OIDR
        ' OIDR and OType are captured before BCObjectUIO is replaced, because the desktop refresh
        ' and the type-or-group choice below need the old values.
        Dim vOType As String = BCObjectUIO.OType

        ' QueryRemove can cancel, leaving the current object untouched.
        If Not QueryRemove() Then Exit Sub

        BCObjectUIO = BCObjectUIO.GetBCObject("O0100600")
        With BCObjectUIO
            .OType = vOType
            .Fields.Item("OType") = conOType

            ' With no group selected the new object goes to the root, ParentID 0.
            If txtGroup.SelectedRow Is Nothing Then
                .Fields.Item("ParentID") = 0
            Else
                .Fields.Item("ParentID") = txtGroup.SelectedRow.Item("ID")
            End If

            .Fields.Item("ParentCode") = String.Empty
            If vOType = conOType Then
                .Fields.Item("GroupFlag") = 0
                ' Takes the category ID from the Tag table at the combo's selected index.
                .Fields.Item("OrderCategoryID") = cmbOrderCategories.Tag.Rows(cmbOrderCategories.SelectedIndex).Item("ID")
                .Preview = My.Resources.con_mnuNewOrderType
            Else
                .Fields.Item("GroupFlag") = 1
                .Preview = My.Resources.con_GroupNew
            End If

        End With
        ' The desktop is refreshed for the previous object's OIDR, then the form is rebuilt for
        ' the new one.
        BCMainUI.RaiseEventRefreshObjectOnDesktop(vOIDR)
        InitForm()
    End Sub

    Private Sub cmbOrderCategories_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrderCategories.TextChanged
        '*************************************************************
        'PURPOSE: Pavadinimas lyginamas su ta informacija kuri saugoma
        '*************************************************************

        If boolChanging Then Exit Sub

        ' Keeps the name in step with the chosen category once loading is over.
        txtName.Text = cmbOrderCategories.Text

    End Sub

    Private Sub txtGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.AfterSelect

        ValidateInput()

    End Sub

    ''' <summary>
    ''' Only group nodes (GroupFlag not 0) are added to the parent picker, so a type or group can be
    ''' placed only under a group.
    ''' </summary>
    Private Sub txtGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtGroup.BCTreeViewNodeAdd
        '*************************************************************
        'PURPOSE: Leidzia kurti tik įsakymų tipus
        '*************************************************************
        e.Cancel = (e.Row.Item("GroupFlag") = 0)
    End Sub

    ''' <summary>
    ''' Save needs a non-empty name and no load in progress; an order type also needs at least one
    ''' category in the combo.
    ''' </summary>
    Private Sub ValidateInput()
        '*************************************************************
        'PURPOSE: Vartotojas turi isirasyti pavadinima
        '*************************************************************

        If boolChanging OrElse txtName.Text.Length = 0 Then
            btnSave.Enabled = False
        Else
            If BCObjectUIO.Fields.Item("GroupFlag") = 1 Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = cmbOrderCategories.Items.Count > 0
            End If
        End If

        ' New is offered only for an object that is already stored and has nothing waiting to be
        ' saved.
        btnNew.Enabled = Not (boolNew OrElse btnSave.Enabled)
    End Sub

    ''' <summary>
    ''' Fields and auto-numbering are copied into the object before Save, so Save persists what the
    ''' controls show.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        UpdateObject()
        SaveAutoNumber()

        With BCObjectUIO.Save(Nothing)
            If (.ErrCode <> 0) Then
                BCMainUI.MessageExclamation(.ErrDescription)
                ' On failure Save stays enabled and boolNew is kept, so the user can retry.
                Exit Sub
            End If
        End With

        BCObjectUIO.Preview = txtName.Text
        ' Only a first save of a new object refreshes the desktop.
        If boolNew Then BCMainUI.RaiseEventRefreshObjectOnDesktop("O0100600")
        boolNew = False
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies parent, name and category from the controls into the fields; a group's category is
    ''' cleared to DBNull.
    ''' </summary>
    Private Sub UpdateObject()
        '*************************************************************
        'PURPOSE: Atnaujina objekta is VG
        '*************************************************************

        With BCObjectUIO.Fields
            If txtGroup.SelectedRow Is Nothing Then
                .Item("ParentID") = 0
            Else
                .Item("ParentID") = txtGroup.SelectedRow.Item("ID")
            End If
            .Item("ParentCode") = String.Empty
            .Item("Name") = txtName.Text

            If .Item("GroupFlag") = 0 Then
                ' Needs a selected category and the Tag table; for a type with an empty combo,
                ' ValidateInput has already disabled Save.
                .Item("OrderCategoryID") = cmbOrderCategories.Tag.Rows(cmbOrderCategories.SelectedIndex).Item("ID")
            Else
                .Item("OrderCategoryID") = DBNull.Value
            End If
        End With

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Hands the object to the auto-number control and loads its settings. Null numbers become 0, a
    ''' null start date becomes today, and null text fields become empty strings through ToString.
    ''' </summary>
    Private Sub FillAutonumber()

        BcAutoNumber.BCObjectUIO = BCObjectUIO
        With BCObjectUIO.Fields
            If .IsNull("ANCycle") Then
                BcAutoNumber.ANCycle = 0
            Else
                BcAutoNumber.ANCycle = .Item("ANCycle")
            End If
            If .IsNull("ANMinimal") Then
                BcAutoNumber.ANMinimal = 0
            Else
                BcAutoNumber.ANMinimal = .Item("ANMinimal")
            End If
            BcAutoNumber.ANPrefix = .Item("ANPrefix").ToString
            BcAutoNumber.ANTemplate = .Item("ANTemplate").ToString
            If .IsNull("ANGroupBy") Then
                BcAutoNumber.ANGroupBy = 0
            Else
                BcAutoNumber.ANGroupBy = .Item("ANGroupBy")
            End If
            BcAutoNumber.ANMask = .Item("ANMask").ToString
            If .IsNull("ANDateFrom") Then
                BcAutoNumber.ANDateFrom = Today
            Else
                BcAutoNumber.ANDateFrom = .Item("ANDateFrom")
            End If
            BcAutoNumber.ANDateFormat = .Item("ANDateFormat").ToString
        End With

        ' Redraws the control only after every setting is assigned.
        BcAutoNumber.RefreshControl()
    End Sub

    ''' <summary>
    ''' Writes the auto-number settings straight into the row; groups keep none.
    ''' </summary>
    Private Sub SaveAutoNumber()

        If BCObjectUIO.Row("GroupFlag") = 1 Then Exit Sub

        With BCObjectUIO.Row
            .Item("ANCycle") = BcAutoNumber.ANCycle
            .Item("ANMinimal") = BcAutoNumber.ANMinimal
            .Item("ANPrefix") = BcAutoNumber.ANPrefix
            .Item("ANTemplate") = BcAutoNumber.ANTemplate
            .Item("ANGroupBy") = BcAutoNumber.ANGroupBy
            .Item("ANMask") = BcAutoNumber.ANMask
            .Item("ANDateFrom") = BcAutoNumber.ANDateFrom
            .Item("ANDateFormat") = BcAutoNumber.ANDateFormat
        End With
    End Sub

    Private Sub BCAutoNumber_BCAutoNumberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcAutoNumber.BCAutoNumberChanged
        '*************************************************************
        'PURPOSE: Kai pasikeicia autonumeracija
        '*************************************************************
        ValidateInput()
    End Sub

#Region "Security"

    ''' <summary>
    ''' Each picker's selection is stored in its field at once, not in UpdateObject.
    ''' </summary>
    Private Sub txtSTemplate_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplate.AfterSelect
        BCObjectUIO.Fields.Item("DocumentExportTemplateOIDR") = txtSTemplate.SelectedOIDR
        ValidateInput()
    End Sub

    Private Sub txtSTemplate_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As ViewEventRefreshArgs) Handles txtSTemplate.BCTreeViewBeforeRefresh
        ' When the tree refreshes with no parameters and no parent row (the top-level load), it
        ' gets a fixed default parameter string.
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0100700TEMPL"
        End If
    End Sub

    Private Sub txtSTemplate_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSTemplate.BCTreeViewNodeClick
        ' Group nodes cannot be picked, so only a single template can be chosen.
        e.Cancel = (e.Row.Item("GroupFlag") = 1)
    End Sub

    Private Sub txtSTemplatesGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTemplatesGroup.AfterSelect
        BCObjectUIO.Fields.Item("DocumentExportTemplatesGroupOIDR") = txtSTemplatesGroup.SelectedOIDR
        ValidateInput()
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As ViewEventRefreshArgs) Handles txtSTemplatesGroup.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0100700TEMPL"
        End If
    End Sub

    Private Sub txtSTemplatesGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSTemplatesGroup.BCTreeViewNodeAdd
        ' Only group nodes are added, so this picker offers template groups alone.
        e.Cancel = (e.Row.Item("GroupFlag") = 0)
    End Sub

    Private Sub txtSDocumentsGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDocumentsGroup.AfterSelect
        BCObjectUIO.Fields.Item("DocumentExportGroupOIDR") = txtSDocumentsGroup.SelectedOIDR
        ValidateInput()
    End Sub

    Private Sub txtSDocumentsGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As ViewEventRefreshArgs) Handles txtSDocumentsGroup.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0100700DOC"
        End If
    End Sub

    Private Sub txtSDocumentsGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSDocumentsGroup.BCTreeViewNodeAdd
        ' As with the template group picker, only group nodes are added to the document group
        ' tree.
        e.Cancel = (e.Row.Item("GroupFlag") = 0)
    End Sub

#End Region

End Class
