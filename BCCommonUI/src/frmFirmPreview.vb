' Edits three preview filters carried in ParPreview as a comma-separated string such as "1,0,2".
' Load splits that string into the active, not-active and code controls. Both save buttons rebuild
' it from the controls and set boolOK. Save Settings also stores it under the fixed object ID and
' the "Preview" key.
Imports BCSystem2007
Imports DalriVan

Public Class frmFirmPreview
    Inherits BCBaseViews.BCDialog

    Private Const cOID As String = "O0000100"
    Private Const Key As String = "Preview"

    Public ParPreview As String
    Private ParArray() As Object

    Private Sub frmFirmPreview_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ParArray = Split(ParPreview, ",")
        ' UBound is 2 only for exactly three parts, so "1,0" gives 1 and resets every value to 1.
        If (UBound(ParArray) <> 2) Then
            ReDim ParArray(2)
            ParArray(0) = 1
            ParArray(1) = 1
            ParArray(2) = 1
        End If

        chkActive.Checked = ParArray(0)
        chkNotActive.Checked = ParArray(1)
        ' A third value of 2 means code is checked and the code radio button is selected, while 0
        ' or 1 only sets the checkbox.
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
        ParPreview = String.Format("{0},{1},", CheckBoxToInt(chkActive), CheckBoxToInt(chkNotActive))
        ' The radio button wins over the checkbox and writes 2, so "1,1,2" reloads to the same
        ' state.
        If rbtCode.Checked Then
            ParPreview = String.Format("{0}{1}", ParPreview, 2)
        Else
            ParPreview = String.Format("{0}{1}", ParPreview, CheckBoxToInt(chkCode))
        End If
        BCSystem.BCSettings.SaveBCSettings(cOID, Key, ParPreview, IBCSettings.conSaveSettings.Sys)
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
        Return IIf(chk.Checked, 1, 0)
    End Function

End Class
