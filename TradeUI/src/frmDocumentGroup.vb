' Drives a settings card for one document group, or for a folder-style group when GroupFlag is 1,
' edited through a shared BCObjectUIO. Load reads the mode and the security rights, then InitForm
' fills the parent picker, the grid and, for real groups only, the VAT, rounding, auto-number and
' properties controls from the object's fields. Each edit goes through ValidateInput, which
' enables Save; the change handlers skip it while boolChanging is set during programmatic filling.
' Save writes the controls back into the fields, calls the overridable SaveControls hook, saves,
' rebuilds OIDR from the new ID and, for a new record, sets its permissions; Cancel re-reads the
' object and runs InitForm again.
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Imports BookkeepUI

Public Class frmDocumentGroup
    Inherits BCBaseUC
#Region " BC Control Variables (change only with BC Designer) "

    ''' <summary>
    ''' Starts True but Load replaces it with the user's update right on the group configuration;
    ''' ValidateInput ANDs it in, so without the right Save is never offered.
    ''' </summary>
    Private boolIsUpdate As Boolean = True

#Region "Declarations"

    ''' <summary>
    ''' Document type object of the group; its Code chooses which VAT controls show and which
    ''' validation and save rules apply. It stays Nothing for folder groups and for records with no
    ''' type yet.
    ''' </summary>
    Private DocumentType As BCObjectUIO

    ''' <summary>
    ''' List view key used both when the view is added in InitForm and when FillGroupProperties
    ''' looks it up, so the two must match.
    ''' </summary>
    Private Const KEY_GROUP_PROPERTIES As String = "Properties"
    Private Const TXT_GROUP_PROPERTIES As String = "Dokumentų grupės savybės"
    Private Const TXT_GROUP_PROPERTY As String = "Dokumentų grupės savybė"
    Private Const TXT_GROUP_PROPERTY_NEW As String = "Nauja dokumentų grupės savybė"

#End Region


#End Region

    ''' <summary>
    ''' Setting the object also hands it to the grid, so grid edits land in the same fields that
    ''' ValidateInput and the save code read.
    ''' </summary>
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = value
            BcGrid.BCObjectUIO = value
        End Set
    End Property

#Region " BC Form Loading (change only with BC Designer) "

    ''' <summary>
    ''' True for folder-style groups (GroupFlag 1); these hide the parameters box and skip all
    ''' document-type, VAT and auto-number handling.
    ''' </summary>
    Private boolGroup As Boolean = True

    ''' <summary>
    ''' boolChanging is held True for the whole load, so control events raised while filling do not
    ''' run validation.
    ''' </summary>
    Private Sub frmDocumentGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        With BCObjectUIO
            boolGroup = (.Fields("GroupFlag") = 1)
        End With

        If boolGroup Then
            BcGrid.CaptionWidth = 120
            txtParent.TextBoxLeftMargin = 128
            gbParameters.Visible = False
        Else
            BcGrid.CaptionWidth = 220
            txtParent.TextBoxLeftMargin = 228
        End If
        ' Both rights are read once here; the second only enables or disables the parent picker
        ' and does not affect Save.
        boolIsUpdate = BCMainUI.BCSecurity.IsUpdate("CDocumentGroupConfiguration", "")
        txtParent.Enabled = BCMainUI.BCSecurity.IsUpdate("CAllowGroupChangeInDocuments", "")

        InitForm()
        boolChanging = False

    End Sub

    ''' <summary>
    ''' Shared by Load and Cancel; boolNew is recomputed from whether ID is null, so after Cancel it
    ''' reflects the re-read record.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True
        With BCObjectUIO
            boolNew = .Fields.IsNull("ID")
        End With

        If Not boolGroup Then
            If Not BCObjectUIO.Fields.IsNull("DocumentTypeID") Then
                ' Loaded for non-group records whose type is known (a new one gets it from the
                ' type card it is made with); otherwise it is set from the grid when DocumentTypeID changes.
                DocumentType = BCMainUI.GetObjectUIO("O0001602" & BCObjectUIO.Fields("DocumentTypeID").ToString, "", False)
            End If
        End If

        With BCObjectUIO
            ' The parent picker gets a temporary object whose OIDR is this object's OID followed
            ' by ParentID, and it shares this object's field set.
            txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            txtParent.Fields = .Fields
        End With
        txtParent.Refresh()

        If boolGroup Then
            chbRoundSum.Visible = False
        Else
            BcGrid.AddListView(KEY_GROUP_PROPERTIES, TXT_GROUP_PROPERTIES)
            FillControls()
            FillGroupProperties(True)
        End If

        BcGrid.Refresh()
        boolChanging = False
    End Sub

    Private Sub FillControls()
        ' A null RoundSum counts as unchecked; Save writes 1 when checked and DBNull otherwise, so
        ' the round trip keeps that meaning.
        chbRoundSum.Checked = (Not BCObjectUIO.Fields.IsNull("RoundSum") AndAlso BCObjectUIO.Fields("RoundSum"))
        FillVatConrol()
        FillNumberControls()
        UpdateExample()
    End Sub

    Public Const conAN_KEY_DATE As String = "Date"
    Public Const conAN_KEY_USERPREFIX As String = "UserPrefix"
    Public Const conAN_KEY_AUTONUMBER As String = "AutoNumber"
    Public Const conAN_KEY_PREFIX As String = "Prefix"

    Private Const conDelimiter As String = "_"

    ''' <summary>
    ''' Fills the auto-number controls from the AN* fields; a null group-by or cycle selects the
    ''' second entry.
    ''' </summary>
    Private Sub FillNumberControls()
        ' Row 0 holds the keys stored in ANMask, and row 1 holds the captions shown in the list,
        ' column by column.
        Dim strAutoNumberFields(,) As String = {{conAN_KEY_DATE, conAN_KEY_USERPREFIX, conAN_KEY_AUTONUMBER, conAN_KEY_PREFIX}, {"Data", "Darbuotojo kodas", "Auto-numeris", "Prefiksas"}}
        With BCObjectUIO.Fields
            txtMinimal.Text = .Item("ANMinimal").ToString
            txtPrefix.Text = .Item("ANPrefix").ToString
            If .IsNull("ANGroupBy") Then
                cmbGroupBy.SelectedIndex = 1
            Else
                cmbGroupBy.SelectedIndex = .Item("ANGroupBy")
            End If

            If .IsNull("ANCycle") Then
                cmbCycle.SelectedIndex = 1
            Else
                cmbCycle.SelectedIndex = .Item("ANCycle")
            End If
            ' ANTemplate is stored as a run of zeros, so its length is the digit count: "00000"
            ' shows as 5. SaveAutoNumber turns the number back into zeros.
            txtANTemplate.Text = .Item("ANTemplate").ToString.Length.ToString

            If .IsNull("ANDateFrom") Then
                dtpDateFrom.Checked = False
            Else
                dtpDateFrom.Checked = True
                dtpDateFrom.Value = CDate(.Item("ANDateFrom"))
            End If

            chbUserPrefInSN.Checked = .Item("ANUserPrefInSN")

            Dim strANMask() As String
            ' An empty ANMask leaves strANMask as Nothing, so no item is checked.
            If .Item("ANMask").ToString.Length > 0 Then
                strANMask = Split(.Item("ANMask"), conDelimiter)
            End If

            Dim autoNumberCol As Collection
            Dim checkedCol As Collection
            Dim intIndex As Integer
            autoNumberCol = New Collection
            checkedCol = New Collection

            ' Length counts all 8 cells of the 2×4 array, so 8 / 2 - 1 gives 3 and the loop adds
            ' the four keyed items.
            For intIndex = 0 To strAutoNumberFields.Length / 2 - 1
                autoNumberCol.Add(New BCcheckedListBoxItem(strAutoNumberFields(0, intIndex), strAutoNumberFields(1, intIndex)), strAutoNumberFields(0, intIndex))
            Next
            If Not (strANMask Is Nothing) Then
                For intIndex = 0 To strANMask.GetUpperBound(0)
                    ' Items are looked up by key in mask order, so "Prefix_AutoNumber" checks
                    ' Prefix and then AutoNumber, in that order.
                    checkedCol.Add(autoNumberCol(strANMask(intIndex)))
                Next
            End If

            clbAutoNumber.Items = autoNumberCol
            clbAutoNumber.SetCheckedItemCollection(checkedCol)

        End With

    End Sub

    ''' <summary>
    ''' Returns the text of one number part. The Date part takes eight characters from index 2 of
    ''' the short date and removes the dots. The user-prefix part falls back to the settings row, or
    ''' "??" when that row is missing. The auto-number part is zero-padded when a template width is
    ''' given.
    ''' </summary>
    Public Function GetAutoNumberValue(ByVal mKey As String, ByVal mAutoNumber As Long, ByVal mPrefix As String, ByVal mDate As Date, Optional ByVal mUserPrefix As String = "", Optional ByVal mANTemplate As String = "0") As String
        Select Case mKey
            Case conAN_KEY_DATE
                'Kai kursime auto-numerius pagal diena
                Dim tmpString As String = mDate.ToShortDateString
                Return tmpString.Substring(2, 8).Replace(".", "")
            Case conAN_KEY_USERPREFIX
                If mUserPrefix.Length = 0 Then
                    With BCObjectUIO.BCSettings.UserSettings
                        If .Row Is Nothing Then
                            Return "??"
                        Else
                            Return .Row.Item("UserPref").ToString
                        End If
                    End With
                Else
                    Return mUserPrefix
                End If
            Case conAN_KEY_AUTONUMBER
                If Val(mANTemplate) = 0 Then
                    Return mAutoNumber.ToString()
                Else
                    ' Pads to the template width by prefixing that many zeros and keeping the
                    ' rightmost digits: width "5" and number 42 give "0000042" and then "00042". A
                    ' number longer than the width loses its leading digits.
                    Return Strings.Right(StrDup(CInt(Val(mANTemplate)), "0") & mAutoNumber.ToString, Val(mANTemplate))
                End If
            Case conAN_KEY_PREFIX
                Return mPrefix
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Builds the preview from the checked parts in list order, joined with "-". It uses the
    ''' minimal number as the counter, today's date, and the settings user prefix, because no prefix
    ''' is passed. For example, prefix AB, minimal 7 and width 3 give "AB-007".
    ''' </summary>
    Private Sub UpdateExample()
        With Me
            Dim item As BCcheckedListBoxItem
            Dim strTemp As String = String.Empty

            For Each item In .clbAutoNumber.CheckedItems
                If strTemp.Length > 0 Then
                    strTemp += "-"
                End If
                ' txtANTemplate holds the digit count, not the zero string, so passing its text
                ' gives GetAutoNumberValue the width it expects.
                strTemp += GetAutoNumberValue(item.Key, Val(.txtMinimal.Text), .txtPrefix.Text, Date.Today, , .txtANTemplate.Text)
            Next
            .txtExample.Text = strTemp
        End With
    End Sub

    ''' <summary>
    ''' Only SALE and PURCHASE types show the VAT register and goods-return controls; every other
    ''' code hides them. With no type loaded, nothing changes.
    ''' </summary>
    Private Sub FillVatConrol()
        Dim RestoringSign As Integer
        If DocumentType Is Nothing Then Exit Sub
        Select Case DocumentType.Fields("Code")
            Case "SALE", "PURCHASE"
                cmbGoodsRestoring.Items.Clear()
                cmbGoodsRestoring.Items.Add("Ne")
                If DocumentType.Fields("Code") = "SALE" Then
                    cmbGoodsRestoring.Items.Add("Grąžinimai tiekėjams")
                Else
                    cmbGoodsRestoring.Items.Add("Grąžinimai iš pirkėjų")
                End If
                cmbVATRegister.SelectedIndex = BCObjectUIO.Fields("VATRegisterIndication")
                RestoringSign = 0
                If BCObjectUIO.Fields.IsNull("RestoringSign") = False Then
                    RestoringSign = BCObjectUIO.Fields("RestoringSign")
                    ' A stored RestoringSign of -1 selects the second entry (returns); any other
                    ' value, or null, selects "Ne".
                    If RestoringSign = -1 Then
                        RestoringSign = 1
                    Else
                        RestoringSign = 0
                    End If
                End If
                cmbGoodsRestoring.SelectedIndex = RestoringSign
            Case Else
                lblReturn.Visible = False
                lblVatRegistr.Visible = False
                cmbGoodsRestoring.Visible = False
                cmbVATRegister.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Adds the columns and images when the list is empty, then, if asked to refresh, loads the
    ''' group's properties through GetGroupProperties with the quoted OIDR.
    ''' </summary>
    Private Sub FillGroupProperties(Optional ByVal bRefresh As Boolean = False)
        Dim dt As DataTable = Nothing
        Dim Row As DataRow
        Dim docItem As ListViewItem

        Dim lv As ListView = BcGrid.GetListView(KEY_GROUP_PROPERTIES)
        If lv.Items.Count = 0 Then
            With lv.Columns
                .Add("Dokumentų savybė", 250)
                .Add("Dokumentų savybės reikšmė", 150)
                .Add("Dokumentų savybės tipas", 250)
                .Add("Eiliškumas", 70)
                .Add("Poraštė", 70)
            End With

            lv.SmallImageList = BCMainUI.ImageList16
        End If

        Dim BOResult As BOResult

        If bRefresh Then
            dt = Nothing
            Cursor.Current = Cursors.WaitCursor
            BOResult = BCObjectUIO.Properties("GetGroupProperties", String.Format("'{0}'", BCObjectUIO.OIDR))

            ' On a failed query the cursor is reset and the list is left as it was.
            If BOResult.ErrCode <> 0 Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            dt = BOResult.Ds.Tables(0)
            Cursor.Current = Cursors.Default
        End If

        ' Without a refresh dt stays Nothing, so this always exits. A refresh also stops here when
        ' OIDR is eight characters or fewer.
        If Len(BCObjectUIO.OIDR) <= 8 Or dt Is Nothing Then
            Exit Sub
        End If

        lv.BeginUpdate()
        lv.Items.Clear()
        For Each Row In dt.Rows
            With Row
                docItem = lv.Items.Add(.Item("DocumentPropertyName").ToString)
                ' Each item keeps its source DataRow in Tag.
                docItem.Tag = Row
                docItem.SubItems.Add(.Item("DocumentPropertyFixedValue").ToString)
                docItem.SubItems.Add(.Item("DocumentPropertyTypeName"))
                docItem.SubItems.Add(.Item("SortOrder").ToString)
                If .Item("Footer") Then
                    docItem.SubItems.Add("Taip")
                Else
                    docItem.SubItems.Add("Ne")
                End If
            End With
        Next
        lv.EndUpdate()

    End Sub

    ''' <summary>
    ''' A new DocumentTypeID is resolved through the chosen row's OIDR, so the type-based rules in
    ''' validation and save follow the grid selection.
    ''' </summary>
    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles BcGrid.Changed
        Dim arg As BCGridEventArgs = DirectCast(e, BCGridEventArgs)

        If arg.FieldName = "DocumentTypeID" Then
            DocumentType = BCObjectUIO.BCMainUI.GetObjectUIO(arg.Row("OIDR"), "", False)
        End If
        ValidateInput()
    End Sub

    ''' <summary>Offers Save when the group can be saved; the type cards (frmDocumentGroupBase) add their own checks.</summary>
    Protected Overridable Function ValidateInput() As Boolean
        ' While boolChanging is set this returns False without touching the buttons. Otherwise a
        ' name is always required; real groups also need a document type, and for TRANSFER both
        ' locations.
        Dim boolEnabled As Boolean = True
        If boolChanging Then Return False

        If boolEnabled Then
            With BcGrid.BCObjectUIO
                If .Fields("Name").ToString.Length = 0 Then
                    boolEnabled = False
                ElseIf Not boolGroup Then
                    If .Fields.IsNull("DocumentTypeID") Then
                        boolEnabled = False
                    ElseIf .Fields("DocumentTypeID").ToString.Length = 0 Then
                        boolEnabled = False
                    ElseIf DocumentType.Fields("Code") = "TRANSFER" Then
                        If .Fields.IsNull("LocationID") OrElse .Fields.IsNull("TargetLocationID") Then
                            boolEnabled = False
                        End If
                    End If
                End If
            End With
        End If

        ' Even valid input leaves Save off when the user lacks the update right.
        boolEnabled = boolEnabled And boolIsUpdate
        ShowButtons(boolEnabled)
        Return boolEnabled
    End Function

    ''' <summary>
    ''' Runs only for real groups just before saving. TRANSFER and WRITEOFF have their VAT factor
    ''' and indication forced to 0. Every type except SALE must get at least one row from
    ''' CheckAuthorization, or the save is refused with a message.
    ''' </summary>
    Private Function FinallyValidateInput() As Boolean

        Select Case DocumentType.Fields("Code")
            Case "TRANSFER", "WRITEOFF"
                With BcGrid.BCObjectUIO.Fields
                    .Item("VATFactor") = 0
                    .Item("VATIndication") = 0
                End With
        End Select

        With BcGrid.BCObjectUIO
            If Not DocumentType.Fields("Code") = "SALE" Then
                If .Properties("CheckAuthorization").Ds.Tables(0).Rows.Count = 0 Then
                    BCSystem2007.BCMainUI.MessageError("Dokumentų grupės sukurti negalima!" & vbCrLf & vbCrLf _
                                    & "Ši galimybė yra tik versijoje su Prekybos moduliu.")
                    Return False
                End If
            End If
        End With
        Return True
    End Function

    Private Sub TxtParent_Changed(ByVal FieldName As String) Handles txtParent.Changed
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Re-reads the object from storage, throwing away unsaved edits. On a read error it shows the
    ''' message and leaves the form as it is.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim BOResult As BOResult

        BOResult = BCObjectUIO.Read(False)
        If BOResult.ErrCode <> 0 Then
            MessageBox.Show(BOResult.ErrDescription, BCObjectUIO.BCCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        BcGrid.Refresh()
        InitForm()
        ShowButtons(False)
    End Sub


    ''' <summary>Writes a type card's own controls (frmDocumentGroupBase) into the group's fields before it is saved.</summary>
    Public Overridable Sub SaveControls()
    End Sub

    ''' <summary>
    ''' Writes the auto-number controls back in the formats FillNumberControls reads: the width as
    ''' zeros, the checked keys joined with "_" in list order, a null start date when the picker is
    ''' unchecked, and 1 or 0 for the user-prefix flag. It always returns True.
    ''' </summary>
    Private Function SaveAutoNumber() As Boolean
        Dim autoNumber As String = String.Empty
        Dim item As BCcheckedListBoxItem
        With BCObjectUIO.Fields
            .Item("ANMinimal") = Val(txtMinimal.Text)
            .Item("ANPrefix") = txtPrefix.Text
            .Item("ANGroupBy") = cmbGroupBy.SelectedIndex
            .Item("ANCycle") = cmbCycle.SelectedIndex
            .Item("ANTemplate") = _
                StrDup(CInt(Val(txtANTemplate.Text)), "0")
            For Each item In clbAutoNumber.CheckedItems
                If autoNumber.Length > 0 Then
                    autoNumber += conDelimiter
                End If
                autoNumber += item.Key
            Next
            .Item("ANMask") = autoNumber
            If dtpDateFrom.Checked Then
                .Item("ANDateFrom") = dtpDateFrom.Value
            Else
                .Item("ANDateFrom") = System.DBNull.Value
            End If
            If chbUserPrefInSN.Checked Then
                .Item("ANUserPrefInSN") = 1
            Else
                .Item("ANUserPrefInSN") = 0
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' For real groups the order is: final checks, auto-number fields, rounding, then VAT and
    ''' return fields. The type card's SaveControls then runs for both modes before the save.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim BOResult As BOResult
        Dim oldOIDR As String

        If Not boolGroup Then
            If Not FinallyValidateInput() Then
                Exit Sub
            End If

            If Not SaveAutoNumber() Then
                Exit Sub
            End If
            If chbRoundSum.Checked Then
                Me.BCObjectUIO.Fields("RoundSum") = 1
            Else
                Me.BCObjectUIO.Fields("RoundSum") = System.DBNull.Value
            End If

            With Me.BCObjectUIO.Fields
                .Item("VATRegisterIndication") = cmbVATRegister.SelectedIndex
                If cmbGoodsRestoring.SelectedIndex = 0 Then
                    ' The return choice is saved as the enum value, while loading maps a stored -1
                    ' to the second entry.
                    .Item("RestoringSign") = Catalogue.enumTradeOperationCommonType.conStandard
                Else
                    .Item("RestoringSign") = Catalogue.enumTradeOperationCommonType.conRestoring
                End If
            End With

        End If

        SaveControls()
        ' OIDR is kept before saving because it is rebuilt from OID and the new ID after the save,
        ' and the desktop is told to refresh under the old key.
        oldOIDR = BCObjectUIO.OIDR
        BOResult = BCObjectUIO.Save(Nothing)
        If BOResult.ErrCode <> 0 Then
            MessageBox.Show(BOResult.ErrDescription, BCObjectUIO.BCCaption, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        With BCObjectUIO
            .OIDR = .OID & .Fields("ID").ToString
            Me.BCObjectUIO.Preview = .Fields("Name").ToString
            Me.BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(oldOIDR)
            ' boolNew still holds the pre-save state here; it is cleared only after the
            ' permissions below.
            gbParameters.Enabled = Not boolNew
            ' Asks the object to run Update_Component for the saved group, passing its quoted
            ' OIDR.
            .Methods("Update_Component", String.Format("'{0}'", .OIDR))
        End With

        BcGrid.Refresh()
        ShowButtons(False)

        Dim permission As BCSecurity.BCPermission
        ' Only a newly created record gets a permission entry keyed by its ID: folder groups get
        ' update only, real groups get select, insert, update and delete.
        If boolNew Then
            If boolGroup Then
                permission.UpdatePermission = True
            Else
                permission.SelectPermission = True
                permission.InsertPermission = True
                permission.UpdatePermission = True
                permission.DeletePermission = True
            End If
            Me.BCObjectUIO.BCSecurity.SetPermission("CDocumentGroupLock" & BCObjectUIO.Fields("ID"), permission, "")

            boolNew = False
        End If
    End Sub

    ''' <summary>
    ''' For the BROperGroupID tree, nodes are dropped when GroupFlag is null, or when it is 0 and
    ''' FormOID differs from the listed form. Folder nodes and matching groups remain.
    ''' </summary>
    Private Sub BcGrid_BCTreeViewNodeAdd(ByVal FieldName As String, ByVal Row As System.Data.DataRow, ByRef Cancel As Boolean) Handles BcGrid.BCTreeViewNodeAdd
        If FieldName.ToUpper = "BROperGroupID".ToUpper Then

            With Row
                If Not .IsNull("GroupFlag") Then
                    Cancel = .Item("GroupFlag") = 0 AndAlso .Item("FormOID") <> "O1000100"
                Else
                    Cancel = True
                End If
            End With

        End If

    End Sub

    Private Sub BcGrid_BCTreeViewNodeClick(ByVal FieldName As String, ByVal Row As System.Data.DataRow, ByRef Cancel As Boolean) Handles BcGrid.BCTreeViewNodeClick
        If FieldName.ToUpper = "BROperGroupID".ToUpper Then
            ' Clicks on folder nodes (GroupFlag above 0) are cancelled, so only a group can be
            ' chosen.
            Cancel = Row.Item("GroupFlag") > 0
        End If
    End Sub

    Private Sub Control_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVATRegister.SelectedIndexChanged, cmbGoodsRestoring.SelectedIndexChanged, chbRoundSum.CheckedChanged
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Any auto-number edit both revalidates and refreshes the preview so txtExample follows the
    ''' settings.
    ''' </summary>
    Private Sub AutonumberControl_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinimal.TextChanged, txtPrefix.TextChanged, txtANTemplate.TextChanged, chbUserPrefInSN.CheckedChanged, chbUserPrefInSN.TextChanged, cmbGroupBy.TextChanged, cmbCycle.TextChanged
        If boolChanging Then Exit Sub
        ValidateInput()
        UpdateExample()
    End Sub

    Private Sub clbAutoNumber_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbAutoNumber.ItemCheck
        If boolChanging Then Exit Sub
        ValidateInput()
        UpdateExample()
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Unlike the other handlers this has no boolChanging guard, so a reorder always revalidates
    ''' and rebuilds the preview; the order also decides the saved mask order.
    ''' </summary>
    Private Sub clbAutoNumber_ItemOrderChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clbAutoNumber.ItemOrderChanged
        ValidateInput()
        UpdateExample()
    End Sub

#End Region

End Class
