' Loads and saves the current user's social fund settings: two month counts, an account and a
' salary addition code, all kept under the "SocialFundSettings" section at user scope. On load,
' the permission check fills mSec, FillControls reads the stored values, and both list views are
' built and filled with time codes from two server functions before EnablesControls decides what
' may be edited. boolChange stays True throughout loading, so change events raised while controls
' are filled do not run ValidateInput. Afterwards each edit or selection recomputes whether Save
' is enabled. The add buttons open a dialog and reload the matching list only when it reports
' success.
Imports System.Windows.Forms
Imports BCViews.txtSelect
Imports BCViews.BCSelect

Public Class frmPersonalSFSettings

    Private mSec As BCSystem2007.BCSecurity.BCPermission
    Private boolCheckedTableCode As Boolean
    ''' <summary>
    ''' Holds the Days value read from the interval list, which is used to rewrite the caption and
    ''' is handed to the add dialog.
    ''' </summary>
    Private DaysToStopAccumulating As Integer = 0
    ''' <summary>
    ''' Starts True so ValidateInput does nothing while the form is loading.
    ''' </summary>
    Private boolChange As Boolean = True

    Private Sub frmPersonalSFSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalSocialFundSettings")

        FillControls()

        CreateLVW(lvwSFTimeTableCodes)
        CreateLVW(lvwSFTimeCodesWithInterval)
        FillTimeCodes(1)
        FillTimeCodes(2)
        EnablesControls()

        ' From here on, text and selection events re-evaluate the Save button.
        boolChange = False

    End Sub

    Private Sub EnablesControls()

        Dim boolCanChangeAccount As Boolean = False

        Dim BoResult As DalriVan.BOResult
        ' The account and salary code may change only while this query reports zero calculated
        ' values. On error the method exits before any Enabled state is set.
        BoResult = BCObjectUIO.BCMainUI.Properties("DO0101800_GetSFCalculatedValuesCount", "None")
        If BoResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(BoResult.ErrDescription)
            Exit Sub
        End If
        ' For example, a RecordCount of 3 gives False, so both pickers stay disabled even for a
        ' user with update permission.
        boolCanChangeAccount = (BoResult.Row.Item("RecordCount") = 0)
        BoResult = Nothing

        txtAccount.Enabled = mSec.UpdatePermission And boolCanChangeAccount
        txtSalaryCodeAddition.Enabled = mSec.UpdatePermission And boolCanChangeAccount
        txtMonthsToSuspend.Enabled = mSec.UpdatePermission
        txtMonthsToStart.Enabled = mSec.UpdatePermission
        cmdAddTimeCode.Enabled = mSec.UpdatePermission
        cmdAddTimeCodeWithInterval.Enabled = mSec.UpdatePermission
        ' Save stays off until an edit passes ValidateInput.
        btnSave.Enabled = False

    End Sub

    Private Sub FillControls()

        txtMonthsToStart.Text = _
                BCSystem2007.BCSystem.BCSettings.GetBCSettings("SocialFundSettings", "SF_MonthsToStart", "0", DalriVan.IBCSettings.conSaveSettings.awh_User)
        txtMonthsToSuspend.Text = _
                BCSystem2007.BCSystem.BCSettings.GetBCSettings("SocialFundSettings", "SF_MonthsToSuspend", "0", DalriVan.IBCSettings.conSaveSettings.awh_User)

        Dim strOIDR As String
        strOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("SocialFundSettings", "SF_Account", String.Empty, DalriVan.IBCSettings.conSaveSettings.awh_User)
        ' A stored value longer than 8 characters is treated as a chosen OIDR. An empty or shorter
        ' value falls back to a fixed default object.
        If strOIDR.Length > 8 Then
            txtAccount.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strOIDR, False)
        Else
            Dim strAcountOID As String
            strAcountOID = "O0200400"
            txtAccount.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strAcountOID, False)
        End If

        strOIDR = BCSystem2007.BCSystem.BCSettings.GetBCSettings("SocialFundSettings", "SF_AdditionToSalary", String.Empty, DalriVan.IBCSettings.conSaveSettings.awh_User)
        ' Same fallback rule as for the account, with its own default.
        If strOIDR.Length > 8 Then
            txtSalaryCodeAddition.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strOIDR, False)
        Else
            Dim strCodeOID As String
            strCodeOID = "O0400400"
            txtSalaryCodeAddition.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strCodeOID, False)
        End If

    End Sub

    ''' <summary>
    ''' FillTimeCodes relies on the column keys "Code" and "Name", so they must stay as they are.
    ''' </summary>
    Private Sub CreateLVW(ByVal LVW As BCBaseViews.BCListView)
        With LVW
            .MultiSelect = False
            .HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
            .EnableLineAutoNumeration = False
            .ShowTotalRow = False
            .CheckBoxes = False
            ' Clearing first keeps repeated calls from adding duplicate columns.
            .Columns.Clear()

            .AddColumn("Code", "Kodas", HorizontalAlignment.Left, 80, False, "")
            .AddColumn("Name", "Pavadinimas", HorizontalAlignment.Left, 300, False, "")
        End With
    End Sub

    ''' <summary>
    ''' Mode 1 fills the plain time table list, and any other value fills the interval list.
    ''' </summary>
    Private Sub FillTimeCodes(ByVal Mode As Integer)

        Dim dtbData As DataTable
        Dim LVWItem As ListViewItem
        Dim LVW As BCBaseViews.BCListView
        Dim dtrRow As DataRow
        Dim boResult As DalriVan.BOResult
        ' Keeps the previous day count so the caption replacement below can find the old number.
        Dim DaysToStopAccumulating_1 As Integer = DaysToStopAccumulating

        Dim strFunctionName As String
        If Mode = 1 Then
            LVW = lvwSFTimeTableCodes
            strFunctionName = "DO0101800_GetTimeTableCodes"
        Else
            LVW = lvwSFTimeCodesWithInterval
            strFunctionName = "DO0101800_GetTimeTableCodesWithInterval"
        End If
        boResult = BCObjectUIO.BCMainUI.Properties(strFunctionName, "None")
        If boResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If
        dtbData = boResult.Table
        boResult = Nothing

        LVW.Items.Clear()

        ' Only rows with a positive PersonalTimeCodeID are listed, and ID is stored in Tag.
        For Each dtrRow In dtbData.Select("PersonalTimeCodeID>0")
            With dtrRow
                LVWItem = LVW.AddNewLI
                LVWItem.Text = .Item("Code").ToString
                LVWItem.Tag = .Item("ID")
                LVWItem.SubItems("Name").Text = .Item("Name").ToString
                If Mode = 2 Then
                    ' Each row overwrites the field, so the last row's Days value is the one kept.
                    DaysToStopAccumulating = .Item("Days")
                End If
            End With

        Next

        If Mode = 2 Then
            ' Every occurrence of the old number's text in the caption is replaced. For example,
            ' with a previous value of 30 and a last row of 45, each "30" becomes "45".
            BcLineWithLabel_Caption.LabelText = Replace(BcLineWithLabel_Caption.LabelText, DaysToStopAccumulating_1.ToString, DaysToStopAccumulating.ToString)

        End If
    End Sub

    ''' <summary>
    ''' Save is enabled only when both month fields are non-empty, both pickers hold an OIDR longer
    ''' than 8 characters, and the user has update permission.
    ''' </summary>
    Private Sub ValidateInput()
        If boolChange Then Exit Sub
        btnSave.Enabled = ((txtMonthsToStart.Text.Length > 0) And _
                            (txtMonthsToSuspend.Text.Length > 0) And _
                            (txtAccount.SelectedOIDR.Length > 8) And _
                            (txtSalaryCodeAddition.SelectedOIDR.Length > 8) And _
                            (mSec.UpdatePermission))
    End Sub

    Private Sub txtSalaryCodeAddition_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.AfterSelect, txtSalaryCodeAddition.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSalaryCodeAddition_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSalaryCodeAddition.BCTreeViewNodeAdd
        ' Nodes whose OType is not "0" are cancelled, so they are not added to the salary code
        ' tree.
        e.Cancel = (e.Row.Item("OType").ToString <> "0")
    End Sub

    Private Sub txtAccount_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtAccount.BCTreeViewNodeClick
        ' Clicks on account nodes whose OType is not "Item" are cancelled.
        e.Cancel = (e.Row.Item("OType") <> "Item")
    End Sub

    Private Sub txtMonthsToStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthsToStart.TextChanged, txtMonthsToSuspend.TextChanged
        ValidateInput()
    End Sub

    Private Sub cmdAddTimeCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddTimeCode.Click
        ' The dialog is disposed only after its boolOK result has been read.
        With New frmSFAddTimeCodes
            .BCObjectUIO = BCObjectUIO
            .ShowDialog()
            If .boolOK Then
                FillTimeCodes(1)
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmdAddTimeCodeWithInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddTimeCodeWithInterval.Click
        With New frmSFAddTimeCodes
            .BCObjectUIO = BCObjectUIO
            .boolWithIntervals = True
            ' Passes the current day count so the dialog starts from it.
            .DaysToStopAccumulating = DaysToStopAccumulating
            .ShowDialog()
            If .boolOK Then
                FillTimeCodes(2)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Writes the four values at user scope, in the same keys that FillControls reads, then
    ''' disables Save until the next valid edit.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("SocialFundSettings", "SF_MonthsToStart", txtMonthsToStart.Text, DalriVan.IBCSettings.conSaveSettings.awh_User)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("SocialFundSettings", "SF_MonthsToSuspend", txtMonthsToSuspend.Text, DalriVan.IBCSettings.conSaveSettings.awh_User)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("SocialFundSettings", "SF_Account", txtAccount.SelectedOIDR, DalriVan.IBCSettings.conSaveSettings.awh_User)
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("SocialFundSettings", "SF_AdditionToSalary", txtSalaryCodeAddition.SelectedOIDR, DalriVan.IBCSettings.conSaveSettings.awh_User)

        btnSave.Enabled = False
    End Sub
End Class
