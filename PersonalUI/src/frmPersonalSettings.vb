' Shows and saves the employee-scope settings stored under the "O0100100" section: three on/off
' switches, two numeric work-time values and four template pickers. Load reads every setting into
' the controls, and Save writes them all back. The boolChanging flag lets Load fill the controls
' without enabling Save. Every change handler routes through ValidateInput, which decides whether
' Save is enabled. The template pickers have their own refresh and click handlers, which set the
' tree's starting parameters and block selection of group rows.
Imports BCSystem2007
Imports conSaveSettings = DalriVan.IBCSettings.conSaveSettings

Public Class frmPersonalSettings

 
    ''' <summary>
    ''' Fills each control from stored settings, using a default key when a setting is absent, then
    ''' leaves Save disabled until the user edits something.
    ''' </summary>
    Private Sub frmPersonalSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Set before any control is touched, so that the CheckedChanged, ValueChanged and
        ' AfterSelect handlers fired by this filling cannot enable Save.
        boolChanging = True
        ' A stored value of 1 checks the box, and any other value leaves it clear. When the
        ' setting is missing, the default "0" applies, so the box starts unchecked.
        Me.chkUsePersonalStaff.Checked = BCSystem.BCSettings.GetBCSettings("O0100100", "IsStaffUsed", "0", conSaveSettings.contSaveEMPLOYEE) = 1
        Me.chkAutoOrderEmploy.Checked = BCSystem.BCSettings.GetBCSettings("O0100100", "AutoOrderEmploy", "0", conSaveSettings.contSaveEMPLOYEE) = 1
        Me.chkUseSchedules.Checked = BCSystem.BCSettings.GetBCSettings("O0100100", "IsSchedulesUsed", "0", conSaveSettings.contSaveEMPLOYEE) = 1
        Dim iTemp As Integer = 0
        ' When no value is stored, the default "48" is parsed. Text that does not parse leaves
        ' iTemp at 0, so the field shows "0" rather than the bad text.
        Integer.TryParse(BCSystem.BCSettings.GetBCSettings("O0100100", "WorkTimeBy14Days", "48", conSaveSettings.contSaveEMPLOYEE), iTemp)
        Me.txtWorkTimeBy14Days.TextBox.Text = iTemp.ToString
        Dim iTemp2 As Integer = 0
        Integer.TryParse(BCSystem.BCSettings.GetBCSettings("O0100100", "WorkTimeCheck_MonthCount", "0", conSaveSettings.contSaveEMPLOYEE), iTemp2)
        Me.txtWorkTimeCheck_MonthCount.TextBox.Text = iTemp2.ToString

        ' When the stored key yields no object, the picker falls back to the default key used in
        ' the lookup. This means a key that has been deleted still leaves a valid selection.
        Me.txtSTemplatePCard.BCObjectUIO = BCMainUI.GetObjectUIO(BCSystem.BCSettings.GetBCSettings("O0100100", "PersonalCardTemplate", "O0005000", conSaveSettings.contSaveEMPLOYEE), True)
        If Me.txtSTemplatePCard.BCObjectUIO Is Nothing Then
            Me.txtSTemplatePCard.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
        End If

        Me.txtSTemplateTimeTable.BCObjectUIO = BCMainUI.GetObjectUIO(BCSystem.BCSettings.GetBCSettings("O0100100", "PersonalTimeTableTemplate", "O0005000", conSaveSettings.contSaveEMPLOYEE), True)
        If Me.txtSTemplateTimeTable.BCObjectUIO Is Nothing Then
            Me.txtSTemplateTimeTable.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
        End If

        Me.txtSTenplateSchedule.BCObjectUIO = BCMainUI.GetObjectUIO(BCSystem.BCSettings.GetBCSettings("O0100100", "PersonalScheduleTemplate", "O0005000", conSaveSettings.contSaveEMPLOYEE), True)
        If Me.txtSTenplateSchedule.BCObjectUIO Is Nothing Then
            Me.txtSTenplateSchedule.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
        End If

        Me.txtSTemplatePContract.BCObjectUIO = BCMainUI.GetObjectUIO(BCSystem.BCSettings.GetBCSettings("O0100100", "PersonalContractTemplate", "O0005000", conSaveSettings.contSaveEMPLOYEE), True)
        If Me.txtSTemplatePContract.BCObjectUIO Is Nothing Then
            Me.txtSTemplatePContract.BCObjectUIO = BCMainUI.GetObjectUIO("O0005000", True)
        End If

        ' Because boolChanging is still True at this point, this call only forces Save to be
        ' disabled after loading.
        ValidateInput()
        boolChanging = False


    End Sub

    ''' <summary>
    ''' Central rule for the Save button. It stays disabled while the form is being filled, and
    ''' otherwise needs both numeric fields to be non-empty.
    ''' </summary>
    Private Sub ValidateInput()


        If boolChanging Then
            Me.btnSave.Enabled = False
            Exit Sub
        End If

        ' For example, "48" and "0" enable Save, while clearing either field to "" disables it.
        ' Only the text length is checked, not the value.
        Me.btnSave.Enabled = (Me.txtWorkTimeBy14Days.TextBox.Text.Length > 0 AndAlso _
                              Me.txtWorkTimeCheck_MonthCount.TextBox.Text.Length > 0)

    End Sub

    ''' <summary>
    ''' Writes every setting back in the same keys and scope that Load reads, so a reload shows what
    ''' was saved.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim iTemp As Integer = "0"

        ' iTemp starts at 0 and becomes 1 only when the box is checked. Each later switch sets
        ' both branches explicitly, so no earlier value carries over.
        If Me.chkUsePersonalStaff.Checked Then
            iTemp = 1
        End If

        BCSystem.BCSettings.SaveBCSettings("O0100100", "IsStaffUsed", iTemp, conSaveSettings.contSaveEMPLOYEE)

        If Me.chkAutoOrderEmploy.Checked Then
            iTemp = 1
        Else
            iTemp = 0
        End If

        BCSystem.BCSettings.SaveBCSettings("O0100100", "AutoOrderEmploy", iTemp, conSaveSettings.contSaveEMPLOYEE)

        If Me.chkUseSchedules.Checked Then
            iTemp = 1
        Else
            iTemp = 0
        End If

        BCSystem.BCSettings.SaveBCSettings("O0100100", "IsSchedulesUsed", iTemp, conSaveSettings.contSaveEMPLOYEE)

        ' The numeric fields are stored as their raw text. Load later parses that text back,
        ' turning unparsable text into 0.
        BCSystem.BCSettings.SaveBCSettings("O0100100", "WorkTimeBy14Days", Me.txtWorkTimeBy14Days.TextBox.Text, conSaveSettings.contSaveEMPLOYEE)
        BCSystem.BCSettings.SaveBCSettings("O0100100", "WorkTimeCheck_MonthCount", Me.txtWorkTimeCheck_MonthCount.TextBox.Text, conSaveSettings.contSaveEMPLOYEE)

        ' When a picker has no selected row, an empty key is stored. On the next load, that empty
        ' key goes through the fallback lookup.
        Dim cPCTemplOIDR As String = String.Empty
        If Not Me.txtSTemplatePCard.SelectedRow Is Nothing Then
            cPCTemplOIDR = Me.txtSTemplatePCard.SelectedOIDR
        End If
        BCSystem.BCSettings.SaveBCSettings("O0100100", "PersonalCardTemplate", cPCTemplOIDR, conSaveSettings.contSaveEMPLOYEE)

        Dim cPContractOIDR As String = String.Empty
        If Not Me.txtSTemplateTimeTable.SelectedRow Is Nothing Then
            cPContractOIDR = Me.txtSTemplateTimeTable.SelectedOIDR
        End If
        BCSystem.BCSettings.SaveBCSettings("O0100100", "PersonalTimeTableTemplate", cPContractOIDR, conSaveSettings.contSaveEMPLOYEE)

        Dim cTTTemplOIDR As String = String.Empty
        If Not Me.txtSTenplateSchedule.SelectedRow Is Nothing Then
            cTTTemplOIDR = Me.txtSTenplateSchedule.SelectedOIDR
        End If
        BCSystem.BCSettings.SaveBCSettings("O0100100", "PersonalScheduleTemplate", cTTTemplOIDR, conSaveSettings.contSaveEMPLOYEE)

        Dim cSTTemplOIDR As String = String.Empty
        If Not Me.txtSTemplatePContract.SelectedRow Is Nothing Then
            cSTTemplOIDR = Me.txtSTemplatePContract.SelectedOIDR
        End If
        BCSystem.BCSettings.SaveBCSettings("O0100100", "PersonalContractTemplate", cSTTemplOIDR, conSaveSettings.contSaveEMPLOYEE)

        ' Disabled again after a save, so it is re-enabled only by the next edit.
        Me.btnSave.Enabled = False

    End Sub

    ''' <summary>
    ''' One handler serves all three check boxes. Each toggle re-runs ValidateInput.
    ''' </summary>
    Private Sub chkUsePersonalStaff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUsePersonalStaff.CheckedChanged, chkAutoOrderEmploy.CheckedChanged, chkUseSchedules.CheckedChanged

        ValidateInput()

    End Sub

    Private Sub txtWorkTimeBy14Days_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWorkTimeBy14Days.ValueChanged, txtWorkTimeCheck_MonthCount.ValueChanged

        ValidateInput()

    End Sub


    ''' <summary>
    ''' Selecting any template re-runs ValidateInput, so choosing a template alone can enable Save
    ''' once both numeric fields have text.
    ''' </summary>
    Private Sub txtSTemplate_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSTemplateTimeTable.AfterSelect, txtSTemplatePCard.AfterSelect, txtSTenplateSchedule.AfterSelect, txtSTemplatePContract.AfterSelect
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Only on a root-level refresh (no parameters and no row) is the tree given a fixed starting
    ''' parameter. Refreshes for a specific row or with explicit parameters pass through unchanged.
    ''' The three handlers below follow the same pattern with their own parameter.
    ''' </summary>
    Private Sub txtSTemplatePCard_BCTreeViewBeforeRefresh(ByVal sender As System.Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplatePCard.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0100100TEMPL"
        End If
    End Sub
    Private Sub txtSTemplatePContract_BCTreeViewBeforeRefresh(ByVal sender As System.Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplatePContract.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0101200TEMPL"
        End If
    End Sub
    Private Sub txtSTemplateTimeTable_BCTreeViewBeforeRefresh(ByVal sender As System.Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTemplateTimeTable.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0100200TEMPL"
        End If
    End Sub

    Private Sub txtSTenplateSchedule_BCTreeViewBeforeRefresh(ByVal sender As System.Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSTenplateSchedule.BCTreeViewBeforeRefresh
        If e.Params.Length = 0 AndAlso e.Row Is Nothing Then
            e.Params = "O0110100TEMPL"
        End If
    End Sub

    ''' <summary>
    ''' Cancels the click on rows whose GroupFlag is 1, so group nodes cannot be chosen in any of
    ''' the four pickers.
    ''' </summary>
    Private Sub txtSTemplate_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSTemplateTimeTable.BCTreeViewNodeClick, txtSTenplateSchedule.BCTreeViewNodeClick, txtSTemplatePContract.BCTreeViewNodeClick, txtSTemplatePCard.BCTreeViewNodeClick
        e.Cancel = e.Row("GroupFlag") = 1
    End Sub


End Class
