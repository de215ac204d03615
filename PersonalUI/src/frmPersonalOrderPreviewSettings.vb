''' <summary>
''' Lets the user choose whether order previews are arranged by groups or by types, and stores the
''' choice in the PersonalOrderSettings OrderPreview setting. Load fills the option buttons from the
''' stored value while boolChanging is set, so the click handlers enable Save only for the user's
''' own choice. Saving writes the setting and closes the form.
''' </summary>
Public Class frmPersonalOrderPreviewSettings
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmPersonalOrderPreviewSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        InitForm()
        boolChanging = False
    End Sub

    Private Sub InitForm()
        Dim strOrderPreviewSettings As String

        strOrderPreviewSettings = BCSystem2007.BCSystem.BCSettings.GetBCSettings("PersonalOrderSettings", "OrderPreview", Catalogue.conPreviewByGroups, DalriVan.IBCSettings.conSaveSettings.Metodika)

        ' A missing setting falls back to the groups constant, and any other stored value selects
        ' by-types.
        optByGroups.Checked = (strOrderPreviewSettings = Catalogue.conPreviewByGroups)
        optByTypes.Checked = (Not (strOrderPreviewSettings = Catalogue.conPreviewByGroups))
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strOrderPreviewSettings As String

        ' By-types is stored as "0". Only the groups option writes the groups constant, which is
        ' the single value the load test recognises.
        strOrderPreviewSettings = "0"
        If (optByGroups.Checked) Then strOrderPreviewSettings = Catalogue.conPreviewByGroups

        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("PersonalOrderSettings", "OrderPreview", strOrderPreviewSettings, DalriVan.IBCSettings.conSaveSettings.Metodika)

        Me.Close()
    End Sub

    Private Sub optByGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optByGroups.Click
        ' The flag is raised around InitForm, which suppresses this handler while the form sets
        ' the options itself.
        If boolChanging Then Exit Sub
        btnSave.Enabled = True
    End Sub

    Private Sub optByTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optByTypes.Click
        If boolChanging Then Exit Sub
        btnSave.Enabled = True
    End Sub
End Class
