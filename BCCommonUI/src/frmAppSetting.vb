' Hosts a settings grid as a user control and passes the same UI object on to the grid. On load, a
' caption width is chosen from OIDR and the buttons are hidden. Any change in the grid shows the
' buttons again. Save writes through the base Save using the object's Preview and then closes the
' modal dialog with a true result.
Imports BCViews
Imports DalriVan
Imports BCSystem2007
Public Class frmAppSetting
    Inherits BCViews.BCBaseUC

    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = value
            ' The grid receives the UI object only through this setter, so it stays in step with
            ' the control.
            gdSettings.BCObjectUIO = value
        End Set
    End Property

    Private Sub frmAppSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An OIDR that matches none of these branches leaves the grid's caption width unchanged.
        If BCObjectUIO.OIDR = "O0001801" Then
            gdSettings.CaptionWidth = 250
        ElseIf BCObjectUIO.OIDR = "O0001802" Then
            gdSettings.CaptionWidth = 200
        ElseIf BCObjectUIO.OIDR = "O0001803" Then
            gdSettings.CaptionWidth = 250
        End If

        Dim i As Short
        For i = 0 To 4000
            i = i
        Next i

        gdSettings.Refresh()
        ' The buttons remain hidden until gdSettings raises Changed.
        ShowButtons(False)
    End Sub

    Private Sub BcGrid1_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles gdSettings.Changed
        ShowButtons(True)
    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objUIO As BCObjectUIO = BCObjectUIO

        Save(BCObjectUIO.Preview, Nothing)

        CloseModalDialog(True)

        objUIO = Nothing
    End Sub

End Class
