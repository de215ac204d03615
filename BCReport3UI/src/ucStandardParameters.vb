' Shows a report's parameters in a list view and lets the user set their values. Each parameter
' has one main row (hidden order key, caption, value). Each extra value of that parameter adds a
' further row with a blank caption. Every row's Tag holds the parameter's DataRow, and the value
' cell's Tag holds a structFilterValue. Choosing a value opens a dialog that depends on the
' parameter type. Empty required rows are painted red, and FilterSelected reports whether any
' remain. When the parent form raises UpdatingParameters, the list is written back to the
' ReportFilterValues3 table. BCObjectUIO and ReportFilters must both be set before Load, because
' FillFilters reads the two tables they supply.
Imports DalriVan

Public Class ucStandardParameters
    Inherits ucBaseFilter

    ''' <summary>
    ''' Raised with True when no row has a red, empty value cell, and with False otherwise.
    ''' </summary>
    Public Event FilterSelected(ByVal IsAllRequiredValueSetted As Boolean)
    ''' <summary>
    ''' Stays False until Load finishes, so the column-width handlers leave the designer's initial
    ''' column sizing alone.
    ''' </summary>
    Private isloaded As Boolean = False
    ''' <summary>
    ''' Parameter rows to show, in table order, without the header-period parameter.
    ''' </summary>
    Dim arrReportFilters() As DataRow
    Dim tblReportFilterValues As DataTable
    ''' <summary>
    ''' Setting this also caches the ReportFilterValues3 table of its dataset, which FillFilters and
    ''' the other helpers here read and write.
    ''' </summary>
    Private _BCObjectUIO As BCReport3UIO
    Public Property BCObjectUIO() As BCReport3UIO
        Get
            Return Me._BCObjectUIO
        End Get
        Set(ByVal value As BCReport3UIO)
            Me._BCObjectUIO = value
            Me.tblReportFilterValues = value.Ds.Tables("ReportFilterValues3")
        End Set
    End Property
    Private _reportFilters As DataTable
    Public Property ReportFilters() As DataTable
        Get
            Return Me._reportFilters
        End Get
        Set(ByVal value As DataTable)
            Me._reportFilters = value
            Dim HeaderPeriodGuid As Guid = Guid.Empty
            ' The header-period parameter is the first row by ParOrder with HeaderPeriod = 1; a
            ' null HeaderPeriod counts as 0.
            Dim ParentRows() As DataRow = Me._reportFilters.Select("ISNULL(HeaderPeriod,0)=1", "ParOrder", DataViewRowState.CurrentRows) 'HeaderPeriod=1
            If ParentRows.Length > 0 Then
                HeaderPeriodGuid = CType(ParentRows(0)("GUID"), Guid)
            End If
            ' With no header period, HeaderPeriodGuid stays Guid.Empty, so every row whose GUID is
            ' not empty is kept.
            arrReportFilters = (From r As DataRow In _reportFilters.Rows Where CType(r("GUID"), Guid) <> HeaderPeriodGuid Select r).ToArray
        End Set
    End Property
    Dim FilterBackColor As Color = Color.WhiteSmoke
    ''' <summary>
    ''' Culture-specific caption column name; for culture name en-US it is Preview_en-US, and
    ''' GetValueCaption falls back to Preview when the column is absent.
    ''' </summary>
    Private CaptionValueNameCulture As String = "Preview" & "_" & BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName
    'naudojama iskvieciant BCSelect ir panaudojant IsCanGroupSelect defaultines reiksmes
    Dim boolSelectOnlyGroups As Boolean
    Private Enum enumMode
        enumModeSelect = 0
        enumModeEdit = 1
        enumModeAdd = 2
        enumModeDelete = 3
    End Enum

    ''' <summary>
    ''' Stored in the Tag of a row's value cell. Value is what gets saved; CaptionValue is what the
    ''' user sees.
    ''' </summary>
    Private Structure structFilterValue
        Dim CaptionValue As String
        Dim Value As String
    End Structure

    ''' <summary>
    ''' Exceptions from filling or from the three-level parent cast are ignored. In that case
    ''' UpdatingParameters is not wired, but isloaded is still set.
    ''' </summary>
    Private Sub ucStandardParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            FillFilters()
            AddHandler CType(Me.Parent.Parent.Parent, frmReport3Settings).UpdatingParameters, AddressOf ParentForm_UpdatingParameters
        Catch ex As Exception

        End Try
        isloaded = True
    End Sub
    Private Sub FillFilters()
        lvwFilters.Items.Clear()
        If arrReportFilters Is Nothing Then
            Exit Sub
        End If
        For Each drFilter As DataRow In arrReportFilters
            ' The key is the ParOrder padded and cut to its last two digits: ParOrder 7 gives
            ' 000007, then 07; ParOrder 123 gives 23.
            Dim ParOrderStr As String = StrDup(5, "0") & drFilter("ParOrder").ToString
            ParOrderStr = Strings.Right(ParOrderStr, 2)
            Dim liItem As ListViewItem = lvwFilters.Items.Add(ParOrderStr)
            liItem.SubItems.Add(drFilter("Caption").ToString)
            liItem.Tag = drFilter
            liItem.BackColor = FilterBackColor
            'Filtro daugiareikšmes
            Dim FilterValues() As DataRow = Me.tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", drFilter("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
            If FilterValues.Length > 0 Then
                ' The first stored value fills the main row, and later values become extra rows
                ' below it.
                Dim liSubItem As ListViewItem.ListViewSubItem = liItem.SubItems.Add(Me.GetCaptionValue(drFilter, FilterValues(0)))
                liSubItem.Tag = New structFilterValue With {.CaptionValue = CType(FilterValues(0)("CaptionValue"), String), .Value = CType(FilterValues(0)("Value"), String)}
            Else
                liItem.SubItems.Add("")
            End If
            Dim ValuesMultiCount As Integer = FilterValues.Length - 1
            ' Extra rows get keys such as 071 and 072 for ParOrder 7, a blank caption, and the
            ' same parameter DataRow as Tag.
            For valueIndex As Integer = 1 To ValuesMultiCount
                Dim liItemM As ListViewItem = lvwFilters.Items.Add(ParOrderStr & valueIndex.ToString)
                liItemM.SubItems.Add("")
                liItemM.Tag = drFilter
                Dim liSubItem As ListViewItem.ListViewSubItem = liItemM.SubItems.Add(Me.GetCaptionValue(drFilter, FilterValues(valueIndex)))
                liSubItem.Tag = New structFilterValue With {.CaptionValue = CType(FilterValues(valueIndex)("CaptionValue"), String), .Value = CType(FilterValues(valueIndex)("Value"), String)}
            Next
            ' Only the main row is checked here. AfterFilterChanged runs once for each required
            ' parameter, so FilterSelected can fire several times during filling.
            If Not drFilter.IsNull("FilterRequired") AndAlso drFilter("FilterRequired") = 1 Then
                If liItem.SubItems(2).Text.Length = 0 Then
                    liItem.UseItemStyleForSubItems = False
                    liItem.SubItems(2).BackColor = Color.Red
                End If
                Me.AfterFilterChanged()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Period values are rebuilt from the stored period string through Catalogue.GetPeriod. Every
    ''' other type shows the stored CaptionValue.
    ''' </summary>
    Private Function GetCaptionValue(ByVal FilterRow As DataRow, ByVal ValueRow As DataRow) As String
        If FilterRow("ParameterType") = BCReport3UIO.enumParameterType.parPeriod Then
            Return Catalogue.GetPeriod(CStr(ValueRow("Value")), 0, 0, #1/1/1900#, #12/31/2999#).Preview
        End If
        Return ValueRow("CaptionValue").ToString
    End Function
    ''' <summary>
    ''' Used in Add mode with the checked nodes from BCSelect. The first new value fills an empty
    ''' main row; later ones append rows.
    ''' </summary>
    Private Sub FilterAddAdditionalValues(ByVal SelectedFilter As ListViewItem, ByVal SelectedValues As Collections.ObjectModel.Collection(Of BCViews.BCTreeNode))
        Dim liItem As ListViewItem
        Dim FilterRow As DataRow = CType(SelectedFilter.Tag, DataRow)
        For Each ValueNode As BCViews.BCTreeNode In SelectedValues
            Dim Row As DataRow = ValueNode.Row
            Dim ValueCaption As String = GetValueCaption(Row)
            Dim ValueV As String
            ' The saved value is the ID column when the source table has one, and OIDR otherwise.
            If Row.Table.Columns.Contains("ID") Then
                ValueV = Row("ID").ToString
            Else
                ValueV = Row("OIDR").ToString
            End If

            ' A picked value is skipped when its caption already appears on a row of the list
            ' that belongs to this parameter.
            Dim flagExist As Boolean = (From li As ListViewItem In lvwFilters.Items Where li.Tag IsNot Nothing AndAlso CType(li.Tag, DataRow)("GUID").ToString = FilterRow("GUID").ToString AndAlso CType(li.SubItems(2).Tag, structFilterValue).CaptionValue = ValueCaption Select li).Count > 0
            If Not flagExist Then
                ' If the main row already holds a value, a new row is added. Its key suffix is the
                ' number of rows for this parameter plus one, so with two rows for ParOrder 7 it
                ' is 073.
                If SelectedFilter.SubItems(2).Tag IsNot Nothing AndAlso SelectedFilter.SubItems(2).Tag.value.length > 0 Then
                    Dim ParOrderStr As String = Strings.Right(StrDup(5, "0") & FilterRow("ParOrder").ToString, 2)
                    ParOrderStr &= ((From li As ListViewItem In lvwFilters.Items Where li.Tag IsNot Nothing AndAlso CType(li.Tag, DataRow)("GUID").ToString = FilterRow("GUID").ToString).Count + 1).ToString

                    liItem = lvwFilters.Items.Add(ParOrderStr)
                    liItem.Tag = FilterRow
                    liItem.SubItems.Add("")
                    Dim liSubItem As ListViewItem.ListViewSubItem = liItem.SubItems.Add(ValueCaption)
                    liSubItem.Tag = New structFilterValue With {.CaptionValue = ValueCaption, .Value = ValueV}
                Else ' value.length
                    SelectedFilter.SubItems(2).Text = ValueCaption
                    SelectedFilter.SubItems(2).Tag = New structFilterValue With {.CaptionValue = ValueCaption, .Value = ValueV}
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Appends one value row. Unlike FilterAddAdditionalValues, the key suffix counts stored rows
    ''' in tblReportFilterValues, not rows in the list.
    ''' </summary>
    Private Sub FilterAddAdditionalValue(ByVal SelectedFilter As ListViewItem, ByVal CaptionValue As String, ByVal Value As String)
        If CaptionValue Is Nothing Then CaptionValue = String.Empty
        If Value Is Nothing Then Value = String.Empty
        Dim ParOrderStr As String
        Dim liItem As ListViewItem
        Dim FilterRow As DataRow = CType(SelectedFilter.Tag, DataRow)
        ParOrderStr = StrDup(5, "0") & FilterRow("ParOrder").ToString
        ParOrderStr = Strings.Right(ParOrderStr, 2)
        ParOrderStr &= (Me.tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", FilterRow("GUID").ToString)).Length + 1).ToString
        liItem = lvwFilters.Items.Add(ParOrderStr)
        liItem.Tag = FilterRow
        liItem.SubItems.Add("")
        Dim liSubItem As ListViewItem.ListViewSubItem = liItem.SubItems.Add(CaptionValue)
        liSubItem.Tag = New structFilterValue With {.CaptionValue = CaptionValue, .Value = Value}
    End Sub
    ''' <summary>
    ''' Null arguments become empty strings. GetFilterValue returns a copy, so the result must be
    ''' stored back through SetFilterValue before the cell text changes.
    ''' </summary>
    Private Sub FilterChangeValue(ByVal SelectedFilter As ListViewItem, ByVal CaptionValue As String, ByVal Value As String)
        If CaptionValue Is Nothing Then CaptionValue = String.Empty
        If Value Is Nothing Then Value = String.Empty
        Dim SelectedValue As structFilterValue = Me.GetFilterValue(SelectedFilter)
        SelectedValue.CaptionValue = CaptionValue
        SelectedValue.Value = Value
        Me.SetFilterValue(SelectedFilter, SelectedValue)
        SelectedFilter.SubItems(2).Text = CaptionValue
    End Sub
    Private Function GetValueCaption(ByVal Row As DataRow) As String
        If Row.Table.Columns.Contains(Me.CaptionValueNameCulture) Then
            Return Row(Me.CaptionValueNameCulture).ToString
        Else
            Return Row("Preview").ToString
        End If
    End Function
    Private Sub SelectFilterValue_From_Object(ByVal SelectedFilter As ListViewItem, ByVal SelectedFilterRow As DataRow, ByVal Mode As enumMode)
        Me.boolSelectOnlyGroups = False
        ' ParameterTypeExt = 1 forces groups-only picking. Otherwise IsCanGroupSelect = 2 has the
        ' same effect.
        If Not SelectedFilterRow.IsNull("ParameterTypeExt") AndAlso SelectedFilterRow("ParameterTypeExt") = 1 Then
            'select_only_groups
            Me.boolSelectOnlyGroups = True
        End If
        If Not Me.boolSelectOnlyGroups AndAlso Not SelectedFilterRow.IsNull("IsCanGroupSelect") AndAlso SelectedFilterRow("IsCanGroupSelect") = 2 Then
            'default select only groups
            Me.boolSelectOnlyGroups = True
        End If

        Dim frmSelect As New BCViews.BCSelect
        Dim ctlParent As Control
        Dim r As DataRow = Nothing
        Dim coll As Collections.ObjectModel.Collection(Of BCViews.BCTreeNode) = Nothing

        ' Lets BCselect_NodeAdd drop non-group nodes while the dialog builds its tree.
        AddHandler frmSelect.BCTreeViewNodeAdd, AddressOf BCselect_NodeAdd
        ctlParent = Me.Parent.Parent.Parent
        frmSelect.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(SelectedFilterRow("RelatedOID")), True)

        ' Checkboxes appear only in Add mode. Add uses CheckedItems, while Select and Edit use
        ' SelectedItem.
        frmSelect.CheckBoxes = (Mode = enumMode.enumModeAdd)
        frmSelect.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.acSouth
        ' The dialog is placed over the control three parents up, inset by 20 px horizontally and
        ' 35 px vertically.
        frmSelect.CustomSize = New Rectangle(ctlParent.Left + 20, ctlParent.Top + 35, ctlParent.Width - 20, ctlParent.Height - 35)
        Try
            If Mode = enumMode.enumModeEdit Then
                ' In Edit mode the tree opens at RelatedOID joined to the current value. Any
                ' failure while reading the value cell's Tag is ignored, and the tree opens
                ' without that start point.
                frmSelect.HierarchyStartOIDR = SelectedFilterRow("RelatedOID") + SelectedFilter.SubItems(2).Tag.value.ToString
                frmSelect.HierarchyShow = True
            End If
        Catch ex As System.Exception

        End Try
        frmSelect.IsCanGroupCheck = Not Not Not SelectedFilterRow.IsNull("IsCanGroupSelect") AndAlso SelectedFilterRow("IsCanGroupSelect") > 0
        ' Single items can be checked unless IsCanGroupSelect is 2 or more; a null
        ' IsCanGroupSelect allows them.
        frmSelect.IsCanItemCheck = SelectedFilterRow.IsNull("IsCanGroupSelect") OrElse SelectedFilterRow("IsCanGroupSelect") < 2

        If frmSelect.ShowDialog = DialogResult.OK Then
            ' Nothing picked: the dialog is disposed and the list is left unchanged.
            If frmSelect.CheckedItems.Count = 0 AndAlso frmSelect.SelectedItem Is Nothing Then
                frmSelect.Dispose()
                Exit Sub
            End If
            coll = frmSelect.CheckedItems
            r = frmSelect.SelectedItem
            RemoveHandler frmSelect.BCTreeViewNodeAdd, AddressOf BCselect_NodeAdd
            frmSelect.Dispose()
            frmSelect = Nothing
            If Mode = enumMode.enumModeSelect OrElse Mode = enumMode.enumModeEdit Then
                Dim ValueV As String
                If r.Table.Columns.Contains("ID") Then
                    ValueV = r("ID").ToString
                Else
                    ValueV = r("OIDR").ToString
                End If
                Me.FilterChangeValue(SelectedFilter, GetValueCaption(r), ValueV)
            Else
                Me.FilterAddAdditionalValues(SelectedFilter, coll)
            End If
            Me.AfterFilterChanged()
        Else
            frmSelect.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Only acts in groups-only mode. Setting e.Cancel keeps the node out of the tree.
    ''' </summary>
    Private Sub BCselect_NodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        If Me.boolSelectOnlyGroups AndAlso Not e.Row Is Nothing Then
            If e.Row.Table.Columns.Contains("GroupFlag") Then 'objektų seka, grupės...
                ' Tables with GroupFlag: a node whose flag is null or 0 is dropped.
                e.Cancel = e.Row.IsNull("GroupFlag") OrElse e.Row("GroupFlag") = 0 'objektas nėra grupė
            Else ' apskaitos sudėtis, žavesio grupės
                ' Without GroupFlag, a node is kept if the table has no OType column or its OType
                ' contains "Group"; otherwise it is dropped.
                e.Cancel = Not (Not e.Row.Table.Columns.Contains("OType") OrElse e.Row("OType").ToString.Contains("Group"))
            End If
        End If
    End Sub
    Private Sub SelectFilterValue_From_Period(ByVal SelectedFilter As ListViewItem)
        Dim SelectedFilterValue As structFilterValue = GetFilterValue(SelectedFilter)
        ' An empty value is replaced by a default period string of the form Today-code, start date
        ' and end date joined by underscores. The dates are formatted by CStr under the current
        ' culture.
        If SelectedFilterValue.Value Is Nothing OrElse SelectedFilterValue.Value.Length = 0 Then
            SelectedFilterValue.Value = String.Concat(CInt(enumPeriod.Today), "_", CStr(#1/1/1900#), "_", CStr(#12/31/2999#))
        End If

        Dim frmPeriod As New frmBCReportPeriod
        With frmPeriod
            .ReportUIO = Me.BCObjectUIO
            .FilterString = SelectedFilterValue.Value
            .ShowDialog()
            ' The caption shown is the dialog's FilterPreview, and the saved value is its
            ' FilterString.
            If .boolOK Then
                Me.FilterChangeValue(SelectedFilter, .FilterPreview, .FilterString)
                Me.AfterFilterChanged()
            End If
        End With
        frmPeriod = Nothing
    End Sub
    Private Sub SelectFilterValue_From_Date(ByVal SelectedFilter As ListViewItem)
        Dim SelectedFilterValue As structFilterValue = GetFilterValue(SelectedFilter)
        Dim frmDate As New frmBCReportDate
        With frmDate
            .FilterCaption = SelectedFilterValue.CaptionValue
            .FilterValue = SelectedFilterValue.Value
            .ShowDialog()
            If .boolOK Then
                ' Both caption and value are set to the date dialog's FilterValue.
                Me.FilterChangeValue(SelectedFilter, .FilterValue, .FilterValue)
                Me.AfterFilterChanged()
            End If
        End With
        frmDate = Nothing
    End Sub
    Private Sub SelectFilterValue_From_Digit(ByVal SelectedFilter As ListViewItem)
        Dim SelectedFilterValue As structFilterValue = GetFilterValue(SelectedFilter)

        Dim Value As String = InputBox("Parametro skaitmeninė reikšmė: ", SelectedFilterValue.CaptionValue, SelectedFilterValue.Value)
        ' InputBox returns an empty string on Cancel, so cancelling leaves the value unchanged.
        If Value.Length > 0 Then
            Value = Value.ChangeCommaToDot
            ' The caption keeps the typed text, converted with ChangeCommaToDot. The saved value
            ' is the number Val reads from it; Val stops at the first character it cannot parse,
            ' so 12abc saves 12.
            Me.FilterChangeValue(SelectedFilter, Value, Val(Value).ToString.ChangeCommaToDot)
            Me.AfterFilterChanged()
        End If
    End Sub
    Private Sub SelectFilterValue_From_GroupBox(ByVal SelectedFilter As ListViewItem, ByVal SelectedFilterRow As DataRow, ByVal Mode As enumMode)
        Dim SelectedFilterValue As structFilterValue = GetFilterValue(SelectedFilter)

        ' RelatedOID holds the object id in its first 8 characters and the SQL text from position
        ' 9 onward. The character at position 8 is skipped, and the method exits if no object is
        ' found.
        Dim FilterRelatedObjectUIO As BCSystem2007.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(SelectedFilterRow("RelatedOID").Substring(0, 8), False)
        If FilterRelatedObjectUIO Is Nothing Then Exit Sub

        Dim frmSelect As New BCViews.BCGroupSelect
        With frmSelect
            .BCObjectUIO = FilterRelatedObjectUIO
            .Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.acNEATDATAGRID
            .TextBox = Nothing
            .TextBoxParentControl = Me.Parent
            .imgListExt = Me.BCObjectUIO.BCMainUI.ImageList16
            .SQLCommandText = SelectedFilterRow("RelatedOID").Substring(9)
            .SQLCommandParameters = String.Empty
            .ShowCheckBox = False
            .ShowDialog()
            If .boolOK Then
                Dim FilterRow As DataRow = .SelectedItem
                If FilterRow Is Nothing Then Exit Sub
                ' Select and Edit replace the row's value. Add appends a new row through
                ' FilterAddAdditionalValue.
                If Mode = enumMode.enumModeSelect OrElse Mode = enumMode.enumModeEdit Then
                    Me.FilterChangeValue(SelectedFilter, Me.GetValueCaption(FilterRow), FilterRow("ID").ToString)
                Else
                    Me.FilterAddAdditionalValue(SelectedFilter, Me.GetValueCaption(FilterRow), FilterRow("ID").ToString)
                End If
                Me.AfterFilterChanged()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Counts rows whose value cell is red and whose text is empty, and raises FilterSelected
    ''' accordingly.
    ''' </summary>
    Protected Sub AfterFilterChanged()
        Dim Count As Integer = (From l As ListViewItem In Me.lvwFilters.Items Where l.SubItems(2).BackColor = Color.Red AndAlso l.SubItems(2).Text.Length = 0).Count
        If Count > 0 Then
            RaiseEvent FilterSelected(False)
        Else
            RaiseEvent FilterSelected(True)
        End If
    End Sub
    ''' <summary>
    ''' The structure is unboxed from the Tag as a copy, so changes to it only take effect after
    ''' SetFilterValue.
    ''' </summary>
    Private Function GetFilterValue(ByVal SelectedFilter As ListViewItem) As structFilterValue
        ' CType of a missing Tag yields the default structure, so an untagged row gets its caption
        ' from column 1 and an empty Value.
        Dim setValue As structFilterValue = CType(SelectedFilter.SubItems(2).Tag, structFilterValue)
        If setValue.CaptionValue Is Nothing Then
            setValue.CaptionValue = SelectedFilter.SubItems(1).Text
            ' An empty Value lets SetBackColorForLI mark an untagged required row.
            setValue.Value = String.Empty
        End If
        Return setValue
    End Function
    Private Sub SetFilterValue(ByVal SelectedFilter As ListViewItem, ByVal structFilterValue As structFilterValue)
        SelectedFilter.SubItems(2).Tag = structFilterValue
    End Sub
    ''' <summary>
    ''' Acts on the first selected row and dispatches on the parameter type. The list-box type only
    ''' opens lstSelect, so its value is stored and repainted later in lstSelect_LostFocus.
    ''' </summary>
    Private Sub HandleFiltersMenu(ByVal Mode As enumMode)
        Dim SelectedFilter As ListViewItem
        If Me.lvwFilters.SelectedItems.Count = 0 Then Exit Sub
        SelectedFilter = Me.lvwFilters.SelectedItems(0)
        Dim SelectedFilterRow As DataRow = CType(Me.lvwFilters.SelectedItems(0).Tag, DataRow)

        Select Case CInt(SelectedFilterRow("ParameterType"))
            Case BCReport3UIO.enumParameterType.parCore
                Me.SelectFilterValue_From_Object(SelectedFilter, SelectedFilterRow, Mode)
            Case BCReport3UIO.enumParameterType.parPeriod
                Me.SelectFilterValue_From_Period(SelectedFilter)
            Case BCReport3UIO.enumParameterType.parDate
                Me.SelectFilterValue_From_Date(SelectedFilter)
            Case BCReport3UIO.enumParameterType.parListBox
                Me.ActivateListBox(SelectedFilter, SelectedFilterRow)
            Case BCReport3UIO.enumParameterType.parNumbers
                Me.SelectFilterValue_From_Digit(SelectedFilter)
            Case BCReport3UIO.enumParameterType.parGroupBox
                Me.SelectFilterValue_From_GroupBox(SelectedFilter, SelectedFilterRow, Mode)
        End Select
        ' Repaints the row from its stored value once the dialog has closed.
        Me.SetBackColorForLI(SelectedFilter)
    End Sub
    Private Sub lvwFilters_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwFilters.MouseUp
        ' All items are hidden first, so a click that is not a right click leaves them hidden.
        ' mnuSelect is not shown again here.
        mnuSelect.Visible = False
        mnuAddFilter.Visible = False
        mnuEditFilter.Visible = False
        mnuDeleteFilter.Visible = False
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Me.lvwFilters.Items.Count = 0 Then Exit Sub
            If Me.lvwFilters.SelectedItems.Count = 0 Then Exit Sub
            Dim SelectedItem As ListViewItem = Me.lvwFilters.SelectedItems(0)
            Dim SelectedRow As DataRow = CType(Me.lvwFilters.SelectedItems(0).Tag, DataRow)
            Dim ValuesFlag As Boolean = (SelectedItem.SubItems(2).Text.Length = 0)
            Select Case CInt(SelectedRow("ParameterType"))
                ' Extra values can be added only for object and group-box parameters.
                Case BCReport3UIO.enumParameterType.parCore, BCReport3UIO.enumParameterType.parGroupBox
                    Me.mnuAddFilter.Visible = True
                Case Else
                    Me.mnuAddFilter.Visible = False
            End Select

            ' Edit and Delete appear only when the row shows a value. The separator follows
            ' Delete.
            Me.mnuEditFilter.Visible = Not ValuesFlag
            Me.mnuDeleteFilter.Visible = Not ValuesFlag
            Me.mnuSeparator.Visible = Me.mnuDeleteFilter.Visible
        End If
    End Sub
    Private Sub mnuAddFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddFilter.Click
        Me.HandleFiltersMenu(enumMode.enumModeAdd)
    End Sub
    Private Sub mnuAddSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelect.Click
        Me.HandleFiltersMenu(enumMode.enumModeSelect)
    End Sub
    Private Sub mnuEditFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditFilter.Click
        Me.HandleFiltersMenu(enumMode.enumModeEdit)
    End Sub
    Private Sub mnuDeleteFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteFilter.Click
        If Me.lvwFilters.SelectedItems.Count = 0 Then Exit Sub
        Me.deleteFilter(Me.lvwFilters.SelectedItems(0))
        Me.AfterFilterChanged()
    End Sub
    Private Sub mnuDeleteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteAll.Click
        If Me.lvwFilters.SelectedItems.Count = 0 Then Exit Sub
        Dim filterRow As DataRow = CType(Me.lvwFilters.SelectedItems(0).Tag, DataRow)
        ' ToArray takes a snapshot first, because deleteFilter removes extra rows from the
        ' collection while the loop runs.
        For Each filterItemDelete As ListViewItem In (From li As ListViewItem In Me.lvwFilters.Items Where CType(li.Tag, DataRow)("GUID").ToString = filterRow("GUID").ToString Select li).ToArray
            deleteFilter(filterItemDelete)
        Next
        Me.AfterFilterChanged()
    End Sub
    ''' <summary>
    ''' Extra rows have a blank caption cell and are removed. The main row stays, with its value
    ''' cleared and its color re-evaluated.
    ''' </summary>
    Private Sub deleteFilter(ByVal SelectedFilter As ListViewItem)
        If SelectedFilter.SubItems(1).Text.Length = 0 Then
            Me.lvwFilters.Items.Remove(SelectedFilter)
            Exit Sub
        End If
        Dim SelectedFilterValue As structFilterValue = Me.GetFilterValue(SelectedFilter)
        SelectedFilterValue.Value = String.Empty
        SelectedFilterValue.CaptionValue = String.Empty
        Me.SetFilterValue(SelectedFilter, SelectedFilterValue)
        SelectedFilter.SubItems(2).Text = ""
        Me.SetBackColorForLI(SelectedFilter)
    End Sub
    Private Sub lvwFilters_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lvwFilters.ColumnWidthChanging
        ' After load, the hidden key column 0 cannot be resized, and is reset to width 0 if it
        ' changes.
        If Not Me.isloaded Then Exit Sub
        If e.ColumnIndex = 0 Then
            e.Cancel = True
        End If
    End Sub
    Private Sub lvwFilters_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles lvwFilters.ColumnWidthChanged
        If Not Me.isloaded Then Exit Sub
        If e.ColumnIndex = 0 Then
            Me.lvwFilters.Columns(0).Width = 0
        End If
    End Sub
    Private Sub lvwFilters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFilters.DoubleClick
        If Me.lvwFilters.Items.Count = 0 Then Exit Sub
        If Me.lvwFilters.SelectedItems.Count = 0 Then Exit Sub
        Dim SelectedItem As ListViewItem = Me.lvwFilters.SelectedItems(0)
        Dim SelectedRow As DataRow = CType(Me.lvwFilters.SelectedItems(0).Tag, DataRow)
        ' An empty value cell opens the dialog in Add mode, and a filled one in Edit mode. Only
        ' object and group-box types use the mode.
        Dim AddFlag As Boolean = (SelectedItem.SubItems(2).Text.Length = 0)
        If AddFlag Then
            Me.HandleFiltersMenu(enumMode.enumModeAdd)
        Else
            Me.HandleFiltersMenu(enumMode.enumModeEdit)
        End If
    End Sub
    Private Sub lvwFilters_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFilters.SizeChanged
        Try
            ' The caption column takes a third of the width and the value column the rest minus 5
            ' px; width 300 gives 99 and 196. Errors while columns are missing are ignored.
            Me.lvwFilters.Columns(1).Width = CInt(lvwFilters.Width * 0.33)
            Me.lvwFilters.Columns(2).Width = Me.lvwFilters.Width - Me.lvwFilters.Columns(1).Width - 5
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' RelatedOID lists the options separated by |. lstSelect is laid over the value cell of the
    ''' first selected row, and that row's parameter replaces the passed one.
    ''' </summary>
    Private Sub ActivateListBox(ByVal SelectedFilter As ListViewItem, ByVal SelectedFilterRow As DataRow)
        Dim PosY As Integer
        Dim Height As Integer
        Dim intPrevItems As Integer
        SelectedFilterRow = CType(Me.lvwFilters.SelectedItems(0).Tag, DataRow)
        Dim TextTemp As String = CStr(SelectedFilterRow("RelatedOID"))
        If TextTemp.Length = 0 Then Exit Sub
        Dim SearchItems() As String = Split(TextTemp, "|")
        intPrevItems = UBound(SearchItems, 1)

        Dim lifilter As System.Windows.Forms.ListViewItem

        Dim rect As Rectangle = SelectedFilter.SubItems(2).Bounds
        ' Height is one row per option plus one. Three options give UBound 2, so four rows.
        Height = rect.Height * (intPrevItems + 2)
        PosY = Me.lvwFilters.Height - (rect.Height * SelectedFilter.Index)


        PosY = rect.Y
        ' The list opens above the cell instead when it would come within 80 px of the list view's
        ' bottom.
        If Me.lvwFilters.Bottom - 80 < PosY + Height Then
            PosY = PosY - Height
        End If
        Me.lstSelect.SetBounds(rect.X, PosY, rect.Width, Height)

        ' The single column is the cell width minus 25 px, but never less than 0.
        PosY = rect.Width - 25
        If PosY < 0 Then PosY = 0
        Me.lstSelect.Columns(0).Width = PosY
        Me.lstSelect.Visible = True
        Me.lstSelect.Focus()

        ' The Tag records the target row, for ItemCheck and LostFocus.
        Me.lstSelect.Tag = SelectedFilter
        With lstSelect.Items
            .Clear()
            For PosY = 0 To intPrevItems
                lifilter = .Add(SearchItems(PosY))
                Dim ParameterValue As String = Me.GetFilterValue(SelectedFilter).Value
                If ParameterValue IsNot Nothing AndAlso ParameterValue.Length > 0 Then
                    ' The stored value is a comma list of option indices. For value 0,2, index 2
                    ' is checked because ,2, occurs in ,0,2,.
                    lifilter.Checked = InStr(1, "," & ParameterValue & ",", "," & PosY & ",") > 0
                End If
            Next PosY
        End With

    End Sub
    Private Sub lstSelect_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstSelect.ItemCheck
        Dim SelectedFilter As ListViewItem
        Dim SelectedLi As ListViewItem
        Dim FilterType As Integer
        Dim ParameterTypeExt As Integer = 0
        SelectedFilter = CType(lstSelect.Tag, ListViewItem)
        Dim SelectedFilterRow As DataRow = CType(Me.lvwFilters.SelectedItems(0).Tag, DataRow)
        FilterType = CType(SelectedFilterRow("ParameterType"), Integer)
        If Not SelectedFilterRow.IsNull("ParameterTypeExt") Then
            ParameterTypeExt = CType(SelectedFilterRow("ParameterTypeExt"), Integer)
        End If
        ' For ParameterType 4 with ParameterTypeExt 1, checking one option unchecks all the
        ' others, so at most one stays checked.
        If FilterType = 4 AndAlso ParameterTypeExt = 1 Then
            For Each SelectedLi In lstSelect.Items
                If SelectedLi.Checked AndAlso Not SelectedLi.Index = e.Index Then
                    SelectedLi.Checked = False
                End If
            Next
        End If

    End Sub
    Private Sub lstSelect_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelect.LostFocus
        Dim SelectedFilter As ListViewItem
        ' The value is the checked indices joined by commas, in the format ActivateListBox parses.
        ' Checked A and C at 0 and 2 give value 0,2 and caption A / C.
        Dim arrayIndex() As String = (From Li As ListViewItem In Me.lstSelect.CheckedItems Select Index = Li.Index.ToString).ToArray
        Dim ValueV As String = Join(arrayIndex, ",")

        arrayIndex = (From Li As ListViewItem In Me.lstSelect.CheckedItems Select Li.Text).ToArray
        Dim ValueC As String = Join(arrayIndex, " / ")

        SelectedFilter = CType(lstSelect.Tag, ListViewItem)
        Me.FilterChangeValue(SelectedFilter, ValueC, ValueV)
        Me.SetBackColorForLI(SelectedFilter)
        Me.AfterFilterChanged()

        ' Hiding the list and clearing its Tag ends the edit. The next ActivateListBox call sets
        ' both again.
        Me.lstSelect.Visible = False
        Me.lstSelect.Tag = Nothing
    End Sub
    Private Sub ParentForm_UpdatingParameters()
        'viską trinam ir iraso iš naujo
        Dim deleteRows() As DataRow
        ' Every stored value is deleted except those of the header-period parameter, which the
        ' list never shows. If there is none, all are deleted.
        Dim CurrentRows() As DataRow = Me.ReportFilters.Select("IsNull(HeaderPeriod,0)=1", "ParOrder", DataViewRowState.CurrentRows)
        If CurrentRows.Length > 0 Then
            deleteRows = Me.tblReportFilterValues.Select(String.Format("Not ReportFilterGUID='{0}'", CurrentRows(0)("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
        Else
            deleteRows = Me.tblReportFilterValues.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
        End If
        For Each deleteRow As DataRow In deleteRows
            deleteRow.Delete()
        Next
        ' Rebuilds one value row, with a new GUID, for each list row whose value cell has text,
        ' grouped in arrReportFilters order.
        For Each filterRow In Me.arrReportFilters
            For Each filterItem As ListViewItem In (From li As ListViewItem In Me.lvwFilters.Items Where li.SubItems(2).Text.Length > 0 AndAlso CType(li.Tag, DataRow)("GUID") = filterRow("GUID") Select li).ToArray
                Dim newRow As DataRow = Me.tblReportFilterValues.Rows.Add

                Dim setValue As structFilterValue = Me.GetFilterValue(filterItem)
                newRow("GUID") = Guid.NewGuid
                newRow("ReportFilterGUID") = filterRow("GUID")
                newRow("Value") = setValue.Value
                newRow("CaptionValue") = setValue.CaptionValue
            Next
        Next
    End Sub
    Private Sub SetBackColorForLI(ByVal SelectedFilter As ListViewItem)
        Dim ColorToSet As Color
        Dim SelectedFilterRow As DataRow = CType(SelectedFilter.Tag, DataRow)
        Dim SelectedFilterValue As structFilterValue = Me.GetFilterValue(SelectedFilter)
        Dim Value As String = SelectedFilterValue.Value
        ' Red only for a required parameter with an empty stored Value. Otherwise the item style
        ' applies again, so the default ColorToSet has no visible effect.
        If Not SelectedFilterRow.IsNull("FilterRequired") AndAlso SelectedFilterRow("FilterRequired") = 1 AndAlso (Value Is Nothing OrElse Value.Length = 0) Then
            SelectedFilter.UseItemStyleForSubItems = False
            SelectedFilter.SubItems(2).BackColor = Color.Red
        Else
            SelectedFilter.UseItemStyleForSubItems = True
            SelectedFilter.SubItems(2).BackColor = ColorToSet
        End If
    End Sub
End Class
