' A dialog that edits ParPreview, a comma-separated preview setting of three parts: active flag,
' not-active flag, and a code value of 0, 1 or 2. Load splits the string into the check boxes and
' radio button. Both buttons rebuild the string the same way, set boolOK and close. Only
' btnSaveSettings also stores the string as a user setting under cOId and Key.
#Region " Imports "
Imports BCBaseViews
Imports BCSystem2007
Imports DalriVan
#End Region

Public Class FirmPreviewSettingsView
    Inherits BCDialog

    Const cOId As String = "O0000100" 'Object ID

    Const Key As String = "Preview"

    Public ParPreview As String
    Dim ParArray() As Object

    Private Sub frmFirmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                  Handles MyBase.Load
        ParArray = Split(ParPreview, ",")
        ' Anything other than exactly three parts resets all three to 1. For example, "1,0" or an
        ' empty string has no third part.
        If UBound(ParArray) <> 2 Then
            ReDim ParArray(2)
            ParArray(0) = 1
            ParArray(1) = 1
            ParArray(2) = 1
        End If
        ' The string parts rely on VB's implicit conversion to Boolean, so "0" gives False and "1"
        ' gives True.
        chkActive.Checked = ParArray(0)
        chkNotActive.Checked = ParArray(1)
        ' A code value of 2 means the code radio is chosen, so "1,0,2" also ticks chkCode.
        If ParArray(2) = 2 Then
            chkCode.Checked = True
            rbtCode.Checked = True
        Else
            chkCode.Checked = ParArray(2)
        End If

        btnSave.Enabled = True
        btnCancel.Enabled = True
        btnSaveSettings.Enabled = True
    End Sub

    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        boolOK = True

        ' The radio takes precedence over chkCode. Active ticked, not-active clear and the radio
        ' chosen gives "1,0,2".
        ParPreview = String.Format("{0},{1},", CheckBoxToInt(chkActive), CheckBoxToInt(chkNotActive))

        If rbtCode.Checked Then
            ParPreview = String.Format("{0}{1}", ParPreview, 2)
        Else
            ParPreview = String.Format("{0}{1}", ParPreview, CheckBoxToInt(chkCode))
        End If

        ' btnSave skips this step and only hands ParPreview back to the caller.
        BCSystem.BCSettings.SaveBCSettings(cOId, Key, ParPreview, IBCSettings.conSaveSettings.User)
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True

        ParPreview = String.Format("{0},{1},", CheckBoxToInt(chkActive), CheckBoxToInt(chkNotActive))

        If rbtCode.Checked Then
            ParPreview = String.Format("{0}{1}", ParPreview, 2)
        Else
            ParPreview = String.Format("{0}{1}", ParPreview, CheckBoxToInt(chkCode))
        End If

        Me.Close()
    End Sub

    Public Function CheckBoxToInt(ByVal chk As CheckBox) As Integer
        If chk.Checked Then Return 1
        Return 0
    End Function

End Class
