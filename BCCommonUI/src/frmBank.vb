''' <summary>
''' Shows one bank record in a grid that shares this control's object UIO. Any grid change shows the
''' buttons only when the trimmed Name field is non-empty. Cancel re-reads the stored values and
''' refreshes the grid, while Save stores the record under its Name and closes the dialog with True.
''' </summary>
Public Class frmBank
    Inherits BCViews.BCBaseUC

    Private Sub frmBank_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Refresh view's data
        BcGrid.Refresh()
    End Sub

    ' Set Properties 
    '----------------
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            ' Base and grid get the same object, so grid edits are exactly what Read and Save act
            ' on.
            MyBase.BCObjectUIO = value
            ' grid object's Object UIO
            BcGrid.BCObjectUIO = value
        End Set
    End Property

    ' Events handlers
    '----------------
    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        ' Show Buttons if change occurred
        ShowButtons(BCObjectUIO.Fields.Item("Name").ToString.Trim.Length > 0)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Read from DB original values
        Dim BOResult As DalriVan.BOResult = BCObjectUIO.Read(False)
        ' A nonzero ErrCode means the re-read failed, so the grid and buttons are left untouched
        ' and the user's edits stay visible.
        If BOResult.ErrCode <> 0 Then
            ' Display Error Message
            BCSystem2007.BCMainUI.MessageExclamation(BOResult.ErrDescription)
        Else
            ' Display again the old values
            BcGrid.Refresh()
            ' Disable buttons
            ShowButtons(False)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save 
        Save(BCObjectUIO.Fields.Item("Name").ToString, Nothing)
        CloseModalDialog(True)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

    End Sub


End Class
