' Shows one per-user contract setting as a checkbox, loading it from the BCSettings store when the
' form opens and on Cancel, and writing it back on Save. RefreshSettings raises the boolChanging
' flag while it sets the checkbox, so ValidateInput enables Save and Cancel only after a user
' edit.
Imports TradeUI.MainWindow
Imports DalriVan.DalProxy.ConMainDAO
Imports BCSystem2007
Imports BCSystem2007.BCSystem
Imports conSaveSettings = DalriVan.IBCSettings.conSaveSettings

Public Class ContractSettingsView

    Private Sub ContractSettingsView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '' refresh user settings
        Me.RefreshSettings()
    End Sub

    Private Sub chkShowMessageForContractSumOver_CheckStateChanged(sender As Object, e As EventArgs) Handles chkShowMessageForContractSumOver.CheckStateChanged
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        ' Setting Checked in code also raises CheckStateChanged, so this exit keeps a refresh from
        ' looking like a pending change.
        If boolChanging Then
            Exit Sub
        End If

        btnSave.Enabled = True
        btnCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' SaveChanges to Database
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The checkbox state is stored as integer text under the user scope, matching the "1" that
        ' RefreshSettings reads back.
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("Contract", "IsShowMessageForContractSumOver", DalriVan.Extensions.ToInt(Me.chkShowMessageForContractSumOver.Checked).ToString, conSaveSettings.User)
        btnSave.Enabled = False
        btnCancel.Enabled = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'reset param values
        Me.RefreshSettings()
    End Sub

    ''' <summary>
    ''' Refresh settigns to user setting
    ''' </summary>
    Private Sub RefreshSettings()
        boolChanging = True

        ' With no stored value the default "0" applies, and only an exact "1" checks the box.
        Me.chkShowMessageForContractSumOver.Checked = (BCSystem2007.BCSystem.BCSettings.GetBCSettings("Contract", "IsShowMessageForContractSumOver", "0", conSaveSettings.User) = "1")
        boolChanging = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
    End Sub

End Class
