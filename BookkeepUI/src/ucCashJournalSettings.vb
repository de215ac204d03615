' Provides the cash journal's extra settings tab: cashier, accountant, job title and page number,
' kept as name/value rows in the report's ReportFilters3 table. On Load it fills the controls from
' those rows. It then subscribes to the parent form's UpdatingAdditionalSettings event, so that
' current values are written back when the form raises it. BCObjectUIO and ControlParentForm must
' be assigned before Load, since both are dereferenced there.
Imports DalriVan

Public Class ucCashJournalSettings
    Implements BCReport3UI.IAdditionalSettings, BCReport3UI.ICommonSettings

    Public BCObjectUIO As BCReport3UI.BCReport3UIO

    ''' <summary>
    ''' Always reports True and ignores assignments.
    ''' </summary>
    Public Property IsAllRequiredValueSetted As Boolean Implements BCReport3UI.ICommonSettings.IsAllRequiredValueSetted
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
    Public Property ControlParentForm As BCReport3UI.frmReport3Settings Implements BCReport3UI.IAdditionalSettings.ControlParentForm

    Public Property TabName() As String Implements BCReport3UI.IAdditionalSettings.TabName

    Private Sub ucCashJournalSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        FillSetting()
        AddHandler ControlParentForm.UpdatingAdditionalSettings, AddressOf ParentForm_UpdatingParameters
    End Sub


    Private Sub ParentForm_UpdatingParameters()

        UpdateSettings(Catalogue.conCashier, txtSCashier.SelectedOIDR)
        UpdateSettings(Catalogue.conAccountant, txtSAccountant.SelectedOIDR)
        UpdateSettings(Catalogue.conJobTitle, txtJobTitle.Text)
        ' A parsed page number of 0 becomes 1 in both the text box and the stored value.
        Dim intPageNuber As Integer = txtPageNumber.TextBox.Text.ToInteger
        If intPageNuber = 0 Then
            txtPageNumber.TextBox.Text = "1"
            intPageNuber = 1
        End If
        UpdateSettings(Catalogue.conPageNumber, intPageNuber)

    End Sub

    ''' <summary>
    ''' Upserts a row keyed by Name. An empty value deletes an existing row, or adds nothing if
    ''' there is no row. Otherwise a missing row is created with a new GUID, the report's GUID and
    ''' Caption equal to Name, and then Value is overwritten.
    ''' </summary>
    Private Sub UpdateSettings(ByVal name As String, ByVal value As String)
        Dim dr As DataRow
        Dim dt As DataTable = BCObjectUIO.Ds.Tables("ReportFilters3")
        If dt.Select($"Name='{name}'").Length > 0 Then
            dr = dt.Select($"Name='{name}'")(0)
            If value.Length = 0 Then
                dr.Delete()
                Exit Sub
            End If
        Else
            If value.Length = 0 Then
                Exit Sub
            End If
            dr = dt.Rows.Add()
            dr("GUID") = Guid.NewGuid
            dr("ReportGUID") = BCObjectUIO.Fields("GUID")
            dr("Name") = name
            dr("Caption") = name
        End If
        dr("Value") = value
    End Sub

    Private Sub FillSetting()
        ' An OIDR shorter than 9 characters skips the filter rows and loads only the defaults.
        If BCObjectUIO.OIDR.Length < 9 Then
            FillStaffInformation()
            Exit Sub
        End If

        Dim dt As DataTable = BCObjectUIO.Ds.Tables("ReportFilters3")

        ' A stored cashier value longer than 9 characters is loaded as the selection. A shorter
        ' value, or no row, falls back to "O0001401"; the accountant follows the same rule.
        If dt.Select($"Name='{Catalogue.conCashier}'").Length > 0 AndAlso dt.Select($"Name='{Catalogue.conCashier}'")(0)("Value").ToString.Length > 9 Then
            txtSCashier.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(dt.Select($"Name='{Catalogue.conCashier}'")(0)("Value").ToString, False)
        Else
            txtSCashier.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
        End If

        If dt.Select($"Name='{Catalogue.conAccountant}'").Length > 0 AndAlso dt.Select($"Name='{Catalogue.conAccountant}'")(0)("Value").ToString.Length > 9 Then
            txtSAccountant.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(dt.Select($"Name='{Catalogue.conAccountant}'")(0)("Value").ToString, False)
        Else
            txtSAccountant.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
        End If

        If dt.Select($"Name='{Catalogue.conJobTitle}'").Length > 0 Then
            txtJobTitle.Text = dt.Select($"Name='{Catalogue.conJobTitle}'")(0)("Value").ToString()
        End If
        ' With no stored row, the page number defaults to "1" while the job title keeps its
        ' current text.
        If dt.Select($"Name='{Catalogue.conPageNumber}'").Length > 0 Then
            txtPageNumber.TextBox.Text = dt.Select($"Name='{Catalogue.conPageNumber}'")(0)("Value").ToString()
        Else
            txtPageNumber.TextBox.Text = "1"
        End If
    End Sub

    Private Sub FillStaffInformation()
        txtSAccountant.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
        txtSCashier.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
        txtPageNumber.TextBox.Text = "1"
    End Sub

    Public Event PropertyChanged(ignore As Object, ignore1 As System.EventArgs) Implements BCReport3UI.IAdditionalSettings.PropertyChanged

    ''' <summary>
    ''' Either picker's selection raises PropertyChanged.
    ''' </summary>
    Private Sub txtSAccountant_AfterSelect(ByVal sender As Object, ByVal e As EventArgs) Handles txtSAccountant.AfterSelect, txtSCashier.AfterSelect
        RaiseEvent PropertyChanged(Me, New EventArgs)
    End Sub
    Private Sub txtSAccountant_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSAccountant.BCTreeViewNodeClick, txtSCashier.BCTreeViewNodeClick
        ' Group nodes (GroupFlag 1) cannot be picked.
        e.Cancel = e.Row.Item("GroupFlag") = 1
    End Sub

End Class
