''' <summary>
''' A user control for editing an auto-number scheme: a checked, reorderable list of fields (date,
''' user code, auto number, prefix) plus prefix, minimal value, template length, group-by, cycle,
''' start date and date format. The host assigns the AN* properties and calls RefreshControl, which
''' loads them into the controls under a refresh flag and then builds a sample number. User edits
''' flow back through the event handlers into the backing fields. Each handler raises
''' BCAutoNumberChanged, either directly or through UpdateExample, so the host can read the
''' properties again. ANMask and ANDateFrom are read live from the controls rather than from their
''' stored fields.
''' </summary>
Public Class BCAutoNumber

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Event BCAutoNumberChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' True only while FillANControls copies the fields into the controls. This stops
    ''' txt_TextChanged from writing half-loaded values back. For example, setting txtMinimal first
    ''' would otherwise overwrite _ANTemplate from a txtANTemplate that still holds its old text.
    ''' </summary>
    Private boolRefresh As Boolean = False
    Private _VisibleUserCode As Boolean = True
    Private _VisibleDTPDateFrom As Boolean = True
    Private _VisibleDateFormat As Boolean = True
    ''' <summary>
    ''' Joins checked field keys in GetMask and splits them again in FillANControls, so a mask looks
    ''' like "Date_AutoNumber". The keys themselves must not contain it.
    ''' </summary>
    Private Const conDelimiter As String = "_"

    <System.ComponentModel.Category("GALDALIA Properties"), _
   System.ComponentModel.Description("Makes visible checkBox-UserCode in SN"), _
   System.ComponentModel.DefaultValue(True)> _
    Public Property VisibleUserCode() As Boolean
        Get
            VisibleUserCode = _VisibleUserCode
        End Get
        Set(ByVal Value As Boolean)
            _VisibleUserCode = Value
            chbUserPrefInSN.Visible = _VisibleUserCode
        End Set
    End Property

    <System.ComponentModel.Category("GALDALIA Properties"), _
   System.ComponentModel.Description("Makes visible DTP-DateFrom"), _
   System.ComponentModel.DefaultValue(True)> _
    Public Property VisibleDTPDateFrom() As Boolean
        Get
            VisibleDTPDateFrom = _VisibleDTPDateFrom
        End Get
        Set(ByVal Value As Boolean)
            _VisibleDTPDateFrom = Value
            dtpDateFrom.Visible = Value
            lblDateFrom.Visible = Value
        End Set
    End Property

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Makes visible DTP-DateFrom"), _
    System.ComponentModel.DefaultValue(True)> _
    Public Property VisibleDateFormat() As Boolean
        Get
            VisibleDateFormat = _VisibleDateFormat
        End Get
        Set(ByVal Value As Boolean)
            _VisibleDateFormat = Value
            txtDateFormat.Visible = Value
            lblDateFormat.Visible = Value
        End Set
    End Property

#Region "GALDALIA Properties"

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Sets or Gets Value for ANMask"), System.ComponentModel.Browsable(False)> _
    Public Property ANMask() As Object
        Get
            ' Ignores _ANMask and rebuilds the mask from the currently checked items; the stored
            ' value only seeds the check state in FillANControls.
            ANMask = GetMask()
        End Get
        Set(ByVal Value As Object)
            _ANMask = Value
        End Set
    End Property
    Private _ANMask As Object


    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Sets or Gets Value for ANPrefix"), System.ComponentModel.Browsable(False)> _
    Public Property ANPrefix() As Object
        Get
            ANPrefix = _ANPrefix
        End Get
        Set(ByVal Value As Object)
            _ANPrefix = Value
        End Set
    End Property
    Private _ANPrefix As Object

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Sets or Gets Value for ANPrefix"), System.ComponentModel.Browsable(False)> _
    Public Property ANTemplate() As Object
        Get
            ANTemplate = _ANTemplate
        End Get
        Set(ByVal Value As Object)
            _ANTemplate = Value
        End Set
    End Property
    Private _ANTemplate As Object

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Sets or Gets Index for ANCycle"), System.ComponentModel.Browsable(False)> _
    Public Property ANCycle() As Object
        Get
            ANCycle = _ANCycle
        End Get
        Set(ByVal Value As Object)
            _ANCycle = Value
        End Set
    End Property
    Private _ANCycle As Object

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Sets or Gets Index for ANGroup"), System.ComponentModel.Browsable(False)> _
    Public Property ANGroupBy() As Integer
        Get
            ANGroupBy = CInt(_ANGroupBy)
        End Get
        Set(ByVal Value As Integer)
            _ANGroupBy = Value
        End Set
    End Property
    Private _ANGroupBy As Object

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Sets or Gets value for DateFrom"), System.ComponentModel.Browsable(False)> _
    Public Property ANDateFrom() As Object
        Get
            ' Reads the picker rather than _ANDateFrom, so an unchecked picker yields DBNull for
            ' the host to store. The set value is only used by FillANControls to position the
            ' picker.
            If dtpDateFrom.Checked Then
                ANDateFrom = dtpDateFrom.Value
            Else
                ANDateFrom = DBNull.Value
            End If
        End Get
        Set(ByVal Value As Object)
            _ANDateFrom = Value
        End Set
    End Property
    Private _ANDateFrom As Object
    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.Description("Date format"), System.ComponentModel.Browsable(False)> _
    Public Property ANDateFormat() As String
        Get
            ANDateFormat = _ANDateFormat
        End Get
        Set(ByVal Value As String)
            _ANDateFormat = Value
        End Set
    End Property
    Private _ANDateFormat As String

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Description("Sets or Gets value for UserPrefixInSN"), System.ComponentModel.Browsable(False)> _
    Public Property IsCheckedUserPrefix() As Boolean
        Get
            IsCheckedUserPrefix = boolUserPrefixInSN
        End Get
        Set(ByVal Value As Boolean)
            boolUserPrefixInSN = Value
        End Set
    End Property
    Private boolUserPrefixInSN As Boolean

    <System.ComponentModel.Category("GALDALIA Properties"), _
    System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.Description("Sets or Gets value for ANMinimal"), System.ComponentModel.Browsable(False)> _
    Public Property ANMinimal() As Object
        Get
            ANMinimal = _ANMinimal
        End Get
        Set(ByVal Value As Object)
            _ANMinimal = Value
        End Set
    End Property
    Private _ANMinimal As Object

#End Region
    ''' <summary>
    ''' Filling Items to cmbGroupBy
    ''' </summary>
    Public Sub FillGroupBy(ByVal Items() As Object)
        ' A Nothing array leaves the existing items in place. The combo needs at least two items
        ' before RefreshControl, which selects index 1 when the group-by is DBNull.
        If Items Is Nothing Then Exit Sub
        cmbGroupBy.Items.Clear()
        cmbGroupBy.Items.AddRange(Items)
    End Sub
    ''' <summary>
    ''' Display Sample or Example of AutoNumber
    ''' </summary>
    Private Sub UpdateExample()
        Dim Example As String = String.Empty
        Dim ANField As BCcheckedListBoxItem

        ' Checked fields are visited in list order, so reordering the list changes the sample.
        ' Each field key is turned into its part by GetAutoNumberValue, and the parts are joined
        ' with "-", not with the mask delimiter.
        For Each ANField In clbAutoNumber.CheckedItems
            If Example.Length > 0 Then
                Example &= "-"
            End If
            ' Val takes the leading numeric part of the minimal text, so "12ab" gives 12 and "ab"
            ' gives 0. BCObjectUIO must be assigned before any control event reaches this line,
            ' because its settings row is dereferenced.
            Example &= BCSystem2007.BCFunctions.GetAutoNumberValue(ANField.Key, _
                                        CLng(Val(txtMinimal.Text)), txtPrefix.Text, Date.Today, _
                                        BCObjectUIO.BCSettings.UserSettings.Row, String.Empty, _
                                        CStr(_ANTemplate), _ANDateFormat)
        Next

        txtExample.Text = Example
        ' Raised on every sample refresh, including the one at the end of RefreshControl.
        RaiseEvent BCAutoNumberChanged(Me, New EventArgs())
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtANTemplate.TextChanged, txtMinimal.TextChanged, txtPrefix.TextChanged
        ' An empty or "0" length is forced to "1". Assigning Text re-enters this handler once with
        ' the new value.
        If txtANTemplate.TextLength = 0 OrElse txtANTemplate.Text = "0" Then txtANTemplate.Text = "1"
        If Not boolRefresh Then
            ' The template is stored as a run of zeros of the typed length: "4" becomes "0000".
            ' FillANControls reverses this by showing the length.
            _ANTemplate = StrDup(CInt(Val(txtANTemplate.Text)), "0")
            _ANPrefix = txtPrefix.Text
            ' Stored as the raw text, not as a number.
            _ANMinimal = txtMinimal.Text
        End If

        UpdateExample()
    End Sub

    Private Sub chbUserPrefInSN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbUserPrefInSN.Click
        ' Handles Click rather than CheckedChanged, so setting Checked in FillANControls does not
        ' raise the change event.
        boolUserPrefixInSN = chbUserPrefInSN.Checked
        RaiseEvent BCAutoNumberChanged(Me, New EventArgs())
    End Sub

    Private Sub clbAutoNumber_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbAutoNumber.ItemCheck
        UpdateExample()
    End Sub

    ''' <summary>
    ''' A new order changes both the sample and the mask that ANMask returns.
    ''' </summary>
    Private Sub clbAutoNumber_ItemOrderChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clbAutoNumber.ItemOrderChanged
        UpdateExample()
    End Sub

    Private Function GetMask() As String
        Dim Mask As String = String.Empty
        ' Any exception while walking the checked items returns the mask built so far.
        Try
            For Each ANField As BCcheckedListBoxItem In clbAutoNumber.CheckedItems
                If Mask.Length > 0 Then
                    Mask &= conDelimiter
                End If
                Mask &= ANField.Key
            Next
        Catch ex As Exception
        End Try
        Return Mask
    End Function

    Private Sub FillANControls()
        ' Row 0 holds the field keys, which are used as Collection keys and mask parts. Row 1
        ' holds the matching display texts from resources.
        Dim arrItems(,) As String = New String(1, 3) {{"Date", "UserPrefix", "AutoNumber", "Prefix"}, {My.Resources.conDate, My.Resources.conUserCode, My.Resources.conAutoNumber, My.Resources.conPrefix}}
        Dim arrANMask() As String = Nothing
        Dim collCBItems, collANMask As Collection

        boolRefresh = True
        ' _ANMinimal, _ANPrefix, _ANTemplate and _ANMask must be set before RefreshControl, since
        ' each is converted to text here.
        txtMinimal.Text = _ANMinimal.ToString()
        txtPrefix.Text = _ANPrefix.ToString
        ' DBNull selects index 1 as the default; otherwise the stored index is restored.
        If _ANGroupBy Is DBNull.Value Then
            cmbGroupBy.SelectedIndex = 1
        Else
            cmbGroupBy.SelectedIndex = CInt(_ANGroupBy)
        End If
        If _ANCycle Is DBNull.Value Then
            cmbCycle.SelectedIndex = 1
        Else
            cmbCycle.SelectedIndex = CInt(_ANCycle)
        End If
        ' Shows the template's length, so "0000" becomes "4". This round-trips with the conversion
        ' in txt_TextChanged.
        txtANTemplate.Text = _ANTemplate.ToString.Length.ToString()
        If _ANDateFrom Is DBNull.Value Then
            dtpDateFrom.Checked = False
        Else
            dtpDateFrom.Checked = True
            dtpDateFrom.Value = CDate(_ANDateFrom)
        End If
        chbUserPrefInSN.Checked = boolUserPrefixInSN
        ' An empty mask leaves arrANMask as Nothing, and no item gets checked.
        If _ANMask.Length > 0 Then
            arrANMask = Split(CStr(_ANMask), conDelimiter)
        End If
        txtDateFormat.Text = _ANDateFormat
        collCBItems = New Collection
        collANMask = New Collection
        ' arrItems.Length is 8 (2 rows by 4 columns), so i runs from 0 to 3, once per field.
        For i As Integer = 0 To arrItems.Length / 2 - 1
            collCBItems.Add(New BCcheckedListBoxItem(arrItems(0, i), arrItems(1, i)), arrItems(0, i))
        Next
        If Not arrANMask Is Nothing Then
            For k As Integer = 0 To arrANMask.GetUpperBound(0)
                ' Each mask part is looked up by key, so the checked collection follows the mask's
                ' order. A part that is not one of the four keys makes the Collection lookup
                ' throw.
                collANMask.Add(collCBItems(arrANMask(k)))
            Next
        End If
        ' The list items are replaced as a whole before the checked set is applied, so the check
        ' state refers to the new item objects.
        clbAutoNumber.Items = collCBItems
        clbAutoNumber.SetCheckedItemCollection(collANMask)
        ' Cleared only after every control is loaded. RefreshControl then builds the sample once
        ' from consistent values.
        boolRefresh = False
    End Sub

    Private Sub txtDateFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateFormat.TextChanged
        ' Unlike the other text boxes, this is not guarded by boolRefresh. The load in
        ' FillANControls therefore writes the same format back, which is harmless.
        ANDateFormat = txtDateFormat.Text
        UpdateExample()
    End Sub

    Public Sub RefreshControl()
        ' Filling must come first so the sample is built from the freshly loaded controls.
        FillANControls()
        UpdateExample()
    End Sub

    Private Sub cmbGroupBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroupBy.SelectedIndexChanged
        ' Stores the raw index, which is -1 when nothing is selected.
        _ANGroupBy = cmbGroupBy.SelectedIndex

        RaiseEvent BCAutoNumberChanged(Me, New EventArgs())
    End Sub

    Private Sub cmbCycle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCycle.SelectedIndexChanged
        _ANCycle = cmbCycle.SelectedIndex

        RaiseEvent BCAutoNumberChanged(Me, New EventArgs())
    End Sub

    Private Sub dtpDateFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.TextChanged
        ' Both TextChanged and ValueChanged of the picker notify the host. The host then reads
        ' ANDateFrom, which depends on both Checked and Value.
        RaiseEvent BCAutoNumberChanged(Me, New EventArgs())
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged
        RaiseEvent BCAutoNumberChanged(Me, New EventArgs())
    End Sub
End Class
