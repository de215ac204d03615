''' <summary>
''' Edits one document-property object through the BcGrid control and the base form's save and
''' cancel buttons. The BCObjectUIO setter hands the same object to both the form and the grid, so
''' both work on one object. Any grid or parent change shows the buttons. Cancel re-reads and
''' refreshes the object. Save writes it, rebuilds its OIDR from OID and the new ID, and tells the
''' desktop which key was replaced.
''' </summary>
Public Class frmDocumentGroupProperty


#Region "Overrided BCFrmGeneral methods"
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = value
            ' The grid must get the same object the form saves. Otherwise the grid would show a
            ' different object from the one written by Save.
            BcGrid.BCObjectUIO = value  '38067
        End Set
        Get
            Return MyBase.BCObjectUIO
        End Get
    End Property
#End Region

#Region "Form events"
    Private Sub frmReference_Load(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.Load
        InitForm()
    End Sub


#End Region
#Region "Form procedures"
    Private Sub InitForm()
        txtParent.Enabled = False
        ' A null ID means the record has not been saved yet.
        boolNew = MyBase.BCObjectUIO.Fields.IsNull("ID")
        BcGrid.Refresh()

    End Sub


#End Region

#Region "Control events"
    Private Sub BcGrid_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        MyBase.ShowButtons(True)
    End Sub

#End Region

#Region "Overrided Saving methods"
    Public Overrides Function QueryRemove() As Boolean
        Return MyBase.QueryRemove()
    End Function

#End Region

#Region "Buttons"

    Private Sub btnClose_MouseUp_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseUp
        MyBase.btnClose_Click(sender, e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim tmpBOResult As DalriVan.BOResult
        ' Re-reading discards unsaved edits. If the read fails, the message is shown and the
        ' buttons stay visible.
        tmpBOResult = MyBase.BCObjectUIO.Read(False)
        If tmpBOResult.ErrCode <> 0 Then
            MessageBox.Show(tmpBOResult.ErrDescription, MyBase.BCObjectUIO.BCCaption, _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Me.BcGrid.Refresh()
            MyBase.ShowButtons(False)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tmprstBOResult As DalriVan.BOResult
        Dim savedOID As String = MyBase.BCObjectUIO.OIDR
        tmprstBOResult = MyBase.BCObjectUIO.Save(Nothing)
        If tmprstBOResult.ErrCode <> 0 Then
            MessageBox.Show(tmprstBOResult.ErrDescription, MyBase.BCObjectUIO.BCCaption, _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            With BCObjectUIO
                .OIDR = .OID & BCObjectUIO.Fields("ID").ToString
                ' Preview takes the saved Name, so the desktop shows the item's current name.
                BCObjectUIO.Preview = BCObjectUIO.Fields("Name").ToString
                Me.RaiseEventRefreshObjectOnDesktop(savedOID, BCObjectUIO.OIDR)

            End With
            MyBase.ShowButtons(False)
        End If
    End Sub

#End Region

    Private Sub txtParent_Changed(ByVal FieldName As String) Handles txtParent.Changed
        MyBase.ShowButtons(True)
    End Sub
End Class
