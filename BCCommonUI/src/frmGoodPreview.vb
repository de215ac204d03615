' Edits the preview options kept in ParPreview as a comma-separated string of eight values. Load
' splits the string onto the checkboxes, location picker and radio button, and SaveSettings
' rebuilds it in the same order. btnSave only updates ParPreview, while btnSaveSettings also
' stores it for the user under cOID and Key; both set boolOK and close the form.
Imports DalriVan

Public Class frmGoodPreview
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Private Const cOID As String = "O0000200"
    Private Const Key As String = "Preview"
    Public ParPreview As String
    Private ParArray As Object()

    Private Sub frmFirmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ParArray = Split(ParPreview, ",")
        ' Any string that does not split into exactly eight parts, including an empty one, is
        ' replaced by a fixed set of defaults.
        If ParArray.Length <> 8 Then
            ReDim ParArray(8)
            ParArray(0) = 1
            ParArray(1) = 0
            ParArray(2) = 1
            ParArray(3) = String.Empty
            ParArray(4) = 0
            ParArray(5) = 1
            ParArray(6) = 0
            ParArray(7) = 1
        End If
        ' A part that fails to convert ends the loading silently, so the later controls keep their
        ' designer values.
        Try
            chkActive.Checked = ParArray(0)
            chkNotActive.Checked = ParArray(1)
            chkCode.Checked = ParArray(2)
            ' Quote characters are stripped first, and only a value longer than eight characters
            ' is used as a location; anything shorter loads the fixed default object instead.
            Dim lSlocation As String = ParArray(3).ToString.RemoveString("'", CompareMethod.Binary)
            If lSlocation.Length > 8 Then
                txtSlocation.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(lSlocation, False)
            Else
                txtSlocation.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001605", False)
            End If
            ' Index 4 is never read back, because SaveSettings derives it from the location.
            If ParArray(5) = 1 Then rbtCode.Checked = True
            chkOnlyWithRest.Checked = ParArray(6)
            chkShowPath.CheckState = ParArray(7)
        Catch ex As Exception

        End Try
        btnSave.Enabled = True
        btnCancel.Enabled = True
        btnSaveSettings.Enabled = True
    End Sub

    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        SaveSettings()
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings(cOID, Key, ParPreview, DalriVan.IBCSettings.conSaveSettings.User)
        boolOK = True
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSettings()
        boolOK = True
        Me.Close()
    End Sub

    Private Sub SaveSettings()
        Dim lSlocation As String
        If txtSlocation.SelectedOIDR.Length > 8 Then
            lSlocation = txtSlocation.BCObjectUIO.OIDR
        Else
            lSlocation = String.Empty
        End If
        ' Forces active on when neither active nor inactive is ticked, so the saved filter always
        ' selects at least one of them.
        If Not chkActive.Checked AndAlso Not chkNotActive.Checked Then
            chkActive.Checked = True
        End If
        ' Index 4 records whether a location longer than eight characters was kept in index 3.
        ParPreview = String. _
            Format("{0},{1},{2},{3},{4},{5},{6},{7}", _
                   chkActive.CheckState.ToInt, _
                   chkNotActive.CheckState.ToInt, _
                   chkCode.CheckState.ToInt, _
                   lSlocation, _
                   (lSlocation.Length > 8).ToInt, _
                   rbtCode.Checked.ToInt, _
                   chkOnlyWithRest.CheckState.ToInt, _
                   chkShowPath.CheckState.ToInt)
    End Sub
End Class
